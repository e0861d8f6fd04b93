' A modal dialog edits an order note of at most 35 characters and returns it through OrderNote
' when OK is pressed.
Imports System.Windows.Forms
Public Class frmSuspendReason
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        OrderNote = txtOrderNote.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' On Cancel this keeps the constructor's value, so callers may read it either way.
    ''' </summary>
    Public OrderNote As String = ""
    Public Sub New(ByVal sOrderNote As String)
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
        OrderNote = sOrderNote
        Me.txtOrderNote.MaxLength = 35
        txtOrderNote.Text = sOrderNote
        ' 在 InitializeComponent() 调用之后添加任何初始化。
    End Sub
End Class
