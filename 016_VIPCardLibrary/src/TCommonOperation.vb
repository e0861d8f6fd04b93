Imports lbDataAccessHelper.lbnUserRight

''' <summary>
''' Operations shared by the forms (g* functions); a module, so the forms call them with or
''' without the TCommonOperation prefix.
''' </summary>
Public Module TCommonOperation
    ''' <summary>
    ''' Enables or disables the controls of a form (after a failed load the form is shown
    ''' disabled); bKeepButtons leaves its buttons usable so it can still be closed.
    ''' </summary>
    Public Sub EnabledFormControls(ByVal oForm As Control, ByVal bEnabled As Boolean, Optional ByVal bKeepButtons As Boolean = False)
        For Each c As Control In oForm.Controls
            If bKeepButtons AndAlso TypeOf c Is ButtonBase Then Continue For
            c.Enabled = bEnabled
        Next
    End Sub

    ''' <summary>The back colour of the form and of its panels, group boxes and tab controls.</summary>
    Public Sub SetFormBackcolor(ByVal oForm As Control, ByVal cColor As Color)
        oForm.BackColor = cColor
        For Each c As Control In oForm.Controls
            If TypeOf c Is Panel OrElse TypeOf c Is GroupBox OrElse TypeOf c Is TabControl Then c.BackColor = cColor
        Next
    End Sub

    ''' <summary>
    ''' Fills a form's tool bar with the tool-bar functions under the function sFuncKey; with
    ''' bCheckRight only those the current user may run.
    ''' </summary>
    Public Sub gFillCtlToolBar(ByVal sFuncKey As String, ByVal oToolBar As CtlToolBar, ByVal bCheckRight As Boolean)
        Dim oApp As TVIPCardApplicationLib = TVIPCardApplicationLib.gApp
        Dim oFunc As CFunc = oApp.UR.Funcs.Find(sFuncKey)
        If oFunc Is Nothing Then Return
        If bCheckRight Then oToolBar.AttachUserRecord(oApp.CurrentUser)
        Dim oArgs As New CGetSubFuncsArgs(oFunc.FuncID, bCheckRight, CFuncTypeList.ToolStripMenuItem)
        oArgs.SetExpandFuncTypes(CFuncTypeList.ToolStripAndShortCutItem, CFuncTypeList.Seperator)
        oToolBar.AddButtons(oApp.UR.Funcs.GetSubFuncs(oArgs), New CAddButtonArgs)
    End Sub
End Module
