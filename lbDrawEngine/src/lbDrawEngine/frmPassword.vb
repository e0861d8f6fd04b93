' A dialog that either checks an entry against a page's password or sets a new one, depending on
' the option passed in. The constructor stores the page, the pages object and the option, then
' decides which panels show. When a password already exists in set mode, the new-password boxes
' stay disabled until the old one is accepted on Enter. OK then compares the entry or stores
' matching entries, and Enter keys move focus toward OK.
Namespace lbDrawEngine
Public Class frmPassword

    Private m_INetPages As dorteVel.INetPages
    Private m_Page As dorteVel.Shapes.RptPage
    ''' <summary>
    ''' Above zero means set mode; zero or below means check mode.
    ''' </summary>
    Private m_Option As Integer
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Blocks OK in set mode until the old password is accepted, so an existing password cannot
        ' be overwritten without it.
        If txtPwd.Enabled = False Then
            Exit Sub
        End If
        If m_Option > 0 Then
            If txtPwd.Text <> txtConfirm.Text Then
                MsgBox("两次密码不一致，请重新输入!", vbCritical)
                txtPwd.Select()
                Exit Sub
            Else

                ' Two empty entries also match and store an empty password; the page head list is
                ' then flagged as changed.
                m_Page.Password = txtPwd.Text
                m_INetPages.ObjectManager.PageHeadList.SetChanged()
                MsgBox("密码设定成功!")
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Else
            ' Check mode needs an exact match with the stored password.
            If m_Page.Password <> txtPwd.Text Then
                MsgBox("密码不正确!!!", vbCritical)
                txtPwd.Select()
                Exit Sub
            Else
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub

    Public Sub New(ByVal oINetPages As dorteVel.INetPages, ByVal oPage As dorteVel.Shapes.RptPage, ByVal nOption As Integer)
        m_INetPages = oINetPages
        m_Page = oPage
        m_Option = nOption

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        panConfirm.Visible = (m_Option > 0)
        If m_Option > 0 Then
            ' Example: stored password "abc" keeps the new boxes locked and shows the old-password
            ' panel; an empty stored password lets the user type a new one at once.
            If Len(oPage.Password) > 0 Then
                txtPwd.Enabled = False
                txtConfirm.Enabled = False
                PanOldPwd.Visible = True
                txtOldPwd.Select()
            Else
                PanOldPwd.Visible = False
            End If

        Else
            PanOldPwd.Visible = False

        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmPassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub txtOldPwd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOldPwd.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' On a match the old box is disabled, so the check runs only once.
            If m_Page.Password = txtOldPwd.Text Then
                txtPwd.Enabled = True
                txtConfirm.Enabled = True
                txtOldPwd.Enabled = False
                txtPwd.Select()
            Else
                txtPwd.Enabled = False
                txtConfirm.Enabled = False
                MsgBox("旧密码不正确！！！", vbCritical)
            End If
        End If

    End Sub

    Private Sub txtOldPwd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOldPwd.TextChanged

    End Sub

    Private Sub txtConfirm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtConfirm.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmdOK.Select()
        End If
    End Sub

    Private Sub txtPwd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPwd.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Check mode hides the confirm panel, so Enter submits at once.
            If panConfirm.Visible = False Then
                cmdOK_Click(sender, e)
                Exit Sub
            End If

            ' Otherwise focus goes to the confirm box when it can be used, and to OK when it
            ' cannot.
            If txtPwd.Text = txtConfirm.Text Then
                cmdOK.Select()
            ElseIf panConfirm.Visible = True AndAlso txtConfirm.Enabled = True Then
                txtConfirm.Select()
            Else
                cmdOK.Select()
            End If
        End If
    End Sub
End Class
End Namespace
