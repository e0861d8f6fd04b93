Namespace lbnDevices.WinVideo
''' <summary>
''' 摄像头拍照：抓取当前画面存到临时位图文件，确定时另存为JPG照片文件。
''' </summary>
Public Class frmGrapImage
    Inherits System.Windows.Forms.Form
    Private wcam As webcam = Nothing
    Private ReadOnly m_TmpFileName As String
    Private ReadOnly m_PhotoFileName As String
    Private ReadOnly panel1 As New Panel With {.Dock = DockStyle.Fill}
    Private WithEvents btnGrab As New Button With {.Text = "拍照"}
    Private WithEvents btnOK As New Button With {.Text = "确定", .Enabled = False}

    Public Sub New(ByVal sTmpFileName As String, ByVal sPhotoFileName As String)
        m_TmpFileName = sTmpFileName
        m_PhotoFileName = sPhotoFileName
        Text = "拍照"
        Dim btnCancel As New Button With {.Text = "取消", .DialogResult = DialogResult.Cancel}
        Dim oButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 32}
        oButtons.Controls.AddRange(New Control() {btnGrab, btnOK, btnCancel})
        Controls.Add(panel1)
        Controls.Add(oButtons)
        CancelButton = btnCancel
    End Sub

    Private Sub frmGrapImage_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        wcam = New webcam(panel1.Handle, 0, 0, panel1.Width, panel1.Height)
        wcam.Start()
    End Sub

    Private Sub btnGrab_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGrab.Click
        wcam.GrabImagePath = m_TmpFileName
        panel1.BackgroundImage = wcam.GrabImage()
        btnOK.Enabled = True
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        panel1.BackgroundImage.Save(m_PhotoFileName, System.Drawing.Imaging.ImageFormat.Jpeg)
        DialogResult = DialogResult.OK
    End Sub

    Private Sub frmGrapImage_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If wcam IsNot Nothing Then wcam.Stop()
    End Sub
End Class
End Namespace
