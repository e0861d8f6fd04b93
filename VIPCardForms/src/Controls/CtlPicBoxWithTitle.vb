''' <summary>
''' 带标题的图片框：图片上方写出标题(Text)。
''' </summary>
Public Class CtlPicBoxWithTitle
    Inherits PictureBox

    Protected Overrides Sub OnPaint(ByVal pe As PaintEventArgs)
        MyBase.OnPaint(pe)
        If Me.Text <> "" Then TextRenderer.DrawText(pe.Graphics, Me.Text, Me.Font, New Point(2, 2), Me.ForeColor)
    End Sub
End Class
