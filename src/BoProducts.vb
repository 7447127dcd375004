' Maps the Products table in the dbo schema of the StrataFrameSample database onto a StrataFrame
' business object, with one typed property per column that reads and writes the column on
' CurrentRow. A shared constructor builds the per-field metadata once per type: the field list,
' the DbType and SqlDbType maps, the lengths, the enum map and the property descriptors. Every
' instance then hands out those same shared objects through its overrides. Each nested descriptor
' routes data-binding reads and writes through the matching typed property, so binding and code
' see the same casts. Every constructor attaches the rule-check and default-value handlers, and
' both handler bodies are empty.
Imports MicroFour.StrataFrame
Imports MicroFour.StrataFrame.Business
Imports MicroFour.StrataFrame.UI

''' <summary>
''' The Products BusinessObject map to the dbo.Products table in the StrataFrameSample database in SQL Server.
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class BoProducts
    Inherits MicroFour.StrataFrame.Business.BusinessLayer

#Region " Component Designer generated code "

   ''' <summary>
   ''' Names the nine table columns in column order, so they take the implicit values 0 to 8, and
   ''' then CUSTOM_FIELD takes 9; the AddBrokenRule overloads and the field-security event args are
   ''' typed on this enum.
   ''' </summary>
   Public Enum BoProductsFieldNames
      ''' <summary>
      ''' Map to prod_pk (System.Int32)
      ''' </summary>
      ''' <remarks></remarks>
      prod_pk
      ''' <summary>
      ''' Map to prod_SKU (System.String)
      ''' </summary>
      ''' <remarks></remarks>
      prod_SKU
      ''' <summary>
      ''' Map to prod_Name (System.String)
      ''' </summary>
      ''' <remarks></remarks>
      prod_Name
      ''' <summary>
      ''' Map to prod_Desc (System.String)
      ''' </summary>
      ''' <remarks></remarks>
      prod_Desc
      ''' <summary>
      ''' Map to prod_Price (System.Decimal)
      ''' </summary>
      ''' <remarks></remarks>
      prod_Price
      ''' <summary>
      ''' Map to prod_Image (System.Byte())
      ''' </summary>
      ''' <remarks></remarks>
      prod_Image
      ''' <summary>
      ''' Map to prod_IsActive (System.Boolean)
      ''' </summary>
      ''' <remarks></remarks>
      prod_IsActive
      ''' <summary>
      ''' Map to prod_Created (System.DateTime)
      ''' </summary>
      ''' <remarks></remarks>
      prod_Created
      ''' <summary>
      ''' Map to prod_Version (System.Int32)
      ''' </summary>
      ''' <remarks></remarks>
      prod_Version
      ''' <summary>
      ''' This member has no matching column in CreateTableSchema, AllFieldNames or _AllFieldsList
      ''' and appears only in _FieldEnums, which is why that dictionary has ten entries where the
      ''' other maps have nine.
      ''' </summary>
      CUSTOM_FIELD
   End Enum

   ''' <summary>
   ''' Holds designer-created components; Dispose releases it only when it is not Nothing, and the
   ''' empty InitializeComponent adds nothing to it.
   ''' </summary>
   Private components As System.ComponentModel.IContainer

   'NOTE: The following procedure is required by the Component Designer
   'It can be modified using the Component Designer.  Do not modify it
   'using the code editor.
   <System.Diagnostics.DebuggerNonUserCode()> _
   Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
      ' Following the standard Dispose pattern, the components are released only on an explicit
      ' Dispose call (disposing True) and not from a finalizer, because other managed objects may
      ' already be gone during finalization.
      If disposing Then
         If Not (components Is Nothing) Then
            components.Dispose()
         End If
      End If
      ' Runs on both paths, so the base class always gets its own cleanup whatever the value of
      ' disposing.
      MyBase.Dispose(disposing)
   End Sub
   <System.Diagnostics.DebuggerNonUserCode()> Private Sub InitializeComponent()
      'CODEGEN: NOTE: The following procedure is required by the Component Designer
      'It can be modified using the Component Designer.  Do not modify it
      'using the code editor.
   End Sub

#End Region

#Region "Overridables that don't apply to DataSet classes"

   ''' <summary>
   ''' Passes straight through to the base value; the attributes only hide it from the property grid
   ''' and keep the designer from writing it into generated code.
   ''' </summary>
   <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> _
   Public Overrides Property RequiredFields() As MicroFour.StrataFrame.Business.RequiredFieldsCollection
      Get
         Return MyBase.RequiredFields
      End Get

      Set(ByVal Value As MicroFour.StrataFrame.Business.RequiredFieldsCollection)
         MyBase.RequiredFields = Value

      End Set
   End Property

   ''' <summary>
   ''' Same pass-through as RequiredFields; a non-Nothing value here is what
   ''' DataSetBase.SetRelations reads to build a DataRelation for this object's table.
   ''' </summary>
   <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
   Public Overrides Property ParentRelationship() As MicroFour.StrataFrame.Business.IBusinessParentRelationship
      Get
         Return MyBase.ParentRelationship

      End Get
      Set(ByVal Value As MicroFour.StrataFrame.Business.IBusinessParentRelationship)
         MyBase.ParentRelationship = Value

      End Set
   End Property

