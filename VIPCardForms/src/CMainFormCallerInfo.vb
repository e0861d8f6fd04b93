''' <summary>
''' Holds two menu function IDs, both starting at zero, and a flag that starts False.
''' </summary>
Public Class CMainFormCallerInfo
    Public OldTopMenuFuncID As Integer = 0
    Public OldRightMenuFuncID As Integer = 0
    Public bAddHandlers As Boolean = False
End Class
