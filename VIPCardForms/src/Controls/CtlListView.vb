''' <summary>
''' 功能图标列表（会员资料页右侧的功能菜单）。
''' </summary>
Public Class CtlListView
    Inherits ListView
End Class
