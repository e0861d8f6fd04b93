' Shows, edits and saves one member's record in a tabbed window. Construction stores a member ID
' and, optionally, the grid row the window was opened from. Load runs OnMyFormLoad inside a DB
' task, which builds the tables, binds the editors and then loads that member. Reading a card, by
' toolbar or F1, replaces m_MemberRecord with the chosen member. pSave copies editor values into
' the member and expand records, writes both in one transaction, clears the change flags through
' Reset and copies the saved values into the originating grid row. IsChanged drives both the save
' and the prompt shown when the window closes.
Imports VIPCardLibrary.HumanResources
Imports VIPCardLibrary
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Arithmetic
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUserRight
Imports lbDataAccessHelper
Imports beldeLio

Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order

Imports VIPCardForms.mdlMain


Partial Public Class frmMemberInfo : Inherits Form : Implements IFormEnquiryReport

#Region "Private Types"

  ''' <summary>
  ''' Member to show on load; OnMyFormLoad only loads it when it is greater than zero, so zero opens
  ''' an empty window until a card is read.
  ''' </summary>
  Private m_MemberID As Integer = 0
  Private m_FindByIDOrCard As Boolean = False
  ''' <summary>
  ''' Raised for the span of OnMyFormLoad's setup and lowered just before the member is loaded.
  ''' </summary>
  Private m_BeginUpdating As Boolean = False
#End Region

#Region "New Member Handler"
  Private Function GetMemberGradeName(ByVal nMemberGradeID As Integer) As String
    Return m_MemberTbl.Fields.Item("MemberGradeID").ComboBoxFillItems.GetValue(nMemberGradeID)
  End Function

  ''' <summary>
  ''' Reloads the current member by ID, so m_MemberRecord must already be set.
  ''' </summary>
  Private Sub RefreshMemberData()
    UpdateMemberRecord(m_MemberRecord.MemberID)
  End Sub

  ''' <summary>
  ''' Only the mbiReadCard key is handled; every other toolbar key falls through with no action.
  ''' </summary>
  Private Sub CtlToolBarTop_ExecuteFunc(ByVal sender As Object, ByVal e As CFuncExecArgs) Handles CtlToolBarTop.ExecuteFunc

    Dim strKeyValue As String = e.Func.KeyValue
    Select Case strKeyValue
      Case "mbiReadCard"
        gCallMyFormLoadFunc(Me, AddressOf pGetCard)
    End Select
  End Sub

  ''' <summary>
  ''' On OK, builds a new record marked rsModified rather than rsAdded, copies only the chosen
  ''' MemberID into it, makes it the table's current record, loads its detail from the database and
  ''' shows it. Cancel leaves the member already on screen untouched.
  ''' </summary>
  Private Sub pGetCard()
    Dim frm As New frmGetMemberRecord
    If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
      m_MemberRecord = m_MemberTbl.NewRecord(lbeRecordState.rsModified)
      m_MemberRecord.MemberID = frm.MemberRecord.MemberID
      m_MemberTbl.CurRecord = m_MemberRecord
      m_MemberRecord.GetDetail()
      Me.pUpdateMemberRecord(m_MemberRecord)
    Else
      Return
    End If


    End Sub

  ''' <summary>
  ''' Rebuilds the side list view from oTopMenuFunc's subfunctions, keeping only those that are
  ''' visible and that the current user has the right to run.
  ''' </summary>
  Protected Overloads Sub OnLoadUserRightMenus(ByVal oTopMenuFunc As lbDataAccessHelper.lbnUserRight.CFunc, ByVal bExecDefaultItem As Boolean)

    ' 重新设定图标
    Dim arg As New lbDataAccessHelper.lbnUserRight.CGetSubFuncsArgs(oTopMenuFunc.FuncID, True, CFuncTypeList.NormalMenuItem, g_App.CurrentUser.GetFuncDict())
    Dim oCollection As lbDataAccessHelper.lbnUserRight.CFuncCollection = g_App.UR.Funcs.GetSubFuncs(arg)
    Dim im As VIPCardIcons.IconManager = g_App.IconManager
    Dim oItemArr As lbDataAccessHelper.lbnUserRight.CFunc() = oCollection.ToSortedArray

    ' The image list is assigned only once; later rebuilds reuse it.
    If lvRightMenus.LargeImageList Is Nothing Then
      lvRightMenus.LargeImageList = im.MiddleImages.SysImageList
    End If

    With lvRightMenus
      .Items.Clear()
    End With


    '-- Tabcontrol中显示菜单

    If Not oItemArr Is Nothing Then
      Dim oFunc As lbnUserRight.CFunc
      Dim li As ListViewItem

      For i As Integer = 0 To oItemArr.GetUpperBound(0)
        oFunc = oItemArr(i)
        If oFunc.Visible Then
          If g_App.CurrentUser.CheckRight(oFunc.FuncID) Then
            li = lvRightMenus.Items.Add(oFunc.GetButtonText(), oFunc.MiddleIcon)
            ' The item Name holds the FuncID as text; pGetControlFuncID reads it back when the
            ' item is clicked.
            li.Name = oFunc.FuncID
          End If
        End If
      Next

    End If

    If bExecDefaultItem Then
      ' The default function comes from the whole collection, so the visibility and right checks
      ' above do not apply to it.
      Dim oDefaultFunc As CFunc = oCollection.GetDefaultFunc()
      If Not oDefaultFunc Is Nothing Then
        oDefaultFunc.Execute(Me, lbnUserRight.lbeExecMethod.ByToolBarClick)
      End If
    End If

  End Sub

  ''' <summary>
  ''' Values are pulled from the controls first, so that the introducer check and IsChanged both see
  ''' the user's edits. With no record loaded, nothing happens.
  ''' </summary>
  Private Sub pSave()
    If m_MemberRecord Is Nothing Then
      Return
    End If

    m_MemberRecord.GetValuesFromControls()
    Dim nIntroduceCardID As Integer = TxtToNum(txtIntroducerCardNo.EditorValue)

    ' A value of zero or less skips this check. A positive value equal to this member's card number
    ' rejects the save.
    If nIntroduceCardID > 0 AndAlso TxtToNum(m_MemberRecord.CardNo) = nIntroduceCardID Then
      ' Example: member card 1005 with introducer card 1005 shows this message, and nothing is
      ' written.
      MsgBox("推荐人不能是自已！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
      Return
    End If

    ' With no change flagged, no transaction is opened.
    If Not IsChanged() Then
      Return
    End If

    Try
      m_MemberTbl.DB.BeginTransaction()

      '-- 保存会员资料
      If m_MemberTbl.DataChanged Then
        ' The member row is written only when the member table is flagged. The expand record is
        ' written by OnSaveChildRecords within the same transaction.
        m_MemberRecord.SubmitExtend(False)
      End If

      OnSaveChildRecords()
      ' Errors are collected on the DB object rather than thrown. Any error rolls back both writes
      ' and leaves the change flags set, which makes FormClosing cancel the close.
      If m_MemberTbl.DB.Errors.Count > 0 Then
        m_MemberTbl.DB.RollbackTransaction()
        m_MemberTbl.DB.DisplayErrorMsgIfExist()
      Else
        m_MemberTbl.DB.CommitTransaction()
        ' Passing False clears the change flags but leaves each tab page's Tag as it is.
        Me.Reset(False)
        ' Set only by the third constructor. The saved member and expand values are copied into
        ' that row between BeginUpdate and EndUpdate.
        If Not m_UpdatingGridRow Is Nothing Then
          m_UpdatingGridRow.Grid.BeginUpdate()
          m_MemberRecord.SetValuesToGridRow(m_UpdatingGridRow)
          If Not m_MemberExpandRecord Is Nothing Then
            m_MemberExpandRecord.SetValuesToGridRow(m_UpdatingGridRow)
          End If
          m_UpdatingGridRow.Grid.EndUpdate(True)
        End If
      End If
    Catch ex As Exception
      ' The check covers an exception raised before the transaction was opened or after it had
      ' already ended.
      If m_MemberTbl.DB.isTransacting Then
        m_MemberTbl.DB.RollbackTransaction()
      End If
      MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
    End Try
  End Sub

  ''' <summary>
  ''' With bResetTab, every tab's Tag is set to an empty string. In every case the member and expand
  ''' tables' change flags and the toolbar indicator are cleared, so IsChanged returns False
  ''' afterwards.
  ''' </summary>
  Private Sub Reset(ByVal bResetTab As Boolean)

    If bResetTab Then
      For Each oTabPage As TabPage In Me.TabControl1.TabPages
        oTabPage.Tag = ""
      Next
    End If

    m_MemberTbl.DataChanged = False
    If m_MemberTbl.HasExpandTable Then
      m_MemberTbl.ExpandTbl.DataChanged = False
    End If

    Me.CtlToolBar0.SetDataChanged(False)

  End Sub

  ''' <summary>
  ''' Returns True when the member table or, if one exists, its expand table is flagged. Returns
  ''' False before the table has been built.
  ''' </summary>
  Public Function IsChanged() As Boolean
    If m_MemberTbl Is Nothing Then Return False
    If m_MemberTbl.DataChanged Then
      Return m_MemberTbl.DataChanged
    ElseIf m_MemberTbl.HasExpandTable Then
      Return m_MemberTbl.ExpandTbl.DataChanged
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Writes the expand record only when the expand table exists, the record has been created and
  ''' its table is flagged. Editor values are read just before the write, and the call runs inside
  ''' pSave's transaction.
  ''' </summary>
  Private Sub OnSaveChildRecords()

    If Me.HasExpandTbl AndAlso Not m_MemberExpandRecord Is Nothing Then
      If m_MemberExpandRecord.Table.DataChanged Then
        m_MemberExpandRecord.GetValuesFromControls()
        m_MemberExpandRecord.SubmitExtend(False)
      End If
    End If

  End Sub

#End Region

#Region "Destroy"
  ''' <summary>
  ''' Setting the colour also applies it to CtlToolBar0.
  ''' </summary>
  Public Overrides Property BackColor() As System.Drawing.Color
    Get
      Return MyBase.BackColor
    End Get
    Set(ByVal value As System.Drawing.Color)
      MyBase.BackColor = value
      Me.CtlToolBar0.BackColor = value
    End Set
  End Property

  ''' <summary>
  ''' Removes the handlers and disposes the tab manager, then stores the selected tab's name and
  ''' whether the window was maximized under the MemberInfo_ global keys.
  ''' </summary>
  Private Sub frmMemberInfo_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    Me.SafeRemoveHandlers()
    m_TabPageManager.SafeDispose()
    m_TabPageManager = Nothing

    g_App.AppService.GlobalValue("MemberInfo_CurTabName") = Me.TabControl1.SelectedTab.Name
    g_App.AppService.GlobalValue("MemberInfo_FormMax") = IIf(Me.WindowState = FormWindowState.Maximized, True, False)
  End Sub

#End Region

  ''' <summary>
  ''' Blanks only the introducer card number; the introducer name editor is left unchanged.
  ''' </summary>
  Private Sub ClearIntroducer()
    txtIntroducerCardNo.EditorValue = ""
  End Sub

#Region "Clear"
  Public Sub Clear()

  End Sub
#End Region

#Region "CMemberInfo() Methods"
  Public Sub New()
    InitializeComponent()
  End Sub
  ''' <summary>
  ''' The ID is stored before InitializeComponent; the Load handler reads it later.
  ''' </summary>
  Public Sub New(ByVal nMemberID As Integer)
    m_MemberID = nMemberID
    InitializeComponent()
  End Sub

  ''' <summary>
  ''' oGridRow is the row that pSave updates after a successful commit.
  ''' </summary>
  Public Sub New(ByVal nMemberID As Integer, ByVal oGridRow As beldeLio.lbnCommon.ExportedRow)
    m_MemberID = nMemberID
    m_UpdatingGridRow = oGridRow
    InitializeComponent()
  End Sub


  Private Sub frmMemberInfo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    ' If the save is chosen but does not succeed, the edits stay flagged and closing is cancelled.
    If Me.IsChanged Then
      ' Answering No lets the window close without writing the edits.
      If MsgBox("内容已改变，要保存吗啡？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, g_App.MsgBoxTitle) = MsgBoxResult.Yes Then
        pSave()
        If Me.IsChanged Then
          e.Cancel = True
        End If
      Else
        ' 不保存 的  处理
      End If
    End If
  End Sub

  Private Sub frmMemberInfo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    ' Close goes through FormClosing, so unsaved edits still prompt.
    If e.KeyCode = Keys.Escape Then
      Me.Close()
    ElseIf e.KeyCode = Keys.F1 Then
      gCallMyFormLoadFunc(Me, AddressOf pGetCard)
    End If
  End Sub

  ''' <summary>
  ''' OnMyFormLoad runs between BeginTask and EndTask, and the Finally block pairs the two even on
  ''' failure. A failure disables the form's controls and shows the message.
  ''' </summary>
  Private Sub frmMemberInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    Try
      g_App.DB.BeginTask()
      Me.OnMyFormLoad()
    Catch ex As Exception
      TCommonOperation.EnabledFormControls(Me, False, True)
      MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
    Finally
      g_App.DB.EndTask()
    End Try

    If Not m_MemberRecord Is Nothing Then
      Select Case m_MemberRecord.State
        ' A lost or disabled card adds a suffix to the title and disables the form's controls,
        ' leaving the record viewable only.
        Case lbeMemberState.DisableMember, lbeMemberState.LostMember
          If m_MemberRecord.State = lbeMemberState.LostMember Then
            Me.Text += "->此卡已挂失"
          Else
            Me.Text += "->此卡已锁定"
          End If

          CFormOp.EnabledFormControls(Me, False)
      End Select
    End If

  End Sub

  ''' <summary>
  ''' Functions run with the member's ID, so a member must be loaded first; otherwise the user is
  ''' asked to read a card.
  ''' </summary>
  Private Sub lvRightMenus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvRightMenus.Click
    If Not m_MemberRecord Is Nothing Then
      Me.pExecListView_Click(lvRightMenus)
    Else
      MsgBox("请读卡...", MsgBoxStyle.Critical)
    End If
  End Sub

  Private Sub lvRightMenus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvRightMenus.KeyDown
    If e.KeyCode = Keys.Enter Then
      ' Enter goes through the same path as a click.
      lvRightMenus_Click(sender, e)
    End If
  End Sub

  ''' <summary>
  ''' Only the first selected item is used. Its FuncID runs only if it is registered in
  ''' g_App.UR.Funcs, and it receives the member ID as its argument. When tab 9 is current, that
  ''' tab's navigator then refreshes its enquiry.
  ''' </summary>
  Private Sub pExecListView_Click(ByVal lv As System.Windows.Forms.ListView)
    If lv.SelectedItems IsNot Nothing AndAlso lv.SelectedItems.Count > 0 Then
      Dim li As ListViewItem = lv.SelectedItems(0)
      Dim nFuncID As Integer = pGetControlFuncID(li)
      If g_App.UR.Funcs.ContainsKey(nFuncID) Then
        Dim oFunc As lbDataAccessHelper.lbnUserRight.CFunc = g_App.UR.Funcs(nFuncID)
        oFunc.Execute(Me, lbeExecMethod.ByMenuClick, (m_MemberRecord.MemberID))
        If Me.GetCurTabIndex = 9 Then
          Dim oCtlDataNav As CtlDataNavigate = Me.GetCtlDataNavigate(9)
          If Not oCtlDataNav Is Nothing Then
            oCtlDataNav.RefreshEnquiry()
          End If
        End If
      End If
    End If

  End Sub

  ''' <summary>
  ''' Each overload reads a FuncID from where its control keeps it: Tag for a toolbar button, Name
  ''' for a list item.
  ''' </summary>
  Private Overloads Function pGetControlFuncID(ByVal oToolStripButton As System.Windows.Forms.ToolStripButton) As Integer
    Return TxtToNum(oToolStripButton.Tag)
  End Function

  Private Overloads Function pGetControlFuncID(ByVal li As ListViewItem) As Integer
    Return TxtToNum(li.Name)
  End Function

  Private Function HasExpandTbl() As Boolean
    Return Not m_MemberTbl.ExpandTbl Is Nothing
  End Function


  ''' <summary>
  ''' Makes the member record current and, when an expand table exists, creates a new expand record
  ''' in rsAdded state.
  ''' </summary>
  Private Sub pCreateChildRecords()

    Me.m_MemberTbl.CurRecord = m_MemberRecord

    If HasExpandTbl() Then
      m_MemberExpandRecord = Me.m_MemberTbl.ExpandTbl.NewRecord(lbeRecordState.rsAdded)
    End If

    Dim oMemberDataRecord As CMemberDataTbl.CMemberDataRecord = m_MemberRecord.MemberDataRecord

  End Sub


  ''' <summary>
  ''' Re-reads the member's data record from the database on each call, then shows the stored value
  ''' and score. With no member loaded, both show zero.
  ''' </summary>
  Private Sub OnRefreshMemberData()
    If Not Me.m_MemberRecord Is Nothing Then
      m_MemberRecord.MemberDataRecord.GetDetail()
      With m_MemberRecord.MemberDataRecord
        .SetValuesToControls()
        txtStoredValueAmount.EditorValue = CFormat.FormatMoney(.StoredValueAmount)
        txtStoredScoreQty.EditorValue = CFormat.FormatScoreQty(CDbl(.StoredScoreQty))
      End With
    Else
      txtStoredValueAmount.EditorValue = CFormat.FormatMoney(0)
      txtStoredScoreQty.EditorValue = CFormat.FormatScoreQty(0)
    End If
  End Sub

  Private Sub SetBasicValuesToControls()
    If Not m_MemberRecord Is Nothing Then
      m_MemberTbl.CurRecord = m_MemberRecord
      m_MemberRecord.SetValuesToControls()
      ' The introducer is read through m_CheckMemberTbl, not m_MemberTbl.
      Dim oIntroducerMemberRecord As CMemberTbl.CMemberRecord = m_CheckMemberTbl.NewRecord(lbeRecordState.rsModified)
      oIntroducerMemberRecord.MemberID = m_MemberRecord.IntroducerID
      With oIntroducerMemberRecord
        ' An IntroducerID of zero or less blanks both introducer editors without a database read.
        If .MemberID > 0 Then
          .GetDetail()
          txtIntroducerCardNo.EditorValue = .CardNo
          txtIntroducerName.EditorValue = .MemberName
        Else
          Me.txtIntroducerCardNo.EditorValue = ""
          Me.txtIntroducerName.EditorValue = ""
        End If
      End With

      Me.OnRefreshMemberData()

      If Me.HasExpandTbl AndAlso Not Me.m_MemberExpandRecord Is Nothing Then
        m_MemberExpandRecord.GetDetail()
        m_MemberExpandRecord.SetValuesToControls()
      End If

      txtMemberGradeID.EditorValue = GetMemberGradeName(m_MemberRecord.MemberGradeID)
      txtCut_Off_Date.NoteText = IIf(m_MemberRecord.IsCutOffDate, "过期", "有效")

      Dim dtLastConsumedDate As Date = m_MemberRecord.MemberDataRecord.LastConsumedDate
      txtLastConsumedDate.TextFormat = "yyyy/MM/dd HH:mm"
      ' 0, 1 and 2 days give today, yesterday and the day before. Any other count, such as 3 or a
      ' negative value, gives "...".
      Select Case DateDiff(DateInterval.Day, dtLastConsumedDate, Now)
        Case 0
          txtLastConsumedDate.NoteText = "今天"
        Case 1
          txtLastConsumedDate.NoteText = "昨天"
        Case 2
          txtLastConsumedDate.NoteText = "前天"
        Case Else
          txtLastConsumedDate.NoteText = "..."
      End Select

      If True Then
        '-- 读卡后自动保存消费时间
        Dim oMemberGradeRecord As CMemberGradeTbl.CMemberGradeRecord = g_App.CacheContainer.GetMemberGradeRecord(m_MemberRecord.MemberGradeID)
        ' When the member's grade, taken from the cache, has this flag set, the last consumed date
        ' is saved every time these values are shown.
        If oMemberGradeRecord.AutoConsumeAfterReadCard Then
          m_MemberRecord.MemberDataRecord.AutoSaveLastConsumeDate()
        End If
      End If

    End If
  End Sub


#End Region

#Region "EnquiryTabPage->LoadUserMenu"

  ''' <summary>
  ''' Any choice except All sets To to the enquiry end of now and From to the enquiry start of the
  ''' recent date, both computed from one timestamp, and locks both editors. All keeps the current
  ''' values and unlocks the editors.
  ''' </summary>
  Private Sub OnClickDateRangeButton(ByVal sender As Object, ByVal e As lbnDataAccess.CDateRangeSelectedArgs) Handles CtlDateRange7.ClickDateRangeButton
    Dim edtD1 As lbnDataAccess.CtlTextEditor = Me.txtOrderDateFrom7
    Dim edtD2 As lbnDataAccess.CtlTextEditor = Me.txtOrderDateTo7

    If Not edtD1 Is Nothing Then
      If e.DateRangeIndex <> lbeRecentDateRange.All Then
        Dim dtTemp As Date = Now
        edtD2.EditorValue = CFormat.GetEnquiryEndDate(dtTemp)
        edtD1.EditorValue = CFormat.GetEnquiryStartDate(e.CalcRecentDate(dtTemp))
      End If

      Dim bEnabled As Boolean = IIf(e.DateRangeIndex = lbeRecentDateRange.All, True, False)
      edtD1.Enabled = bEnabled
      edtD2.Enabled = bEnabled
    End If

  End Sub

  ''' <summary>
  ''' A month choice fills that month's start and end dates and locks both editors.
  ''' </summary>
  Private Sub OnClickMonthRangeButton(ByVal sender As Object, ByVal nYearID As Integer, ByVal nMonthID As Integer) Handles CtlDateRange7.ClickMonthRangeButton
    Dim edtD1 As lbnDataAccess.CtlTextEditor = Me.txtOrderDateFrom7
    Dim edtD2 As lbnDataAccess.CtlTextEditor = Me.txtOrderDateTo7

    If Not edtD1 Is Nothing Then
      edtD1.EditorValue = Sys.CPerioTbl.gMonthStart(nYearID, nMonthID)
      edtD2.EditorValue = Sys.CPerioTbl.gMonthEnd(nYearID, nMonthID)
      edtD1.Enabled = False
      edtD2.Enabled = False
    End If

  End Sub

  ''' <summary>
  ''' Remembers the current row and restores it after the refill if it is still valid. The inner
  ''' Finally pairs BeginUpdate with EndUpdate, and the outer Finally pairs BeginTask with EndTask.
  ''' </summary>
  Protected Overloads Sub OnFillGrid(ByVal oCtlDataNav As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate, ByVal grd As beldeLio.NetGrid, ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)

    Try
      g_App.DB.BeginTask()

      With grd
        Dim nRow As Integer = .CurrentRowIndex
        ' Row 0 counts as no selection. Example: with CurrentRowIndex 0, the row stored under the
        ' grid's name plus ".NetGrid" is used instead.
        If nRow <= 0 Then
          nRow = g_App.AppService.GlobalValue(grd.Name & ".NetGrid")
        End If

        .BeginUpdate()
        Try
        .Clear()
        ' CInt raises an overflow for row numbers beyond the Integer range; the outer Catch then
        ' shows it as a message.
        oCtlDataNav.GetCurEnquiry().FillGrid(grd, CInt(nEnquiryStartRowNbr), CInt(nEnquiryEndRowNbr))

        Dim nTabINdex As Integer = Me.GetCurTabIndex
        Me.OnAfterFillGrid(nTabINdex, grd)

        If .RowIsValid(nRow) Then
          .CurrentCell = .Cells(nRow, 0)
        End If

        Finally
          .EndUpdate(True)
        End Try
      End With

    Catch ex As Exception

      MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)

    Finally
      g_App.DB.EndTask()
    End Try

  End Sub

#End Region

  ''' <summary>
  ''' Builds the member table and the tables the tabs read, binds the editors (InitMe), hooks the
  ''' tabs' grids and navigators, restores the last tab, then shows the member the form was opened
  ''' for; m_BeginUpdating holds off events meanwhile.
  ''' </summary>
  Public Sub OnMyFormLoad()
    m_BeginUpdating = True
    TCommonOperation.gFillCtlToolBar(C_FuncKey, CtlToolBar0, True)
    TCommonOperation.gFillCtlToolBar(C_FuncOperation, CtlToolBarTop, True)
    m_TabPageManager = New CTabPageManager(g_App, TabControl1)
    ' This separate table serves the introducer lookups in SetBasicValuesToControls.
    m_CheckMemberTbl = New CMemberTbl(g_App, False, False)
    m_SalesOrderHeaderTbl = New VIPCardLibrary.Sales.Order.CSalesOrderHeaderTbl(g_App)
    m_MemberStoredValHistoryTbl = New CMemberStoredValHistoryTbl(g_App, Nothing, Nothing)
    InitMe()
    SafeAddHandlers()
    RestoreUserLastChoose()
    m_BeginUpdating = False
    ' The member loads only after m_BeginUpdating is cleared.
    If m_MemberID > 0 Then UpdateMemberRecord(m_MemberID)
  End Sub

End Class
