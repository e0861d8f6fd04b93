''' <summary>
''' 数据操作工具条（系统表维护窗体）。
''' </summary>
Public Class CtlDataActionToolBar
    Inherits ToolStrip

    Public Sub New()
        MyBase.New()
    End Sub
End Class
