''' <summary>
''' Product-receiving form that starts an empty sales order, with member ID defaulting to 0.
''' </summary>
Public Interface IMemberOperationForm
    Inherits IProductGet
    Sub CreateEmptySalesOrder(Optional ByVal nMemberID As Integer = 0)
    Sub LoadTreeViews()
End Interface
