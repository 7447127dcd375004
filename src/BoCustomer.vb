''' <summary>
''' The Customer BusinessObject map to the dbo.Customers table in the StrataFrameSample database.
''' </summary>
''' <remarks></remarks>
Public Class BoCustomer
    Inherits MicroFour.StrataFrame.Business.BusinessLayer

#Region "Static interface methods and properties"

   ''' <summary>
   ''' Names the database; the business layer in this program opens StrataFrameSample.db, this name
   ''' plus .db, from the current directory.
   ''' </summary>
   Public Overloads Overrides ReadOnly Property Database() As String
      Get
         Return "StrataFrameSample"
      End Get
   End Property

   ''' <summary>
   ''' Shared by every instance; FillByPrimaryKey pairs these names with its values by position, so
   ''' FillByPrimaryKey(1) selects the Customers rows whose cust_pk is 1.
   ''' </summary>
   Private Shared _PrimaryKeyFields() As String = New String() {"cust_pk"}
   Public Overrides ReadOnly Property PrimaryKeyFields() As String()
      Get
         Return _PrimaryKeyFields
      End Get
   End Property

   Public Overrides ReadOnly Property TableName() As String
      Get
         Return "Customers"
      End Get
   End Property

   ''' <summary>
   ''' Gives the columns of the empty table built at construction and again for each fill;
   ''' DataTable.Load matches reader columns by name, so these two are filled only from Customers
   ''' columns of the same names.
   ''' </summary>
   Protected Overrides Function CreateTableSchema() As System.Data.DataColumn()
      Dim Cols(1) As System.Data.DataColumn
      Cols(0) = New System.Data.DataColumn("cust_pk", GetType(System.Int32))
      Cols(1) = New System.Data.DataColumn("cust_Name", GetType(System.String))

      Return Cols
   End Function

#End Region

#Region "Public Field Properties"
   ''' <summary>
   ''' cust_pk
   ''' </summary>
   Public Property cust_pk() As Int32
      Get
         ' Reads the current row, so it throws when nothing is loaded, since row index 0 is then
         ' out of range.
         Return CType(Me.CurrentRow.Item("cust_pk"), Int32)
      End Get
      Set(ByVal Value As Int32)
         Me.CurrentRow.Item("cust_pk") = Value
      End Set
   End Property

#End Region

#Region "Constructors"

   <System.Diagnostics.DebuggerNonUserCode()> _
   Public Sub New()
      MyBase.New()
   End Sub

   <System.Diagnostics.DebuggerNonUserCode()> _
   Public Sub New(ByVal Container As System.ComponentModel.IContainer)
      MyBase.New()

      'Required for Windows.Forms Class Composition Designer support
      Container.Add(Me)
   End Sub

#End Region

End Class
