''' <summary>
''' Empty class body; declares no fields, methods or event handlers.
''' </summary>
Public Class frmShopTotalReport

End Class
