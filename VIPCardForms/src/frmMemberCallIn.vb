' Watches a telephone call-in device and reacts when members call. Opening the device hands the
' form's window handle to each BriSDKLib channel. Device events then arrive as window message 3024
' in DefWndProc, which logs them to lstLog and acts on a few event types. When a caller number
' arrives, OnShowCallInMemberInfo looks it up in the member table, opens a frmMemberInfo window
' for a matching member and records the call; hang-up events close that window again, and
' unanswered calls are recorded as not received. m_OpenedFormList, keyed by phone number, and
' m_OpenFormCount are shared between the opening, closing and hang-up paths, while grd shows
' recorded calls at the top and otherwise pages through the call-in history view via
' CtlDataNavigate1.
Imports VIPCardForms.lbnCallIn
Imports System.Text
Imports System.Runtime.InteropServices
Imports VIPCardLibrary
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.User
Imports VIPCardLibrary.PCInfo


Imports WeifenLuo.WinFormsUI.Docking
Imports lbDataAccessHelper
Imports beldeLio.lbnCommon
Imports lbDataAccessHelper.lbnDataAccess

Public Class frmMemberCallIn
    Inherits DockContent

    ''' <summary>
    ''' Upper bound on lstLog entries kept by AppendStatus; it is also reused as the top offset, in
    ''' pixels, of the first member window.
    ''' </summary>
    Private Const C_MaxLogCount As Integer = 200

