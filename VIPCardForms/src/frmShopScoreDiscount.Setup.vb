' Sets up a docked form for editing a shop's score and discount parameters. The Load handler runs
' OnMyFormLoad inside a database task. OnMyFormLoad adds toolbar buttons from the current user's
' sub-functions, restores the splitter layout, builds the grid context menu, and then calls
' pInitShopParamTbl and LoadTreeViews. pInitShopParamTbl binds the shop parameter table, its
' time-rule tables and its whole-order rule table to the form's controls and grids. RefreshMe
' rebuilds those bindings and reloads the shop selected in tvShop.
Imports WeifenLuo.WinFormsUI.Docking
Imports VIPCardLibrary
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.CShopParameterTbl
Imports VIPCardIcons
Imports lbDataAccessHelper.lbnUserRight

Partial Public Class frmShopScoreDiscount
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    Public Sub OnCreateMenus()
        With m_MenuManager.Items
            .AddMenuItem("prRightsSetup", "行业菜单功能设置", TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Config))
            .AddSeperator()
            .AddMenuItem("prParamSetup", "行业参数设置", TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Properties))
        End With

        ' The strip is built from the items added above, so every AddMenuItem call must come
        ' before this line.
        grdOrder.ContextMenuStrip = m_MenuManager.CreateContextMenuStrip(Nothing)
        grdOrder.ContextMenuStrip.ImageList = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
    End Sub

    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnMenu.CMenuItemArgs)
    End Sub

    Public Function GetCurrentRecord(ByVal eRecordState As lbDataAccessHelper.lbnDataAccess.lbeRecordState) As CShopParameterRecord
        ' Returns Nothing when grdOrder is empty or its current row index is not valid, so callers
        ' must check for Nothing. Otherwise a new record is created in the requested state and
        ' filled from that row.
        If grdOrder.Rows.Count > 0 AndAlso grdOrder.RowIsValid(grdOrder.CurrentRowIndex) Then
            Dim aRecord As CShopParameterRecord = CType(m_ShopParamTbl.NewRecord(eRecordState), CShopParameterRecord)
            aRecord.GetValuesFromGridRow(grdOrder.Rows(grdOrder.CurrentRowIndex), True)
            Return aRecord
        End If
        Return Nothing
    End Function

    Public Function GetSelectedMemberRecords() As List(Of CShopParameterRecord)
        Return New List(Of CShopParameterRecord)
    End Function

    Public Sub OnMyFormLoad()
        With CtlToolBar1
            .AttachUserRecord(g_App.CurrentUser)
            ' If the current user's rights hold no function under this form's key, no toolbar
            ' buttons are added.
            Dim aFunc As CFunc = g_App.UR.Funcs.Find(Me.C_FuncKey)
            If Not aFunc Is Nothing Then
                ' Only sub-functions of the ToolStripMenuItem type are requested, and every one
                ' returned becomes a button.
                Dim aArgs As CGetSubFuncsArgs = New CGetSubFuncsArgs(aFunc.FuncID, True, CFuncTypeList.ToolStripMenuItem)
                Dim SubFuncs As CFuncCollection
                SubFuncs = aFunc.GetSubFuncs(True)
                .AddButtons(g_App.UR.Funcs.GetSubFuncs(aArgs), New CAddButtonArgs(lbeCreateButtonMode.AddAll))
            End If
        End With
        ' The setting object is created only once. A later load reuses it and does not read the
        ' saved values again.
        If (m_FormSetting Is Nothing) Then
            m_FormSetting = New TFormSetting(g_App, Me)
            m_FormSetting.Add(Me.SplitContainer1)
            m_FormSetting.ReadlastValues()
        End If

        Me.grdOrder.GridID = "ssScoreDicountList"
        Me.grdOrder.RowHeaders.Visible = False

        ' The manager must exist before OnCreateMenus runs, because that method adds items to
        ' m_MenuManager.Items.
        m_MenuManager = New TVIPMenuManager(g_App)
        OnCreateMenus()

        ' The first load binds the operator's current shop, given by OpShopID.
        pInitShopParamTbl(g_App.OpShopID)
        LoadTreeViews()
    End Sub


    Private Sub pInitShopParamTbl(ByVal nShopID As Integer)
        ' Each call creates a new table object and replaces the previous one. This is how
        ' RefreshMe rebinds from scratch.
        m_ShopParamTbl = New CShopParameterTbl(g_App, True, nShopID)
        g_App.AutoSynchronizeTable(m_ShopParamTbl.TableName)
        With m_ShopParamTbl.Fields
            .Item("InheritsFromHomeShop").AttachControl(Me.txtInheritsFromHomeShop)
            .Item("AllowMemberGradeScore").AttachControl(Me.txtAllowMemberGradeScore)
            .Item("AllowProductScore").AttachControl(txtAllowProductScore)
            .Item("BirthdayScoreFactor").AttachControl(txtBirthdayScoreFactor)
            .Item("ShopScoreFactor").AttachControl(txtShopScoreFactor)

            .Item("AllowMemberGradeDiscount").AttachControl(txtAllowMemberGradeDiscount)
            .Item("AllowProductDiscount").AttachControl(txtAllowProductDiscount)
            .Item("BirthdayDiscountFactor").AttachControl(txtBirthdayDiscountFactor)
            .Item("ShopDiscountFactor").AttachControl(txtShopDiscountFactor)

            .Item("AllowTimeSectionRule").AttachControl(txtAllowTimeSectionRule)
            .Item("AllowWholeOrderRule").AttachControl(txtAllowWholeOrderRule)
        End With

        With m_ShopParamTbl.SpecialDateTimeRuleTbl.Fields
            .Item("StartDate").AttachControl(dtStart1)
            .Item("EndDate").AttachControl(dtEnd1)
            .Item("TimeFrameID").AttachControl(txtTimeFrameID1)
        End With
        With m_ShopParamTbl.EverYearTimeRuleTbl.Fields
            .Item("StartDate").AttachControl(dtStart2)
            .Item("EndDate").AttachControl(dtEnd2)
            .Item("TimeFrameID").AttachControl(txtTimeFrameID2)
        End With
        With m_ShopParamTbl.EveryMonthTimeRuleTbl.Fields
            .Item("StartDate").AttachControl(dtStart3)
            .Item("EndDate").AttachControl(dtEnd3)
            .Item("TimeFrameID").AttachControl(txtTimeFrameID3)
        End With
        With m_ShopParamTbl.EveryWeekTimeRuleTbl.Fields
            .Item("TimeFrameID").AttachControl(txtWeekDay1)
            .Item("TimeFrameID").AttachControl(txtWeekDay2)
            .Item("TimeFrameID").AttachControl(txtWeekDay3)
            .Item("TimeFrameID").AttachControl(txtWeekDay4)
            .Item("TimeFrameID").AttachControl(txtWeekDay5)
            .Item("TimeFrameID").AttachControl(txtWeekDay6)
            .Item("TimeFrameID").AttachControl(txtWeekDay7)
            txtWeekDay1.LabelText = "周一"
            txtWeekDay2.LabelText = "周二"
            txtWeekDay3.LabelText = "周三"
            txtWeekDay4.LabelText = "周四"
            txtWeekDay5.LabelText = "周五"
            txtWeekDay6.LabelText = "周六"
            txtWeekDay7.LabelText = "周日"
        End With

        ' Only the special-date, yearly and monthly rule tables get grids. The weekly table is
        ' shown through its seven weekday controls.
        m_ShopParamTbl.SpecialDateTimeRuleTbl.BindingGrid = Me.grdTF1
        m_ShopParamTbl.EverYearTimeRuleTbl.BindingGrid = Me.grdTF2
        m_ShopParamTbl.EveryMonthTimeRuleTbl.BindingGrid = Me.grdTF3

        With m_ShopParamTbl.WholeOrderRuleTbl.Fields
            .Item("OrderAmountFrom").AttachControl(txtOrderAmountFrom)
            .Item("OrderAmountTo").AttachControl(txtOrderAmountTo)
            .Item("DiscountSpecialFavour").AttachControl(txtDiscountSpecialFavour)
            .Item("ScoreSpecialFavour").AttachControl(txtScoreSpecialFavour)
        End With
        ' grdOrder shows the whole-order rules and also carries the context menu built in
        ' OnCreateMenus.
        Me.m_ShopParamTbl.WholeOrderRuleTbl.BindingGrid = Me.grdOrder

        ' This runs after every grid and control binding above, so formatting the grids and
        ' adjusting the tab order cover all of them.
        m_ShopParamOp = New TShopParamOp(m_ShopParamTbl)
        With m_ShopParamOp
            .FormuatBindingGrids()
            .AdjustTabIndex()
        End With

        ' The time-frame button is enabled only when this shop's owner matches the application's
        ' shop owner. For example, if shop 5 is owned by user 12 and ShopOwnerUserID is 12, the
        ' button is enabled.
        If g_App.CacheContainer.GetShopOwnerUserID(nShopID) = g_App.ShopOwnerUserID Then
            CtlToolBar1.UpdateButtonState("sdTimeFrame", True)
        Else
            CtlToolBar1.UpdateButtonState("sdTimeFrame", False)
        End If
    End Sub

    Public Sub RefreshMe()
        ' Falls back to OpShopID only before any table exists. After that, refreshing keeps the
        ' shop that is already bound.
        Dim nShop As Integer = g_App.OpShopID
        If Not m_ShopParamTbl Is Nothing Then
            nShop = m_ShopParamTbl.ShopID
        End If
        pInitShopParamTbl(nShop)

        If Not tvShop.SelectedNode Is Nothing Then
            ' The node's Name holds the shop ID as text and is converted with TxtToNum. With no
            ' node selected, only the rebinding happens.
            nShop = CInt(TxtToNum(tvShop.SelectedNode.Name))
            pLoadShopParameter(nShop)
            TabPage1.Text = tvShop.SelectedNode.Text
        End If
    End Sub

    Private Sub frmShopScoreDiscount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' EndTask sits in Finally, so the task is closed even when loading fails. On failure
            ' the form stays open with its controls disabled and shows the error message.
            g_App.DB.BeginTask()
            OnMyFormLoad()
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub
End Class
