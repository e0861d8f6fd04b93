' Fills and decorates the grids on the tabbed pages of a member information form and implements
' VIPCardLibrary.IFormEnquiryReport, which maps a tab index to that tab's data navigator, grid and
' page. When the tab changes, the enquiry for that tab runs. The navigator raises page events, and
' those reach OnFillGrid with the grid read back from the navigator's Tag, so each navigator's Tag
' must hold its grid. Grid click and key handlers build sales-order or investment records from
' grid rows and open detail dialogs. The photo control's events store and load image bytes through
' the file table. Tab 7 instead loads a team tree for the current member over a date range.
Partial Public Class frmMemberInfo
    Inherits System.Windows.Forms.Form
    Implements VIPCardLibrary.IFormEnquiryReport


    ''' <summary>
    ''' Post-processes a filled grid by tab index. Tab 9 gets computed columns, per-row values, a
    ''' settlement button and footers. Tab 10 gets only footers and width tweaks. Any other index,
    ''' or a Nothing grid, leaves the grid untouched.
    ''' </summary>
    Private Sub OnAfterFillGrid(ByVal nTabIndex As Integer, ByVal grd As beldeLio.NetGrid)
        If grd Is Nothing Then Return

        With grd
            Select Case nTabIndex
                Case 9

                    ' Every later lookup by column name assumes the grid has the expected schema,
                    ' so a grid without StoreTime is left as it is.
                    If .Columns.Contains("StoreTime") = False Then Exit Sub
                    Dim oInvestHistoryTbl As New VIPCardLibrary.Sales.CMemberInvestHistoryTbl(g_App)
                    Dim oExpColumn As beldeLio.lbnCommon.ExportedColumn = Nothing

                    .Columns("CutOffDate").Visible = False

                    '在合作到期时间中插入一个列：临时的到期日期
                    oExpColumn = .Columns("StoreTime")
                    ' Insert returns the new column, so oExpColumn now refers to TempDueDays,
                    ' placed directly after StoreTime.
                    oExpColumn = .Columns.Insert("TempDueDays", oExpColumn.Index + 1)
                    oExpColumn.Text = "到期天数"
                    oExpColumn.HorizontalAlignment = beldeLio.Enums.HorizontalAlignment.Center

                    '在合作金额中插入临时的`已计息天数
                    oExpColumn = .Columns("StoredValueAmount")
                    ' From here oExpColumn refers to TempStoredDays. The next insert therefore
                    ' produces the order StoredValueAmount, TempStoredDays, TempInterestAmount.
                    oExpColumn = .Columns.Insert("TempStoredDays", oExpColumn.Index + 1)
                    oExpColumn.Text = "储值天数"
                    oExpColumn.HorizontalAlignment = beldeLio.Enums.HorizontalAlignment.Center

                    '插入一个截至目前已经可以领取的利息：
                    oExpColumn = .Columns.Insert("TempInterestAmount", oExpColumn.Index + 1)
                    oExpColumn.Text = "利息金额"
                    oExpColumn.HorizontalAlignment = beldeLio.Enums.HorizontalAlignment.Center

                    '在最后插入一列：投资结算
                    oExpColumn = .Columns.Add("ClosingButton")
                    ' Add appends at the far right. Setting RightFrozenCount to 1 keeps this
                    ' button column pinned while the rest scrolls horizontally.
                    oExpColumn.ColumnType = beldeLio.Enums.NetGridColumnType.Button
                    oExpColumn.Text = "投资结算"
                    oExpColumn.ButtonText = "结算"
                    .Columns.RightFrozenCount = 1

                    ' Now is read once, so every row's days and interest are measured against the
                    ' same instant, even if the loop crosses midnight.
                    Dim dtNow As Date = Now
                    Dim oInvestHistoryRecord As VIPCardLibrary.Sales.CMemberInvestHistoryTbl.CMemberInvestHistoryRecord
                    Dim oRow As beldeLio.lbnCommon.ExportedRow
                    For i As Integer = 0 To .Rows.UBound
                        '逐行更新合作到期日期、已计天数、以及截至目前的利息。
                        oRow = .Rows(i)
                        ' The record is never submitted here. It serves only as a calculator: it
                        ' is loaded from the row's cells, then CalcTempInterest fills TempDueDays,
                        ' TempStoredDays and TempInterestAmount for dtNow.
                        oInvestHistoryRecord = oInvestHistoryTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsUnknown)
                        oInvestHistoryRecord.GetValuesFromGridRow(oRow, False)
                        oInvestHistoryRecord.CalcTempInterest(dtNow, False)
                        oRow("TempDueDays").Value = oInvestHistoryRecord.TempDueDays
                        ' A due-days value of zero or less is replaced by the text 已到期 in red
                        ' underline. For example, 0 or -3 becomes that text, while 5 stays 5. The
                        ' column can therefore hold both numbers and text.
                        If (oInvestHistoryRecord.TempDueDays <= 0) Then
                            oRow("TempDueDays").Value = "已到期"
                            oRow("TempDueDays").ForeColor = System.Drawing.Color.Red
                            oRow("TempDueDays").FontStyle = FontStyle.Underline
                        End If
                        oRow("TempStoredDays").Value = oInvestHistoryRecord.TempStoredDays
                        oRow("TempInterestAmount").Value = oInvestHistoryRecord.TempInterestAmount
                    Next
                    ' Totals are taken after the loop, so the interest total sums the values just
                    ' written into TempInterestAmount.
                    .ColumnFooters.Visible = True
                    .ColumnFooters.Text("StoreTime") = "合计："
                    Dim fInvestAmount As Single = .Columns("StoredValueAmount").CalcTotalVal
                    Dim fTempInterestAmount As Single = .Columns("TempInterestAmount").CalcTotalVal
                    .ColumnFooters.Text("StoredValueAmount") = CFormat.FormatMoney(fInvestAmount)
                    .ColumnFooters.Text("TempInterestAmount") = CFormat.FormatMoney(fTempInterestAmount)
                    .ColumnFooters.Text("IncomeRatePerYear") = "汇总："
                    ' The grand total is principal plus interest, with the label placed in the
                    ' IncomeRatePerYear footer. For example, 1000 and 12.5 give
                    ' FormatMoney(1012.5) in the RuleName footer. Both sums are Single values.
                    .ColumnFooters.Text("RuleName") = CFormat.FormatMoney(fInvestAmount + fTempInterestAmount)

                    ' The extra 10 of width is applied after AutoResizeColumns, so the resize
                    ' cannot overwrite it.
                    .AutoResizeColumns()
                    oExpColumn = .Columns("StoredValueAmount")
                    oExpColumn.Width += 10

                ' Tab 10 adds no computed columns. It only totals three amount columns, widens
                ' them after auto-resizing, and sets CutOffDate back to the default width.
                Case 10
                    If .Columns.Contains("StoreTime") = False Then Exit Sub
                    Dim oExpColumn As beldeLio.lbnCommon.ExportedColumn = Nothing
                    .ColumnFooters.Visible = True
                    .ColumnFooters.Text("StoreTime") = "合计："
                    Dim fInvestAmount As Single = .Columns("StoredValueAmount").CalcTotalVal
                    Dim fInterestAmount As Single = .Columns("InterestAmount").CalcTotalVal
                    .ColumnFooters.Text("StoredValueAmount") = CFormat.FormatMoney(fInvestAmount)
                    .ColumnFooters.Text("InterestAmount") = CFormat.FormatMoney(fInterestAmount)
                    .ColumnFooters.Text("ClosedAmount") = CFormat.FormatMoney(.Columns("ClosedAmount").CalcTotalVal)

                    .AutoResizeColumns()
                    oExpColumn = .Columns("StoredValueAmount")
                    oExpColumn.Width += 10
                    oExpColumn = .Columns("InterestAmount")
                    oExpColumn.Width += 10
                    oExpColumn = .Columns("ClosedAmount")
                    oExpColumn.Width += 10
                    .Columns("CutOffDate").Width = .Columns.DefaultColumnWidth


            End Select
        End With
    End Sub

    ''' <summary>
    ''' Handles only clicks on the ClosingButton column added for tab 9. It rebuilds the investment
    ''' record from the clicked row and opens the closing dialog for the current member.
    ''' </summary>
    Private Sub grd9_CellButtonClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grd9.CellButtonClick
        With grd9
            ' The empty Then branch means the handler continues only when rows exist and the
            ' clicked row index is valid.
            If .Rows.Count > 0 AndAlso .RowIsValid(e.RowIndex) Then
            Else
                Return
            End If
            Dim strName As String = .Columns(e.ColumnIndex).Name
            ' InStr with CompareMethod.Text matches the name as a substring, ignoring case.
            If InStr(strName, "ClosingButton", CompareMethod.Text) > 0 Then
                '结算按钮：
                Dim oInvestHistoryTbl As New VIPCardLibrary.Sales.CMemberInvestHistoryTbl(g_App)
                Dim oRow As beldeLio.lbnCommon.ExportedRow = .Rows(e.RowIndex)
                Dim oInvestHistoryRecord As VIPCardLibrary.Sales.CMemberInvestHistoryTbl.CMemberInvestHistoryRecord
                oInvestHistoryRecord = oInvestHistoryTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsUnknown)
                Dim bError As Boolean = False
                Try
                    ' The True flag is passed here and not in the tab 9 fill loop. Any exception
                    ' shows its message and skips the dialog through bError.
                    oInvestHistoryRecord.GetValuesFromGridRow(oRow, True)
                Catch ex As Exception
                    bError = True
                    MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                End Try
                If bError = False Then
                    Dim frmInvestClosing As frmMemberInvestClosing
                    frmInvestClosing = New frmMemberInvestClosing(m_MemberRecord.MemberID, oInvestHistoryRecord)
                    frmInvestClosing.ShowDialog()
                    ' The navigator re-queries only when the closing dialog reports a change, so
                    ' the grid reloads after a settlement.
                    If frmInvestClosing.DataChanged = True Then
                        CtlDataNavigate9.RefreshEnquiry()
                    End If

                End If
            End If

        End With
    End Sub

    ''' <summary>
    ''' The navigator asks how many rows fit on one page. The answer comes from the grid stored in
    ''' the navigator's Tag.
    ''' </summary>
    Private Sub OnEnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs)
        Dim ctlDataNavigate As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate = sender
        Dim grd As beldeLio.NetGrid = ctlDataNavigate.Tag

        e.GridRowsPerPage = grd.RowsCountPerPage()
    End Sub

    ''' <summary>
    ''' Forwards the requested start and end row numbers, with the navigator and its Tag grid, to
    ''' OnFillGrid.
    ''' </summary>
    Private Sub OnEnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs)
        Dim ctlDataNavigate As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate = sender
        Dim grd As beldeLio.NetGrid = ctlDataNavigate.Tag
        OnFillGrid(ctlDataNavigate, grd, e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    ''' <summary>
    ''' Replaces stored code values with display text from the system fill list keyed by the column
    ''' name. Columns without such a list keep their raw value. Nothing is replaced while
    ''' m_MemberTbl is Nothing.
    ''' </summary>
    Private Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs)
        If m_MemberTbl Is Nothing = False Then
            Dim ofieldList As lbDataAccessHelper.lbnDataAccess.TIntKeyValueList = g_App.GetSysFillItems(e.Cell.Column.Name)
            If ofieldList Is Nothing = False Then
                e.Value = ofieldList.GetValue(e.Value)
            End If
        End If

    End Sub

    ''' <summary>
    ''' ClosedOrderID takes precedence over OrderID. That path loads the order by ID through
    ''' GetDetail. The OrderID path builds the record from the row's cells instead. The Return stops
    ''' a grid with both columns from opening two dialogs.
    ''' </summary>
    Private Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs)
        Dim grd As beldeLio.NetGrid = sender
        If grd.RowIsValid(e.RowIndex) = False Then Return
        If grd.Columns.Contains("ClosedOrderID") = True Then
            Dim oRow As beldeLio.lbnCommon.ExportedRow = grd.Rows(e.RowIndex)
            Dim oOrderRecord As VIPCardLibrary.Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
            oOrderRecord = m_SalesOrderHeaderTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsUnknown)
            oOrderRecord.OrderID = oRow("ClosedOrderID").Value
            oOrderRecord.GetDetail()
            Dim frmOrderDetail As frmNormalOrderDetail
            frmOrderDetail = New frmNormalOrderDetail(oOrderRecord, frmNormalOrderDetail.enmViewMode.HidenMention)
            frmOrderDetail.ShowDialog()
            Return
        End If
        If grd.Columns.Contains("OrderID") = True Then
            Dim oRow As beldeLio.lbnCommon.ExportedRow = grd.Rows(e.RowIndex)
            Dim oOrderRecord As VIPCardLibrary.Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
            oOrderRecord = m_SalesOrderHeaderTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsUnknown)
            oOrderRecord.GetValuesFromGridRow(oRow, True)
            Dim frmOrderDetail As frmNormalOrderDetail
            frmOrderDetail = New frmNormalOrderDetail(oOrderRecord, frmNormalOrderDetail.enmViewMode.HidenMention)
            frmOrderDetail.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' When Enter is pressed, opens the sales-order detail for the row's OrderID, but only if
    ''' GetDetail succeeds. The record also becomes the table's CurRecord.
    ''' </summary>
    Private Sub OnGrd_CellPreviewKeyDown(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionPreviewKeyDownArgs)
        If e.KeyData = Keys.Return Then
            Dim grd As beldeLio.NetGrid = sender
            If grd.RowIsValid(e.RowIndex) = True Then
                Dim oOrderRecord As VIPCardLibrary.Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
                oOrderRecord = m_SalesOrderHeaderTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsUnknown)
                oOrderRecord.OrderID = grd.Rows(e.RowIndex)("OrderID").Value
                m_SalesOrderHeaderTbl.CurRecord = oOrderRecord
                If oOrderRecord.GetDetail() = True Then
                    Dim frmDetail As New frmSalesOrderDetail(oOrderRecord)
                    frmDetail.ShowDialog(Me)
                End If
            End If
        End If
    End Sub

#Region "供IFormEnquiryReport实现的函数"

    '一般的读取操作就调用这几个函数：1-ExecEnquiry, 2-GetCtlDataNavigate, 
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' The selected page is converted to the manager's tab index before running the enquiry for
        ' that tab.
        ExecEnquiry(GetCurTabIndex())
    End Sub


    Private Sub txtPhotoFileID_AfterLoadFileEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CFileNameArgs) Handles txtPhotoFileID.AfterLoadFileEvent
        ' Flags the member table as changed once the photo control has loaded a file.
        m_MemberTbl.DataChanged = True
    End Sub

#Region "文件一体化的读写模块"
    '----------------------------------------------------------------------------
    Private Sub txtPhotoFileID_ReadFileBodyEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CReadImageFileBodyArgs) Handles txtPhotoFileID.ReadFileBodyEvent
        ' Supplies stored image bytes to the photo control. AndAlso skips the database lookup for
        ' a FileID of zero or less. A failed lookup yields Nothing and an empty title.
        Dim oFileTbl As New VIPCardLibrary.Sys.CFileTbl(g_App)
        Dim oFileRecord As VIPCardLibrary.Sys.CFileTbl.CFileRecord
        oFileRecord = oFileTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsUnknown)
        oFileRecord.FileID = e.FileID
        '为了易读性，分步进行：
        Dim bOK As Boolean
        If oFileRecord.FileID > 0 AndAlso oFileRecord.GetDetail Then bOK = True Else bOK = False
        If bOK = True Then
            e.FileBytes = oFileRecord.FileBody
            e.FileTitle = oFileRecord.FileTitle
        Else
            e.FileBytes = Nothing
            e.FileTitle = ""
        End If
    End Sub

    ''' <summary>
    ''' Saves the control's image bytes and hands the resulting FileID back through e.rtFileID. This
    ''' way a newly added file's assigned ID reaches the control.
    ''' </summary>
    Private Sub txtPhotoFileID_WriteFileBodyEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CWriteImageFileBodyArgs) Handles txtPhotoFileID.WriteFileBodyEvent
        Dim oFileTbl As New VIPCardLibrary.Sys.CFileTbl(g_App)
        Dim oFileRecord As VIPCardLibrary.Sys.CFileTbl.CFileRecord
        oFileRecord = oFileTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsAdded)
        oFileRecord.FileID = e.rtFileID
        ' An ID of 0 means add. A nonzero ID that CheckExist finds means modify. A nonzero ID that
        ' is not found means add.
        If oFileRecord.FileID = 0 Then oFileRecord.SetAdded() Else If oFileRecord.CheckExist(True) Then oFileRecord.SetModified() Else oFileRecord.SetAdded()
        oFileRecord.FileBody = e.FileBytes
        oFileRecord.FileTitle = e.FileTitle
        oFileRecord.SubmitExtend(True)
        e.rtFileID = oFileRecord.FileID
    End Sub

    Private Sub txtPhotoFileID_GrabImageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CGrabImageArgs) Handles txtPhotoFileID.GrabImageEvent
        ' Fixed file names in the document path mean each capture overwrites the previous
        ' temporary bitmap and output JPEG.
        Dim strTmpFileName As String = SafePath(g_App.FileManager.DocPath) & "GrabImage.bmp"
        Dim strOutputFileName As String = SafePath(g_App.FileManager.DocPath) & "PhotoImage.Jpg"
        Dim frmVideo As New VIPCardHardwareLib.lbnDevices.WinVideo.frmGrapImage(strTmpFileName, strOutputFileName)
        ' Only an OK result passes the output file to the control. Any other result cancels. The
        ' form is disposed afterwards because it was shown modally.
        If frmVideo.ShowDialog() = DialogResult.OK Then
            e.FileName = strOutputFileName
            e.Cancel = False
        Else
            e.Cancel = True
        End If
        frmVideo.Dispose()
    End Sub
#End Region

    ''' <summary>
    ''' Returns False for every tab index.
    ''' </summary>
    Public Function ExportToExcel(ByVal nTabIndex As Integer) As Boolean Implements VIPCardLibrary.IFormEnquiryReport.ExportToExcel
        Select Case nTabIndex
            Case Else
                Return False
        End Select
    End Function
    '一般的读取操作就调用这几个函数：1-ExecEnquiry, 2-GetCtlDataNavigate, 3-ReadLastSettingValues, 4-GetDefaultWhere
    Public Function GetCtlDataNavigate(ByVal nTabIndex As Integer) As Object Implements VIPCardLibrary.IFormEnquiryReport.GetCtlDataNavigate
        ' Tabs 1 to 6 and 8 to 10 have a navigator. Tab 7 and any other index return Nothing.
        Select Case nTabIndex
            Case 1
                Return CtlDataNavigate1
            Case 2
                Return CtlDataNavigate2
            Case 3
                Return CtlDataNavigate3
            Case 4
                Return CtlDataNavigate4
            Case 5
                Return CtlDataNavigate5
            Case 6
                Return CtlDataNavigate6
            Case 7
                Return Nothing
            Case 8
                Return CtlDataNavigate8
            Case 9
                Return CtlDataNavigate9
            Case 10

                Return CtlDataNavigate10

            Case Else
                Return Nothing
        End Select

    End Function

    '获取相应的Grid, 如果不存在，则返回Nothing.
    Public Function GetNetGrid(ByVal nTabIndex As Integer) As Object Implements VIPCardLibrary.IFormEnquiryReport.GetNetGrid
        ' Tabs 1 to 10 each map to their grid. Tab 0 and any other index return Nothing.
        Select Case nTabIndex
            Case 1
                Return grd1
            Case 2
                Return grd2
            Case 3
                Return grd3
            Case 4
                Return grd4
            Case 5
                Return grd5
            Case 6
                Return grd6
            Case 7
                Return grd7
            Case 8
                Return grd8
            Case 9
                Return grd9
            Case 10
                Return grd10
            Case Else
                Return Nothing
        End Select
    End Function

    Public Function GetTabPage(ByVal nTabIndex As Integer) As System.Windows.Forms.TabPage Implements VIPCardLibrary.IFormEnquiryReport.GetTabPage
        ' Unlike the other lookups, an unknown index falls back to TabPage0 instead of Nothing.
        Select Case nTabIndex
            Case 0
                Return TabPage0
            Case 1
                Return TabPage1
            Case 2
                Return TabPage2
            Case 3
                Return TabPage3
            Case 4
                Return TabPage4
            Case 5
                Return TabPage5
            Case 6
                Return TabPage6
            Case 7
                Return TabPage7
            Case 8
                Return TabPage8
            Case 9
                Return TabPage9
            Case 10
                Return TabPage10
            Case Else
                Return TabPage0
        End Select
    End Function

    ''' <summary>
    ''' No tab supplies print buttons.
    ''' </summary>
    Public Function GetCtlPrintButtons(ByVal nTabIndex As Integer) As Object Implements VIPCardLibrary.IFormEnquiryReport.GetCtlPrintButtons
        Return Nothing
    End Function

    ''' <summary>
    ''' No tab supplies a data-range control through this method.
    ''' </summary>
    Public Function GetCtlDataRange(ByVal nTabIndex As Integer) As Object Implements VIPCardLibrary.IFormEnquiryReport.GetCtlDataRange
        Return Nothing
    End Function

    ''' <summary>
    ''' Only tab 7 has settings to restore. Its date-range control gets the history months from the
    ''' object manager, with 12 passed in, and is set to the current month key.
    ''' </summary>
    Public Sub ReadLastSettingValues(ByVal nTabIndex As Integer) Implements VIPCardLibrary.IFormEnquiryReport.ReadLastSettingValues
        Dim grd As beldeLio.NetGrid = GetNetGrid(nTabIndex)
        Select Case nTabIndex
            Case 7
                Dim ctlDateRange As lbDataAccessHelper.lbnDataAccess.CtlDateRange
                ctlDateRange = CtlDateRange7
                If ctlDateRange Is Nothing = False Then
                    ctlDateRange.AddMonths(g_App.ObjectManager.GetHistoryMonths(12))
                    ctlDateRange.CurMonthKey = g_App.ObjectManager.GetCurMonthKey()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Nothing is saved for any tab.
    ''' </summary>
    Public Sub SaveSettingValues(ByVal nTabIndex As Integer) Implements VIPCardLibrary.IFormEnquiryReport.SaveSettingValues

    End Sub

    ''' <summary>
    ''' No preview form is shown for any tab.
    ''' </summary>
    Public Sub ShowPreviewForm(ByVal nTabIndex As Integer) Implements VIPCardLibrary.IFormEnquiryReport.ShowPreviewForm


    End Sub
    '根据nTabIndex设置相关的值.
    Public Function GetUserFilterWhere(ByVal nTabIndex As Integer) As String Implements VIPCardLibrary.IFormEnquiryReport.GetUserFilterWhere
        '针对于界面上特别的选择，设置过滤条件。
        Return ""
    End Function

    ''' <summary>
    ''' Uses m_TabPageManager rather than the TabControl position, so all tab numbers in these
    ''' methods are the manager's indices.
    ''' </summary>
    Public Function GetCurTabIndex() As Integer Implements VIPCardLibrary.IFormEnquiryReport.GetCurTabIndex
        Return m_TabPageManager.GetTabIndex(TabControl1.SelectedTab)
    End Function

    ''' <summary>
    ''' Returns the current enquiry held by the tab's navigator.
    ''' </summary>
    Public Function GetEnquiry(ByVal nTabIndex As Integer) As lbDataAccessHelper.lbnDataAccess.IEnquiry Implements VIPCardLibrary.IFormEnquiryReport.GetEnquiry
        Dim ctlDataNavigate As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
        ctlDataNavigate = GetCtlDataNavigate(nTabIndex)
        Return ctlDataNavigate.GetCurEnquiry()
    End Function

    ''' <summary>
    ''' The interface hook does nothing. The tab-specific grid post-processing lives in
    ''' OnAfterFillGrid.
    ''' </summary>
    Public Sub AfterFillGrid(ByVal nTabIndex As Integer) Implements VIPCardLibrary.IFormEnquiryReport.AfterFillGrid

    End Sub

#End Region

    ''' <summary>
    ''' Loads the member's lower-level team into a tree grid, using tab 7's date editors. The report
    ''' is created once, bound to the grid of whichever tab is current at that moment, and reused on
    ''' later calls.
    ''' </summary>
    Private Sub LoadAllLowerMembers(ByVal nMemberID As Integer)
        Try
            ' BeginTask and EndTask are paired, and the Finally block closes the task even when
            ' loading throws.
            g_App.DB.BeginTask()
            If m_MemberTeamReport Is Nothing Then
                Dim oMemberTeamTbl As New VIPCardLibrary.Sales.CMemberTeamTbl(g_App)

                '先加载记录：
                Dim nTabIndex As Integer = GetCurTabIndex()
                m_MemberTeamReport = New VIPCardForms.Printing.RptMemberTeamReport(oMemberTeamTbl, GetNetGrid(nTabIndex))
            End If
            m_MemberTeamReport.FillGridTreeView(nMemberID, txtOrderDateFrom7.EditorValue, txtOrderDateTo7.EditorValue)
        Catch ex As Exception
            ' EndUpdate(True) stops the grid from staying in update mode after a failure, before
            ' the message is shown.
            grd7.EndUpdate(True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try


    End Sub

    ''' <summary>
    ''' Sends the memAddMember message for the member only when messaging is enabled in the message
    ''' supplier. Otherwise it shows an error box.
    ''' </summary>
    Private Sub pSendMemberMsg(ByVal oMemberRecord As VIPCardLibrary.Sales.CMemberTbl.CMemberRecord)
        If g_App.MsgSupplier.MsgEnabled = True Then
            Dim oMsgSender As New VIPCardLibrary.Sys.Msg.CMsgSender(g_App)
            oMsgSender.SendMemberMsg("memAddMember", oMemberRecord.MemberID, "")
            MsgBox("发送会员登记信息完成！", MsgBoxStyle.OkOnly, g_App.MsgBoxTitle)
        Else
            MsgBox("短信设置中未开启短信功能！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        End If
    End Sub


    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

        ' Rebuilds the team tree for the member currently shown on the form.
        LoadAllLowerMembers(m_MemberRecord.MemberID)
    End Sub

    ''' <summary>
    ''' The toolbar load event does nothing.
    ''' </summary>
    Private Sub CtlToolBarTop_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtlToolBarTop.Load

    End Sub

End Class
