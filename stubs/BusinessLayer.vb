' Stand-in for the business-object framework's BusinessLayer, which can't be had here (see
' README.md). Only what src/ calls or overrides; data access hands on to SQLite through
' Microsoft.Data.Sqlite, on the file named by Database plus ".db" in the current directory.

Namespace MicroFour.StrataFrame.Business

   Public MustInherit Class BusinessLayerBase
      Inherits System.ComponentModel.Component
   End Class

   Public MustInherit Class BusinessLayer
      Inherits BusinessLayerBase

      Private _CurrentDataTable As DataTable
      Private _CurrentRowIndex As Integer

      ''' <summary>
      ''' This stub never raises these events, unlike StrataFrame, which raises SetDefaultValues
      ''' when a new row is added and CheckRulesOnCurrentRow when rules are checked, as before a
      ''' save.
      ''' </summary>
      Public Event CheckRulesOnCurrentRow(ByVal e As CheckRulesEventArgs)
      Public Event SetDefaultValues()

      Public Sub New()
         MyBase.New()
         _CurrentDataTable = Me.NewDataTable()
         If Not Me.AreCustomDescriptorsEvaluated Then
            TypeDescriptor.AddProvider(New FieldDescriptionProvider(Me.GetType(), Me.PropertyDescriptors), Me.GetType())
         End If
      End Sub

      ''' <summary>
      ''' .NET has no BinaryFormatter to call this, so it builds the object as New() does.
      ''' </summary>
      Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
         Me.New()
      End Sub

#Region " What every business object supplies "

      Public MustOverride ReadOnly Property TableName() As String
      Public MustOverride ReadOnly Property PrimaryKeyFields() As String()
      Public MustOverride ReadOnly Property Database() As String
      Protected MustOverride Function CreateTableSchema() As DataColumn()

#End Region

#Region " Overridables with the plainest body "

      Public Overridable Property RequiredFields() As RequiredFieldsCollection
      Public Overridable Property ParentRelationship() As IBusinessParentRelationship

      Public Overridable ReadOnly Property TableSchema() As String
         Get
            Return Nothing
         End Get
      End Property

      Protected Overridable ReadOnly Property AllFieldNames() As String
         Get
            Return Nothing
         End Get
      End Property

      Public Overridable ReadOnly Property AllFieldsList() As List(Of String)
         Get
            Return Nothing
         End Get
      End Property

      Public Overridable ReadOnly Property FieldDbTypes() As Dictionary(Of String, DbType)
         Get
            Return Nothing
         End Get
      End Property

      Public Overridable ReadOnly Property FieldEnums() As BusinessLayerFieldEnumDictionary
         Get
            Return Nothing
         End Get
      End Property

      Public Overridable ReadOnly Property FieldLengths() As Dictionary(Of String, Int32)
         Get
            Return Nothing
         End Get
      End Property

      Public Overridable ReadOnly Property FieldNativeDbTypes() As Dictionary(Of String, Int32)
         Get
            Return Nothing
         End Get
      End Property

      Public Overridable ReadOnly Property FieldPermissionKeys() As Dictionary(Of String, String)
         Get
            Return Nothing
         End Get
      End Property

      Public Overridable Function GetFieldEnumType() As Type
         Return Nothing
      End Function

      Protected Overridable Function CreateNewFieldSecurityEventArgs(ByVal Field As System.Enum, ByVal CustomField As String, ByVal PermissionKey As String, ByVal Perm As MicroFour.StrataFrame.Security.PermissionInfo) As CheckFieldSecurityEventArgsBase
         Return Nothing
      End Function

      Protected Overridable Sub OnCheckFieldSecurity(ByVal e As CheckFieldSecurityEventArgsBase)
      End Sub

      Protected Overridable ReadOnly Property AreCustomDescriptorsEvaluated() As Boolean
         Get
            Return True
         End Get
      End Property

      Protected Overridable ReadOnly Property PropertyDescriptors() As PropertyDescriptorDictionary
         Get
            Return Nothing
         End Get
      End Property

#End Region

#Region " Containers "

      Public Property ParentContainer() As MicroFour.StrataFrame.UI.Windows.Forms.IContainerControl
      Public Property SynchronizingObject() As ISynchronizeInvoke
      Public Property ParentBusinessObject() As BusinessLayer

#End Region