#End Region

#Region "Static interface methods and properties"

   ''' <summary>
   ''' Gives all nine column names as one comma-separated string, with each name bracket-quoted as a
   ''' SQL Server identifier. It must keep the same names in the same order as CreateTableSchema and
   ''' _AllFieldsList, so a column added in one place must be added in all three.
   ''' </summary>
   Protected Overrides ReadOnly Property AllFieldNames() As String
      Get
         Return "[prod_pk],[prod_SKU],[prod_Name],[prod_Desc],[prod_Price],[prod_Image],[prod_IsActive],[prod_Created],[prod_Version]"
      End Get
   End Property

   ''' <summary>
   ''' Returns a fixed database key, so every instance of this class names the same database.
   ''' </summary>
   Public Overloads Overrides ReadOnly Property Database() As String
      Get
         Return "StrataFrameSample"
      End Get
   End Property

   ''' <summary>
   ''' A single shared array serves as the key list; PrimaryKeyFields returns this same reference,
   ''' so changing an element through one instance changes it for every instance.
   ''' </summary>
   Private Shared _PrimaryKeyFields() As String = New String() {"prod_pk"}
   Public Overrides ReadOnly Property PrimaryKeyFields() As String()
      Get
         Return _PrimaryKeyFields
      End Get
   End Property

   ''' <summary>
   ''' Unqualified table name; DataSetBase looks up tables in its Tables collection by this value,
   ''' and TableSchema supplies the dbo schema separately.
   ''' </summary>
   Public Overrides ReadOnly Property TableName() As String
      Get
         Return "Products"
      End Get
   End Property

   Public Overrides ReadOnly Property TableSchema() As String
      Get
         Return "dbo"
      End Get
   End Property

   ''' <summary>
   ''' Builds a fresh set of DataColumn objects on each call, in the same order and with the same
   ''' CLR types as the typed properties below. A type set here must stay in step with the matching
   ''' CType in that column's property getter and setter.
   ''' </summary>
   Protected Overrides Function CreateTableSchema() As System.Data.DataColumn()
      ' A Visual Basic array bound is the upper index, so Cols(8) allocates slots 0 to 8, which is
      ' nine columns; adding a tenth column means raising the bound to 9.
      Dim Cols(8) As System.Data.DataColumn
      Cols(0) = New System.Data.DataColumn("prod_pk", GetType(System.Int32))
      Cols(1) = New System.Data.DataColumn("prod_SKU", GetType(System.String))
      Cols(2) = New System.Data.DataColumn("prod_Name", GetType(System.String))
      Cols(3) = New System.Data.DataColumn("prod_Desc", GetType(System.String))
      Cols(4) = New System.Data.DataColumn("prod_Price", GetType(System.Decimal))
      ' Uses a byte-array column, matching the Byte() property and the Binary/VarBinary entries in
      ' the shared maps.
      Cols(5) = New System.Data.DataColumn("prod_Image", GetType(System.Byte()))
      Cols(6) = New System.Data.DataColumn("prod_IsActive", GetType(System.Boolean))
      Cols(7) = New System.Data.DataColumn("prod_Created", GetType(System.DateTime))
      Cols(8) = New System.Data.DataColumn("prod_Version", GetType(System.Int32))

      Return Cols
   End Function


#End Region

#Region "AddBrokenRule overloads"

   ''' <summary>
   ''' Adds a new BrokenRule associated with a single Field on this BusinessObject.
   ''' </summary>
   Protected Overloads Sub AddBrokenRule(ByVal Field As BoProductsFieldNames, ByVal ErrorMessage As String)
      ' The enum overload lets callers name the field by BoProductsFieldNames member instead of by
      ' string, so a misspelled field fails at compile time; both overloads forward unchanged to
      ' the base.
      MyBase.AddBrokenRule(Field, ErrorMessage)
   End Sub

   ''' <summary>
   ''' Adds a new BrokenRule.
   ''' </summary>
   Protected Overloads Sub AddBrokenRule(ByVal FieldName As String, ByVal ErrorMessage As String)
      MyBase.AddBrokenRule(FieldName, ErrorMessage)
   End Sub

   ''' <summary>
   ''' Adds a new BrokenRule associated with a single Field on this BusinessObject.
   ''' </summary>
   Protected Overloads Sub AddBrokenRuleByKey(ByVal Field As BoProductsFieldNames, ByVal ErrorMessageKey As String)
      ' Passes the message key itself to the base unchanged; no text is looked up or built in this
      ' class.
      MyBase.AddBrokenRuleByKey(Field, ErrorMessageKey)
   End Sub

   ''' <summary>
   ''' Adds a new BrokenRule.
   ''' </summary>
   Protected Overloads Sub AddBrokenRuleByKey(ByVal FieldName As String, ByVal ErrorMessageKey As String)
      MyBase.AddBrokenRuleByKey(FieldName, ErrorMessageKey)
   End Sub

#End Region

#Region "Declarations"

   ''' <summary>
   ''' These shared maps are built once by the shared constructor and then shared by every instance
   ''' through the read-only overrides below; a change made through one instance's property is seen
   ''' by all of them.
   ''' </summary>
   Private Shared _AllFieldsList As System.Collections.Generic.List(Of String)
   Private Shared _FieldDbTypes As System.Collections.Generic.Dictionary(Of String, System.Data.DbType)
   Private Shared _FieldEnums As MicroFour.StrataFrame.Business.BusinessLayerFieldEnumDictionary
   Private Shared _FieldLengths As System.Collections.Generic.Dictionary(Of String, Int32)
   Private Shared _FieldNativeDbTypes As System.Collections.Generic.Dictionary(Of String, Int32)
   ''' <summary>
   ''' The shared constructor creates this dictionary with a capacity of nine but adds no entries,
   ''' so every lookup in it finds no permission key for any field.
   ''' </summary>
   Private Shared _FieldPermissionKeys As System.Collections.Generic.Dictionary(Of String, String)

   ''' <summary>
   ''' Returns the shared list itself, so callers see the nine names in the order in which the
   ''' shared constructor added them.
   ''' </summary>
   Public Overrides ReadOnly Property AllFieldsList() As System.Collections.Generic.List(Of String)
      Get
         Return _AllFieldsList
      End Get
   End Property

   Public Overrides ReadOnly Property FieldDbTypes() As System.Collections.Generic.Dictionary(Of String, System.Data.DbType)
      Get
         Return _FieldDbTypes
      End Get
   End Property

   Public Overrides ReadOnly Property FieldEnums() As MicroFour.StrataFrame.Business.BusinessLayerFieldEnumDictionary
      Get
         Return _FieldEnums
      End Get
   End Property

   Public Overrides ReadOnly Property FieldLengths() As System.Collections.Generic.Dictionary(Of String, Int32)
      Get
         Return _FieldLengths
      End Get
   End Property

   Public Overrides ReadOnly Property FieldNativeDbTypes() As System.Collections.Generic.Dictionary(Of String, Int32)
      Get
         Return _FieldNativeDbTypes
      End Get
   End Property

   Public Overrides ReadOnly Property FieldPermissionKeys() As System.Collections.Generic.Dictionary(Of String, String)
      Get
         Return _FieldPermissionKeys
      End Get
   End Property
