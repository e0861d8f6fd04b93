''' <summary>
''' 报表页的按钮条：查询、导出Excel、打印。按钮序号从1开始，由ClickButton事件交给报表窗体。
''' </summary>
Public Class CtlPrintButtons
    Inherits UserControl

    Public Event ClickButton(ByVal sender As Object, ByVal nButtonIndex As Integer)

    Public Sub New()
        Dim oPanel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .WrapContents = False}
        Dim sTexts() As String = {"查询", "导出Excel", "打印"}
        For i As Integer = 0 To sTexts.Length - 1
            Dim btn As New Button With {.Text = sTexts(i), .Tag = i + 1, .AutoSize = True}
            AddHandler btn.Click, AddressOf OnButtonClick
            oPanel.Controls.Add(btn)
        Next
        Controls.Add(oPanel)
    End Sub

    Private Sub OnButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent ClickButton(Me, CInt(CType(sender, Button).Tag))
    End Sub
End Class
