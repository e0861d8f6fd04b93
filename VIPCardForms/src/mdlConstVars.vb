' Shared prompt text, default popup width, date formats, icon file name and field names.
' C_StartQickFindProduct is a mutable Public field despite its C_ prefix, so any code can change
' it.
Imports lbDataAccessHelper.lbnMenu

Module mdlConstVars
    Public Const C_PleaseSelect As String = "请选择..."
    Public Const C_DefPopupBoxWidth As Integer = 400

    Public Const C_DefDateFmt As String = "yyyy/MM/dd"
    Public Const C_DefDateTimeFmt As String = "yyyy/MM/dd HH:mm"
    Public Const C_CompanyIcon As String = "CompanyIcon.bmp"


    Public Const C_StateFdName As String = "State"
    Public Const C_SelectedShopID As String = "SelectedShopID"

    Public C_StartQickFindProduct As Boolean = True
End Module