#End Region

#Region "Public Field Properties"
   ''' <summary>
   ''' prod_pk
   ''' </summary>
   <System.ComponentModel.Description("prod_pk"), MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor(), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Browsable(False)> _
   Public Property prod_pk() As Int32
      Get
         ' CType unboxes the stored value; a row holding DBNull in this column makes the getter
         ' throw InvalidCastException instead of returning 0.
         Return CType(Me.CurrentRow.Item("prod_pk"), Int32)
      End Get
      Set(ByVal Value As Int32)
         ' Writes directly into the current row with no range or rule check here; any validation
         ' would have to come from the CheckRulesOnCurrentRow handler.
         Me.CurrentRow.Item("prod_pk") = Value
      End Set
   End Property
   ''' <summary>
   ''' prod_SKU
   ''' </summary>
   <System.ComponentModel.Description("prod_SKU"), MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor(), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Browsable(False)> _
   Public Property prod_SKU() As String
      Get
         ' A DBNull in prod_SKU makes this CType throw InvalidCastException rather than return
         ' Nothing or an empty string.
         Return CType(Me.CurrentRow.Item("prod_SKU"), String)
      End Get
      Set(ByVal Value As String)
         ' This setter does not check the value against the 20-character length recorded in
         ' _FieldLengths.
         Me.CurrentRow.Item("prod_SKU") = Value
      End Set
   End Property
   ''' <summary>
   ''' prod_Name
   ''' </summary>
   <System.ComponentModel.Description("prod_Name"), MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor(), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Browsable(False)> _
   Public Property prod_Name() As String
      Get
         Return CType(Me.CurrentRow.Item("prod_Name"), String)
      End Get
      Set(ByVal Value As String)
         ' The value is stored as given; the 100-character length recorded for prod_Name is not
         ' checked by this setter.
         Me.CurrentRow.Item("prod_Name") = Value
      End Set
   End Property
   ''' <summary>
   ''' prod_Desc
   ''' </summary>
   <System.ComponentModel.Description("prod_Desc"), MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor(), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Browsable(False)> _
   Public Property prod_Desc() As String
      Get
         Return CType(Me.CurrentRow.Item("prod_Desc"), String)
      End Get
      Set(ByVal Value As String)
         ' Neither this setter nor its getter checks the 1000-character length recorded in
         ' _FieldLengths.
         Me.CurrentRow.Item("prod_Desc") = Value
      End Set
   End Property
   ''' <summary>
   ''' prod_Price
   ''' </summary>
   <System.ComponentModel.Description("prod_Price"), MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor(), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Browsable(False)> _
   Public Property prod_Price() As Decimal
      Get
         ' A Decimal property mirrors the Currency DbType and Money SqlDbType entries kept for
         ' this field.
         Return CType(Me.CurrentRow.Item("prod_Price"), Decimal)
      End Get
      Set(ByVal Value As Decimal)
         Me.CurrentRow.Item("prod_Price") = Value
      End Set
   End Property
   ''' <summary>
   ''' prod_Image
   ''' </summary>
   <System.ComponentModel.Description("prod_Image"), MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor(), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Browsable(False)> _
   Public Property prod_Image() As Byte()
      Get
         ' Casts the stored object to a byte array; a DBNull in this column throws
         ' InvalidCastException, the same as the other getters.
         Return CType(Me.CurrentRow.Item("prod_Image"), Byte())
      End Get
      Set(ByVal Value As Byte())
         Me.CurrentRow.Item("prod_Image") = Value
      End Set
   End Property
   ''' <summary>
   ''' prod_IsActive
   ''' </summary>
   <System.ComponentModel.Description("prod_IsActive"), MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor(), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Browsable(False)> _
   Public Property prod_IsActive() As Boolean
      Get
         ' A DBNull in this bit column makes the getter throw InvalidCastException rather than
         ' return False.
         Return CType(Me.CurrentRow.Item("prod_IsActive"), Boolean)
      End Get
      Set(ByVal Value As Boolean)
         Me.CurrentRow.Item("prod_IsActive") = Value
      End Set
   End Property
   ''' <summary>
   ''' prod_Created
   ''' </summary>
   <System.ComponentModel.Description("prod_Created"), MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor(), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Browsable(False)> _
   Public Property prod_Created() As DateTime
      Get
         ' A DBNull in this column makes the getter throw InvalidCastException instead of
         ' returning a default DateTime.
         Return CType(Me.CurrentRow.Item("prod_Created"), DateTime)
      End Get
      Set(ByVal Value As DateTime)
         Me.CurrentRow.Item("prod_Created") = Value
      End Set
   End Property
   ''' <summary>
   ''' prod_Version
   ''' </summary>
   <System.ComponentModel.Description("prod_Version"), MicroFour.StrataFrame.UI.Windows.Forms.BusinessFieldDisplayInEditor(), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Browsable(False)> _
   Public Property prod_Version() As Int32
      Get
         Return CType(Me.CurrentRow.Item("prod_Version"), Int32)
      End Get
      Set(ByVal Value As Int32)
         ' The setter writes whatever Int32 it gets into prod_Version; nothing in this class
         ' increments the value or compares it.
         Me.CurrentRow.Item("prod_Version") = Value
      End Set
   End Property

#End Region

#Region "Instance Interface Methods & Properties"

   ''' <summary>
   ''' Gives the base class the enum type that pairs with the names in _FieldEnums, so the base can
   ''' move between field names and enum members.
   ''' </summary>
   Public Overrides Function GetFieldEnumType() As System.Type
      Return GetType(BoProductsFieldNames)
   End Function

   ''' <summary>
   ''' Wraps the base arguments in args typed on BoProductsFieldNames, so handlers of
   ''' CheckFieldSecurity receive the field as this class's enum.
   ''' </summary>
   Protected Overrides Function CreateNewFieldSecurityEventArgs(ByVal Field As System.Enum, ByVal CustomField As String, ByVal PermissionKey As String, ByVal Perm As MicroFour.StrataFrame.Security.PermissionInfo) As MicroFour.StrataFrame.Business.CheckFieldSecurityEventArgsBase
      Return New MicroFour.StrataFrame.Business.CheckFieldSecurityEventArgs(Of BoProductsFieldNames)(Field, CustomField, PermissionKey, Perm)

   End Function

   ''' <summary>
   ''' Typed event raised by OnCheckFieldSecurity; a handler gets the same args object that
   ''' CreateNewFieldSecurityEventArgs built.
   ''' </summary>
   Public Event CheckFieldSecurity(ByVal sender As Object, ByVal e As MicroFour.StrataFrame.Business.CheckFieldSecurityEventArgs(Of BoProductsFieldNames))

   Protected Overrides Sub OnCheckFieldSecurity(ByVal e As MicroFour.StrataFrame.Business.CheckFieldSecurityEventArgsBase)
      ' The cast works for args built by CreateNewFieldSecurityEventArgs; any other
      ' CheckFieldSecurityEventArgsBase subtype passed in would throw InvalidCastException here.
      RaiseEvent CheckFieldSecurity(Me, CType(e, MicroFour.StrataFrame.Business.CheckFieldSecurityEventArgs(Of BoProductsFieldNames)))

   End Sub


#End Region

#Region "Property Descriptors"

   ''' <summary>
   ''' This flag is shared by every instance and is set True by the first read of
   ''' AreCustomDescriptorsEvaluated.
   ''' </summary>
   Private Shared _AreCustomDescriptorsEvaluated As Boolean = False
   Private Shared _PropertyDescriptors As MicroFour.StrataFrame.Business.PropertyDescriptorDictionary
   ''' <summary>
   ''' Every nested descriptor returns this shared type from ComponentType, so all descriptors
   ''' report BoProducts as their owning component.
   ''' </summary>
   Private Shared _ComponentType As Type = GetType(BoProducts)

   ''' <summary>
   ''' The runtime runs this shared constructor once, before first use of the type, so every
   ''' instance finds the maps and descriptors already filled. Each map is keyed by the exact
   ''' column-name strings, so a renamed column must change here, in CreateTableSchema, in
   ''' AllFieldNames and in the typed property.
   ''' </summary>
   Shared Sub New()
      ' The constructor argument of 14 is only a starting size, and nine descriptors are added,
      ' one for each column.
      _PropertyDescriptors = New MicroFour.StrataFrame.Business.PropertyDescriptorDictionary(14)
      _PropertyDescriptors.Add("prod_pk", New Field_prod_pk_Descriptor())
      _PropertyDescriptors.Add("prod_SKU", New Field_prod_SKU_Descriptor())
      _PropertyDescriptors.Add("prod_Name", New Field_prod_Name_Descriptor())
      _PropertyDescriptors.Add("prod_Desc", New Field_prod_Desc_Descriptor())
      _PropertyDescriptors.Add("prod_Price", New Field_prod_Price_Descriptor())
      _PropertyDescriptors.Add("prod_Image", New Field_prod_Image_Descriptor())
      _PropertyDescriptors.Add("prod_IsActive", New Field_prod_IsActive_Descriptor())
      _PropertyDescriptors.Add("prod_Created", New Field_prod_Created_Descriptor())
      _PropertyDescriptors.Add("prod_Version", New Field_prod_Version_Descriptor())

      ' The list holds the column names in the same order as CreateTableSchema, and the initial
      ' capacity of nine matches the count exactly.
      _AllFieldsList = New System.Collections.Generic.List(Of String)(9)
      _AllFieldsList.Add("prod_pk")
      _AllFieldsList.Add("prod_SKU")
      _AllFieldsList.Add("prod_Name")
      _AllFieldsList.Add("prod_Desc")
      _AllFieldsList.Add("prod_Price")
      _AllFieldsList.Add("prod_Image")
      _AllFieldsList.Add("prod_IsActive")
      _AllFieldsList.Add("prod_Created")
      _AllFieldsList.Add("prod_Version")

      ' prod_SKU is AnsiString while prod_Name and prod_Desc are String, which matches the VarChar
      ' and NVarChar entries in _FieldNativeDbTypes below.
      _FieldDbTypes = New System.Collections.Generic.Dictionary(Of String, System.Data.DbType)(9)
      _FieldDbTypes.Add("prod_pk", System.Data.DbType.Int32)
      _FieldDbTypes.Add("prod_SKU", System.Data.DbType.AnsiString)
      _FieldDbTypes.Add("prod_Name", System.Data.DbType.String)
      _FieldDbTypes.Add("prod_Desc", System.Data.DbType.String)
      ' The Currency DbType pairs with the Money native type at the matching entry below and with
      ' the Decimal CLR type used by the property.
      _FieldDbTypes.Add("prod_Price", System.Data.DbType.Currency)
      _FieldDbTypes.Add("prod_Image", System.Data.DbType.Binary)
      _FieldDbTypes.Add("prod_IsActive", System.Data.DbType.Boolean)
      _FieldDbTypes.Add("prod_Created", System.Data.DbType.DateTime)
      _FieldDbTypes.Add("prod_Version", System.Data.DbType.Int32)

      ' This map holds ten entries because it also maps the CUSTOM_FIELD name, which has no
      ' column.
      _FieldEnums = New MicroFour.StrataFrame.Business.BusinessLayerFieldEnumDictionary(10)
      _FieldEnums.Add("prod_pk", BoProductsFieldNames.prod_pk)
      _FieldEnums.Add("prod_SKU", BoProductsFieldNames.prod_SKU)
      _FieldEnums.Add("prod_Name", BoProductsFieldNames.prod_Name)
      _FieldEnums.Add("prod_Desc", BoProductsFieldNames.prod_Desc)
      _FieldEnums.Add("prod_Price", BoProductsFieldNames.prod_Price)
      _FieldEnums.Add("prod_Image", BoProductsFieldNames.prod_Image)
      _FieldEnums.Add("prod_IsActive", BoProductsFieldNames.prod_IsActive)
      _FieldEnums.Add("prod_Created", BoProductsFieldNames.prod_Created)
      _FieldEnums.Add("prod_Version", BoProductsFieldNames.prod_Version)
      _FieldEnums.Add("CUSTOM_FIELD", BoProductsFieldNames.CUSTOM_FIELD)

      ' The string columns carry their sizes (prod_SKU 20, prod_Name 100, prod_Desc 1000); every
      ' fixed-size column is given 0, and prod_Image alone is given -1.
      _FieldLengths = New System.Collections.Generic.Dictionary(Of String, Int32)(9)
      _FieldLengths.Add("prod_pk", 0)
      _FieldLengths.Add("prod_SKU", 20)
      _FieldLengths.Add("prod_Name", 100)
      _FieldLengths.Add("prod_Desc", 1000)
      _FieldLengths.Add("prod_Price", 0)
      _FieldLengths.Add("prod_Image", -1)
      _FieldLengths.Add("prod_IsActive", 0)
      _FieldLengths.Add("prod_Created", 0)
      _FieldLengths.Add("prod_Version", 0)

      ' SqlDbType members are stored as Int32 values; each key matches the key used for the same
      ' field in _FieldDbTypes.
      _FieldNativeDbTypes = New System.Collections.Generic.Dictionary(Of String, Int32)(9)
      _FieldNativeDbTypes.Add("prod_pk", System.Data.SqlDbType.Int)
      _FieldNativeDbTypes.Add("prod_SKU", System.Data.SqlDbType.VarChar)
      _FieldNativeDbTypes.Add("prod_Name", System.Data.SqlDbType.NVarChar)
      _FieldNativeDbTypes.Add("prod_Desc", System.Data.SqlDbType.NVarChar)
      _FieldNativeDbTypes.Add("prod_Price", System.Data.SqlDbType.Money)
      _FieldNativeDbTypes.Add("prod_Image", System.Data.SqlDbType.VarBinary)
      _FieldNativeDbTypes.Add("prod_IsActive", System.Data.SqlDbType.Bit)
      _FieldNativeDbTypes.Add("prod_Created", System.Data.SqlDbType.DateTime)
      _FieldNativeDbTypes.Add("prod_Version", System.Data.SqlDbType.Int)

      ' Created empty, so the FieldPermissionKeys override returns a dictionary with no keys.
      _FieldPermissionKeys = New System.Collections.Generic.Dictionary(Of String, String)(9)
   End Sub

   ''' <summary>
   ''' Returns the old flag value and then sets it, so the first read on any instance gives False
   ''' and every later read, on that or any other instance, gives True. For example, two new objects
   ''' each reading the property once get False and then True.
   ''' </summary>
   Protected Overrides ReadOnly Property AreCustomDescriptorsEvaluated() As Boolean
      Get
         Dim Evaluated As Boolean = _AreCustomDescriptorsEvaluated
         _AreCustomDescriptorsEvaluated = True
         Return Evaluated
      End Get
   End Property

   ''' <summary>
   ''' Returns the shared dictionary of nine descriptors filled by the shared constructor, so all
   ''' instances use the same descriptor objects.
   ''' </summary>
   Protected Overrides ReadOnly Property PropertyDescriptors() As MicroFour.StrataFrame.Business.PropertyDescriptorDictionary
      Get
         Return _PropertyDescriptors
      End Get
   End Property

   ''' <summary>
   ''' Each nested descriptor binds one column name to its typed property; GetValue and SetValue
   ''' cast the component to BoProducts, so passing any other object throws InvalidCastException.
   ''' </summary>
   Private Class Field_prod_pk_Descriptor
      Inherits MicroFour.StrataFrame.Business.FieldPropertyDescriptor

      ''' <summary>
      ''' Holds the CLR type reported to binding, which must match the property type and the
      ''' DataColumn type for this field.
      ''' </summary>
      Private _PropertyType As Type = GetType(Int32)

      Sub New()
         MyBase.New("prod_pk")
      End Sub

      Public Overrides Function GetValue(ByVal component As Object) As Object
         Return CType(component, BoProducts).prod_pk

      End Function

      Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
         ' CType(Nothing, Int32) yields 0, so a binding that passes Nothing writes 0 into prod_pk;
         ' a DBNull value throws InvalidCastException instead.
         CType(component, BoProducts).prod_pk = CType(Value, Int32)

      End Sub

      Public Overrides ReadOnly Property PropertyType() As System.Type
         Get
            Return _PropertyType
         End Get
      End Property

      Public Overrides ReadOnly Property ComponentType() As System.Type
         Get
            ' Reads the outer class's shared _ComponentType, which a nested class can reach
            ' without an instance.
            Return _ComponentType
         End Get
      End Property
   End Class

   Private Class Field_prod_SKU_Descriptor
      Inherits MicroFour.StrataFrame.Business.FieldPropertyDescriptor

      Private _PropertyType As Type = GetType(String)

      Sub New()
         MyBase.New("prod_SKU")
      End Sub

      Public Overrides Function GetValue(ByVal component As Object) As Object
         Return CType(component, BoProducts).prod_SKU

      End Function

      Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
         ' When Value is Nothing, CType gives Nothing, and that is what the property writes to the
         ' row.
         CType(component, BoProducts).prod_SKU = CType(Value, String)

      End Sub

      Public Overrides ReadOnly Property PropertyType() As System.Type
         Get
            Return _PropertyType
         End Get
      End Property

      Public Overrides ReadOnly Property ComponentType() As System.Type
         Get
            Return _ComponentType
         End Get
      End Property
   End Class

   Private Class Field_prod_Name_Descriptor
      Inherits MicroFour.StrataFrame.Business.FieldPropertyDescriptor

      Private _PropertyType As Type = GetType(String)

      Sub New()
         MyBase.New("prod_Name")
      End Sub

      Public Overrides Function GetValue(ByVal component As Object) As Object
         ' The read goes through the typed getter, so a DBNull in prod_Name throws
         ' InvalidCastException during binding as well.
         Return CType(component, BoProducts).prod_Name

      End Function

      Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
         CType(component, BoProducts).prod_Name = CType(Value, String)

      End Sub

      Public Overrides ReadOnly Property PropertyType() As System.Type
         Get
            Return _PropertyType
         End Get
      End Property

      Public Overrides ReadOnly Property ComponentType() As System.Type
         Get
            Return _ComponentType
         End Get
      End Property
   End Class

   Private Class Field_prod_Desc_Descriptor
      Inherits MicroFour.StrataFrame.Business.FieldPropertyDescriptor

      Private _PropertyType As Type = GetType(String)

      Sub New()
         MyBase.New("prod_Desc")
      End Sub

      Public Overrides Function GetValue(ByVal component As Object) As Object
         Return CType(component, BoProducts).prod_Desc

      End Function

      Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
         ' Goes through the typed setter, so no length check on the 1000-character description
         ' happens on this path either.
         CType(component, BoProducts).prod_Desc = CType(Value, String)

      End Sub

      Public Overrides ReadOnly Property PropertyType() As System.Type
         Get
            Return _PropertyType
         End Get
      End Property

      Public Overrides ReadOnly Property ComponentType() As System.Type
         Get
            Return _ComponentType
         End Get
      End Property
   End Class

   Private Class Field_prod_Price_Descriptor
      Inherits MicroFour.StrataFrame.Business.FieldPropertyDescriptor

      Private _PropertyType As Type = GetType(Decimal)

      Sub New()
         MyBase.New("prod_Price")
      End Sub

      Public Overrides Function GetValue(ByVal component As Object) As Object
         Return CType(component, BoProducts).prod_Price

      End Function

      Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
         ' Value must be something CType can turn into Decimal: a string such as "12.50" converts
         ' to 12.5D, and a non-numeric string throws InvalidCastException.
         CType(component, BoProducts).prod_Price = CType(Value, Decimal)

      End Sub

      Public Overrides ReadOnly Property PropertyType() As System.Type
         Get
            Return _PropertyType
         End Get
      End Property

      Public Overrides ReadOnly Property ComponentType() As System.Type
         Get
            Return _ComponentType
         End Get
      End Property
   End Class

   Private Class Field_prod_Image_Descriptor
      Inherits MicroFour.StrataFrame.Business.FieldPropertyDescriptor

      Private _PropertyType As Type = GetType(Byte())

      Sub New()
         MyBase.New("prod_Image")
      End Sub

      Public Overrides Function GetValue(ByVal component As Object) As Object
         Return CType(component, BoProducts).prod_Image

      End Function

      Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
         ' Value must already be a byte array or Nothing; any other object type throws
         ' InvalidCastException.
         CType(component, BoProducts).prod_Image = CType(Value, Byte())

      End Sub

      Public Overrides ReadOnly Property PropertyType() As System.Type
         Get
            Return _PropertyType
         End Get
      End Property

      Public Overrides ReadOnly Property ComponentType() As System.Type
         Get
            Return _ComponentType
         End Get
      End Property
   End Class

   Private Class Field_prod_IsActive_Descriptor
      Inherits MicroFour.StrataFrame.Business.FieldPropertyDescriptor

      Private _PropertyType As Type = GetType(Boolean)

      Sub New()
         MyBase.New("prod_IsActive")
      End Sub

      Public Overrides Function GetValue(ByVal component As Object) As Object
         Return CType(component, BoProducts).prod_IsActive

      End Function

      Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
         ' CType accepts any value convertible to Boolean, so a numeric 0 becomes False and any
         ' other number becomes True.
         CType(component, BoProducts).prod_IsActive = CType(Value, Boolean)

      End Sub

      Public Overrides ReadOnly Property PropertyType() As System.Type
         Get
            Return _PropertyType
         End Get
      End Property

      Public Overrides ReadOnly Property ComponentType() As System.Type
         Get
            Return _ComponentType
         End Get
      End Property
   End Class

   Private Class Field_prod_Created_Descriptor
      Inherits MicroFour.StrataFrame.Business.FieldPropertyDescriptor

      Private _PropertyType As Type = GetType(DateTime)

      Sub New()
         MyBase.New("prod_Created")
      End Sub

      Public Overrides Function GetValue(ByVal component As Object) As Object
         Return CType(component, BoProducts).prod_Created

      End Function

      Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
         ' A string Value is parsed as a date by CType, and text that is not a date throws
         ' InvalidCastException.
         CType(component, BoProducts).prod_Created = CType(Value, DateTime)

      End Sub

      Public Overrides ReadOnly Property PropertyType() As System.Type
         Get
            Return _PropertyType
         End Get
      End Property

      Public Overrides ReadOnly Property ComponentType() As System.Type
         Get
            Return _ComponentType
         End Get
      End Property
   End Class

   Private Class Field_prod_Version_Descriptor
      Inherits MicroFour.StrataFrame.Business.FieldPropertyDescriptor

      Private _PropertyType As Type = GetType(Int32)

      Sub New()
         MyBase.New("prod_Version")
      End Sub

      Public Overrides Function GetValue(ByVal component As Object) As Object
         Return CType(component, BoProducts).prod_Version

      End Function

      Public Overrides Sub SetValue(ByVal component As Object, ByVal Value As Object)
         ' Routes through the typed setter like every other descriptor, so binding and code write
         ' prod_Version the same way.
         CType(component, BoProducts).prod_Version = CType(Value, Int32)

      End Sub

      Public Overrides ReadOnly Property PropertyType() As System.Type
         Get
            Return _PropertyType
         End Get
      End Property

      Public Overrides ReadOnly Property ComponentType() As System.Type
         Get
            Return _ComponentType
         End Get
      End Property
   End Class