#Region " Data "

      Public ReadOnly Property CurrentDataTable() As DataTable
         Get
            Return _CurrentDataTable
         End Get
      End Property

      Public ReadOnly Property CurrentRow() As DataRow
         Get
            Return _CurrentDataTable.Rows(_CurrentRowIndex)
         End Get
      End Property

      ''' <summary>
      ''' Moves the current row through each row in turn and yields this object at each.
      ''' </summary>
      Public Iterator Function GetEnumerable() As IEnumerable(Of BusinessLayer)
         For Index As Integer = 0 To _CurrentDataTable.Rows.Count - 1
            _CurrentRowIndex = Index
            Yield Me
         Next
      End Function

      Public Sub FillDataTable(ByVal Sql As String)
         Me.Load(Sql, New Object() {})
      End Sub

      Public Sub FillByPrimaryKey(ByVal ParamArray Values() As Object)
         Me.LoadWhere(Me.PrimaryKeyFields, Values)
      End Sub

      Public Sub FillByParentPrimaryKey(ByVal ParamArray Values() As Object)
         Me.LoadWhere(Me.ParentRelationship.ForeignKeyField, Values)
      End Sub

      ''' <summary>
      ''' Loads the rows that belong to the current row of ParentBusinessObject.
      ''' </summary>
      Public Sub FillByParent()
         Me.FillByParentPrimaryKey(Array.ConvertAll(Me.ParentRelationship.ParentPrimaryKeyField, Function(Field) Me.ParentBusinessObject.CurrentRow(Field)))
      End Sub

      Private Function NewDataTable() As DataTable
         Dim Table As New DataTable(Me.TableName)
         Table.Columns.AddRange(Me.CreateTableSchema())
         Return Table
      End Function

      Private Sub LoadWhere(ByVal Fields() As String, ByVal Values() As Object)
         Dim Conditions(Fields.Length - 1) As String
         For Index As Integer = 0 To Fields.Length - 1
            Conditions(Index) = "[" & Fields(Index) & "] = @p" & Index
         Next
         Me.Load("SELECT * FROM [" & Me.TableName & "] WHERE " & String.Join(" AND ", Conditions), Values)
      End Sub

      ''' <summary>
      ''' Every fill loads into a new table, which becomes CurrentDataTable on its first row; a
      ''' DataSet that holds an earlier table copies the rows from this one.
      ''' </summary>
      Private Sub Load(ByVal Sql As String, ByVal Values() As Object)
         Dim Table As DataTable = Me.NewDataTable()
         ' This stub builds its connection straight from Database, unlike StrataFrame, which takes
         ' the connection from the data source registered in DataBasics.DataSources under the
         ' object's DataSourceKey.
         Using Connection As New SqliteConnection("Data Source=" & Me.Database & ".db"), Command As New SqliteCommand(Sql, Connection)
            For Index As Integer = 0 To Values.Length - 1
               Command.Parameters.AddWithValue("@p" & Index, Values(Index))
            Next
            Connection.Open()
            Using Reader As SqliteDataReader = Command.ExecuteReader()
               Table.Load(Reader)
            End Using
         End Using
         _CurrentDataTable = Table
         _CurrentRowIndex = 0
      End Sub

#End Region

#Region " Broken rules "

      Public ReadOnly Property BrokenRules() As New List(Of (FieldName As String, ErrorMessage As String, ErrorMessageKey As String))

      Protected Sub AddBrokenRule(ByVal Field As System.Enum, ByVal ErrorMessage As String)
         Me.AddBrokenRule(Field.ToString(), ErrorMessage)
      End Sub

      Protected Sub AddBrokenRule(ByVal FieldName As String, ByVal ErrorMessage As String)
         Me.BrokenRules.Add((FieldName, ErrorMessage, Nothing))
      End Sub

      Protected Sub AddBrokenRuleByKey(ByVal Field As System.Enum, ByVal ErrorMessageKey As String)
         Me.AddBrokenRuleByKey(Field.ToString(), ErrorMessageKey)
      End Sub

      Protected Sub AddBrokenRuleByKey(ByVal FieldName As String, ByVal ErrorMessageKey As String)
         Me.BrokenRules.Add((FieldName, Nothing, ErrorMessageKey))
      End Sub

#End Region

#Region " Custom descriptors "

      ''' <summary>
      ''' Serves a type's PropertyDescriptors in place of its reflected properties of the same names.
      ''' </summary>
      Private Class FieldDescriptionProvider
         Inherits TypeDescriptionProvider

         Private _Descriptors As PropertyDescriptorDictionary

         Public Sub New(ByVal ObjectType As Type, ByVal Descriptors As PropertyDescriptorDictionary)
            MyBase.New(TypeDescriptor.GetProvider(ObjectType))
            _Descriptors = Descriptors
         End Sub

         Public Overrides Function GetTypeDescriptor(ByVal objectType As Type, ByVal instance As Object) As ICustomTypeDescriptor
            Return New FieldTypeDescriptor(MyBase.GetTypeDescriptor(objectType, instance), _Descriptors)
         End Function
      End Class

      Private Class FieldTypeDescriptor
         Inherits CustomTypeDescriptor

         Private _Descriptors As PropertyDescriptorDictionary

         Public Sub New(ByVal Parent As ICustomTypeDescriptor, ByVal Descriptors As PropertyDescriptorDictionary)
            MyBase.New(Parent)
            _Descriptors = Descriptors
         End Sub

         Public Overrides Function GetProperties() As PropertyDescriptorCollection
            Return Me.Replace(MyBase.GetProperties())
         End Function

         Public Overrides Function GetProperties(ByVal attributes() As Attribute) As PropertyDescriptorCollection
            Return Me.Replace(MyBase.GetProperties(attributes))
         End Function

         Private Function Replace(ByVal Reflected As PropertyDescriptorCollection) As PropertyDescriptorCollection
            Dim Properties As New List(Of PropertyDescriptor)
            For Each Member As PropertyDescriptor In Reflected
               Dim Field As PropertyDescriptor = Nothing
               Properties.Add(If(_Descriptors.TryGetValue(Member.Name, Field), Field, Member))
            Next
            Return New PropertyDescriptorCollection(Properties.ToArray())
         End Function
      End Class

#End Region

   End Class

End Namespace
