' Sets up the member-information form: binding the member table's fields to the edit controls,
' wiring and unwiring grid and page-navigator events, restoring the user's last tab and window
' state, and dispatching toolbar commands. InitMe builds or reuses m_MemberTbl and binds it.
' SafeAddHandlers and SafeRemoveHandlers subscribe and unsubscribe the same set of events.
' UpdateMemberRecord loads one member by ID and passes it to pUpdateMemberRecord, which refreshes
' the controls and reruns the current tab's enquiry. The toolbar handler acts only once
' m_MemberRecord is set.
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports VIPCardHardwareLib
Imports lbBasicFunctions
Imports lbBasicFunctions.StringHelper
Imports lbBasicFunctions.Utilities
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnDataAccess.TDataAccessQuery
Imports lbDataAccessHelper.lbnUtilities
Imports lbDataAccessHelper.lbnUserRight
Imports beldeLio

Imports System.Drawing.Printing
Partial Public Class frmMemberInfo
    Inherits System.Windows.Forms.Form
    Implements VIPCardLibrary.IFormEnquiryReport

    ''' <summary>
    ''' Reads the tab name and maximized flag saved under the global keys "MemberInfo_CurTabName"
    ''' and "MemberInfo_FormMax". An unknown tab name leaves the current selection unchanged, and a
    ''' false flag leaves the window state as it is.
    ''' </summary>
    Private Sub RestoreUserLastChoose()
        Dim strTabName As String
        Dim bFormMax As Boolean
        Dim oTabPage As System.Windows.Forms.TabPage
        strTabName = g_App.AppService.GlobalValue("MemberInfo_CurTabName")

        bFormMax = g_App.AppService.GlobalValue("MemberInfo_FormMax")

        oTabPage = m_TabPageManager.FindTabPage(strTabName)

        If Not oTabPage Is Nothing Then
            TabControl1.SelectedTab = oTabPage
        End If
        If bFormMax Then
            Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        End If
    End Sub

    ''' <summary>
    ''' Links both member tables' change events to the toolbar's changed flag. For each tab index,
    ''' it links the page navigator's paging events and the grid's formatting, double-click and
    ''' key-preview events.
    ''' </summary>
    Private Sub SafeAddHandlers()
        Dim nCount As Integer
        Dim i As Integer
        Dim oGrid As NetGrid
        Dim oTabPage As System.Windows.Forms.TabPage
        Dim oCtlDataNavigate As CtlDataNavigate
        AddHandler m_MemberTbl.DataChangedEvent, AddressOf OnDataChangedEvent
        ' The expand table's changes also mark the form changed, but only when the member table
        ' has one.
        If m_MemberTbl.HasExpandTable Then
            AddHandler m_MemberTbl.ExpandTbl.DataChangedEvent, AddressOf OnDataChangedEvent
        End If

        nCount = TabControl1.TabCount
        For i = 0 To nCount - 1
            oGrid = GetNetGrid(i)
            oTabPage = GetTabPage(i)
            oCtlDataNavigate = GetCtlDataNavigate(i)
            If Not oCtlDataNavigate Is Nothing Then
                ' The navigator's Tag holds the grid from the same tab index, so each navigator is
                ' paired with its own tab's grid.
                oCtlDataNavigate.Tag = oGrid
                AddHandler oCtlDataNavigate.EnquiryGridRowsPerPage, AddressOf OnEnquiryGridRowsPerPage
                AddHandler oCtlDataNavigate.EnquiryPageEvent, AddressOf OnEnquiryPageEvent
            End If

            If Not oGrid Is Nothing Then
                AddHandler oGrid.CellFormatting, AddressOf Me.OnGrd_CellFormatting
                AddHandler oGrid.CellDoubleClick, AddressOf Me.OnGrd_CellDoubleClick
                AddHandler oGrid.CellPreviewKeyDown, AddressOf Me.OnGrd_CellPreviewKeyDown
            End If
        Next

    End Sub

    ''' <summary>
    ''' Undoes SafeAddHandlers handler for handler and needs the same tab count to reach every grid
    ''' and navigator. Once m_MemberTbl is cleared, a second call does nothing.
    ''' </summary>
    Private Sub SafeRemoveHandlers()
        Dim i As Integer
        Dim nCount As Integer
        Dim oGrid As NetGrid
        Dim oTabPage As System.Windows.Forms.TabPage
        Dim oCtlDataNavigate As CtlDataNavigate
        If Not m_MemberTbl Is Nothing Then
            RemoveHandler m_MemberTbl.DataChangedEvent, AddressOf OnDataChangedEvent

            If m_MemberTbl.HasExpandTable Then
                RemoveHandler m_MemberTbl.ExpandTbl.DataChangedEvent, AddressOf OnDataChangedEvent
            End If

            nCount = TabControl1.TabCount
            For i = 0 To nCount - 1
                oGrid = GetNetGrid(i)
                oTabPage = GetTabPage(i)
                oCtlDataNavigate = GetCtlDataNavigate(i)
                If Not oCtlDataNavigate Is Nothing Then
                    oCtlDataNavigate.Tag = oGrid
                    RemoveHandler oCtlDataNavigate.EnquiryGridRowsPerPage, AddressOf OnEnquiryGridRowsPerPage
                    RemoveHandler oCtlDataNavigate.EnquiryPageEvent, AddressOf OnEnquiryPageEvent
                End If

                If Not oGrid Is Nothing Then
                    RemoveHandler oGrid.CellFormatting, AddressOf Me.OnGrd_CellFormatting
                    RemoveHandler oGrid.CellDoubleClick, AddressOf Me.OnGrd_CellDoubleClick
                    RemoveHandler oGrid.CellPreviewKeyDown, AddressOf Me.OnGrd_CellPreviewKeyDown
                End If
            Next

            ' With the table cleared, UpdateMemberRecord exits early, and InitMe creates a new
            ' table on its next run.
            m_MemberTbl = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Any edit in the member or expand table turns on the toolbar's changed state.
    ''' </summary>
    Private Sub OnDataChangedEvent()

        CtlToolBar0.SetDataChanged(True)
    End Sub
    ''' <summary>
    ''' Reuses an existing member table or creates one, then binds each field to its edit control
    ''' before the controls' enabled state and the user's rights are applied.
    ''' </summary>
    Private Sub InitMe()
        If m_MemberTbl Is Nothing Then
            m_MemberTbl = New CMemberTbl(g_App, True, False)
        End If
        With m_MemberTbl.Fields
            .Item("CardNo").AttachControl(txtCardNo)
            .Item("MemberName").AttachControl(txtMemberName)
            .Item("SubCardNo").AttachControl(txtSubCardNo)
            .Item("MemberGradeID").AttachControl(txtMemberGradeID)
            .Item("IntroducerCardNo").AttachControl(txtIntroducerCardNo)
            .Item("wkidno").AttachControl(txtwkidno)
            .Item("Birthday").AttachControl(txtBirthday)
            .Item("BirthdayType").AttachControl(txtBirthdayType)
            .Item("MobilePhoneNo").AttachControl(txtMobilePhoneNo)
            .Item("PhoneNo").AttachControl(txtPhoneNo)
            .Item("Sex").AttachControl(txtSex)
            ' This extra list entry is added before the field is attached, so it is already in the
            ' list when the combo box is bound.
            .Item("SalesPersonWorkerID").ComboBoxFillItems.Add(0, "请选择...", "")
            .Item("SalesPersonWorkerID").AttachControl(txtSalesPersonWorkerID)
            .Item("ShopID").AttachControl(txtShopID)
            .Item("AddressLine1").AttachControl(txtAddressLine1)
            .Item("AddressLine2").AttachControl(txtAddressLine2)
            .Item("AddressLine3").AttachControl(txtAddressLine3)
            .Item("AddressLine4").AttachControl(txtAddressLine4)
            .Item("PostalCode").AttachControl(txtPostalCode)
            .Item("EmailAddress").AttachControl(txtEmailAddress)
            .Item("QQ").AttachControl(txtQQ)
            .Item("MemberNote").AttachControl(txtMemberNote)
            .Item("PhotoFileID").AttachControl(txtPhotoFileID)
            .Item("Cut_Off_Date").AttachControl(txtCut_Off_Date)
            ' Tab order is set only after every field is attached, so all bound controls are
            ' included.
            m_MemberTbl.AdjustTabIndex(0)
        End With
        With m_MemberTbl.MemberDataTbl.Fields
            .Item("LastConsumedDate").AttachControl(txtLastConsumedDate)
        End With

        If m_MemberTbl.HasExpandTable Then
            ' The expand table's editors are generated at run time inside the tpExpand page, not
            ' placed by the designer.
            m_MemberTbl.MemberExpandTbl.CreateEditorControls(Me.tpExpand, False, 6)
        End If
        ' All edit controls start disabled until a member with a positive ID is loaded.
        pEnableControls(False)

        Dim oCFunc As CFunc
        ' Checks the modify right only when a function with key C_ModifyKey is registered. If the
        ' function is not found, TabPage0 stays editable. If it is found and the user lacks the
        ' right, every control on TabPage0 is disabled.
        oCFunc = g_App.UR.Funcs.FindQuick(C_ModifyKey)
        If Not oCFunc Is Nothing Then
            If Not g_App.CurrentUser.CheckRight(oCFunc.FuncID) Then
                TCommonOperation.gEnableSubControls(TabPage0, Nothing, False)
            End If
        End If

        pManageTabPages()

    End Sub
    Private Sub pManageTabPages()
        Dim strTabPageName As String = ""
        Dim I As Integer
        ' Checks tab pages from "mbrTP10" down to "mbrTP1" and passes each number with its name.
        ' For example, I = 3 checks "mbrTP3" with 3.
        For I = 10 To 1 Step -1
            strTabPageName = "mbrTP" & I
            m_TabPageManager.CheckTabPageRight(strTabPageName, I)
        Next

    End Sub

    ''' <summary>
    ''' Sets the editable fields to bEnabled. The later assignments override the earlier ones: card
    ''' number and introducer card number are set twice and always end disabled. The sales-person
    ''' field follows the current group's permission, not bEnabled.
    ''' </summary>
    Private Sub pEnableControls(ByVal bEnabled As Boolean)
        txtMemberName.Enabled = bEnabled
        txtSex.Enabled = bEnabled
        txtwkidno.Enabled = bEnabled
        txtBirthday.Enabled = bEnabled
        txtBirthdayType.Enabled = bEnabled
        txtMobilePhoneNo.Enabled = bEnabled
        txtPhoneNo.Enabled = bEnabled
        txtSalesPersonWorkerID.Enabled = bEnabled

        txtCardNo.Enabled = bEnabled
        txtAddressLine1.Enabled = bEnabled
        txtAddressLine2.Enabled = bEnabled
        txtAddressLine3.Enabled = bEnabled
        txtAddressLine4.Enabled = bEnabled
        txtPostalCode.Enabled = bEnabled
        txtEmailAddress.Enabled = bEnabled
        txtQQ.Enabled = bEnabled
        txtMemberNote.Enabled = bEnabled
        txtIntroducerCardNo.Enabled = bEnabled
        txtCardNo.Enabled = False
        txtMemberGradeID.Enabled = False
        txtShopID.Enabled = False
        txtCut_Off_Date.Enabled = False
        txtIntroducerCardNo.Enabled = False

        txtSalesPersonWorkerID.Enabled = g_App.CurrentUser.CurrentGroup.AllowModifySalesPerson
        txtLastConsumedDate.Enabled = False
        txtStoredScoreQty.Enabled = False
        txtStoredValueAmount.Enabled = False

    End Sub
    ''' <summary>
    ''' Makes oMemberRecord the current record and refreshes the form in a fixed order: enable
    ''' controls, create child records, copy values to controls, reset, then rerun the current tab's
    ''' enquiry.
    ''' </summary>
    Private Sub pUpdateMemberRecord(ByVal oMemberRecord As CMemberTbl.CMemberRecord)
        Dim nOldID As Integer = 0
        Dim i As Integer
        ' The previous member ID is kept so a change of member can be detected. On the first load
        ' it is 0, so any real ID counts as a change.
        If Not m_MemberRecord Is Nothing Then
            nOldID = m_MemberRecord.MemberID
        End If
        If Not m_MemberRecord Is oMemberRecord Then
            m_MemberRecord = oMemberRecord

        End If

        ' A tab is selected before the enquiry so GetCurTabIndex has a selected tab to report.
        If TabControl1.SelectedTab Is Nothing Then
            TabControl1.SelectedTab = TabPage0

        End If
        ' Controls become editable only for an existing member. A record with ID 0 or less keeps
        ' everything disabled.
        pEnableControls(Not m_MemberRecord Is Nothing AndAlso m_MemberRecord.MemberID > 0)
        pCreateChildRecords()
        SetBasicValuesToControls()
        Reset(True)
        ' When the member changes, every tab page's Tag is reset to an empty string. Reloading the
        ' same member ID leaves the tags as they are.
        If nOldID <> oMemberRecord.MemberID Then
            For i = 0 To TabControl1.TabCount - 1
                GetTabPage(i).Tag = ""
            Next

        End If
        ExecEnquiry(GetCurTabIndex())

    End Sub

    ''' <summary>
    ''' Loads one member by ID. It does nothing if the table was never built or was cleared by
    ''' SafeRemoveHandlers.
    ''' </summary>
    Public Sub UpdateMemberRecord(ByVal nMemberID As Integer)
        If m_MemberTbl Is Nothing Then Exit Sub

        ' The new record is created in the modified state, with its ID set and made current,
        ' before GetDetail loads its data.
        m_MemberRecord = m_MemberTbl.NewRecord(lbeRecordState.rsModified)

        m_MemberRecord.MemberID = nMemberID
        m_MemberTbl.CurRecord = m_MemberRecord
        m_MemberRecord.GetDetail()
        pUpdateMemberRecord(m_MemberRecord)

    End Sub

    ''' <summary>
    ''' Handles a toolbar command by testing whether its key contains, ignoring case, each keyword
    ''' in turn, so the first match wins. For example, a key containing "Save" saves even if it also
    ''' contains another keyword.
    ''' </summary>
    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As CFuncExecArgs) Handles CtlToolBar0.ExecuteFunc

        Dim strKey As String
        Dim oFrmThisMemberSign As frmMemberSign = Nothing

        Dim bSucceed As Boolean

        ' Before any member is loaded, every toolbar command is ignored.
        If m_MemberRecord Is Nothing Then Exit Sub
        strKey = e.Func.KeyValue

        If InStr(strKey, "Save", CompareMethod.Text) > 0 Then
            pSave()
        Else
            If InStr(strKey, "AddValidDate", CompareMethod.Text) > 0 Then
                If Not m_MemberRecord Is Nothing Then
                    m_MemberRecord.GetDetail()
                    ' The valid-date and password dialogs do not refresh the form afterwards.
                    ' Details are reloaded only before each dialog opens.
                    Using oFrmCutOffDate As New frmMemberCutOffDate(m_MemberRecord)
                        oFrmCutOffDate.ShowDialog(Me)
                    End Using
                End If

            Else

                If InStr(strKey, "SetPwd", CompareMethod.Text) > 0 Then

                    m_MemberRecord.GetDetail()

                    Dim oFrm As New frmSetPwd(m_MemberRecord)
                    oFrm.ShowDialog(Me)

                ElseIf InStr(strKey, "ChangeCard", CompareMethod.Text) > 0 Then
                    Dim oFrm As New NSales.NMember.frmMemberChangeCard(m_MemberRecord)

                    ' Member data is refreshed only when the dialog closes with OK, and the same
                    ' holds for every dialog branch below that checks bSucceed.
                    bSucceed = (oFrm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK)

                    If bSucceed Then
                        RefreshMemberData()
                    End If

                ElseIf InStr(strKey, "ChangeShop", CompareMethod.Text) > 0 Then
                    Dim oFrm As New NSales.NMember.frmMemberChgShop(m_MemberRecord)

                    bSucceed = (oFrm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK)

                    If bSucceed Then
                        RefreshMemberData()
                    End If

                ElseIf InStr(strKey, "mbiTranAccount", CompareMethod.Text) > 0 Then    '转户

                    Dim oFrm As New NSales.NMember.frmMemberTranMoney(m_MemberRecord)


                    bSucceed = (oFrm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK)

                    If bSucceed Then
                        RefreshMemberData()
                    End If

                ElseIf InStr(strKey, "UpgradeOp", CompareMethod.Text) > 0 Then


                    m_MemberRecord.GetDetail()
                    ' The upgrade dialog gets both the member record and its data record freshly
                    ' reloaded.
                    m_MemberRecord.MemberDataRecord.GetDetail()
                    Dim oFrm As New NSales.NMember.frmMemberUpgradeOp(m_MemberRecord)


                    bSucceed = (oFrm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK)
                    If bSucceed Then
                        RefreshMemberData()
                    End If


                ElseIf InStr(strKey, "ModifyGrade", CompareMethod.Text) > 0 Then    '调整卡级别


                    m_MemberRecord.GetDetail()
                    Dim oFrm As New NSales.NMember.frmMemberChangeGrade(m_MemberRecord)

                    bSucceed = (oFrm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK)
                    If bSucceed Then
                        RefreshMemberData()
                    End If


                ElseIf InStr(strKey, "mbiRefresh", CompareMethod.Text) > 0 Then        '更新会员基本资料
                    RefreshMemberData()


                ElseIf InStr(strKey, "mbiResendInfo", CompareMethod.Text) > 0 Then        '下传集团卡会员信息到后台
                    ' Sends the current member's information through pSendMemberMsg with no dialog
                    ' and no refresh afterwards.
                    pSendMemberMsg(m_MemberRecord)


                End If
            End If
        End If

    End Sub


End Class