#Region " OnFieldChanged "
#End Region

#End Region

#Region "Public Interface"
#End Region

#Region "Constructors"

   ''' <summary>
   ''' The designer and code constructor; each constructor ends with the same InitializeComponent
   ''' and AddHandlers sequence, so the handlers are attached once for every object however it is
   ''' created.
   ''' </summary>
   <System.Diagnostics.DebuggerNonUserCode()> _
   Public Sub New()
      MyBase.New()

      Me.InitializeComponent()
      ' Attaches the handlers after base construction, so the base object already exists before
      ' either handler is wired up.
      Me.AddHandlers()
   End Sub

   <System.Diagnostics.DebuggerNonUserCode()> _
   Public Sub New(ByVal Container As System.ComponentModel.IContainer)
      ' The Container.Add call below registers this object with the designer container, and
      ' passing Nothing as Container throws NullReferenceException there.
      MyBase.New()

      'Required for Windows.Forms Class Composition Designer support
      Container.Add(Me)

      Me.InitializeComponent()
      Me.AddHandlers()

   End Sub

   ''' <summary>
   ''' The deserialization constructor for this Serializable class re-runs InitializeComponent and
   ''' AddHandlers, so an object rebuilt from a stream also gets its rule-check and default-value
   ''' handlers.
   ''' </summary>
   Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
         ByVal context As System.Runtime.Serialization.StreamingContext)
      MyBase.New(info, context)

      Me.InitializeComponent()
      Me.AddHandlers()

   End Sub

   ''' <summary>
   ''' Called once from each constructor; calling it a second time would attach each handler again,
   ''' and each would then run twice per event.
   ''' </summary>
   Private Sub AddHandlers()
      AddHandler Me.CheckRulesOnCurrentRow, AddressOf BoProducts_CheckRulesOnCurrentRow
      AddHandler Me.SetDefaultValues, AddressOf BoProducts_SetDefaultValues

   End Sub

#End Region

#Region "Add your Brokem Rules code here"
   ''' <summary>
   ''' Handles the base CheckRulesOnCurrentRow event; with an empty body it records no broken rules,
   ''' so no row fails validation from this class.
   ''' </summary>
   Private Sub BoProducts_CheckRulesOnCurrentRow(ByVal e As MicroFour.StrataFrame.Business.CheckRulesEventArgs)
      '*****************************************************************************
      '
      '  Add the Rule that fires when any field value on the current row
      '  is changed.  This is the place you will typically enforce your BusinessRules.
      '
      '*****************************************************************************

   End Sub

   ''' <summary>
   ''' Handles SetDefaultValues with an empty body, so the columns of a new row are given no values
   ''' by this class.
   ''' </summary>
   Private Sub BoProducts_SetDefaultValues()
      '*****************************************************************************
      '
      'Use this method to set any default values you want for your
      'BusinessObject.
      '
      '*****************************************************************************

   End Sub

#End Region

End Class
