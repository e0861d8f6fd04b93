''' <summary>
''' Progress form for another form's work: construction disables the caller, the caller sets the
''' maximum and then values, and closing this form re-enables the caller.
''' </summary>
Public Class frmCommProgressBar

    Public Sub SetPBMax(ByVal nMaxValue As Integer)
        Me.ProgressBar1.Maximum = nMaxValue
    End Sub

    Public Sub SetPBValue(ByVal nValue As Integer)
        ' A value outside the bar's range raises an error that is dropped, so the bar keeps its
        ' last value.
        On Error Resume Next
        Me.ProgressBar1.Value = nValue
    End Sub


    Private m_CallerForm As Form

    Public Sub New(ByVal oCallerForm As Form)
        Me.m_CallerForm = oCallerForm
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
        m_CallerForm.Enabled = False
        ' 在 InitializeComponent() 调用之后添加任何初始化。
    End Sub

    Private Sub frmCommProgressBar_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        m_CallerForm.Enabled = True
    End Sub
End Class
