''' <summary>
''' Checks, on the Database fixture's rows, that Fill loads one customer with its orders, their
''' items and the products those items name, linked by OrdersRelation, OrderItemsRelation and
''' ProductRelation. A second Fill on the same object must leave only the second customer's rows in
''' every table.
''' </summary>
<Collection("Database")>
Public Class DsCustomerOrdersTests

   Private Shared Function Keys(ByVal Rows As IEnumerable(Of DataRow), ByVal Field As String) As Integer()
      ' Distinct and sorted, so keys compare as sets: orit_prod_pk over customer 1's items, 7, 7
      ' and 8, gives {7, 8}.
      Return Rows.Select(Function(Row) CInt(Row(Field))).Distinct().OrderBy(Function(Key) Key).ToArray()
   End Function

   <Fact>
   Public Sub FillLoadsOneCustomerRelatedAndASecondFillReplacesIt()
      Dim Orders As New DataSetSample.DsCustomerOrders()
      Orders.Fill(1)

      Dim Customer As DataRow = Orders.Tables("Customers").Rows.Cast(Of DataRow).Single()
      Assert.Equal(1, Customer("cust_pk"))
      Dim CustomerOrders() As DataRow = Customer.GetChildRows("OrdersRelation")
      Assert.Equal({10, 11}, Keys(CustomerOrders, "ord_pk"))
      Assert.Equal({10, 11}, Keys(Orders.Tables("Orders").Rows.Cast(Of DataRow), "ord_pk"))
      Dim Items() As DataRow = CustomerOrders.SelectMany(Function(Order) Order.GetChildRows("OrderItemsRelation")).ToArray()
      Assert.Equal({100, 101, 102}, Keys(Items, "orit_pk"))
      Assert.Equal(3, Orders.Tables("OrderItems").Rows.Count)
      For Each Item As DataRow In Items
         Assert.All(Item.GetChildRows("ProductRelation"), Sub(Product) Assert.Equal(Item("orit_prod_pk"), Product("prod_pk")))
         Assert.NotEmpty(Item.GetChildRows("ProductRelation"))
      Next
      Assert.Equal({7, 8}, Keys(Orders.Tables("Products").Rows.Cast(Of DataRow), "prod_pk"))
      ' Items 100 and 101 both name product 7, yet the table holds one row each for 7 and 8, so no
      ' product is loaded twice.
      Assert.Equal(2, Orders.Tables("Products").Rows.Count)

      Orders.Fill(2)

      Assert.Equal({2}, Keys(Orders.Tables("Customers").Rows.Cast(Of DataRow), "cust_pk"))
      Assert.Equal({20}, Keys(Orders.Tables("Orders").Rows.Cast(Of DataRow), "ord_pk"))
      Assert.Equal({200}, Keys(Orders.Tables("OrderItems").Rows.Cast(Of DataRow), "orit_pk"))
      Assert.Equal({9}, Keys(Orders.Tables("Products").Rows.Cast(Of DataRow), "prod_pk"))
   End Sub

End Class
