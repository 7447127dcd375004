''' <summary>
''' The OrderItems BusinessObject map to the dbo.OrderItems table in the StrataFrameSample
''' database. Its parent is BoOrders.
''' </summary>
''' <remarks></remarks>
Public Class BoOrderItems
    Inherits MicroFour.StrataFrame.Business.BusinessLayer

#Region " Component Designer generated code "

   <System.Diagnostics.DebuggerNonUserCode()> Private Sub InitializeComponent()
      Me.ParentRelationship = New MicroFour.StrataFrame.Business.BusinessParentRelationship("DataSetSample.BoOrders", New String() {"ord_pk"}, New String() {"orit_ord_pk"})
   End Sub

#End Region

#Region "Static interface methods and properties"

   Public Overloads Overrides ReadOnly Property Database() As String
      Get
         Return "StrataFrameSample"
      End Get
   End Property

   Private Shared _PrimaryKeyFields() As String = New String() {"orit_pk"}
   Public Overrides ReadOnly Property PrimaryKeyFields() As String()
      Get
         Return _PrimaryKeyFields
      End Get
   End Property

   Public Overrides ReadOnly Property TableName() As String
      Get
         Return "OrderItems"
      End Get
   End Property

   ''' <summary>
   ''' Four columns in table order; orit_ord_pk ties each item to its order and orit_prod_pk to its
   ''' product.
   ''' </summary>
   Protected Overrides Function CreateTableSchema() As System.Data.DataColumn()
      Dim Cols(3) As System.Data.DataColumn
      Cols(0) = New System.Data.DataColumn("orit_pk", GetType(System.Int32))
      Cols(1) = New System.Data.DataColumn("orit_ord_pk", GetType(System.Int32))
      Cols(2) = New System.Data.DataColumn("orit_prod_pk", GetType(System.Int32))
      Cols(3) = New System.Data.DataColumn("orit_Quantity", GetType(System.Int32))

      Return Cols
   End Function

#End Region

#Region "Public Field Properties"
   ''' <summary>
   ''' orit_prod_pk
   ''' </summary>
   Public Property orit_prod_pk() As Int32
      Get
         ' CType fails on DBNull, so a loaded item with a null product key throws here.
         Return CType(Me.CurrentRow.Item("orit_prod_pk"), Int32)
      End Get
      Set(ByVal Value As Int32)
         Me.CurrentRow.Item("orit_prod_pk") = Value
      End Set
   End Property

#End Region

#Region "Constructors"

   <System.Diagnostics.DebuggerNonUserCode()> _
   Public Sub New()
      MyBase.New()

      ' Sets ParentRelationship; without it FillByParent and FillByParentPrimaryKey would have no
      ' foreign key field to query on.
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
