''' <summary>
''' Checks, on the shared Database fixture, that BoProducts serves prod_Price through a
''' FieldPropertyDescriptor that reads the seeded 9.99 of product 7 and whose SetValue reaches both
''' the property and CurrentRow.
''' </summary>
<Collection("Database")>
Public Class BoProductsTests

   <Fact>
   Public Sub PriceIsReadAndWrittenThroughItsOwnDescriptor()
      Dim Products As New DataSetSample.BoProducts()
      Products.FillByPrimaryKey(7)

      Dim Price As PropertyDescriptor = TypeDescriptor.GetProperties(Products)("prod_Price")
      Assert.IsAssignableFrom(Of MicroFour.StrataFrame.Business.FieldPropertyDescriptor)(Price)
      Assert.Equal(9.99D, Price.GetValue(Products))

      Price.SetValue(Products, 12.5D)

      Assert.Equal(12.5D, Products.prod_Price)
      Assert.Equal(12.5D, Products.CurrentRow("prod_Price"))
   End Sub

End Class
