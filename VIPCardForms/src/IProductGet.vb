' Lets product pickers hand chosen product IDs back to the receiving form, singly or as an array.
Imports VIPCardLibrary.Sales.ProductOut

Public Interface IProductGet
    Function IsMultiSelected() As Boolean

    ReadOnly Property Caller() As Object

    Function AddProduct(ByVal nProductID As Integer) As Boolean

    Function AddProducts(ByVal arrProductID() As Integer) As Boolean


End Interface
