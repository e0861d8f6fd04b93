' Dialog that turns a typed, searched or IC-read card number into a member record for its caller.
' OK looks the card up and rejects empty, unknown, locked or lost cards. Only after those checks
' does it expose the record through MemberRecord and close with an OK result. The search button
' opens one reusable search window, whose selection fills the card box by member ID using the
' table that Load supplies. A stop-input helper built in Load sees window messages and can swallow
' keystrokes when manual card entry is disabled.
Imports VIPCardLibrary
Imports VIPCardLibrary.Enums
Imports VipCardRes = VipCardRes.ResVipCard
Imports lbDataAccessHelper.lbnDataAccess

Imports VIPCardHardwareLib
Public Class frmGetMemberRecord
    Dim m_MemberTbl As Sales.CMemberTbl = Nothing

    Public MemberRecord As Sales.CMemberTbl.CMemberRecord = Nothing

    Private WithEvents m_MemberSearch As frmMemberSearch

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Cleared first so that any failed check below leaves the caller with no record.
        MemberRecord = Nothing
        If Len(txtCardNo.Text) < 1 Then
            MsgBox("会员卡号为空！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtCardNo.TextBoxSelect()
            Return
        End If
        ' A table is created here only if Load left none.
        If m_MemberTbl Is Nothing Then m_MemberTbl = New Sales.CMemberTbl(g_App, False, False)

        Dim oMemberRecord As Sales.CMemberTbl.CMemberRecord = m_MemberTbl.NewRecord(lbeRecordState.rsUnknown)
        ' A False result means no member matched the card number; otherwise the record holds the
        ' loaded details.
        If oMemberRecord.GetDetailExtend(txtCardNo.Text) = False Then
            MsgBox("会员卡号不存在！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtCardNo.TextBoxSelect()
            Return
        End If

        ' Only the locked and lost states block the selection; every other state falls through and
        ' is accepted.
        Select Case oMemberRecord.State
            Case lbeMemberState.lbnMSLocked
                MsgBox("此卡已被锁定！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                txtCardNo.TextBoxSelect()
                Return
            Case lbeMemberState.lbnMSLost
                MsgBox("此卡已挂失！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                txtCardNo.TextBoxSelect()
                Return
        End Select
        MemberRecord = oMemberRecord
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub m_MemberSearch_ExecUserFunc(ByVal sender As Object, ByVal e As Object) Handles m_MemberSearch.ExecUserFunc
        Try
            ' The member ID arrives as an untyped Object, so a value that cannot convert throws
            ' and is shown by the Catch.
            Dim fMemberID As Integer = e
            Dim oMemberRecord As Sales.CMemberTbl.CMemberRecord = m_MemberTbl.NewRecord(lbeRecordState.rsUnknown)
            oMemberRecord.MemberID = fMemberID
            oMemberRecord.GetDetail()
            txtCardNo.Text = oMemberRecord.CardNo
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        End Try
    End Sub

    Private Sub txtCardNo_btnSearchClickButton() Handles txtCardNo.btnSearchClickButton
        If (m_MemberSearch Is Nothing) Then
            ' Created on the first click only and reused on later clicks, so one search window
            ' serves the whole dialog.
            m_MemberSearch = New frmMemberSearch(1)
            PCInfo.AdjustFormSize(m_MemberSearch, lbeFormSizeType.lbnWeb1024Size, m_MemberSearch.Width, 0)
        End If
        txtCardNo.ShowInsightWindow(m_MemberSearch)
    End Sub

    Private Sub frmGetMemberRecord_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If m_MemberSearch IsNot Nothing Then
            ' Tag is set to "1" before the reused search window is closed along with this dialog.
            m_MemberSearch.Tag = "1"
            m_MemberSearch.Close()
        End If
    End Sub

    Private Sub frmGetMemberRecord_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' F2 reads an IC card only when AllowICDevice is above zero; a cancelled read leaves
            ' the card box unchanged.
            If g_App.ObjectManager.OwnerConfigRecord.AllowICDevice > 0 Then
                Using frmRead As New frmICCardRead(False)
                If frmRead.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    txtCardNo.Text = frmRead.ICCardNumber
                    txtCardNo.TextBoxSelect()
                End If
                End Using
            End If
        End If
    End Sub

    Private Sub frmGetMemberRecord_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_MemberTbl = g_App.AppService.MemberTbl
        ' The label advertises F2 under the same AllowICDevice test that KeyDown uses.
        If g_App.ObjectManager.OwnerConfigRecord.AllowICDevice > 0 Then lblCardNo.Text = "IC卡号(F2读取)："

        Dim bStopInputCardNoManually As Boolean = g_App.AppFuncs.IsStopInputCardNoManually()
        ' The same flag goes to the helper and to the text box, so both agree on whether manual
        ' entry is blocked.
        m_StopInputDevice = New TStopInputDevice(Me, g_App.UserData.StopInputDeviceName, bStopInputCardNoManually)
        Me.txtCardNo.StopInputCardNoManually = bStopInputCardNoManually
    End Sub

#Region "--停用设备--"

    Private m_StopInputDevice As TStopInputDevice
    Protected Overrides Sub WndProc(ByRef message As System.Windows.Forms.Message)
        ' Messages reach the helper only once it exists and reports itself prepared; base
        ' processing always follows, so normal handling continues.
        If m_StopInputDevice IsNot Nothing Then
            If m_StopInputDevice.IsPrepared Then
                m_StopInputDevice.InputDevice.ProcessMessage(message)
            End If
        End If
        MyBase.WndProc(message)
    End Sub

    Private Sub txtCardNo_TextBoxKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCardNo.TextBoxKeyPress
        ' This relies on Load having created the helper; while it is stopping input, each
        ' keystroke is marked handled and discarded.
        If m_StopInputDevice.IsStoppingInput Then
            e.Handled = True
            Return
        End If
    End Sub

#End Region
End Class
