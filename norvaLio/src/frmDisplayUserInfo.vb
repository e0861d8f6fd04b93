Friend Class frmDisplayUserInfo

    ' This form will do the following:
    '   1. Be moved
    '   2. Appear at the CenterParent.
    '   3. Close when the OK or Cancel buttons are clicked.
    ' However, this form will NOT:
    '   1. Minimize or Maximize.  These buttons are hidden.
    '   2. Appear in the Windows task bar.

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub New(ByVal sText As String)
        MyBase.New()

        Me.InitializeComponent()
        ' Set after InitializeComponent, which creates txt.
        Me.txt.Text = sText
    End Sub

    ''' <summary>
    ''' KeyPreview lets the form see Escape before the focused text box. Closing without a
    ''' DialogResult makes ShowDialog return Cancel.
    ''' </summary>
    Private Sub frmDisplayUserInfo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub
End Class
