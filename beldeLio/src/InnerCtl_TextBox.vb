' Sets up text-box options: the constructor fills the vertical and horizontal alignment lists
' after designer setup, the font button keeps its choice on txtFont, and UpdateData passes this
' control to the selected exported object.
Partial Class InnerCtl_TextBox

    Public Sub UpdateData(ByVal oSelected As lbnCommon.ExportedBase, ByVal bTrue As Boolean)

        oSelected.UpdateData(Me, bTrue)

    End Sub
    Public Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        With Me.cboVAlign.Items
            ' Clearing first leaves exactly these three entries, whatever the designer added.
            .Clear()
            .Add("Top")
            .Add("Center")
            .Add("Bottom")
        End With
        With Me.cboHAlign.Items
            .Clear()
            .Add("Left")
            .Add("Center")
            .Add("Right")
        End With
    End Sub
    Private Sub cmdFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFont.Click
        FontDialog1.Font = Me.txtFont.Font
        If FontDialog1.ShowDialog() = DialogResult.OK Then
            Me.txtFont.Font = FontDialog1.Font
        End If
    End Sub

    Private Sub InnerCtl_TextBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
