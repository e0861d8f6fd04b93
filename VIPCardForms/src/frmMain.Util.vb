Imports VIPCardLibrary.lbnUserRight
Imports VIPCardLibrary.lbnDataAccess
Imports VIPCardLibrary
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.HumanResources
Imports WeifenLuo.WinFormsUI.Docking
Imports lbDataAccessHelper.lbnUserRight
Imports lbDataAccessHelper.lbnDataAccess.lbnSqlGenerator


''' <summary>
''' Maps menu function keys to forms. It uses dock forms for list and report screens and modal
''' dialogs for single operations.
''' </summary>
Public Class CFuncExecutor
    ''' <summary>
    ''' Opens the screen for one menu command, chosen by e.Func.KeyValue. Commands that take a
    ''' record accept a positive e.ParamValue and hand it to the form. A missing, zero or negative
    ''' value opens the form with 0 or its parameterless constructor, so the user picks the record
    ''' inside it. A key that matches no case does nothing.
    ''' </summary>
    Public Shared Sub ExecMenuItemFunc(ByVal oMainForm As IMainForm, ByVal e As CFuncExecArgs)
        ' Refuses every command while the background initialisation is still busy, but only when a
        ' cached app is in use. It returns before any form is created.
        If g_App.HasCacheApp AndAlso oMainForm.BackgroupIsBusy Then
            ' This refusal uses g_App.MsgBoxTitle as its caption. Later refusals, such as the
            ' Firebird and Solf ones, call MsgBox with no title, so their caption is the default
            ' one MsgBox supplies.
            MsgBox("正在初始化数据，请稍后再试。。。", MsgBoxStyle.Exclamation, g_App.MsgBoxTitle)
            Return
        End If


        ' f holds the modal or modeless form for the chosen case. aDockContent holds dock-panel
        ' content. Each case sets at most one of them.
        Dim f As Form = Nothing
        ' Neither variable is read after End Select. Once a case passes its form to oMainForm or
        ' shows it, this method keeps no reference to it, so whatever happens to the form
        ' afterwards happens outside this method.
        Dim aDockContent As WeifenLuo.WinFormsUI.Docking.DockContent = Nothing

        ' Inside the With block, .Func and .ParamValue are read from e. The opMemberConsume case
        ' also passes e itself to TryGetCustomFunc, so a client custom app sees the same argument
        ' object this method switches on.
        With e
            ' Each key is compared as a whole string against the Case labels. A key that appears
            ' under no Case, even one that differs from a listed key by a single character,
            ' reaches Case Else and opens nothing. Keys listed together under one Case, such as
            ' sysControl and sysControl2, run the same code.
            Select Case .Func.KeyValue
                Case "NavViewer"
                    ' Both navigation keys leave all the work to the main form and ignore
                    ' ParamValue, so f and aDockContent stay Nothing.
                    oMainForm.DispalyNavigateForm()
                Case "NavSqlLogViewer"
                    oMainForm.DisplaySqlLogViewForm()
                Case "opQuickConsume"
                    ' AndAlso keeps the numeric comparison from running when ParamValue is
                    ' Nothing. The same guard is used in each case below.
                    If .ParamValue IsNot Nothing AndAlso .ParamValue > 0 Then
                        ' For example, ParamValue 25 gives frmQuickConsume(25) with that record
                        ' preloaded. ParamValue Nothing, 0 or -4 all take the Else branch and give
                        ' frmQuickConsume(0), so 0 is the value this form receives when no record
                        ' is given.
                        f = New frmQuickConsume(CType(.ParamValue, Integer))
                    Else
                        f = New frmQuickConsume(0)
                    End If
                    ' CallFormShowDialog does the showing. This method reads no result from it and
                    ' does nothing further with f, so any saving or refreshing after the operation
                    ' happens outside this method.
                    oMainForm.CallFormShowDialog(f)
                Case "opMemberStoreVal"
                    If .ParamValue IsNot Nothing AndAlso .ParamValue > 0 Then
                        ' On the no-record path this form uses its parameterless constructor
                        ' instead of taking 0 as frmQuickConsume does. Which style each case uses
                        ' follows the form's constructors, so a change to a form's constructors
                        ' means updating its branch here.
                        f = New frmMemberStoreValue(CType(.ParamValue, Integer))
                    Else
                        f = New frmMemberStoreValue
                    End If
                    oMainForm.CallFormShowDialog(f)
                Case "opMemberConsume"
                    ' A client custom app that claims this command through TryGetCustomFunc takes
                    ' over completely, and none of the built-in consume forms open. A positive
                    ' ParamValue is passed on to it as an Integer.
                    If g_App.HasClientCustomApp AndAlso g_App.ClientCustomApp.TryGetCustomFunc(e) Then
                        ' Only the overload changes. ParamValue 12 gives CallCustomFunc(g_App,
                        ' "opMemberConsume", 12), and Nothing or 0 gives the two-argument call.
                        ' Inside this case the key passed is always "opMemberConsume".
                        If .ParamValue IsNot Nothing AndAlso .ParamValue > 0 Then
                            g_App.ClientCustomApp.CallCustomFunc(g_App, .Func.KeyValue, CType(.ParamValue, Integer))
                        Else
                            g_App.ClientCustomApp.CallCustomFunc(g_App, .Func.KeyValue)
                        End If
                    Else
                        ' Only these two checkout options use frmMemberConsumeEx. Every other
                        ' option uses frmMemberConsume.
                        If g_App.CoreParameter.XF_CheckOutFormOption = lbeCheckOutFormOpion.两路服务员账目明细 OrElse g_App.CoreParameter.XF_CheckOutFormOption = lbeCheckOutFormOpion.两路服务员账目明细结单 Then
                            If .ParamValue IsNot Nothing AndAlso .ParamValue > 0 Then
                                f = New frmMemberConsumeEx(CType(.ParamValue, Integer))
                            Else
                                f = New frmMemberConsumeEx()

                            End If
                            oMainForm.CallFormShowDialog(f)
                        Else
                            If .ParamValue IsNot Nothing AndAlso .ParamValue > 0 Then
                                f = New frmMemberConsume(CType(.ParamValue, Integer))
                            Else
                                f = New frmMemberConsume()

                            End If
                            oMainForm.CallFormShowDialog(f)
                        End If
                    End If
                ' POS consumption uses the same positive-ParamValue rule and calls the
                ' parameterless constructor on the no-record path.
                Case "opPosConsume"
                    If .ParamValue IsNot Nothing AndAlso .ParamValue > 0 Then
                        f = New frmPosConsume(CType(.ParamValue, Integer))
                    Else
                        f = New frmPosConsume()
                    End If
                    oMainForm.CallFormShowDialog(f)


                ' Count storage and count consumption are separate commands with separate forms.
                ' Of the two, only count consumption passes 0 when no record is given.
                Case "opStoreCount"
                    If .ParamValue IsNot Nothing AndAlso .ParamValue > 0 Then
                        f = New frmMemberStoreCount(CType(.ParamValue, Integer))
                    Else
                        f = New frmMemberStoreCount
                    End If
                    oMainForm.CallFormShowDialog(f)
                Case "opCountConsume"
                    If .ParamValue IsNot Nothing AndAlso .ParamValue > 0 Then
                        f = New frmMemberCountConsume(CType(.ParamValue, Integer))
                    Else
                        f = New frmMemberCountConsume(0)
                    End If
                    oMainForm.CallFormShowDialog(f)
                ' The three quick keys all build frmMemberQuickScoreAndVal and differ only in the
                ' lbeQuickStoreType member. This key uses qkAddScore, opQuickSubScore uses
                ' qkDeductScore and opQuickSubValue uses qkDeductValue. The record rule is the
                ' same in all three: ParamValue 7 gives (7, member), and a value that is not
                ' positive gives (0, member).
                Case "opQuickAddScore"
                    If .ParamValue IsNot Nothing AndAlso .ParamValue > 0 Then
                        f = New frmMemberQuickScoreAndVal(CType(.ParamValue, Integer), frmMemberQuickScoreAndVal.lbeQuickStoreType.qkAddScore)
                    Else
                        f = New frmMemberQuickScoreAndVal(0, frmMemberQuickScoreAndVal.lbeQuickStoreType.qkAddScore)
                    End If
                    oMainForm.CallFormShowDialog(f)
                Case "opQuickSubScore"
                    If .ParamValue IsNot Nothing AndAlso .ParamValue > 0 Then
                        f = New frmMemberQuickScoreAndVal(CType(.ParamValue, Integer), frmMemberQuickScoreAndVal.lbeQuickStoreType.qkDeductScore)
                    Else
                        f = New frmMemberQuickScoreAndVal(0, frmMemberQuickScoreAndVal.lbeQuickStoreType.qkDeductScore)
                    End If
                    oMainForm.CallFormShowDialog(f)
                Case "opQuickSubValue"
                    If .ParamValue IsNot Nothing AndAlso .ParamValue > 0 Then
                        f = New frmMemberQuickScoreAndVal(CType(.ParamValue, Integer), frmMemberQuickScoreAndVal.lbeQuickStoreType.qkDeductValue)
                    Else
                        f = New frmMemberQuickScoreAndVal(0, frmMemberQuickScoreAndVal.lbeQuickStoreType.qkDeductValue)
                    End If
                    oMainForm.CallFormShowDialog(f)
                Case "opMemberRejected"
                    ' When the return authorisation is No, the command ends with a message before
                    ' any form is created.
                    If g_App.CoreParameter.AuthorizeParams.顾客退货 = lbeYesNo.No Then
                        MsgBox("顾客退货功能没有开启，请联系管理员开启此功能！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                        Return
                    End If
                    If .ParamValue IsNot Nothing AndAlso .ParamValue > 0 Then
                        ' Here ParamValue is passed without CType, so it is converted implicitly
                        ' to the constructor's parameter type. The neighbouring cases convert it
                        ' to Integer explicitly.
                        f = New frmMemberRejected(.ParamValue)
                    Else
                        f = New frmMemberRejected(0)
                    End If
                    oMainForm.CallFormShowDialog(f)
                ' The gift exchange form uses its parameterless constructor when no record is
                ' given, while the three exchange forms after it take 0.
                Case "opScoreExchangeGift" '积分兑换礼品
                    If .ParamValue IsNot Nothing AndAlso .ParamValue > 0 Then
                        f = New frmScoreExchangeGift(CType(.ParamValue, Integer))
                    Else
                        f = New frmScoreExchangeGift
                    End If
                    oMainForm.CallFormShowDialog(f)
                Case "opScoreExchangeStoredVal" '积分转入储值
                    If .ParamValue IsNot Nothing AndAlso .ParamValue > 0 Then
                        f = New frmScoreExchangeStoredVal(CType(.ParamValue, Integer))
                    Else
                        f = New frmScoreExchangeStoredVal(0)
                    End If
                    oMainForm.CallFormShowDialog(f)
                Case "opScoreExchangeMoney" '积分兑现
                    If .ParamValue IsNot Nothing AndAlso .ParamValue > 0 Then
                        f = New frmScoreExchangeMoney(CType(.ParamValue, Integer))
                    Else
                        f = New frmScoreExchangeMoney(0)
                    End If
                    oMainForm.CallFormShowDialog(f)
                Case "opStoredValExchangeMoney" '储值兑现
                    If .ParamValue IsNot Nothing AndAlso .ParamValue > 0 Then
                        f = New frmStoredValExchangeMoney(CType(.ParamValue, Integer))
                    Else
                        f = New frmStoredValExchangeMoney(0)
                    End If
                    oMainForm.CallFormShowDialog(f)
                Case "memInvestStoreMoney" '会员投资
                    ' The investment form receives the member ID, or 0, by the same rule as the
                    ' consumption commands.
                    If .ParamValue IsNot Nothing AndAlso .ParamValue > 0 Then
                        f = New frmMemberInvest(CType(.ParamValue, Integer))
                    Else
                        f = New frmMemberInvest(0)
                    End If
                    oMainForm.CallFormShowDialog(f)
                Case "memInvestClosing" '会员投资退结
                    If .ParamValue IsNot Nothing AndAlso .ParamValue > 0 Then
                        f = New frmMemberInvest(CType(.ParamValue, Integer))
                    Else
                        f = New frmMemberInvest(0)
                    End If
                    oMainForm.CallFormShowDialog(f)

                Case "urUserList" '用户列表
                    ' When OpenExistedDockForm returns True, no new instance is created. The name
                    ' string matches the class created below, so keep the two in step when
                    ' renaming.
                    If Not oMainForm.OpenExistedDockForm("frmUserList") Then
                        aDockContent = New frmUserList
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "urUserGroupList" '权限管理
                    ' Dialog commands such as this one make no OpenExistedDockForm check, so a new
                    ' frmGroupList is built on every call. In this method the reuse check appears
                    ' only in front of DisplayDockFormEx.
                    f = New frmGroupList
                    oMainForm.CallFormShowDialog(f)
                Case "urShopManage" '店员管理
                    ' Every reuse check in this method pairs its name string with the class it
                    ' builds, in the same way as urUserList.
                    If Not oMainForm.OpenExistedDockForm("frmShopList") Then
                        aDockContent = New frmShopList
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "urViewUserAndShop" '查看系统用户和店员
                    If Not oMainForm.OpenExistedDockForm("frmViewUserAndShop") Then
                        aDockContent = New frmViewUserAndShop
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "urExchangeShift" '交接班
                    ' The shift exchange dialog is built fresh on every call and takes no
                    ' arguments, so ParamValue plays no part.
                    f = New frmExchangeShift
                    oMainForm.CallFormShowDialog(f)

                Case "urFirstNavNotice" '第一次导航提示
                    ' Because Show is given an owner, the owned form stays in front of the main
                    ' form and is minimised and closed along with it. This is standard WinForms
                    ' behaviour.
                    f = New frmFirstNavNotice
                    ' This is shown modeless with the main form as owner, unlike the dialogs
                    ' around it.
                    f.Show(oMainForm)
                Case "urChangePwd" '用户修改密码
                    ' This changes the password of the logged-in user through ModifyUserPwd below.
                    ' memChangePwd, by contrast, changes a member's password after the member is
                    ' picked.
                    ModifyUserPwd()

                Case "ssScoreDicount" '积分兑换率设置
                    If Not oMainForm.OpenExistedDockForm("frmShopScoreDiscount") Then
                        aDockContent = New frmShopScoreDiscount
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If

                Case "memAddMember" '新增会员
                    ' Adding a member needs no existing record, so ParamValue is ignored here.
                    f = New frmMemberSign
                    oMainForm.CallFormShowDialog(f)
                Case "memMemberInfo"
                    '卡片管理
                    If .ParamValue IsNot Nothing AndAlso .ParamValue > 0 Then
                        ' A positive ParamValue skips the picker entirely. For example, ParamValue
                        ' 40 opens frmMemberInfo(40) directly.
                        f = New frmMemberInfo(CType(.ParamValue, Integer))
                        oMainForm.CallFormShowDialog(f)
                    Else
                        ' With no positive ParamValue the user picks a member first. If that
                        ' dialog does not return OK, nothing opens.
                        Dim frmGetMemberRec As New frmGetMemberRecord()

                        If frmGetMemberRec.ShowDialog() = DialogResult.OK Then
                            f = New frmMemberInfo(frmGetMemberRec.MemberRecord.MemberID)
                            oMainForm.CallFormShowDialog(f)
                        End If
                        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so
                        ' the picker is disposed here on both paths. MemberRecord is read before
                        ' this call, while the picker is still alive.
                        frmGetMemberRec.Dispose()
                    End If

                Case "memMemberData"
                    '资料管理
                    If .ParamValue IsNot Nothing AndAlso .ParamValue > 0 Then
                        f = New frmMemberData(CType(.ParamValue, Integer))

                        oMainForm.CallFormShowDialog(f)
                    Else
                        ' Same member-picking step as memMemberInfo. Cancelling opens nothing.
                        Dim frmGetMemberRec As New frmGetMemberRecord()

                        If frmGetMemberRec.ShowDialog() = DialogResult.OK Then
                            f = New frmMemberData(frmGetMemberRec.MemberRecord.MemberID)
                            oMainForm.CallFormShowDialog(f)
                        End If
                        frmGetMemberRec.Dispose()
                    End If
                Case "memMemberList"
                    ' The member list is a reusable dock form, while the member info and data
                    ' screens above open as dialogs for one record each.
                    If Not oMainForm.OpenExistedDockForm("frmMemberList") Then
                        aDockContent = New frmMemberList
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "memMemberGrade"
                    '会员等级
                    If Not oMainForm.OpenExistedDockForm("frmMemberGrade") Then
                        aDockContent = New frmMemberGrade
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If

                Case "memChangePwd"
                    ' There is no ParamValue path here, so the member is always picked through the
                    ' dialog.
                    Dim frmGetMemberRec As New frmGetMemberRecord()
                    If frmGetMemberRec.ShowDialog() = DialogResult.OK Then
                        ' Here frmSetPwd receives the whole MemberRecord rather than only
                        ' MemberID. ModifyUserPwd below builds the same form class from a
                        ' CUserRecord instead.
                        f = New frmSetPwd(frmGetMemberRec.MemberRecord)
                        oMainForm.CallFormShowDialog(f)
                    End If
                    frmGetMemberRec.Dispose()

                Case "memInvestRule"       '会员投资方案设置
                    If Not oMainForm.OpenExistedDockForm("frmMemberInvestRuleList") Then
                        aDockContent = New frmMemberInvestRuleList
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "mgUpgrade"       '会员升级/降级
                    ' Upgrade and downgrade open as a dialog with no record argument, built fresh
                    ' on each call.
                    f = New frmMemberUpgradeList
                    oMainForm.CallFormShowDialog(f)
                Case "memBirthdayNotify" '会员生日提示
                    ' CreateDockForm is called with no existing-form check, so every call adds
                    ' another instance. txBirthdayNotify opens the same content.
                    aDockContent = New frmWarning(0)
                    oMainForm.CreateDockForm(aDockContent)
                Case "memGetAllLowerMembers"
                    f = New frmGetAllLowerMembers
                    ' Finding all lower members is a dialog with no record argument, so ParamValue
                    ' is ignored.
                    oMainForm.CallFormShowDialog(f)
                Case "mbrMemberFiles", "opMemberFiles"
                    If .ParamValue IsNot Nothing AndAlso .ParamValue > 0 Then
                        f = New frmMemberFileList(CType(.ParamValue, Integer))
                        oMainForm.CallFormShowDialog(f)
                    Else
                        ' Both menu keys share this handler. With no positive ParamValue the
                        ' member is picked first, and cancelling opens nothing.
                        Dim frmGetMemberRec As New frmGetMemberRecord()
                        If frmGetMemberRec.ShowDialog() = DialogResult.OK Then
                            f = New frmMemberFileList(frmGetMemberRec.MemberRecord.MemberID)
                            oMainForm.CallFormShowDialog(f)
                        End If
                        frmGetMemberRec.Dispose()
                    End If
                Case "pdProductList"
                    If Not oMainForm.OpenExistedDockForm("frmProductList") Then
                        aDockContent = New frmProductList
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "pdSetList"
                    ' Product sets open as a dialog. The product, category, unit and parameter
                    ' lists around this case are reusable dock forms instead.
                    f = New frmProductSet
                    oMainForm.CallFormShowDialog(f)


                Case "pdCategory"
                    If Not oMainForm.OpenExistedDockForm("frmProductCategoryList") Then
                        aDockContent = New frmProductCategoryList
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "pdUnit"
                    If Not oMainForm.OpenExistedDockForm("frmUnitList") Then
                        aDockContent = New frmUnitList
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "pdProductParamList"
                    If Not oMainForm.OpenExistedDockForm("frmProductParamList") Then
                        aDockContent = New frmProductParamList
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "GiftCategoryList"
                    ' Gift categories are edited in a dialog, while the gift list in the next case
                    ' is a reusable dock form.
                    f = New frmGiftCategoryList
                    oMainForm.CallFormShowDialog(f)
                Case "GiftList"
                    If Not oMainForm.OpenExistedDockForm("frmGiftList") Then
                        aDockContent = New frmGiftList
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "VendorList"
                    If Not oMainForm.OpenExistedDockForm("frmVendorList") Then
                        aDockContent = New frmVendorList
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "InvPurchase"
                    If Not oMainForm.OpenExistedDockForm("frmPurchOrderList") Then
                        aDockContent = New frmPurchOrderList
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "purchAddNew"
                    ' The order type is fixed by the menu key rather than taken from ParamValue.
                    f = New frmPurchOrder(lbePurchOrderType.采购单)
                    oMainForm.CallFormShowDialog(f)
                Case "purchRejected"
                    ' Rejected purchases use the same 采购单 order type as new purchase orders. Only
                    ' the form class differs.
                    f = New frmRejectedPurchOrder(lbePurchOrderType.采购单)
                    oMainForm.CallFormShowDialog(f)
                Case "InvAdjust"
                    ' Adjustment orders are opened with the adjustment order type.
                    f = New frmPurchAdjustOrder(lbePurchOrderType.调整单)
                    oMainForm.CallFormShowDialog(f)
                Case "InvInventory"
                    If Not oMainForm.OpenExistedDockForm("frmProductInventoryEnquiry") Then
                        aDockContent = New frmProductInventoryEnquiry
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "InvCheckOut"
                    If Not oMainForm.OpenExistedDockForm("frmInvCheckOut") Then
                        aDockContent = New frmInvCheckOut
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "PurchOrderEnq"
                    ' Both enquiry screens are dialogs built fresh on every call, even though the
                    ' inventory and checkout screens before them are reusable dock forms.
                    f = New frmPurchOrdersEnquiry
                    oMainForm.CallFormShowDialog(f)
                Case "PurchAdjustOrderEnq"
                    f = New frmPurchAdjustOrdersEnquiry
                    oMainForm.CallFormShowDialog(f)
                Case "wmWorkerList"
                    If Not oMainForm.OpenExistedDockForm("frmWorkerList") Then
                        aDockContent = New frmWorkerList
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                ' Two menu keys open the same list.
                Case "wmWKType", "wkWkType" '员工类型
                    f = New frmWKTypeList
                    oMainForm.CallFormShowDialog(f)
                Case "wmMentionSetup"
                    If Not oMainForm.OpenExistedDockForm("frmEmployeeMentionList") Then
                        aDockContent = New frmEmployeeMentionList
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "MsgTemplate"
                    If Not oMainForm.OpenExistedDockForm("frmMsgTemplateList") Then
                        aDockContent = New frmMsgTemplateList
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "MsgSendMsg"
                    If Not oMainForm.OpenExistedDockForm("frmSendMsg") Then
                        ' The argument 0 is used only when no frmSendMsg is open. If one is open,
                        ' OpenExistedDockForm returns True and no new instance is built, so the
                        ' existing one keeps whatever it was built with.
                        aDockContent = New frmSendMsg(0)
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "MsgSetting"
                    f = New frmMsgSetting
                    oMainForm.CallFormShowDialog(f)
                Case "txProductWarning"
                    ' This does not check for an existing form either, so each call creates a new
                    ' instance.
                    aDockContent = New frmWarning(1)
                    oMainForm.CreateDockForm(aDockContent)
                Case "txBirthdayNotify"
                    aDockContent = New frmWarning(0)
                    oMainForm.CreateDockForm(aDockContent)
                ' Two menu keys share one dock form.
                Case "sysControl", "sysControl2"
                    If Not oMainForm.OpenExistedDockForm("frmSysControlDock") Then
                        aDockContent = New frmSysControlDock
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "sysTableManage"
                Case "sysSqlRunner"
                Case "sysIniTableManage"
                Case "InnerProgramTaskList"
                    ' Firebird databases get a message instead of this screen. The same check
                    ' guards the other Inner entries and rptBobiReport.
                    If VIPCardLibrary.TVersionInfo.gDatabaseType = lbeDBEngine.Firebird Then
                        MsgBox("此版本不支持，内部使用功能！", MsgBoxStyle.Critical)
                        Return
                    End If
                    ' The Firebird test runs before the reuse check, so on Firebird the command
                    ' stops at the message and OpenExistedDockForm is never called.
                    If Not oMainForm.OpenExistedDockForm("frmProgramTaskList") Then
                        aDockContent = New frmProgramTaskList
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "InnerViewPartition"
                    If VIPCardLibrary.TVersionInfo.gDatabaseType = lbeDBEngine.Firebird Then
                        MsgBox("此版本不支持，内部使用功能！", MsgBoxStyle.Critical)
                        Return
                    End If
                    If Not oMainForm.OpenExistedDockForm("frmViewPartitionRecCount") Then
                        aDockContent = New frmViewPartitionRecCount
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "InnerTaskType"
                    If VIPCardLibrary.TVersionInfo.gDatabaseType = lbeDBEngine.Firebird Then
                        MsgBox("此版本不支持，内部使用功能！", MsgBoxStyle.Critical)
                        Return
                    End If
                    If Not oMainForm.OpenExistedDockForm("frmProgramTaskTypeList") Then
                        aDockContent = New frmProgramTaskTypeList
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "InnerSysFileLog"
                    ' The log dialog is given the main form to display against.
                    g_App.FileLog.DisplayLogDialog(oMainForm)
                Case "smRecycle" '回收站
                    If Not oMainForm.OpenExistedDockForm("frmRecycle") Then
                        aDockContent = New frmRecycle
                        ' The recycle bin follows the reuse pattern: an open instance is used if
                        ' there is one, and a new dock form is built otherwise.
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "smBackupSetup" '数据库备份设置
                    f = New frmBackupSetup
                    oMainForm.CallFormShowDialog(f)
                Case "smOrderManage"
                    If Not oMainForm.OpenExistedDockForm("frmOrderManage") Then
                        aDockContent = New frmOrderManage
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If

                Case "pdPeriodList"
                    If Not oMainForm.OpenExistedDockForm("frmPeriodList") Then
                        aDockContent = New frmPeriodList
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "smClearData"
                    ' smClearData and smClearDataDetail open separate dialogs, and each is built
                    ' fresh on every call.
                    f = New frmClearData
                    oMainForm.CallFormShowDialog(f)

                Case "smHelpInfoEditor"
                    ' The help info editor and the active user list are shown by the main form
                    ' itself. This method only forwards the command.
                    oMainForm.DisplayHelpInfoEditor()
                Case "smIDGenerator"
                    f = New frmTableMaxIDManager
                    oMainForm.CallFormShowDialog(f)
                Case "smTemplateFileList"
                    f = New frmTemplateFiles()
                    oMainForm.CallFormShowDialog(f)
                Case "smUserLoginHistory"
                    f = New frmLoginHistory
                    oMainForm.CallFormShowDialog(f)
                Case "smActiveUserList"
                    oMainForm.DisplayActiveUserList()
                Case "smHelpInfo"
                    f = New frmHelpInfoViewer
                    ' This is shown modeless with no owner.
                    f.Show()
                Case "smLogViewer"
                    If Not oMainForm.OpenExistedDockForm("frmLogViewer") Then
                        aDockContent = New frmLogViewer
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "smClearDataDetail"
                    f = New frmClearDataDetail()
                    oMainForm.CallFormShowDialog(f)
                Case "smAutoUpgrade"
                    ' CallAutoUpgrade below may close the application. It stops early with a
                    ' message when the upgrader executable is missing.
                    CallAutoUpgrade()

                Case "sysParamSetup"
                    ' The core parameter form is opened with 0 and False for every call from this
                    ' menu.
                    f = New VIPCardLibrary.Sys.frmCoreParameter(g_App, 0, False)
                    oMainForm.CallFormShowDialog(f)
                Case "sysExpendField"
                    ' Extended fields are managed through frmSysTableList, which is reused if it
                    ' is already open.
                    If Not oMainForm.OpenExistedDockForm("frmSysTableList") Then
                        aDockContent = New frmSysTableList
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "sysHardwareSetup"
                    If Not oMainForm.OpenExistedDockForm("frmHardwareSetting") Then
                        aDockContent = New frmHardwareSetting
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "sysIntroducerRule" '推荐提成方案
                    If Not oMainForm.OpenExistedDockForm("frmIntroducerRuleList") Then
                        aDockContent = New frmIntroducerRuleList
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "finOutPayment"
                    f = New frmPurchPays
                    oMainForm.CallFormShowDialog(f)
                Case "sysPrinterSetup"
                    If Not oMainForm.OpenExistedDockForm("frmPrinterSetupList") Then
                        aDockContent = New frmPrinterSetupList
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If

                Case "sysLtdInfo"
                    f = New frmLtdInfo
                    oMainForm.CallFormShowDialog(f)
                Case "sysICConfig"
                    f = New frmICConfig
                    oMainForm.CallFormShowDialog(f)

                Case "rptMemberQty"
                    ' The report object is built from g_App and handed to frmCommonDrawPrint. This
                    ' method keeps no reference to r once the case ends.
                    Dim r As New Printing.RptMemberQty(g_App)
                    ' A fresh report object and dock form are built on every call. There is no
                    ' reuse check.
                    aDockContent = New frmCommonDrawPrint(r)
                    oMainForm.CreateDockForm(aDockContent)

                Case "rptNewMemberQty"
                    ' The new member count report is a dialog, while the member count report above
                    ' is a dock form.
                    f = New frmNewMemberQtyRpt
                    oMainForm.CallFormShowDialog(f)
                Case "rptConsumeReport"
                    If Not oMainForm.OpenExistedDockForm("frmConsumeReport") Then
                        aDockContent = New frmConsumeReport
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "rptPurchReport"
                    If Not oMainForm.OpenExistedDockForm("frmPurchReport") Then
                        aDockContent = New frmPurchReport
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "rptMemberReport"
                    If Not oMainForm.OpenExistedDockForm("frmMemberReport") Then
                        aDockContent = New frmMemberReport
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "rptMemberRejected"
                    If Not oMainForm.OpenExistedDockForm("frmMemberRejectReport") Then
                        aDockContent = New frmMemberRejectReport
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "rptWorkerReport"
                    If Not oMainForm.OpenExistedDockForm("frmWorkerReport") Then
                        aDockContent = New frmWorkerReport
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "rptSummaryReport"
                    ' The summary report is a dialog built fresh on every call.
                    f = New frmSummaryReport
                    oMainForm.CallFormShowDialog(f)
                Case "rptScoreHistory"
                    Dim r As New Printing.RptScroreHistory(g_App)
                    ' As with rptMemberQty, each call builds a new report and dock form.
                    aDockContent = New frmCommonDrawPrint(r)
                    oMainForm.CreateDockForm(aDockContent)

                Case "rptMemberExgMoneyRpt"
                    If Not oMainForm.OpenExistedDockForm("frmMemberExgMoneyRpt") Then
                        aDockContent = New frmMemberExgMoneyRpt
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If

                Case "rptBobiReport"
                    If VIPCardLibrary.TVersionInfo.gDatabaseType = lbeDBEngine.Firebird Then
                        ' Same Firebird restriction as the Inner entries, with a different
                        ' message.
                        MsgBox("单机版，不支持此功能！", MsgBoxStyle.Critical)
                        Return
                    End If
                    If Not oMainForm.OpenExistedDockForm("frmBobiReport") Then
                        ' This point is reached only when the database type is not Firebird,
                        ' because the check above returns first.
                        aDockContent = New frmBobiReport
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "rptMemberInvest"
                    If Not oMainForm.OpenExistedDockForm("frmMemberInvestReport") Then
                        aDockContent = New frmMemberInvestReport
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "rptMemberTeamReport"
                    If Not oMainForm.OpenExistedDockForm("frmMemberTeamReport") Then
                        aDockContent = New frmMemberTeamReport()
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "sysTableConvert"
                    If Not oMainForm.OpenExistedDockForm("frmTableConvert") Then
                        aDockContent = New frmTableConvert()
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If

                Case "sysRegisterList" '用户注册
                    f = New frmUserRegisterList
                    oMainForm.CallFormShowDialog(f)
                Case "sysDatabaseInfo"
                    ' This opens only when ShowAllFuncsForTest is set. Otherwise the command does
                    ' nothing and shows no message.
                    If g_App.VersionInfo.ShowAllFuncsForTest Then
                        f = New frmDatabaseInfo
                        oMainForm.CallFormShowDialog(f)
                    End If
                Case "sysExportMenuItems"
                    ' The save dialog comes from g_App.MainForm, not from the oMainForm argument,
                    ' so this case relies on the global application object whichever IMainForm is
                    ' passed in.
                    Dim sfd As SaveFileDialog = g_App.MainForm.GetSaveAsDialog
                    Dim file As String
                    ' If the save dialog is cancelled, nothing is exported and no message appears.
                    If sfd.ShowDialog = DialogResult.OK Then
                        file = sfd.FileName
                        ' The export writes to the path chosen in the dialog. The completion
                        ' message appears only if ExportToFile returns without throwing.
                        g_App.UR.Funcs.ExportToFile(file)
                        MsgBox("导出完成")
                    End If
                    sfd = Nothing
                Case "sysAutoTasks"
                    ' The Solf build is refused with a message, and the viewer opens only in the
                    ' other builds.
                    If VIPCardLibrary.TVersionInfo.gSoftwareType = lbeSoftwareType.Solf Then
                        MsgBox("此项功能，只能在服务器上执行，请联系管理员！")
                        Return
                    End If
                    If Not oMainForm.OpenExistedDockForm("frmAutoTaskViewer") Then
                        aDockContent = New frmAutoTaskViewer()
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "sysShopSetup"
                    If Not oMainForm.OpenExistedDockForm("frmShopManager") Then
                        aDockContent = New frmShopManager
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "urDirectShopTotal"
                    If Not oMainForm.OpenExistedDockForm("frmDirectShopTotalReport") Then
                        aDockContent = New frmDirectShopTotalReport
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "urShopDataHistoryRpt"
                    If Not oMainForm.OpenExistedDockForm("frmShopDataHistoryReport") Then
                        aDockContent = New frmShopDataHistoryReport
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "sysMemberCallIn"
                    If Not oMainForm.OpenExistedDockForm("frmMemberCallIn") Then
                        aDockContent = New frmMemberCallIn()
                        oMainForm.DisplayDockFormEx(aDockContent)
                    End If
                Case "sysStopInputDevice"
                    Dim stopDeviceForm As New VIPCardHardwareLib.frmSelectStopInputDevice()
                    ' OK stores the chosen device name and Abort clears it. Both save the user
                    ' data file. Cancel leaves the stored name and the file untouched.
                    Select Case stopDeviceForm.ShowDialog()
                        Case DialogResult.OK
                            ' Pressing OK stores stopDeviceForm.StopDeviceName in g_App.UserData
                            ' and writes the file at once, without waiting for any later save.
                            g_App.UserData.StopInputDeviceName = stopDeviceForm.StopDeviceName
                            g_App.UserData.SaveToFile()
                        Case DialogResult.Abort
                            g_App.UserData.StopInputDeviceName = ""
                            g_App.UserData.SaveToFile()
                        ' Cancel is listed but does nothing. Any result that is not listed, such
                        ' as None, also changes nothing, because this inner Select has no Case
                        ' Else.
                        Case DialogResult.Cancel
                    End Select
                Case Else
            End Select

        End With

    End Sub

    ''' <summary>
    ''' Writes the upgrade instruction file, closes this application and starts the external
    ''' upgrader. If the upgrader executable is missing it stops with a message, and nothing is
    ''' written or closed.
    ''' </summary>
    Public Shared Sub CallAutoUpgrade()
        ' ci is a local name for g_App. Later lines use both names, and both read the same
        ' application object.
        Dim ci As TVIPCardApplication = g_App
        ' File.Exists also returns False for an empty path or for a path the process cannot check,
        ' so those cases end with this message too and nothing is written.
        If Not System.IO.File.Exists(ci.FileManager.AutoUpgradeExeFile) Then
            MsgBox("升级程序不存在，不能升级！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Return
        End If

        '生成升级指令文件
        Dim upgradeInfo As New VIPCardLibrary.VIPServer.Registry.CUpgradeInfo(ci.FileManager.AppPath)
        With upgradeInfo
            ' Loads the existing instruction contents first, so only the fields assigned below are
            ' replaced.
            .LoadFromFile()
            ' The RegisterID set here is read back from upgradeInfo for the Shell argument at the
            ' end, so the file and the upgrader's argument carry the same value.
            .RegisterID = ci.RegisterID
            .OldProfessionID = ci.RegistryInfo.ProfessionID
            .VipCardExeFileName = RightString(CurrentProcessName(), "\")

            '是否更新数据库取决于版本与用户角色
            If TVersionInfo.gDatabaseType = lbeDBEngine.Firebird AndAlso TVersionInfo.gSupportMode = lbeSupportMode.SQLDMO AndAlso TVersionInfo.gSoftwareType = lbeSoftwareType.Solf Then
                .NeedUpdateDB = 1
            ElseIf TVersionInfo.gSoftwareType = lbeSoftwareType.It Then
                .NeedUpdateDB = 1
            ElseIf ci.CurrentUser.IsRegistryUser Then
                .NeedUpdateDB = 1
            Else
                .NeedUpdateDB = 0
            End If
            ' The instruction file carries the same connection string that this session's database
            ' uses.
            .ConnectionString = g_App.DB.ConnectString
            ' The stored version number is only ever raised, never lowered. A file holding 5 with
            ' a current version of 7 becomes 7. A file holding 9 stays 9.
            If .OldVersionNbr < TVersionInfo.gVersionNumber Then
                .OldVersionNbr = TVersionInfo.gVersionNumber
            End If

            ' The file path is derived from AutoUpgradePath, while the constructor above received
            ' AppPath.
            Dim upgradeInfoFile As String = .GetUpgradeInfoFile(ci.FileManager.AutoUpgradePath)
            ' The instruction file must be complete before ExitApp and Shell below, because the
            ' upgrader reads it after this process closes.
            .WriteUpgCmdsToFile(upgradeInfoFile)
        End With

        ' The application is closed before the upgrader is launched.
        g_App.MainForm.ExitApp()

        ' The registration ID is the only argument passed to the upgrader.
        Shell(AddQ(ci.FileManager.AutoUpgradeExeFile) & " " & upgradeInfo.RegisterID, AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' Changes the password of the currently logged-in user, shown modally with no owner.
    ''' </summary>
    Public Shared Sub ModifyUserPwd()
        ' g_App.CurrentUser is read at call time, so the form always works on whoever is logged in
        ' when the command runs.
        Dim aItem As CUserTbl.CUserRecord = g_App.CurrentUser
        Dim f As New frmSetPwd(aItem)
        ' The dialog result is not read, so whether the password actually changes is decided
        ' entirely inside frmSetPwd.
        f.ShowDialog()
    End Sub

End Class
