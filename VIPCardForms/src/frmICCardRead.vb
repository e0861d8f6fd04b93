Imports VIPCardForms.ICCard

''' <summary>
''' Waits for a chip card on the reader (polled every 500 ms, as frmICCardInit does) and hands its
''' number back as ICCardNumber with OK. bMustBeInited (a card being issued) takes only cards
''' initialised by frmICCardInit.
''' </summary>
Public Class frmICCardRead
    Private Const C_Msg As String = "未找到IC卡，请将IC卡水平放置在读卡器正上方..."
    Private WithEvents m_CardOp As ICardOp
    Private ReadOnly m_MustBeInited As Boolean

    Public ICCardNumber As String = ""

    Public Sub New(ByVal bMustBeInited As Boolean)
        m_MustBeInited = bMustBeInited
        InitializeComponent()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        On Error Resume Next

        Dim oSysPwd As String = m_CardOp.GetSystemPwd()
        Dim oCardNbr As ULong = 0
        With m_CardOp
            If .IsConnected = False OrElse .IsActived = False Then
                If .Connect(lbePort.Port0, lbeBaund.Baund115200) = False Then Exit Sub
                If .LoadKey(lbeKeyMode.PwdA, lbeSecNbr.Sec1, oSysPwd) = False Then Exit Sub
            End If
            oCardNbr = .ReadCardNbr()
            If oCardNbr <= 0 Then
                lblStatus.Text = C_Msg
                Exit Sub
            End If
            If m_MustBeInited Then
                Dim oState As lbeSectionState = lbeSectionState.None
                If .Authentication(lbeKeyMode.PwdA, lbeSecNbr.Sec1) = False OrElse .ReadSectionState(lbeSecNbr.Sec1, oState) = False OrElse oState <> lbeSectionState.Inited Then
                    lblStatus.Text = "此卡" & oCardNbr & "未初始化！"
                    .Halt()
                    Exit Sub
                End If
            End If
            .Beep()
            .Halt()
        End With
        Timer1.Enabled = False
        ICCardNumber = CStr(oCardNbr)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmICCardRead_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Timer1.Enabled = False
        m_CardOp.CloseConnect()
    End Sub

    Private Sub frmICCardRead_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        m_CardOp = New Mwrf32API()
        lblStatus.Text = C_Msg
        Timer1.Interval = 500
        Timer1.Enabled = True
    End Sub

    Private Sub m_CardOp_AddLogEvent(ByVal sText As String) Handles m_CardOp.AddLogEvent
        lblStatus.Text = sText
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
