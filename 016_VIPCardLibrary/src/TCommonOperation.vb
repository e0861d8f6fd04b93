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

    ''' <summary>Enables or disables the controls of a container, except the switch that governs them.</summary>
    Public Sub gEnableSubControls(ByVal oContainer As Control, ByVal oSwitch As Control, ByVal bEnabled As Boolean)
        For Each c As Control In oContainer.Controls
            If c IsNot oSwitch Then c.Enabled = bEnabled
        Next
    End Sub

    ''' <summary>
    ''' Runs a form's work as one database task; an error is shown, and a form given is then
    ''' disabled (its buttons stay usable).
    ''' </summary>
    Public Sub gCallMyFormLoadFunc(ByVal oForm As Control, ByVal oFunc As Action)
        gCallMyFormLoadFunc(oForm, CType(oFunc, [Delegate]))
    End Sub

    Public Sub gCallMyFormLoadFunc(ByVal oForm As Control, ByVal oFunc As [Delegate])
        Dim oApp As TVIPCardApplicationLib = TVIPCardApplicationLib.gApp
        Try
            oApp.DB.BeginTask()
            oFunc.DynamicInvoke()
        Catch ex As Exception
            Dim oErr As Exception = If(TypeOf ex Is Reflection.TargetInvocationException AndAlso ex.InnerException IsNot Nothing, ex.InnerException, ex)
            If oForm IsNot Nothing Then EnabledFormControls(oForm, False, True)
            Microsoft.VisualBasic.MsgBox(oErr.Message, MsgBoxStyle.Critical, oApp.MsgBoxTitle)
        Finally
            oApp.DB.EndTask()
        End Try
    End Sub

    ''' <summary>
    ''' Runs a save in one transaction: committed when it raised no error and left none in DB.Errors,
    ''' else rolled back and the errors shown. Returns whether it was committed.
    ''' </summary>
    Public Function gCallSubmitExtendFunc(ByVal oApp As TCommonApplicationLib, ByVal oFunc As Action) As Boolean
        Return gCallSubmitExtendFunc(oApp, CType(oFunc, [Delegate]))
    End Function

    Public Function gCallSubmitExtendFunc(ByVal oApp As TCommonApplicationLib, ByVal oFunc As [Delegate]) As Boolean
        Dim oDB As lbDataAccessHelper.lbnDB.lbcDBBase = oApp.DB
        oDB.BeginTask()
        Try
            oDB.Errors.Clear()
            oDB.BeginTransaction()
            Try
                oFunc.DynamicInvoke()
            Catch ex As Exception
                Dim oErr As Exception = If(TypeOf ex Is Reflection.TargetInvocationException AndAlso ex.InnerException IsNot Nothing, ex.InnerException, ex)
                oDB.Errors.Add(1004, "gCallSubmitExtendFunc", oErr.Message)
            End Try
            If oDB.HasError() Then
                oDB.RollbackTransaction()
                oDB.DisplayErrorMsgIfExist()
                Return False
            End If
            oDB.CommitTransaction()
            Return True
        Finally
            oDB.EndTask()
        End Try
    End Function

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

    ''' <summary>The date part of a value in the program's date format (forms call it without a prefix).</summary>
    Public Function FormatDate(ByVal dValue As Date) As String
        Return CFormat.FormatDate(dValue)
    End Function
End Module
