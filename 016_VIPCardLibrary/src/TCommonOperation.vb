Imports lbDataAccessHelper.lbnUserRight

''' <summary>Operations shared by the forms (g* functions).</summary>
Public Class TCommonOperation
    ''' <summary>
    ''' Fills a form's tool bar with the tool-bar functions under the function sFuncKey; with
    ''' bCheckRight only those the current user may run.
    ''' </summary>
    Public Shared Sub gFillCtlToolBar(ByVal sFuncKey As String, ByVal oToolBar As CtlToolBar, ByVal bCheckRight As Boolean)
        Dim oApp As TVIPCardApplicationLib = TVIPCardApplicationLib.gApp
        Dim oFunc As CFunc = oApp.UR.Funcs.Find(sFuncKey)
        If oFunc Is Nothing Then Return
        If bCheckRight Then oToolBar.AttachUserRecord(oApp.CurrentUser)
        Dim oArgs As New CGetSubFuncsArgs(oFunc.FuncID, bCheckRight, CFuncTypeList.ToolStripMenuItem)
        oArgs.SetExpandFuncTypes(CFuncTypeList.ToolStripAndShortCutItem, CFuncTypeList.Seperator)
        oToolBar.AddButtons(oApp.UR.Funcs.GetSubFuncs(oArgs), New CAddButtonArgs)
    End Sub
End Class
