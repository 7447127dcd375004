''' <summary>
''' Checks that DataSetBase relates the tables of an added BoCustomer and BoOrders by cust_pk and
''' ord_cust_pk, and that removing BoOrders drops the relation and its table.
''' </summary>
Public Class DataSetBaseTests

   <Fact>
   Public Sub AddRelatesAndRemoveTakesOutTheRelationThenTheTable()
      Dim Data As New DataSetSample.DataSetBase()
      Dim Customer As New DataSetSample.BoCustomer()
      Dim Orders As New DataSetSample.BoOrders()
      Data.AddBusinessObject(Customer)
      Data.AddBusinessObject(Orders)
      ' Nothing is filled: each business object's constructor has already built its empty table
      ' from CreateTableSchema.
      Data.SetRelations()

      Dim Relation As DataRelation = Data.Relations("OrdersRelation")
      Assert.Same(Data.Tables("Customers").Columns("cust_pk"), Relation.ParentColumns.Single())
      Assert.Same(Data.Tables("Orders").Columns("ord_cust_pk"), Relation.ChildColumns.Single())

      Data.RemoveBusinessObject(Orders)

      Assert.False(Data.Relations.Contains("OrdersRelation"))
      Assert.False(Data.Tables.Contains("Orders"))
      Assert.True(Data.Tables.Contains("Customers"))
   End Sub

End Class
