''' <summary>
''' Dialog that asks for one name: the constructor sets the prompt, OK copies the editor's value
''' into EnterName, and callers read it after ShowDialog returns OK.
''' </summary>
Public Class frmGetEnterName

    ''' <summary>
    ''' 保存输入结果。
    ''' </summary>
    Public EnterName As String = ""

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Me.EnterName = CStr(txtEnterName.EditorValue)
        ' 设置 DialogResult 并关闭窗体。
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        ' 设置 DialogResult 并关闭窗体。
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmGetEnterName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Resets the result on each load, so a reused dialog that is then cancelled does not keep
        ' an earlier entry.
        Me.EnterName = ""
    End Sub

    Public Sub New(ByVal sLabelText As String)

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        txtEnterName.LabelText = sLabelText

    End Sub
End Class
