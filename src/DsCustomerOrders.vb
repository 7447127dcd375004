#Region " Namespace Imports "
Imports MicroFour.StrataFrame.Business
Imports MicroFour.StrataFrame.UI.Windows.Forms
#End Region

''' <summary>
''' This is an example of a DataSet that uses the BusinessObjects.  Remember for a
''' DataSet of this type WYSIWYG is not available.
''' </summary>
Public Class DsCustomerOrders
    Inherits DataSetBase

    Friend WithEvents BoCustomer1 As BoCustomer
    Friend WithEvents BoOrders1 As BoOrders
    Friend WithEvents BoOrderItems1 As BoOrderItems
    Friend WithEvents BoProducts1 As BoProducts

#Region " Public Methods "
    Public Sub New()
        MyBase.New()
        InitializeComponent() 'This is a requirement of being able to place the DataSet on a form.
    End Sub

    ''' <summary>
    ''' Clear any existing records and load records specific to the CustomerId
    ''' passed in.
    ''' </summary>
    Public Sub Fill(ByVal CustomerId As Integer)
        ' Clearing every table first means a second Fill keeps no rows from the previous customer.
        For Each tbl As DataTable In Tables
            tbl.Clear()
        Next

        'Load the parent first and all the data into this dataset.
        BoCustomer1.FillDataTable("Select * from customers where cust_pk = " _
            + CustomerId.ToString)
        Me.CopyDataFrom(BoCustomer1)

        'Now, load all the orders for the BoCustomer.  BoOrders could have had the
        'Fill operation performed at the form prior to the call to the DataSet; or
        'we could have passed the data from the UI form to the DataSet; whatever
        'suits operations to this DataSet will work.
        BoOrders1.FillByParentPrimaryKey(BoCustomer1.cust_pk)
        Me.CopyDataFrom(BoOrders1)

        ' FillByParent loads the items of BoOrders1's current order, and walking BoOrders1 moves
        ' that current order, so each pass copies a different order's items.
        BoOrderItems1.ParentBusinessObject = BoOrders1
        For Each bo As BoOrders In BoOrders1.GetEnumerable
            BoOrderItems1.FillByParent()
            Me.CopyDataFrom(BoOrderItems1)

            ' A product that an earlier item already brought in is not loaded again.
            For Each boItems As BoOrderItems In BoOrderItems1.GetEnumerable
                If Tables(BoProducts1.TableName).Select("prod_pk = " & boItems.orit_prod_pk.ToString).Length = 0 Then
                    BoProducts1.FillByPrimaryKey(boItems.orit_prod_pk)
                    Me.CopyDataFrom(BoProducts1)
                End If
            Next
        Next
    End Sub
#End Region

#Region " Overrides "
    ''' <summary>
    ''' Passing False to Relations.Add creates no constraints. OrderItems is the parent side and
    ''' many item rows share one product key, which a unique constraint would reject.
    ''' </summary>
    Public Overrides Sub SetRelations()
        MyBase.SetRelations()

        'Join the OrderItems with Products BusinessObjects.
        Relations.Add("ProductRelation", Tables("OrderItems").Columns("orit_prod_pk"), _
            Tables("Products").Columns("prod_pk"), False)
    End Sub
#End Region

#Region " Component Designer generated code "
    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.BoCustomer1 = New DataSetSample.BoCustomer(Me.components)
        Me.BoOrders1 = New DataSetSample.BoOrders(Me.components)
        Me.BoOrderItems1 = New DataSetSample.BoOrderItems(Me.components)
        Me.BoProducts1 = New DataSetSample.BoProducts(Me.components)
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()

        Me.BoCustomer1.ParentContainer = Me
        Me.BoCustomer1.SynchronizingObject = Nothing
        Me.BoOrders1.ParentContainer = Me
        Me.BoOrders1.SynchronizingObject = Nothing
        Me.BoOrderItems1.ParentContainer = Me
        Me.BoOrderItems1.SynchronizingObject = Nothing
        Me.BoProducts1.ParentContainer = Me
        Me.BoProducts1.SynchronizingObject = Nothing
        Me.AddBusinessObject(Me.BoCustomer1)
        Me.AddBusinessObject(Me.BoOrders1)
        Me.AddBusinessObject(Me.BoOrderItems1)
        Me.AddBusinessObject(Me.BoProducts1)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
#End Region

End Class
