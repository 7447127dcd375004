''' <summary>
''' The Orders BusinessObject map to the dbo.Orders table in the StrataFrameSample database. Its
''' parent is BoCustomer.
''' </summary>
''' <remarks></remarks>
Public Class BoOrders
    Inherits MicroFour.StrataFrame.Business.BusinessLayer

#Region " Component Designer generated code "

   <System.Diagnostics.DebuggerNonUserCode()> Private Sub InitializeComponent()
      Me.ParentRelationship = New MicroFour.StrataFrame.Business.BusinessParentRelationship("DataSetSample.BoCustomer", New String() {"cust_pk"}, New String() {"ord_cust_pk"})
   End Sub

#End Region

#Region "Static interface methods and properties"

   Public Overloads Overrides ReadOnly Property Database() As String
      Get
         Return "StrataFrameSample"
      End Get
   End Property

   Private Shared _PrimaryKeyFields() As String = New String() {"ord_pk"}
   Public Overrides ReadOnly Property PrimaryKeyFields() As String()
      Get
         Return _PrimaryKeyFields
      End Get
   End Property

   Public Overrides ReadOnly Property TableName() As String
      Get
         Return "Orders"
      End Get
   End Property

   ''' <summary>
   ''' ord_cust_pk holds the owning customer's cust_pk; DataSetBaseTests expects OrdersRelation to
   ''' join exactly this column to Customers.cust_pk.
   ''' </summary>
   Protected Overrides Function CreateTableSchema() As System.Data.DataColumn()
      Dim Cols(2) As System.Data.DataColumn
      Cols(0) = New System.Data.DataColumn("ord_pk", GetType(System.Int32))
      Cols(1) = New System.Data.DataColumn("ord_cust_pk", GetType(System.Int32))
      Cols(2) = New System.Data.DataColumn("ord_Date", GetType(System.DateTime))

      Return Cols
   End Function

#End Region

#Region "Constructors"

   <System.Diagnostics.DebuggerNonUserCode()> _
   Public Sub New()
      MyBase.New()

      ' Sets ParentRelationship, so FillByParent takes cust_pk from ParentBusinessObject's current
      ' row; with customer 1 current it runs WHERE [ord_cust_pk] = @p0 with 1 and loads orders 10
      ' and 11.
      Me.InitializeComponent()
   End Sub

   <System.Diagnostics.DebuggerNonUserCode()> _
   Public Sub New(ByVal Container As System.ComponentModel.IContainer)
      MyBase.New()

      'Required for Windows.Forms Class Composition Designer support
      Container.Add(Me)

      Me.InitializeComponent()
   End Sub

#End Region

End Class