#Region "DataMember"

    Dim m_FormSetting As TFormSetting

    ''' <summary>
    ''' Created on first use by the MemberTbl property, not when the form is built.
    ''' </summary>
    Private m_MemberTbl As CMemberTbl      '会员资料表
    ''' <summary>
    ''' Number of member windows currently shown for incoming calls; capped at 4 by
    ''' OnShowCallInMemberInfo and lowered only in OnMemberInfoFormClosed.
    ''' </summary>
    Private m_OpenFormCount As Integer = 0      ' 当前已经打开了多少窗体
    Private m_MemberCallInHistoryTbl As CMemberCallInHistoryTbl = Nothing
    Private m_MemberCallInHistoryView As CMemberCallInHistoryView = Nothing
    ''' <summary>
    ''' Member windows opened for incoming calls, keyed by the trimmed caller number, so hang-up
    ''' events can find and close the window for that number.
    ''' </summary>
    Private m_OpenedFormList As New Dictionary(Of String, Form)

    Structure tag_pstn_Data
        Dim uChannelID As Short
        Dim lPlayFileHandle As Integer
        Dim lRecFileHandle As Integer
    End Structure
    Dim m_tagpstnData(127) As tag_pstn_Data

#End Region

#Region "Event Consumption"

    ''' <summary>
    ''' Appends a line to lstLog, drops the oldest entry once there are more than 200, and selects
    ''' the last item so the newest line stays in view; empty text is ignored.
    ''' </summary>
    Private Sub AppendStatus(ByVal ms As String)

        If Len(ms) < 1 Then Return

        lstLog.Items.Add(ms)

        If lstLog.Items.Count > C_MaxLogCount Then
            lstLog.Items.RemoveAt(0)
        End If

        lstLog.SelectedIndex = lstLog.Items.Count - 1
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Builds the member table from g_App the first time it is read and returns the same instance
    ''' afterwards.
    ''' </summary>
    Public ReadOnly Property MemberTbl() As CMemberTbl
        Get
            If m_MemberTbl Is Nothing Then
                m_MemberTbl = New CMemberTbl(g_App, False, False)
            End If
            Return m_MemberTbl
        End Get
    End Property

#End Region

#Region "Method"

    ''' <summary>
    ''' Lists the channels only when both QNV_OpenDevice and QNV_DevInfo(0, 7) return positive
    ''' values; otherwise it logs a failure and leaves selchannel untouched.
    ''' </summary>
    Private Sub opendev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opendev.Click
        If Not (lbnCallIn.BriSDKLib.QNV_OpenDevice(0, 0, "") > 0 AndAlso _
                lbnCallIn.BriSDKLib.QNV_DevInfo(0, 7) > 0) Then
            AppendStatus("打开设备失败")
            Exit Sub
        End If

        selchannel.Items.Clear()
        ' Gives each channel the form's window handle so device events are posted back to this
        ' form and handled in DefWndProc; channels are shown 1-based in selchannel.
        For i As Integer = 0 To lbnCallIn.BriSDKLib.QNV_DevInfo(-1, 7) - 1
            lbnCallIn.BriSDKLib.QNV_Event(CShort(i), 30, CInt(Me.Handle), "", New StringBuilder(0), 0)
            selchannel.Items.Add(i + 1)
        Next
        selchannel.SelectedIndex = 0
        AppendStatus("打开设备成功")
    End Sub

    ''' <summary>
    ''' Closes the device and empties the channel list; member windows that are already open stay
    ''' open.
    ''' </summary>
    Private Sub closedev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closedev.Click
        lbnCallIn.BriSDKLib.QNV_CloseDevice(255, 0)
        selchannel.Items.Clear()
        AppendStatus("设备已关闭")
    End Sub


    ''' <summary>
    ''' Decodes a byte buffer as UTF-16 text.
    ''' </summary>
    Public Shared Function FromUnicodeByteArray(ByVal characters As Byte()) As String

        Dim encoding As New System.Text.UnicodeEncoding()
        Return encoding.GetString(characters)
    End Function

    ''' <summary>
    ''' Decodes a byte buffer as ASCII; any byte above 127 comes back as a question mark.
    ''' </summary>
    Public Shared Function FromASCIIByteArray(ByVal characters As Byte()) As String

        Dim encoding As New System.Text.ASCIIEncoding()
        Return encoding.GetString(characters)
    End Function

    ''' <summary>
    ''' Opens a member window for a caller number and records the call as answered. Nothing happens
    ''' when four windows are already open, when the number is shorter than two characters, or when
    ''' no member matches it.
    ''' </summary>
    Private Sub OnShowCallInMemberInfo(ByVal sPhoneNo As String)

        If m_OpenFormCount >= 4 OrElse Len(sPhoneNo) <= 1 Then Exit Sub

        Dim oMemberRecord As CMemberTbl.CMemberRecord = MemberTbl.FindMemberByPhoneNo(sPhoneNo)
        If oMemberRecord IsNot Nothing Then
            Dim memberInfo As New frmMemberInfo(oMemberRecord.MemberID)
            AddHandler memberInfo.FormClosed, AddressOf OnMemberInfoFormClosed

            '这个呼入号码的 会员资料查询窗体已经打开了。(简化处理方法，只保留一个会员查询窗体)
            If m_OpenedFormList.ContainsKey(sPhoneNo) Then
                Dim oForm As Form = m_OpenedFormList.Item(sPhoneNo)
                ' Closing raises OnMemberInfoFormClosed, which removes the old key, so the Add
                ' below does not meet a duplicate key.
                oForm.Close()
            End If

            m_OpenedFormList.Add(sPhoneNo, memberInfo)

            ' The number is kept in Tag so OnMemberInfoFormClosed can find the dictionary entry to
            ' remove.
            memberInfo.Tag = sPhoneNo


            Dim x As Integer
            Dim y As Integer

            ' Windows stack downwards by open count: the first at y = 200, the second at 300, the
            ' third at 400; x centres the window horizontally on the screen.
            y = Me.C_MaxLogCount + (m_OpenFormCount * 100)

            Dim oSrcSize As Size = VIPCardLibrary.PCInfo.GetScreenSize
            x = (oSrcSize.Width - memberInfo.Width) / 2

            ' Incremented before Show; the matching decrement happens only when the window closes.
            m_OpenFormCount += 1

            memberInfo.Location = New Point(x, y)

            memberInfo.Show()
            OnSaveCallInPhoneNo(oMemberRecord, sPhoneNo, True)
        End If


    End Sub

    ''' <summary>
    ''' Device events arrive as message 3024, whose LParam points to a TBriEvent_Data structure.
    ''' They are consumed here and never passed to the base class, while every other message goes to
    ''' MyBase.DefWndProc.
    ''' </summary>
    Protected Overrides Sub DefWndProc(ByRef m As System.Windows.Forms.Message)


        Select Case m.Msg
            Case 3024
                Dim res As Boolean = True
                If res Then
                    Dim event_data As lbnCallIn.BriSDKLib.TBriEvent_Data
                    event_data = DirectCast(Marshal.PtrToStructure(m.LParam, GetType(lbnCallIn.BriSDKLib.TBriEvent_Data)), lbnCallIn.BriSDKLib.TBriEvent_Data)
                    Dim s As String = ""
                    ' Event types that only need a log line set s and fall through to the single
                    ' AppendStatus after the Select; types that do more log directly and leave
                    ' with Exit Sub.
                    Select Case event_data.lEventType
                        Case 1
                            res = True
                            If res Then
                                Dim sPhoneNo As String = pGetCallInPhoneNo(event_data.szData)
                                s = "通道" + (event_data.uChannelID + 1).ToString + "：" + "电话机摘机"
                                AppendStatus(s)
                                Exit Sub
                            End If
                            Exit Select
                        ' Local hang-up closes the member window opened for this number, which in
                        ' turn lowers the open count through OnMemberInfoFormClosed.
                        Case 2
                            res = True
                            If res Then
                                s = "通道" + (event_data.uChannelID + 1).ToString + "：" + "电话机挂机"
                                AppendStatus(s)
                                Dim sPhoneNo As String = pGetCallInPhoneNo(event_data.szData)
                                If m_OpenedFormList.ContainsKey(sPhoneNo) Then
                                    Dim oForm As Form = m_OpenedFormList.Item(sPhoneNo)
                                    oForm.Close()
                                End If
                                Exit Sub
                            End If
                            Exit Select
                        Case 3
                            res = True
                            If res Then
                                s = "通道" + (event_data.uChannelID + 1).ToString + "：" + "来电响铃"
                            End If
                            Exit Select
                        ' Caller number received: this is the only event that opens a member
                        ' window and records the call as answered.
                        Case 4
                            res = True
                            If res Then
                                Dim sPhoneNo As String = pGetCallInPhoneNo(event_data.szData)

                                s = "通道" + (event_data.uChannelID + 1).ToString + "：" + "接收到来电号码 " + sPhoneNo
                                AppendStatus(s)
                                OnShowCallInMemberInfo(sPhoneNo)
                                Exit Sub
                            End If
                            Exit Select
                        ' Ringing stopped without pickup. A missed call is recorded only for
                        ' numbers that match a member, and no window is opened.
                        Case 5
                            res = True
                            If res Then
                                Dim sPhoneNo As String = pGetCallInPhoneNo(event_data.szData)
                                s = "通道" + (event_data.uChannelID + 1).ToString + "：" + "停止呼入，产生一个未接电话 "
                                AppendStatus(s)

                                If Len(sPhoneNo) > 1 Then
                                    Dim oMemberRecord As CMemberTbl.CMemberRecord = MemberTbl.FindMemberByPhoneNo(sPhoneNo)
                                    If oMemberRecord IsNot Nothing Then
                                        OnSaveCallInPhoneNo(oMemberRecord, sPhoneNo, False)
                                    End If
                                End If
                                Exit Sub
                            End If
                            Exit Select
                        Case 15
                            s = "通道" + (event_data.uChannelID + 1).ToString + "：" + "接收到按键 " + FromASCIIByteArray(event_data.szData)
                            Exit Select
                        ' Remote hang-up closes the member window for the number in the same way
                        ' as a local hang-up.
                        Case 17
                            res = True
                            If res Then
                                s = "通道" + (event_data.uChannelID + 1).ToString + "：" + "远程挂机 "
                                AppendStatus(s)
                                Dim sPhoneNo As String = pGetCallInPhoneNo(event_data.szData)
                                If m_OpenedFormList.ContainsKey(sPhoneNo) Then
                                    Dim oForm As Form = m_OpenedFormList.Item(sPhoneNo)
                                    oForm.Close()
                                End If

                            End If
                            Exit Sub
                        Case 18
                            res = True
                            If res Then
                                s = "通道" + (event_data.uChannelID + 1).ToString + "：" + "接收到忙音,线路已经断开 "
                            End If
                            Exit Select
                        Case 19
                            s = "通道" + (event_data.uChannelID + 1).ToString + "：" + "检测到拨号音 "
                            Exit Select
                        Case 20
                            s = "通道" + (event_data.uChannelID + 1).ToString + "：" + "电话机拨号 " + FromASCIIByteArray(event_data.szData)
                            Exit Select
                        Case 21
                            s = "通道" + (event_data.uChannelID + 1).ToString + "：" + "拨号后接收到回铃音 "
                            Exit Select
                        ' Only result code 3 of this event type produces a log line; other results
                        ' are silently dropped.
                        Case 199
                            res = True
                            If res Then
                                If event_data.lResult = 3 Then
                                    s = "通道" + (event_data.uChannelID + 1).ToString + "：" + "设备可能被移除 "
                                End If
                            End If
                            Exit Select
                        Case Else

                    End Select
                    If s.Length > 0 Then
                        AppendStatus(s)
                    End If
                End If
            Case Else
                MyBase.DefWndProc(m)
        End Select

    End Sub

    ''' <summary>
    ''' Decodes the event buffer as ASCII and keeps the text before the first NUL. InStr is 1-based,
    ''' so "1234" followed by NULs gives position 5 and a length of 4. The result is then trimmed
    ''' and capped at 25 characters.
    ''' </summary>
    Private Function pGetCallInPhoneNo(ByVal arrPhoneData() As Byte) As String
        Dim sPhoneNo As String = FromASCIIByteArray(arrPhoneData)
        sPhoneNo = Trim(MyLeft(sPhoneNo, InStr(sPhoneNo, Chr(0)) - 1))
        If Len(sPhoneNo) > 25 Then sPhoneNo = MyLeft(sPhoneNo, 25)
        Return sPhoneNo
    End Function

    ''' <summary>
    ''' Looks the number up in the member table and then saves the call. A lookup failure is shown
    ''' in a message box and nothing is saved; an unmatched number is passed on with no member
    ''' record.
    ''' </summary>
    Private Sub OnSaveCallInPhoneNo(ByVal sPhoneNo As String, ByVal bUserReceived As Boolean)

        If Len(sPhoneNo) < 1 Then Exit Sub
        Dim oMemberRecord As CMemberTbl.CMemberRecord = Nothing
        Try
            oMemberRecord = m_MemberTbl.FindMemberByPhoneNo(sPhoneNo)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Exit Sub
        End Try

        OnSaveCallInPhoneNo(oMemberRecord, sPhoneNo, bUserReceived)

    End Sub

    ''' <summary>
    ''' Writes one call-in history row. When SubmitExtend succeeds, it puts the same data at the top
    ''' of grd and selects it, so the newest call is visible without reloading the page. Errors,
    ''' including a history table not yet created by MyLoadForm, are logged to lstLog rather than
    ''' raised.
    ''' </summary>
    Private Sub OnSaveCallInPhoneNo(ByVal oMemberRecord As CMemberTbl.CMemberRecord, ByVal sPhoneNo As String, ByVal bUserReceived As Boolean)

        If Len(sPhoneNo) < 1 Then Exit Sub

        Try
            Dim record As CMemberCallInHistoryTbl.CMemberCallInHistoryRecord = Nothing

            record = m_MemberCallInHistoryTbl.NewRecord()
            If oMemberRecord IsNot Nothing Then
                record.MemberID = oMemberRecord.MemberID
            Else
                ' MemberID 0 marks a call from a number with no matching member.
                record.MemberID = 0
            End If

            record.CallInPhoneNo = sPhoneNo

            record.CallInDateTime = Now()
            record.ShopID = g_App.OpShopID

            ' bUserReceived is True for a caller number shown while ringing and False for a missed
            ' call.
            record.UserReceived = IIf(bUserReceived, lbeYesNo.Yes, lbeYesNo.No)   '该电话已经被服务人员接收
            record.ShopPhoneNo = g_App.CurrentUser.OpShopRecord.PhoneNo

            If record.SubmitExtend(False) = True Then
                grd.BeginUpdate()
                Dim oRow As beldeLio.lbnCommon.ExportedRow

                ' Newest calls go to row 0; an empty grid uses Add instead of Insert.
                If grd.Rows.Count > 0 Then
                    oRow = grd.Rows.Insert(0)
                Else
                    oRow = grd.Rows.Add()
                End If

                record.SetValuesToGridRow(oRow)
                oRow("CardNo").Value = oMemberRecord.CardNo
                oRow("MemberName").Value = oMemberRecord.MemberName

                grd.CurrentRowIndex = 0
                grd.EndUpdate()
            End If

        Catch ex As Exception
            AppendStatus("[错误]" + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Undoes what OnShowCallInMemberInfo set up for a member window: it lowers the open count,
    ''' detaches this handler and drops the number's entry so the same caller can get a new window.
    ''' </summary>
    Private Sub OnMemberInfoFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)

        m_OpenFormCount -= 1
        Dim oForm As Form = DirectCast(sender, Form)
        Dim sPhoneNo As String = CType(oForm.Tag, String)

        RemoveHandler oForm.FormClosed, AddressOf OnMemberInfoFormClosed

        If Len(sPhoneNo) > 0 AndAlso m_OpenedFormList.ContainsKey(sPhoneNo) Then
            m_OpenedFormList.Remove(sPhoneNo)
        End If
    End Sub

#End Region

#Region "Windows Event Handlers"

    ''' <summary>
    ''' Restores chkAutoOpen and the splitter position from saved settings, then opens the device at
    ''' once when auto-open is set; this happens before MyLoadForm creates the history table and
    ''' view.
    ''' </summary>
    Private Sub frmMemberCallIn_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        m_FormSetting = New TFormSetting(g_App, Me)
        m_FormSetting.Add(chkAutoOpen)
        m_FormSetting.Add(SplitContainer1)
        m_FormSetting.ReadlastValues()

        If chkAutoOpen.Checked Then
            opendev_Click(Me, e)
        End If

        TCommonOperation.gCallMyFormLoadFunc(Me, New MyFormLoadDelegate(AddressOf MyLoadForm))
    End Sub

    ''' <summary>
    ''' Creates the history table used for saving calls and the view that feeds grd, then binds the
    ''' view to the paging control, which raises EnquiryPageEvent to fill the grid.
    ''' </summary>
    Private Sub MyLoadForm()

        m_MemberCallInHistoryTbl = New CMemberCallInHistoryTbl(g_App, Nothing, True)
        m_MemberCallInHistoryView = New CMemberCallInHistoryView(g_App, True)

        CGridFormat.InitNetGrid(grd)
        CtlDataNavigate1.AttachEnquiry(m_MemberCallInHistoryView, -1)

    End Sub

    ''' <summary>
    ''' Fills grd with the given row range without clearing it first or restoring the selection,
    ''' unlike OnFillGrid.
    ''' </summary>
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        m_MemberCallInHistoryView.FillGrid(grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
    End Sub

    ''' <summary>
    ''' Refills grd with one page of history. When no row is selected, the row index saved under the
    ''' form name plus ".NetGrid" in the global values is used instead, and it is reselected only if
    ''' that row exists on the new page.
    ''' </summary>
    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        Dim nCurRow As Integer = grd.CurrentRowIndex
        If nCurRow < 0 Then nCurRow = CInt(g_App.AppService.GlobalValue(Me.Name & ".NetGrid"))

        grd.BeginUpdate()
        grd.Clear()

        CGridFormat.SetGridReadOnly(grd)
        grd.RowHeaders.Visible = False

        m_MemberCallInHistoryView.FillGrid(grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)

        If grd.RowIsValid(nCurRow) Then grd.CurrentCell = grd.Cells(nCurRow, 0)

        grd.EndUpdate()
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        lstLog.Items.Clear()
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Tells the paging control how many rows fit on one page of grd.
    ''' </summary>
    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(sender As Object, e As CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        e.GridRowsPerPage = grd.RowsCountPerPage()
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(sender As Object, e As CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    ''' <summary>
    ''' Ends the BeginUpdate that OnFillGrid may have left open when the paging control reports an
    ''' error.
    ''' </summary>
    Private Sub CtlDataNavigate1_RaiseErrorEvent() Handles CtlDataNavigate1.RaiseErrorEvent
        grd.EndUpdate()
    End Sub

    ''' <summary>
    ''' Opens the member of the double-clicked history row as a modal window. It is not tracked in
    ''' m_OpenedFormList, so it does not count towards the limit of four call-in windows.
    ''' </summary>
    Private Sub grd_CellDoubleClick(sender As Object, e As PositionEventArgs) Handles grd.CellDoubleClick
        If (grd.RowIsValid(e.RowIndex)) Then
            Dim nMemberID As Integer = grd.Rows(e.RowIndex)("MemberID").Value
            Dim frm As New frmMemberInfo(nMemberID)
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Shows stored codes as display text. A system-wide fill list keyed by the column name takes
    ''' precedence; otherwise the view field's combo box items are used, and columns with neither
    ''' keep their raw value. Nothing is converted before MyLoadForm has created the view.
    ''' </summary>
    Private Sub grd_CellFormatting(sender As Object, e As NetGridCellFormattingArgs) Handles grd.CellFormatting
        If m_MemberCallInHistoryView IsNot Nothing Then
            Dim sColName As String = e.Cell.Column.Name
            Dim iklist As TIntKeyValueList = g_App.GetSysFillItems(sColName)
            If iklist IsNot Nothing Then
                e.Value = iklist.GetValue(e.Value)
            Else
                Dim fld As TField = Nothing
                If m_MemberCallInHistoryView.Fields.TryGetValue(sColName, fld) Then
                    If fld.HasComboBoxFillItems() Then
                        e.Value = fld.ComboBoxFillItems.GetValue(e.Value)
                    End If
                End If
            End If
        End If

    End Sub

#End Region
 
End Class
