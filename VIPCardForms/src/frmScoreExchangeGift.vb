' Runs a score-for-gift exchange for one member: the operator picks gifts from a category tree,
' adjusts quantities in a grid, and checks out against the member's stored score. Form load builds
' the member and exchange tables, then CreateEmptySalesOrder resets the grid, the member record
' and the exchange table, which is always built around a fresh order header from
' SafeCreateOrderHeaderRecord. Each grid row's Tag holds its exchange record, and that record's
' Tag holds the gift record. Quantity checks in OnAddProduct and grdDetail_CellValidating use
' those gift records. At checkout OnUpdateGiftData copies the grid back into the exchange table.
' The header, exchange lines and score history are then submitted in one transaction, followed by
' gift, member-gift and member score updates, with m_IsStoppedState deciding how the next order
' starts.
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary.Products
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales.CPrintMemberString
Imports lbDataAccessHelper.lbnDataAccess
Imports lbnTreeView = lbDataAccessHelper.lbnDragTree.TreeViewManager
Imports lbnTreeNode = lbDataAccessHelper.lbnDragTree.ITreeViewMgrTreeNode

''' <summary>
''' The IProductGet members implemented in the region below are reached through
''' IMemberOperationForm, so other forms can push gifts into this one by ID.
''' </summary>
Public Class frmScoreExchangeGift
    Implements IMemberOperationForm
    ''' <summary>
    ''' Passed to the message sender as the function key when a post-exchange message goes out.
    ''' </summary>
    Public Const C_FuncKey As String = "opScoreExchangeGift"
    ''' <summary>
    ''' Built in OnMyFormLoad and used to normalise gift IDs, to create gift records for detail
    ''' lookups and for the per-line gift updates at checkout.
    ''' </summary>
    Private m_GiftTbl As Products.CGiftTbl
    Private m_MemberTbl As Sales.CMemberTbl
    ''' <summary>
    ''' Replaced on every CreateEmptySalesOrder; its rows are rebuilt from the grid by
    ''' OnUpdateGiftData, and its Fields supply the ID-to-text mapping used for display and history
    ''' notes.
    ''' </summary>
    Private m_MemberExchangeGiftTbl As Sales.CMemberExchangeGiftTbl
    Private m_SalesOrderHeaderTbl As Sales.Order.CSalesOrderHeaderTbl
    ''' <summary>
    ''' Set by SafeCreateOrderHeaderRecord whenever a new exchange table is built; checkout fills
    ''' it, submits it and hands it to the message sender.
    ''' </summary>
    Private m_SalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord

    ''' <summary>
    ''' Member loaded by OnMyFormLoad when the form opens; 0 makes CreateEmptySalesOrder start with
    ''' a walk-in record.
    ''' </summary>
    Private m_InitMemberID As Integer
    ''' <summary>
    ''' Opens the form with no member preselected.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        m_MemberTbl = Nothing
        m_SalesOrderHeaderTbl = Nothing
        m_InitMemberID = 0
        m_IsStoppedState = False
        m_MsgSender = Nothing
        InitializeComponent()

        ' 此调用是 Windows 窗体设计器所必需的。
    End Sub

    ''' <summary>
    ''' Opens the form for a given member; the ID is stored before InitializeComponent and used when
    ''' the load handler creates the first order.
    ''' </summary>
    Public Sub New(ByVal nMemberID As Integer)
        MyBase.New()
        m_MemberTbl = Nothing
        m_SalesOrderHeaderTbl = Nothing
        m_InitMemberID = 0
        m_IsStoppedState = False
        m_MsgSender = Nothing
        m_InitMemberID = nMemberID
        InitializeComponent()

        ' 此调用是 Windows 窗体设计器所必需的。
    End Sub
    ''' <summary>
    ''' Adds nQty of a gift, either as a new row or added to the row already holding that gift.
    ''' Returns Nothing when the ID is below 1, when no real member is chosen, or when the member's
    ''' earlier exchanges plus the grid quantity plus nQty would pass the gift's MaxExchangeQty.
    ''' </summary>
    Private Function OnAddProduct(ByVal nGiftID As Integer, _
            ByVal nQty As Integer) As CMemberExchangeGiftTbl.CMemberExchangeGiftRecord
        If nGiftID < 1 Then Return Nothing

        ' A walk-in record cannot exchange, so the card dialog is shown first; if the operator
        ' still picks no member the add is abandoned.
        If m_MemberRecord.IsFIT Then
            Me.btnGetCard_Click(Me, Nothing)
            If m_MemberRecord.IsFIT Then Return Nothing
        End If

        ' The ID is normalised before the grid search so that the Find and any new record use the
        ' same value.
        nGiftID = m_GiftTbl.GetGiftID(nGiftID)
        Dim nRowIndex As Integer
        Dim oRow As beldeLio.lbnCommon.ExportedRow
        Dim oRecord As CMemberExchangeGiftTbl.CMemberExchangeGiftRecord
        With grdDetail
            nRowIndex = .Find("GiftID", nGiftID)
            ' The shared quantity record is reloaded for this member and gift; CurrentQty is what
            ' the member has already exchanged in earlier orders.
            With m_MemberGiftQtyRecord
                .MemberID = m_MemberRecord.MemberID
                .GiftID = nGiftID
                .GetDetail()
            End With
            Dim nCurrentGiftQty As Single = m_MemberGiftQtyRecord.CurrentQty
            Dim szErrText As String = ""
            ' Every early return below calls EndUpdate(True) first so the grid is not left with
            ' updates suspended.
            .BeginUpdate()

            If nRowIndex > -1 Then
                oRow = .Rows(nRowIndex)
                ' Refreshes the record from the grid cells first, because the user may have edited
                ' the quantity directly.
                oRecord = oRow.Tag
                oRecord.GetValuesFromGridRow(oRow, False)
                Dim oGift As CGiftTbl.CGiftRecord = oRecord.Tag
                If Not oGift Is Nothing Then
                    ' Example: CurrentQty 2, 1 already on the grid, adding 1 with MaxExchangeQty 3
                    ' gives 4 > 3, so nothing is added.
                    If nCurrentGiftQty + oRecord.QtyOrdered + nQty > oGift.MaxExchangeQty Then
                        .EndUpdate(True)
                        szErrText = "会员已经兑换了" & nCurrentGiftQty & "件礼品" & vbNewLine & _
                                    "兑换数量超过最大允许兑换量" & oGift.MaxExchangeQty & "！"
                        MsgBox("兑换数量超过最大允许兑换量" & oGift.MaxExchangeQty & " ！", MsgBoxStyle.Critical)
                        Return Nothing
                    End If
                End If
                oRecord.QtyOrdered += nQty
                ' Line cost is the per-unit score times the quantity, e.g. 50 × 3 = 150.
                oRecord.CostedScoreQty = oRecord.NeedScoreQty * oRecord.QtyOrdered
            Else
                Dim oGift As CGiftTbl.CGiftRecord
                ' The gift has no row yet, so its details are loaded here for MaxExchangeQty and
                ' only earlier exchanges plus nQty are checked.
                oGift = m_GiftTbl.NewRecord(lbeRecordState.rsModified)
                oGift.GiftID = nGiftID
                oGift.GetDetail()

                If nCurrentGiftQty + nQty > oGift.MaxExchangeQty Then
                    .EndUpdate(True)
                    szErrText = "会员已经兑换了" & nCurrentGiftQty & "件礼品" & vbNewLine & _
                                "兑换数量超过最大允许兑换量" & oGift.MaxExchangeQty & "！"
                    MsgBox(szErrText, MsgBoxStyle.Critical)
                    Return Nothing
                End If
                ' The grid row is added only after the limit check passes, so a rejected gift
                ' leaves no empty row.
                oRow = .Rows.Add("")
                oRecord = m_MemberExchangeGiftTbl.NewRecord(lbeRecordState.rsAdded)
                oRecord.MemberID = m_MemberRecord.MemberID
                oRecord.ShopID = m_MemberRecord.App.OpShopID
                oRecord.CopyDataFromGift(oGift, nQty)
                ' Keeping the gift record on the exchange record lets later quantity checks read
                ' MaxExchangeQty without reloading it.
                oRecord.Tag = oGift

                m_GiftTbl.Rows.AddObject(oRecord)
                ' The row-to-record link is what OnModifyRowQty, the validating handler, the
                ' delete button and OnUpdateGiftData read back.
                oRow.Tag = oRecord
            End If
            oRecord.SetValuesToGridRow(oRow)
            ' Columns are resized only when a row was added, not when an existing quantity grew.
            If nRowIndex < 0 Then .AutoResizeColumns()
            .EndUpdate(True)
            OnCalcTotal()
        End With
        Return oRecord
    End Function
    ''' <summary>
    ''' Applies a quantity typed into the grid once validation has passed, recomputing the line cost
    ''' and footers. This check compares only the new quantity with MaxExchangeQty; the check that
    ''' includes earlier exchanges runs in grdDetail_CellValidating.
    ''' </summary>
    Private Sub OnModifyRowQty(ByVal oRow As beldeLio.lbnCommon.ExportedRow, ByVal nNewQty As Single)

        Dim oRecord As CMemberExchangeGiftTbl.CMemberExchangeGiftRecord
        With grdDetail
            oRecord = oRow.Tag
            Dim oGift As CGiftTbl.CGiftRecord
            oRecord.GetValuesFromGridRow(oRow, False)
            oGift = oRecord.Tag
            If Not oGift Is Nothing Then
                If nNewQty > oGift.MaxExchangeQty Then
                    MsgBox("兑换数量超过最大允许兑换量" & oGift.MaxExchangeQty & " ！", MsgBoxStyle.Critical)
                    Return
                End If
            End If

            .BeginUpdate()
            oRecord.QtyOrdered = nNewQty
            oRecord.CostedScoreQty = oRecord.NeedScoreQty * oRecord.QtyOrdered
            oRecord.SetValuesToGridRow(oRow)
            .EndUpdate(True)
            OnCalcTotal()
        End With
    End Sub
    ''' <summary>
    ''' Recomputes the footer totals from the grid columns; called after each add, edit, delete and
    ''' reset so the shown total matches the grid.
    ''' </summary>
    Private Sub OnCalcTotal()
        With grdDetail
            .BeginUpdate()
            .ColumnFooters.Text("GiftID") = "合计："
            .ColumnFooters.Text("QtyOrdered") = .Columns("QtyOrdered").CalcTotalVal
            .ColumnFooters.Text("CostedScoreQty") = .Columns("CostedScoreQty").CalcTotalVal
            .EndUpdate(True)
        End With
    End Sub
    Public Sub OnGrd_CellFormatting(ByVal sender As Object, _
            ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grdDetail.CellFormatting
        If m_MemberExchangeGiftTbl Is Nothing Then Return
        Dim pFld As lbDataAccessHelper.lbnDataAccess.TField = Nothing
        If Not m_MemberExchangeGiftTbl.Fields.TryGetValue(e.Cell.Column.Name, pFld) Then Return
        If pFld.HasComboBoxFillItems = False Then Return
    End Sub
    ''' <summary>
    ''' Returns the gift table as the form's current table.
    ''' </summary>
    Function CurrentTable() As lbDataAccessHelper.lbnDataAccess.TTableBase
        Return m_GiftTbl
    End Function

    Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Fills the grid from the gift table for the given row range.
    ''' </summary>
    Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        m_GiftTbl.FillGrid(grdDetail, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
    End Sub
    ''' <summary>
    ''' Resets the grid as read-only while keeping the cursor position. When the current row is at
    ''' or before the first row, it falls back to a value saved under the form name plus ".NetGrid",
    ''' and it restores the cell only if that row still exists.
    ''' </summary>
    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        With grdDetail
            Dim nCurRow As Integer = .CurrentRowIndex
            If nCurRow <= 0 Then nCurRow = g_App.AppService.GlobalValue(Me.Name & ".NetGrid")
            .BeginUpdate()
            .Clear()
            CGridFormat.SetGridReadOnly(grdDetail)
            grdDetail.AllowUserToAddRows = False
            If .RowIsValid(nCurRow) Then
                .CurrentCell = .Cells(nCurRow, 0)
            End If
            .EndUpdate(True)
        End With
    End Sub
    ''' <summary>
    ''' Runs after each FillGrid in CreateEmptySalesOrder, because filling rebuilds the columns. It
    ''' adds the delete-button column handled by grdDetail_CellButtonClick and leaves QtyOrdered as
    ''' the only editable column.
    ''' </summary>
    Private Sub OnAfterFilledGrid()
        With grdDetail
            .BeginUpdate()

            Dim oCol As beldeLio.lbnCommon.ExportedColumn = .Columns("GiftID")

            oCol = .Columns.Add("DeleteBtn", "删除", 80)
            oCol.ColumnType = beldeLio.Enums.NetGridColumnType.Button
            With TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
                oCol.ButtonImage = .Images(TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Delete))
            End With
            .AllowUserToAddRows = False
            .ReadOnly = False
            For nCol As Integer = 0 To .Columns.UBound
                oCol = .Columns(nCol)
                Select Case oCol.Name
                    Case "QtyOrdered"
                        oCol.ReadOnly = False
                        oCol.FillColor = .BackColor
                    Case Else
                        oCol.ReadOnly = True
                End Select
            Next
            .AllowUserToResizeColumns = False
            .ExpandLastSecondColumnWidth = True
            .EndUpdate(True)
        End With
    End Sub
    ''' <summary>
    ''' Remembers the auto-send checkbox between openings; read in the load handler.
    ''' </summary>
    Private m_FormSetting As VIPCardLibrary.TFormSetting
    Private m_MemberGiftQtyTbl As CMemberGiftQtyTbl
    ''' <summary>
    ''' One record reused for every member-and-gift lookup of already exchanged quantity, reloaded
    ''' by MemberID and GiftID before each check.
    ''' </summary>
    Private m_MemberGiftQtyRecord As CMemberGiftQtyTbl.CMemberGiftQtyRecord
    Private Sub frmScoreExchangeGift_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Saves the send-message checkbox state registered in frmScoreExchangeGift_Load for the next opening.
        If Not m_FormSetting Is Nothing Then m_FormSetting.StoreLastValues()
    End Sub
    ''' <summary>
    ''' F1 picks a member, F2 clears the lines and F3 checks out. F3 respects the button's enabled
    ''' state, so it does nothing without a member or after a stopped checkout. Esc asks before
    ''' closing.
    ''' </summary>
    Private Sub frmScoreExchangeGift_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                btnGetCard_Click(sender, e)
            Case Keys.F2
                btnClearForm_Click(sender, e)
            Case Keys.F3
                If btnCheckOut.Enabled Then btnCheckOut_Click(sender, e)
            Case Keys.Escape
                If MsgBox("要退出吗？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, g_App.MsgBoxTitle) = MsgBoxResult.Yes Then Me.Close()
        End Select
    End Sub
    ''' <summary>
    ''' All set-up runs inside a database task; if any step throws, the form's controls are disabled
    ''' and the error is shown, and the task is always ended.
    ''' </summary>
    Private Sub frmScoreExchangeGift_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        g_App.DB.BeginTask()
        Try
            m_FormSetting = New VIPCardLibrary.TFormSetting(g_App, Me)
            m_FormSetting.Add(chkAutoSendMsg)
            m_FormSetting.ReadlastValues()
            ' The member table and a walk-in record must exist before OnMyFormLoad, which hands
            ' the table to the member info control.
            m_MemberTbl = New CMemberTbl(g_App, True, False)
            m_MemberRecord = New CMemberTbl.CMemberFITRecord(m_MemberTbl)
            m_MemberTbl.CurRecord = m_MemberRecord

            ' A first exchange table and header are built here; CreateEmptySalesOrder inside
            ' OnMyFormLoad replaces both.
            m_MemberExchangeGiftTbl = New CMemberExchangeGiftTbl(g_App, True, SafeCreateOrderHeaderRecord)
            OnMyFormLoad()
            TCommonOperation.gSetAotoSendMsgControl(Me.chkAutoSendMsg)
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub
    ''' <summary>
    ''' Order matters: the grid and the gift and quantity tables are prepared before
    ''' CreateEmptySalesOrder fills the grid and reads the member. Core parameters are refreshed
    ''' because checkout reads the stop-after-checkout setting from them.
    ''' </summary>
    Public Sub OnMyFormLoad()
        LoadTreeViews()
        grdDetail.GridID = "opScoreExchangeGiftList"
        grdDetail.RowHeaders.Visible = False
        m_GiftTbl = New CGiftTbl(g_App, False)
        m_MemberGiftQtyTbl = New CMemberGiftQtyTbl(g_App, False)
        m_MemberGiftQtyRecord = m_MemberGiftQtyTbl.NewRecord(lbeRecordState.rsModified)
        CGridFormat.InitNetGrid(grdDetail)
        grdDetail.ColumnFooters.Visible = True

        g_App.CoreParameter.Refresh()
        CtlMemberInfo1.Init(m_MemberTbl, True)
        CreateEmptySalesOrder(m_InitMemberID)
    End Sub


    ''' <summary>
    ''' Adds one unit of the double-clicked gift. After a stopped checkout a fresh empty order is
    ''' started first, with no member, so OnAddProduct will ask for a card. Only nodes whose text
    ''' holds both parentheses are acted on, and those also marked as expired show an error instead.
    ''' </summary>
    Private Sub tvLeft_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvLeft.DoubleClick
        Dim oTreeNode As TreeNode = tvLeft.SelectedNode
        If Not oTreeNode Is Nothing Then
            If m_IsStoppedState Then CreateEmptySalesOrder()
            Dim nGiftID As Integer = TxtToNum(oTreeNode.Name)
            If InStr(oTreeNode.Text, "(", CompareMethod.Text) > 0 AndAlso InStr(oTreeNode.Text, ")", CompareMethod.Text) > 0 Then
                If InStr(oTreeNode.Text, "已过期", CompareMethod.Text) > 0 Then
                    MsgBox("该礼品兑换已过期！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                Else
                    OnAddProduct(nGiftID, 1)
                End If
            End If
        End If
    End Sub

    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As Drawing.Color)
            MyBase.BackColor = value
        End Set
    End Property

    Private Sub txtProductCode_Load(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Shows the member picker modally; on OK the order is restarted for the chosen member, so any
    ''' lines already in the grid are discarded.
    ''' </summary>
    Private Sub btnGetCard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetCard.Click
        Using o As New frmGetMemberRecord
            If o.ShowDialog() = Windows.Forms.DialogResult.OK Then
                CreateEmptySalesOrder(o.MemberRecord.MemberID)
            End If
        End Using
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        OnUpdateGiftData()
    End Sub

    ''' <summary>
    ''' Restarts the order with the current member's ID, so only the gift lines are dropped.
    ''' </summary>
    Private Sub btnClearForm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearForm.Click
        Dim nMemberID As Integer = 0
        If Not m_MemberRecord Is Nothing Then nMemberID = m_MemberRecord.MemberID
        CreateEmptySalesOrder(nMemberID)
    End Sub
    ''' <summary>
    ''' Confirms, checks that the total cost fits the member's stored score and validates the member
    ''' password. It then builds one score-history record per line and submits the header, lines and
    ''' history in one transaction, followed by the gift, member-gift and member score updates.
    ''' </summary>
    Private Sub btnCheckOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCheckOut.Click
        Dim o As Boolean

        If MsgBox("要进行兑换吗？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then Return
        ' OnUpdateGiftData also rebuilds the exchange rows submitted below; e.g. lines of 150 and
        ' 200 give 350, which is rejected if only 300 is stored.
        Dim nOutTotal As Double = Math.Abs(OnUpdateGiftData())
        If nOutTotal > m_MemberRecord.MemberDataRecord.StoredScoreQty Then
            MsgBox("会员积分数量不够！", MsgBoxStyle.Critical, mdlMain.g_App.MsgBoxTitle)
            Return
        End If

        If Not TCommonOperation.gValidMemberPwd(m_MemberRecord) Then Return

        ' Each line becomes a negative score entry whose note is the gift's display text, " X ",
        ' and the quantity, e.g. 2 units give "… X 2".
        Dim oStoredValHistoryTbl As New Sales.CMemberStoredValHistoryTbl(g_App, m_MemberRecord, Nothing)
        With m_MemberExchangeGiftTbl
            For I As Integer = 0 To .Rows.UBound
                Dim oExchangeRecord As CMemberExchangeGiftTbl.CMemberExchangeGiftRecord = .Rows(I)
                Dim oStoredValHistoryRecord As Sales.CMemberStoredValHistoryTbl.CMemberStoredValHistoryRecord
                oStoredValHistoryRecord = oStoredValHistoryTbl.NewRecord(lbeRecordState.rsAdded)
                With oStoredValHistoryRecord
                    .ReasonID = lbeStoredValReasonID.礼品兑换
                    .Note = m_MemberExchangeGiftTbl.Fields("GiftID").ComboBoxFillItems.GetValue(oExchangeRecord.GiftID) & _
                                        " X " & oExchangeRecord.QtyOrdered
                    .StoredScoreQty = -Math.Abs(oExchangeRecord.CostedScoreQty)
                End With
                oStoredValHistoryTbl.Rows.AddObject(oStoredValHistoryRecord)
            Next
        End With
        m_SalesOrderHeaderRecord.MemberID = m_MemberRecord.MemberID
        With m_SalesOrderHeaderRecord
            ' The header carries the whole order's cost as a negative score, matching the sum of
            ' the history entries.
            .StoredScoreQty = -Math.Abs(nOutTotal)
        End With
        Dim oMemberGiftQtyTbl As New CMemberGiftQtyTbl(g_App, False)
        ' The batch gathers the header, the exchange lines and the history rows so SubmitExtend
        ' writes them inside the transaction opened on the exchange table's database.
        Dim oSubmit As New TBatchSubmit(g_App)
        oSubmit.Add(Me.m_SalesOrderHeaderRecord)

        oSubmit.AddFrom(Me.m_MemberExchangeGiftTbl)

        oSubmit.AddFrom(oStoredValHistoryTbl)
        Try
            m_MemberExchangeGiftTbl.DB.BeginTransaction()
            oSubmit.SubmitExtend(False)

            With m_MemberExchangeGiftTbl
                ' Per line, the gift's data is updated by the exchanged quantity and the member's
                ' consumed quantity for that gift grows, which is what later CurrentQty checks
                ' read.
                For I As Integer = 0 To .Rows.UBound
                    Dim oExchangeRecord As CMemberExchangeGiftTbl.CMemberExchangeGiftRecord = .Rows(I)
                    Dim oGiftRecord As Products.CGiftTbl.CGiftRecord
                    oGiftRecord = m_GiftTbl.NewRecord(lbeRecordState.rsModified)
                    oGiftRecord.GiftID = oExchangeRecord.GiftID
                    oGiftRecord.UpdateCoreData(oExchangeRecord.QtyOrdered)
                    Dim oGiftQtyRecord As CMemberGiftQtyTbl.CMemberGiftQtyRecord
                    oGiftQtyRecord = oMemberGiftQtyTbl.NewRecord(lbeRecordState.rsUnknown)
                    oGiftQtyRecord.AddConsumedQty(m_MemberRecord.MemberID, oGiftRecord.GiftID, oExchangeRecord.QtyOrdered)
                Next
                With m_MemberRecord.MemberDataRecord
                    .IncreaseData.Clear()
                    ' The member's stored score is lowered by the order total through the
                    ' increase-data record.
                    .IncreaseData.StoredScoreQty = -nOutTotal
                    .OnUpdateCoreData(.IncreaseData)
                End With
            End With

            ' Failures here are read from the database error flag rather than thrown, so the
            ' commit or rollback is chosen on that flag.
            o = m_MemberExchangeGiftTbl.DB.HasError
            If o Then
                m_MemberExchangeGiftTbl.DB.RollbackTransaction()
                m_MemberExchangeGiftTbl.DB.DisplayErrorMsgIfExist()
            Else
                m_MemberExchangeGiftTbl.DB.CommitTransaction()
                ' A message goes only to a real member, when the checkbox is ticked and the
                ' message supplier is enabled.
                If Me.chkAutoSendMsg.Checked AndAlso Not m_MemberRecord.IsFIT AndAlso g_App.MsgSupplier.MsgEnabled Then
                    pSendMemberMsg()
                End If
                ' In single-PC mode, or when the stop-after-checkout parameter is Yes, the
                ' member's new score is shown and editing is locked. m_IsStoppedState then makes
                ' the next double-click or reset start a fresh order; otherwise a new empty order
                ' starts at once with no member.
                If g_App.VersionInfo.IsSinglePCVersion OrElse g_App.CoreParameter.PlaceParams.结帐后是否设置为停用状态 = lbeYesNo.Yes Then
                    m_MemberRecord.MemberDataRecord.GetDetail()
                    Me.CtlMemberInfo1.SetValuesToControl(m_MemberRecord)
                    pEnableControls(False)
                    m_IsStoppedState = True
                    Me.LoadTreeViews()
                Else
                    Me.CreateEmptySalesOrder()
                End If

            End If
        Catch ex As Exception
            ' Thrown errors roll back only if a transaction is still open.
            If g_App.DB.isTransacting Then g_App.DB.RollbackTransaction()
            MsgBox(ex.Message, MsgBoxStyle.Critical, mdlMain.g_App.MsgBoxTitle)
        End Try
    End Sub
    ''' <summary>
    ''' The sender is created on first use and reused for later checkouts.
    ''' </summary>
    Private Sub pSendMemberMsg()
        If m_MsgSender Is Nothing Then m_MsgSender = New Sys.Msg.CMsgSender(g_App)
        m_MsgSender.SendMemberConsumeMsg(C_FuncKey, m_MemberRecord.MemberID, m_SalesOrderHeaderRecord)
    End Sub
    Private m_MemberRecord As CMemberTbl.CMemberRecord
    Private m_IsStoppedState As Boolean
    Private m_MsgSender As Sys.Msg.CMsgSender
    ''' <summary>
    ''' Locks or unlocks only the grid and the checkout button; the tree, the card button and the
    ''' clear button stay usable.
    ''' </summary>
    Private Sub pEnableControls(ByVal bEnabled As Boolean)
        Me.grdDetail.Enabled = bEnabled
        btnCheckOut.Enabled = bEnabled
    End Sub
    Private Function OnUpdateGiftData() As Double
        m_MemberExchangeGiftTbl.Rows.Clear()
        Dim nTotalSocreQty As Double = 0
        With grdDetail
            For I As Integer = 0 To .Rows.UBound
                Dim oRow As beldeLio.lbnCommon.ExportedRow = .Rows(I)
                Dim oRecord As CMemberExchangeGiftTbl.CMemberExchangeGiftRecord = oRow.Tag
                oRecord.GetValuesFromGridRow(oRow, False)

                oRecord.LineNumber = I + 1
                m_MemberExchangeGiftTbl.Rows.AddObject(oRecord)
                nTotalSocreQty += oRecord.CostedScoreQty
            Next
        End With
        Return nTotalSocreQty
    End Function

    ''' <summary>
    ''' The delete button removes the line's record from the exchange table and the row from the
    ''' grid, then refreshes the totals.
    ''' </summary>
    Private Sub grdDetail_CellButtonClick(ByVal sender As Object, _
            ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grdDetail.CellButtonClick
        With grdDetail
            Select Case .Columns(e.ColumnIndex).Name
                Case "DeleteBtn"
                    If .RowIsValid(e.RowIndex) Then
                        Dim oRow As beldeLio.lbnCommon.ExportedRow = .Rows(e.RowIndex)
                        Dim oRecord As CMemberExchangeGiftTbl.CMemberExchangeGiftRecord = oRow.Tag
                        m_MemberExchangeGiftTbl.Rows.Remove(oRecord)
                        .Rows.Remove(e.RowIndex)
                        OnCalcTotal()
                    End If
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Runs only after validating accepted the value, so OnModifyRowQty sees an allowed quantity.
    ''' </summary>
    Private Sub grdDetail_CellValidated(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.CellEventArgs) Handles grdDetail.CellValidated
        With grdDetail
            If .RowIsValid(e.RowIndex) Then
                Dim oRow As beldeLio.lbnCommon.ExportedRow = .Rows(e.RowIndex)
                OnModifyRowQty(oRow, TxtToNum(oRow("QtyOrdered").Value))
            End If
        End With
    End Sub
    ''' <summary>
    ''' Rejects a negative quantity or one that, added to the member's earlier exchanges, passes
    ''' MaxExchangeQty. Example: CurrentQty 1, new value 3, maximum 3 gives 4 &gt; 3, so the old
    ''' value is restored and the edit is cancelled.
    ''' </summary>
    Private Sub grdDetail_CellValidating(ByVal sender As Object, _
                                         ByVal e As beldeLio.lbnCommon.ValidatingCellEventArgs) Handles grdDetail.CellValidating
        With grdDetail
            If .RowIsValid(e.RowIndex) Then
                Dim oRow As beldeLio.lbnCommon.ExportedRow = .Rows(e.RowIndex)
                Dim oExchangeRecord As CMemberExchangeGiftTbl.CMemberExchangeGiftRecord = oRow.Tag

                Dim nNewQty As Integer = TxtToNum(e.NewValue)
                oExchangeRecord.GetValuesFromGridRow(oRow, False)
                Dim oGift As CGiftTbl.CGiftRecord
                oGift = oExchangeRecord.Tag
                With m_MemberGiftQtyRecord
                    .MemberID = m_MemberRecord.MemberID
                    .GiftID = oGift.GiftID
                    .GetDetail()
                End With
                Dim nCurrentGiftQty As Single = m_MemberGiftQtyRecord.CurrentQty
                Dim szErrText As String = ""
                If Not oGift Is Nothing Then
                    If nNewQty < 0 OrElse nCurrentGiftQty + nNewQty > oGift.MaxExchangeQty Then
                        szErrText = "已兑换数量+现兑换数量超过最大允许兑换量" & oGift.MaxExchangeQty & "！"
                        MsgBox(szErrText, MsgBoxStyle.Critical)
                        e.NewValue = e.Cell.Value
                        e.Cancel = True
                    End If
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' For columns whose exchange-table field has combo fill items, shows the mapped text for the
    ''' stored integer instead of the raw ID.
    ''' </summary>
    Private Sub grdDetail_CellFormatting(ByVal sender As Object, _
        ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grdDetail.CellFormatting

        If m_MemberExchangeGiftTbl Is Nothing Then Return
        Dim pFld As lbDataAccessHelper.lbnDataAccess.TField = Nothing
        If Not m_MemberExchangeGiftTbl.Fields.TryGetValue(e.Cell.Column.Name, pFld) Then Return
        If pFld.HasComboBoxFillItems = False Then Return

        e.Value = pFld.ComboBoxFillItems.GetValue(CInt(e.Value))
    End Sub

#Region "IMemberOperationForm 成员"
    ''' <summary>
    ''' Adds one unit of the gift through the same limit checks as a double-click.
    ''' </summary>
    Function AddProduct(ByVal nGiftID As Integer) As Boolean Implements IProductGet.AddProduct
        OnAddProduct(nGiftID, 1)
    End Function

    ''' <summary>
    ''' Adds each ID as one unit; a repeated ID adds to the same row, e.g. {5, 5} gives one row with
    ''' quantity 2 if the limit allows.
    ''' </summary>
    Public Function AddProducts(ByVal arrGiftID() As Integer) As Boolean Implements IProductGet.AddProducts
        For I As Integer = 0 To arrGiftID.GetUpperBound(0)
            AddProduct(arrGiftID(I))
        Next
    End Function


    Public ReadOnly Property Caller() As Object Implements IProductGet.Caller
        Get
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Tells callers that this form takes gifts one at a time.
    ''' </summary>
    Public Function IsMultiSelected() As Boolean Implements IProductGet.IsMultiSelected
        Return False
    End Function

#End Region

#Region "普通售货业务 ..."


    ''' <summary>
    ''' Clears the grid and the lines and leaves the stopped state. Checkout is enabled only for a
    ''' member ID above 0. An ID below 1 gives a walk-in record; otherwise the member is loaded by
    ''' ID, the ID is set again after GetDetail, and the member data is created if needed.
    ''' </summary>
    Public Sub CreateEmptySalesOrder(Optional ByVal nMemberID As Integer = 0) Implements IMemberOperationForm.CreateEmptySalesOrder
        grdDetail.Clear()
        If Not Me.m_MemberExchangeGiftTbl Is Nothing Then m_MemberExchangeGiftTbl.Rows.Clear()
        If m_IsStoppedState Then
            pEnableControls(True)
            m_IsStoppedState = False
        End If
        btnCheckOut.Enabled = nMemberID > 0
        If m_MemberTbl Is Nothing Then m_MemberTbl = New CMemberTbl(g_App, False, False)

        If nMemberID < 1 Then
            m_MemberRecord = New CMemberTbl.CMemberFITRecord(m_MemberTbl)
        Else
            m_MemberRecord = m_MemberTbl.NewRecord(lbeRecordState.rsAdded)

            m_MemberRecord.MemberID = nMemberID
            m_MemberRecord.GetDetail()
            m_MemberRecord.MemberID = nMemberID
            m_MemberRecord.SafeCreateMemberData()
        End If
        m_MemberTbl.CurRecord = m_MemberRecord
        ' Every new exchange table comes with a new order header, so each order is submitted under
        ' its own header.
        m_MemberExchangeGiftTbl = New CMemberExchangeGiftTbl(g_App, True, SafeCreateOrderHeaderRecord)
        With m_MemberExchangeGiftTbl
            ' Filling from an empty data table sets up the columns with no rows, and
            ' OnAfterFilledGrid then adds the delete column and the edit rules.
            .FillGrid(grdDetail, .CreateDataTable)
            Me.OnAfterFilledGrid()
        End With
        Me.CtlMemberInfo1.SetValuesToControl(m_MemberRecord)
        OnCalcTotal()
    End Sub

#End Region

#Region "opScoreExchangeGift 树形导航信息装载 ..."
    ''' <summary>
    ''' Rebuilds the navigation tree from scratch with a new manager: categories first, then the
    ''' gifts of the operating shop, then the first node is selected. Checkout calls it again after
    ''' a stopped checkout.
    ''' </summary>
    Private Sub LoadTreeViews() Implements IMemberOperationForm.LoadTreeViews
        tvLeft.Nodes.Clear()
        m_CategTreeViewMgr = New lbnTreeView(Me.tvLeft)

        '------------------------------------------------- 表格记录树节点。start
        Dim oGiftCategoryTbl As New CGiftCategoryTbl(g_App)
        oGiftCategoryTbl.LoadFromTable()
        m_CategTreeViewMgr.ImageList = g_App.IconManager.MenuItemIcons.GetImageList(VIPCardIcons.lbeMenuImgList.ProductCateg)

        '------------------------------------------------- 装载树。start
        For I As Integer = 0 To oGiftCategoryTbl.Rows.UBound
            m_CategTreeViewMgr.AddNode(oGiftCategoryTbl.Rows(I))
        Next

        '------------------------------------------------- 表格记录树节点。start
        Dim oGiftTbl As New CGiftTbl(g_App, False)
        oGiftTbl.UserFilterWhere = "ShopID=" & g_App.OpShopID
        oGiftTbl.LoadFromTable()
        '------------------------------------------------- 装载树。start
        For I As Integer = 0 To oGiftTbl.Rows.UBound
            m_CategTreeViewMgr.AddNode(oGiftTbl.Rows(I))
        Next
        '------------------------------------------------- 装载树。end

        m_CategTreeViewMgr.AutoSelectNodeImage = False
        m_CategTreeViewMgr.LoadTree(False, True)
        If Me.tvLeft.Nodes.Count > 0 Then tvLeft.SelectedNode = tvLeft.Nodes(0)
    End Sub

    Private WithEvents m_CategTreeViewMgr As lbnTreeView
#End Region

    ''' <summary>A new exchange order, the current record of the form's order table (made once).</summary>
    Private Function SafeCreateOrderHeaderRecord() As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
        ' The header table is created once, but a new header record is made on every call and set
        ' as its current record with the operating shop.
        If m_SalesOrderHeaderTbl Is Nothing Then m_SalesOrderHeaderTbl = New CSalesOrderHeaderTbl(g_App, Enums.lbeSalesOrderType.eMemberExchange)
        m_SalesOrderHeaderRecord = CType(m_SalesOrderHeaderTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsAdded), CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
        m_SalesOrderHeaderTbl.CurRecord = m_SalesOrderHeaderRecord
        m_SalesOrderHeaderRecord.ShopID = g_App.OpShopID
        Return m_SalesOrderHeaderRecord
    End Function

End Class
