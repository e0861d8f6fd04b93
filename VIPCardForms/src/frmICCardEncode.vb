' Polls an IC card reader every 500 ms. For each card not yet handled by this form, it
' authenticates sector 1 with the default key, calls ChangePwds with the system password, then
' beeps and halts the card. Load creates the card operator before starting the timer, and
' FormClosed stops the timer before closing the connection.
Imports VIPCardForms.ICCard

Public Class frmICCardEncode
    Private Const C_Msg As String = "未找到IC卡，请将IC卡水平放置在读卡器正上方..."
    Private Const C_MaxLogs As Integer = 100
    Private WithEvents m_CardOp As ICardOp
    ''' <summary>
    ''' Card numbers handled since the form opened, checked on each tick so that a card left on the
    ''' reader is only reported, not processed again; the list is held in memory only.
    ''' </summary>
    Private m_OKList As New SortedDictionary(Of ULong, ULong)

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        On Error Resume Next

        Dim oSysPwd As String = m_CardOp.GetSystemPwd()
        Dim oCardNbr As ULong = 0
        With m_CardOp
            ' Both checks reconnect on port 0 at 115200 baud and reload the default key for sector
            ' 1, so a reader that is disconnected or inactive is tried again on a later tick.
            If .IsConnected = False Then
                If .Connect(lbePort.Port0, lbeBaund.Baund115200) = False Then
                    Exit Sub
                End If
                If .LoadKey(lbeKeyMode.PwdA, lbeSecNbr.Sec1, .GetDefaultPwd()) = False Then
                    Exit Sub
                End If
            End If
            If .IsActived = False Then
                If .Connect(lbePort.Port0, lbeBaund.Baund115200) = False Then
                    Exit Sub
                End If
                If .LoadKey(lbeKeyMode.PwdA, lbeSecNbr.Sec1, .GetDefaultPwd()) = False Then
                    Exit Sub
                End If
            End If
            oCardNbr = .ReadCardNbr()
            ' ULong cannot be negative, so only a card number of zero means no card was read.
            If oCardNbr <= 0 Then
                lblStatus.Text = C_Msg
                Exit Sub
            End If
            ' This check also keeps the Add below from throwing on a duplicate key.
            If m_OKList.ContainsKey(oCardNbr) Then
                lblStatus.Text = oCardNbr & " 已经加密了！"
                Exit Sub
            End If
            If .Authentication(lbeKeyMode.PwdA, lbeSecNbr.Sec1) = False Then
                Exit Sub
            End If
            If .ChangePwds(lbeSecNbr.Sec1, oSysPwd, oSysPwd) = False Then
                Exit Sub
            End If
            m_OKList.Add(oCardNbr, oCardNbr)
            lblOK.Text = Format(Now, "HH:mm:ss") & " 加密" & oCardNbr & " 成功"
            .Beep()
            .Halt()
        End With
    End Sub
    Private Sub frmICCardEncode_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Timer1.Enabled = False
        m_CardOp.CloseConnect()
    End Sub

    Private Sub frmICCardEncode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        m_CardOp = New Mwrf32API()
        Timer1.Interval = 500
        Timer1.Enabled = True
    End Sub
    Private Sub m_CardOp_AddLogEvent(ByVal sText As String) Handles m_CardOp.AddLogEvent
        lblStatus.Text = sText
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
End Class
