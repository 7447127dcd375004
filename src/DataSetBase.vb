Imports MicroFour.StrataFrame
Imports MicroFour.StrataFrame.Business

''' <summary>
''' DataSet whose tables are the CurrentDataTable objects of its business objects, added by
''' reference. In ADO.NET a table can belong to only one DataSet, so the same object cannot be added
''' to two of these.
''' </summary>
Public Class DataSetBase
   Inherits System.Data.DataSet
   Implements MicroFour.StrataFrame.UI.Windows.Forms.IContainerControl

   ''' <summary>
   ''' _BusinessObjects is created before InitializeComponent because EndInit raises Initialized,
   ''' and the handler for that event may call SetRelations.
   ''' </summary>
   Public Sub New()
      MyBase.New()

      'This call is required by the Component Designer.
      Me._BusinessObjects = New MicroFour.StrataFrame.Business.BusinessObjectCollection()
      InitializeComponent()

   End Sub

   Private Sub InitializeComponent()
      CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
      '
      'DataSetBase
      '
      CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

   End Sub

#Region " Relation handling code "
   '****************************************************************************
   '
   'For the code litter, you can skip this whole section, but if you have to 
   'relate tables and customize the relations, you can do so below.
   '
   '****************************************************************************

   Private _components As System.ComponentModel.IContainer

   'Framework Extentions - Relation Handling code

   ''' <summary>
   ''' This method should be overriden in derived DataSets to customize (or add) relation between TABLES in the dataset.
   ''' If BusinessObjects are added or removed from the DataSet the relationships between the BusinessObjects is 
   ''' automatically handled to set the relation between the tables.
   ''' </summary>
   ''' <remarks></remarks>
   Public Overridable Sub SetRelations()
      'Re-initialize the Relations
      Relations.Clear()
      Dim tInst As MicroFour.StrataFrame.Business.BusinessLayer
      Dim tType As Type
      Dim bo As MicroFour.StrataFrame.Business.BusinessLayer

      ' Relations are rebuilt from scratch on every call. Only the first key column of each
      ' relationship is related, and no constraints are created, so child rows without a parent
      ' are allowed.
      For Each bo In Me._BusinessObjects
         If Not bo.ParentRelationship Is Nothing Then

            ' Get the Parent Table and Session
            tType = Type.GetType(bo.ParentRelationship.ParentBusinessObjectType)

            ' Type.GetType returns Nothing for a name it cannot resolve, and CreateInstance then
            ' throws. The instance is used only for its TableName, and that parent table must
            ' already be in Tables.
            tInst = CType(Activator.CreateInstance(tType), MicroFour.StrataFrame.Business.BusinessLayer)

            ' Make the relationship
            Me.Relations.Add(bo.CurrentDataTable.TableName & "Relation", _
               Me.Tables(tInst.TableName).Columns(bo.ParentRelationship.ParentPrimaryKeyField(0)), _
               Me.Tables(bo.TableName).Columns(bo.ParentRelationship.ForeignKeyField(0)), False)

         End If
      Next

   End Sub

   ''' <summary>
   ''' Copoys the data in the rows in the BusinessObject to a table of the 
   ''' same name in the current DataSet for display in the UI.
   ''' </summary>
   ''' <param name="BusinessObject"></param>
   ''' <remarks></remarks>
   Public Overridable Sub CopyDataFrom(ByVal BusinessObject As MicroFour.StrataFrame.Business.BusinessLayer)
      Dim dr As System.Data.DataRow
      For Each dr In BusinessObject.CurrentDataTable.Rows
         ' The target table must already exist under the object's TableName. ImportRow keeps each
         ' row's state along with its values.
         Me.Tables(BusinessObject.TableName).ImportRow(dr)

      Next
   End Sub

   Private Sub DataSet_Initialized(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Initialized
      'If there are tables then setup relations.
      If Me.Tables.Count > 0 Then
         SetRelations()

      End If

   End Sub

   Public Sub AddBusinessObject(ByVal BusinessObject As MicroFour.StrataFrame.Business.BusinessLayerBase)
      ' The table is added before the object, so a failing Tables.Add leaves _BusinessObjects
      ' unchanged. Relations are not rebuilt here; call SetRelations again afterwards.
      Me.Tables.Add(CType(BusinessObject, BusinessLayer).CurrentDataTable)
      Me._BusinessObjects.Add(CType(BusinessObject, BusinessLayer))

   End Sub

   Public Sub AddObjectToInitOnLoad(ByVal ObjectToInit As MicroFour.StrataFrame.UI.IInitOnFormLoad) Implements MicroFour.StrataFrame.UI.Windows.Forms.IContainerControl.AddObjectToInitOnLoad
      'Do Nothing.

   End Sub

   Public Sub AddObjectToPreInitOnLoad(ByVal ObjectToPreInit As MicroFour.StrataFrame.UI.IPreInitOnFormLoad) Implements MicroFour.StrataFrame.UI.Windows.Forms.IContainerControl.AddObjectToPreInitOnLoad
      'Do Nothing.

   End Sub

   Public Sub RemoveBusinessObject(ByVal BusinessObject As MicroFour.StrataFrame.Business.BusinessLayerBase)
      ' The child relation must be removed before the table, because Tables.Remove throws for a
      ' table still in a relation. A table that is the parent in another relation still cannot be
      ' removed.
      If Me.Relations.Contains(CType(BusinessObject, BusinessLayer).TableName & "Relation") Then
         Me.Relations.Remove(CType(BusinessObject, BusinessLayer).TableName & "Relation")
      End If
      Me.Tables.Remove(CType(BusinessObject, BusinessLayer).CurrentDataTable.TableName)
      _BusinessObjects.Remove(CType(BusinessObject, BusinessLayer))

   End Sub

#End Region

#Region " Properties and Variables "
   ''' <summary>
   ''' Relations are rebuilt at runtime by SetRelations, so the designer does not write them out.
   ''' </summary>
   Protected Overrides Function ShouldSerializeRelations() As Boolean
      Return False
   End Function


   Private _BusinessObjects As MicroFour.StrataFrame.Business.BusinessObjectCollection

   Private _ParentContainer As MicroFour.StrataFrame.UI.Windows.Forms.IContainerControl

#End Region

End Class
