''' <summary>
''' Orders with their lines below. Editable only with "Order Entry/Edit"; "Order View" alone opens it
''' read-only. A new line's price starts as its style's price.
''' </summary>
Public Class OrderEntry
    Inherits GridEditor

    Public Sub New()
        Text = "Order Entry"
        MasterTable = "Orders"
        EditPermission = "Order Entry/Edit"
        DetailTable = "OrderLines"
        LinkColumn = "OrderID"
        Lists.Add("CustomerID", CustomerList)
        Lists.Add("StyleID", StyleList)
    End Sub

    Protected Overrides Sub LoadData()
        MyBase.LoadData()
        AddHandler Detail.ColumnChanged, _
            Sub(s As Object, e As DataColumnChangeEventArgs)
                If e.Column.ColumnName = "StyleID" AndAlso IsDBNull(e.Row("Price")) AndAlso Not IsDBNull(e.Row("StyleID")) Then
                    e.Row("Price") = GetTable("SELECT Price FROM Styles WHERE StyleID = @StyleID", "@StyleID", e.Row("StyleID")).Rows(0)(0)
                End If
            End Sub
    End Sub

    ''' <summary>
    ''' Adds and selects a new order dated today with the default status.
    ''' </summary>
    Public Sub NewOrder()
        If MasterGrid.ReadOnly Then Exit Sub
        Dim order As DataRowView = MasterBinding.AddNew()
        order("OrderDate") = Today
        order("OrderStatus") = MDI.ORDERSTATUSDEFAULT
        MasterBinding.EndEdit()
        SelectKey(order("OrderID"))
    End Sub

    ''' <summary>
    ''' Reloads the orders and selects the given one, for the navigator.
    ''' </summary>
    Public Sub ShowOrder(ByVal orderId As Integer)
        LoadData()
        SelectKey(orderId)
    End Sub
End Class
