' Polls an IC card reader every 500 ms and marks sector 1 of each card as Inited, after loading
' the system password as the key and authenticating. A card whose state already reads Inited is
' reported and skipped; if the state cannot be read, the write is still attempted. Load creates
' the card operator before starting the timer, and FormClosed stops the timer before closing the
' connection.
Imports VIPCardForms.ICCard

Public Class frmICCardInit
    Private Const C_Msg As String = "未找到IC卡，请将IC卡水平放置在读卡器正上方..."
    Private Const C_MaxLogs As Integer = 100
    Private WithEvents m_CardOp As ICardOp
    Private m_OKList As New SortedDictionary(Of ULong, ULong)

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        On Error Resume Next

        Dim oSysPwd As String = m_CardOp.GetSystemPwd()
        Dim oCardNbr As ULong = 0
        With m_CardOp
            If .IsConnected = False Then
                If .Connect(lbePort.Port0, lbeBaund.Baund115200) = False Then
                    Exit Sub
                End If
                ' The key loaded here is the system password, where the encode form loads the
                ' default password.
                If .LoadKey(lbeKeyMode.PwdA, lbeSecNbr.Sec1, oSysPwd) = False Then
                    Exit Sub
                End If
            End If
            If .IsActived = False Then
                If .Connect(lbePort.Port0, lbeBaund.Baund115200) = False Then
                    Exit Sub
                End If
                If .LoadKey(lbeKeyMode.PwdA, lbeSecNbr.Sec1, oSysPwd) = False Then
                    Exit Sub
                End If
            End If
            oCardNbr = .ReadCardNbr()
            ' Zero is the only ULong value this matches, and it means no card was read.
            If oCardNbr <= 0 Then
                lblStatus.Text = C_Msg
                Exit Sub
            End If
            If .Authentication(lbeKeyMode.PwdA, lbeSecNbr.Sec1) = False Then
                Exit Sub
            End If
            Dim oState As lbeSectionState = lbeSectionState.None
            ' Whether to skip depends on the state read from the card itself, and a failed read
            ' falls through to the write.
            If .ReadSectionState(lbeSecNbr.Sec1, oState) = True Then
                If oState = lbeSectionState.Inited Then
                    lblStatus.Text = "此卡已经初始化。。。"
                    Exit Sub
                End If
            End If
            If .WriteSectionState(lbeSecNbr.Sec1, lbeSectionState.Inited) = False Then
                lblStatus.Text = "初始化" & oCardNbr & "失败！"
                Exit Sub
            End If
            lblOK.Text = Format(Now, "HH:mm:ss") & " 初化化" & oCardNbr & " 成功"
            ' Beep and Halt run only on success; every earlier exit leaves the card untouched for
            ' the next tick.
            .Beep()
            .Halt()
        End With
    End Sub
    Private Sub frmICCardInit_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Timer1.Enabled = False
        m_CardOp.CloseConnect()
    End Sub

    Private Sub frmICCardInit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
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
