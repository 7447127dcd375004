' Stand-in for the smaller types of the business-object framework, which can't be had here (see
' README.md): only what src/ names. Field security and the forms designer are not rebuilt.

Namespace MicroFour.StrataFrame.Business

   Public Interface IBusinessParentRelationship
      ReadOnly Property ParentBusinessObjectType() As String
      ReadOnly Property ParentPrimaryKeyField() As String()
      ReadOnly Property ForeignKeyField() As String()
   End Interface

   ''' <summary>
   ''' Relates a business object to its parent: ParentBusinessObjectType is the parent's full type
   ''' name, and each ForeignKeyField holds the value of the ParentPrimaryKeyField at its index.
   ''' </summary>
   Public Class BusinessParentRelationship
      Implements IBusinessParentRelationship

      Public Sub New(ByVal ParentBusinessObjectType As String, ByVal ParentPrimaryKeyField() As String, ByVal ForeignKeyField() As String)
         Me.ParentBusinessObjectType = ParentBusinessObjectType
         Me.ParentPrimaryKeyField = ParentPrimaryKeyField
         Me.ForeignKeyField = ForeignKeyField
      End Sub

      Public ReadOnly Property ParentBusinessObjectType() As String Implements IBusinessParentRelationship.ParentBusinessObjectType
      Public ReadOnly Property ParentPrimaryKeyField() As String() Implements IBusinessParentRelationship.ParentPrimaryKeyField
      Public ReadOnly Property ForeignKeyField() As String() Implements IBusinessParentRelationship.ForeignKeyField
   End Class

   Public Class BusinessObjectCollection
      Inherits List(Of BusinessLayer)
   End Class

   ''' <summary>
   ''' Holds nothing in this stub, unlike StrataFrame, where RequiredFields lists the fields checked
   ''' for a value when rules are checked.
   ''' </summary>
   Public Class RequiredFieldsCollection
   End Class

   Public Class BusinessLayerFieldEnumDictionary
      Inherits Dictionary(Of String, System.Enum)

      Public Sub New(ByVal Capacity As Integer)
         MyBase.New(Capacity)
      End Sub
   End Class

   Public Class PropertyDescriptorDictionary
      Inherits Dictionary(Of String, PropertyDescriptor)

      Public Sub New(ByVal Capacity As Integer)
         MyBase.New(Capacity)
      End Sub
   End Class

   ''' <summary>
   ''' Describes one field of a business object by its name; the derived class reads and writes it.
   ''' </summary>
   Public MustInherit Class FieldPropertyDescriptor
      Inherits PropertyDescriptor

      Public Sub New(ByVal FieldName As String)
         MyBase.New(FieldName, Nothing)
      End Sub

      Public Overrides ReadOnly Property IsReadOnly() As Boolean
         Get
            Return False
         End Get
      End Property

      Public Overrides Function CanResetValue(ByVal component As Object) As Boolean
         Return False
      End Function

      Public Overrides Sub ResetValue(ByVal component As Object)
      End Sub

      Public Overrides Function ShouldSerializeValue(ByVal component As Object) As Boolean
         Return False
      End Function
   End Class

   Public Class CheckRulesEventArgs
      Inherits EventArgs
   End Class

   Public Class CheckFieldSecurityEventArgsBase
      Inherits EventArgs
   End Class

   Public Class CheckFieldSecurityEventArgs(Of T)
      Inherits CheckFieldSecurityEventArgsBase

      Public Sub New(ByVal Field As T, ByVal CustomField As String, ByVal PermissionKey As String, ByVal Permission As MicroFour.StrataFrame.Security.PermissionInfo)
         Me.Field = Field
         Me.CustomField = CustomField
         Me.PermissionKey = PermissionKey
         Me.Permission = Permission
      End Sub

      Public ReadOnly Property Field() As T
      Public ReadOnly Property CustomField() As String
      Public ReadOnly Property PermissionKey() As String
      Public ReadOnly Property Permission() As MicroFour.StrataFrame.Security.PermissionInfo
   End Class

End Namespace

Namespace MicroFour.StrataFrame.Security

   Public Class PermissionInfo
   End Class

End Namespace

Namespace MicroFour.StrataFrame.UI

   Public Interface IInitOnFormLoad
   End Interface

   Public Interface IPreInitOnFormLoad
   End Interface

End Namespace

Namespace MicroFour.StrataFrame.UI.Windows.Forms

   Public Interface IContainerControl
      Sub AddObjectToInitOnLoad(ByVal ObjectToInit As MicroFour.StrataFrame.UI.IInitOnFormLoad)
      Sub AddObjectToPreInitOnLoad(ByVal ObjectToPreInit As MicroFour.StrataFrame.UI.IPreInitOnFormLoad)
   End Interface

   <AttributeUsage(AttributeTargets.Property)> _
   Public Class BusinessFieldDisplayInEditorAttribute
      Inherits Attribute
   End Class

End Namespace
