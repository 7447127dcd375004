''' <summary>
''' Does the host's part: fills a DsCustomerOrders for the customer id given and prints it. Run it
''' in a folder that holds StrataFrameSample.db.
''' </summary>
Module Program

   Sub Main(ByVal args() As String)
      Dim Orders As New DataSetSample.DsCustomerOrders()
      Orders.Fill(CInt(args(0)))

      For Each Table As DataTable In Orders.Tables
         Console.WriteLine(Table.TableName)
         For Each Row As DataRow In Table.Rows
            Console.WriteLine("   " & String.Join(" | ", Row.ItemArray))
         Next
      Next

      Console.WriteLine()
      For Each Customer As DataRow In Orders.Tables("Customers").Rows
         Console.WriteLine("Customer " & Customer("cust_pk") & ": " & Customer("cust_Name"))
         For Each Order As DataRow In Customer.GetChildRows("OrdersRelation")
            Console.WriteLine("   Order " & Order("ord_pk") & " of " & Order("ord_Date"))
            For Each Item As DataRow In Order.GetChildRows("OrderItemsRelation")
               Console.WriteLine("      " & Item("orit_Quantity") & " x " & Item.GetChildRows("ProductRelation")(0)("prod_Name"))
            Next
         Next
      Next
   End Sub

End Module
