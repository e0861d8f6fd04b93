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

    ''' <summary>Enables or disables every control of a container.</summary>
    Public Sub gEnableSubControls(ByVal oContainer As Control, ByVal bEnabled As Boolean)
        gEnableSubControls(oContainer, Nothing, bEnabled)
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

    ''' <summary>The form's "send message" box is usable only while SMS is switched on; otherwise it is cleared.</summary>
    Public Sub gSetAotoSendMsgControl(ByVal chk As CheckBox)
        Dim bEnabled As Boolean = TVIPCardApplicationLib.gApp.MsgSupplier.MsgEnabled
        If Not bEnabled Then chk.Checked = False
        chk.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Fills a product category tree: "全部" (0) with the categories the user's shop carries under
    ''' it (kept in LimitedCategIDItems), and with the Categories/SpecialProductsSet/All options the
    ''' special-price and set-product nodes; the first node is selected when asked.
    ''' </summary>
    Public Sub gLoadProductTreeView(ByVal oArgs As CLoadProductTreeViewArgs)
        Dim oApp As TVIPCardApplicationLib = TVIPCardApplicationLib.gApp
        Dim oMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager = oArgs.TreeViewManager
        If oApp.IconManager IsNot Nothing Then oMgr.ImageList = oApp.IconManager.MenuItemIcons.GetImageList(VIPCardIcons.lbeMenuImgList.ProductTree)
        oMgr.Clear()
        oMgr.AddNode(New lbDataAccessHelper.lbnDragTree.TreeViewMgrDefaultNode("全部", "0", ""))
        oArgs.LimitedCategIDItems = New Products.CProductCategoryTbl(oApp).GetShopCategoryIDItems(oApp.OpShopID())
        For i As Integer = 0 To oArgs.LimitedCategIDItems.Count - 1
            Dim o As lbDataAccessHelper.lbnDataAccess.TIntKeyValue = oArgs.LimitedCategIDItems(i)
            oMgr.AddNode(New lbDataAccessHelper.lbnDragTree.TreeViewMgrDefaultNode(o.Value, CStr(o.Key), "0"))
        Next
        Select Case oArgs.LoadProductOption
            Case Enums.lbeLoadProductOption.Categories, Enums.lbeLoadProductOption.SpecialProductsSet, Enums.lbeLoadProductOption.All
                oMgr.AddNode(New lbDataAccessHelper.lbnDragTree.TreeViewMgrDefaultNode("特价商品", CStr(Products.CProductTbl.gSpecialProductCategID), "0"))
                oMgr.AddNode(New lbDataAccessHelper.lbnDragTree.TreeViewMgrDefaultNode("套餐", CStr(Products.CProductTbl.gProductSetCategID), "0"))
        End Select
        ' The options with products: the enabled products under their categories, named by the
        ' ProductID, text "name(code)", as the forms' double click adds them.
        Select Case oArgs.LoadProductOption
            Case Enums.lbeLoadProductOption.All, Enums.lbeLoadProductOption.AllProducedInStore, Enums.lbeLoadProductOption.AllWithGoodsMarkCountNominal, Enums.lbeLoadProductOption.ddicProductAndTherapy
                Dim oProductTbl As New Products.CProductTbl(oApp)
                oProductTbl.UserFilterWhere = oProductTbl.FdPrefix & "State=" & CInt(Enums.lbeProductState.psNormal)
                oProductTbl.LoadFromTable()
                For i As Integer = 0 To oProductTbl.Rows.UBound
                    Dim r As Products.CProductTbl.CProductRecord = CType(oProductTbl.Rows(i), Products.CProductTbl.CProductRecord)
                    If r.CategoryID = 0 OrElse oArgs.LimitedCategIDItems.ContainsKey(r.CategoryID) Then
                        oMgr.AddNode(New lbDataAccessHelper.lbnDragTree.TreeViewMgrDefaultNode(r.ProductName & "(" & r.ProductCode & ")", CStr(r.ProductID), CStr(r.CategoryID)))
                    End If
                Next
        End Select
        oMgr.LoadTree(True, oArgs.FireFirstTreeNode)
    End Sub

    ''' <summary>Shows an amount on the customer display when it is switched on for this computer.</summary>
    Public Sub gCustomerDisplay(ByVal eType As VIPCardHardwareLib.lbnDevices.Display.CustomerDispiayType, ByVal vValue As Object)
        With TVIPCardApplicationLib.gApp.Hardware.HardwareSettingRecord
            If .IntValue("CustomerDisplayEnabled") <> Enums.lbeYesNo.Yes Then Return
            VIPCardHardwareLib.lbnDevices.Display.TCustomerDisplayFunc.SendTestData(Nothing, eType, CStr(vValue), .GetCustomerDisplayPortNumName(), .CustomerDisplayBaudRate)
        End With
    End Sub

    ''' <summary>Asks the member's password (walk-in customers have none); True when it is right.</summary>
    Public Function gValidMemberPwd(ByVal oMember As Sales.CMemberTbl.CMemberRecord) As Boolean
        If oMember.IsFIT() OrElse oMember.StrValue("PasswordHash") = "" Then Return True
        Using f As New frmCommPwdValid(Function(s As String) CheckMemberPwd(oMember, s))
            Return f.ShowDialog() = DialogResult.OK
        End Using
    End Function

    ''' <summary>The typed password matches the member's stored password hash.</summary>
    Public Function CheckMemberPwd(ByVal oMember As Sales.CMemberTbl.CMemberRecord, ByVal sPassword As String) As Boolean
        Return String.Equals(Sales.CMemberTbl.CMemberRecord.HashPassword(sPassword), oMember.StrValue("PasswordHash"), StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>The grid's shortcut menu: the menu and shortcut functions under sFuncKey the user may run.</summary>
    Public Sub gCreatePopupMenu(ByVal sFuncKey As String, ByVal oMenuManager As lbDataAccessHelper.lbnMenu.CMenuManager, ByVal grd As beldeLio.NetGrid)
        Dim oApp As TVIPCardApplicationLib = TVIPCardApplicationLib.gApp
        Dim oFunc As CFunc = oApp.UR.Funcs.Find(sFuncKey)
        If oFunc IsNot Nothing Then
            Dim oArgs As New CGetSubFuncsArgs(oFunc.FuncID, True, CFuncTypeList.ToolStripMenuItem)
            oArgs.SetExpandFuncTypes(CFuncTypeList.ShortCutMenuItem, CFuncTypeList.Seperator)
            oMenuManager.AddFromFuncs(oFunc.GetSubFuncs(oArgs))
        End If
        grd.ContextMenuStrip = oMenuManager.CreateContextMenuStrip(If(oApp.IconManager Is Nothing, Nothing, oApp.IconManager.MenuItemIcons.GetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)))
    End Sub

    ''' <summary>A number with two decimals (forms call it without a prefix).</summary>
    Public Function FormatNumber2(ByVal oValue As Object) As String
        Return CFormat.FormatNumber2(oValue)
    End Function

    ''' <summary>The date part of a value in the program's date format (forms call it without a prefix).</summary>
    Public Function FormatDate(ByVal dValue As Date) As String
        Return CFormat.FormatDate(dValue)
    End Function
End Module
