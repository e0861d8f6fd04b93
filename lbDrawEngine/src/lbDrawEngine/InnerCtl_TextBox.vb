' Edits a shape's text alignment, font and fore colour through two combo boxes, a sample text box
' and a colour swatch. The constructor fills the combos, and UpdateData maps between them and the
' shape's style: bTrue loads the controls, False writes them back. The font and colour buttons
' change only the controls until the next write-back.
Namespace lbDrawEngine
Friend Class InnerCtl_TextBox

#Region "外部接口"

    Public Sub UpdateData(ByVal oShape As dorteVel.Shapes.RptShapeBase, ByVal bTrue As Boolean)
        With oShape
            If bTrue Then
                ' Indexes 0, 1 and 2 match the Top, Center and Bottom items added in New, and any
                ' other vertical value shows as Top.
                Select Case .Style.Alignment.Vertical
                    Case Enums.VerticalAlignment.Center
                        cboVAlign.SelectedIndex = 1
                    Case Enums.VerticalAlignment.Bottom
                        cboVAlign.SelectedIndex = 2
                    Case Else
                        cboVAlign.SelectedIndex = 0
                End Select

                Select Case .Style.Alignment.Horizontal
                    Case Enums.HorizontalAlignment.Center
                        cboHAlign.SelectedIndex = 1
                    Case Enums.HorizontalAlignment.Right
                        cboHAlign.SelectedIndex = 2
                    Case Else
                        cboHAlign.SelectedIndex = 0
                End Select
                ' Zoom is set to 1 on the shape's own style before the sample font is built.
                .Style.Font.Zoom = 1
                Me.txtFont.Font = .Root.GdiManager().GetFont(.Style.Font)
                Me.txtFont.Text = "For Example"
                Me.txtForeColor.BackColor = .Style.ForeColor
            Else
                ' Subtracting 1 makes Center 0 and Bottom 1, so Top (index 0) gives -1 and no
                ' selection (-1) gives -2, and both fall through to Top.
                Select Case (cboVAlign.SelectedIndex - 1)
                    Case 0
                        .Style.Alignment.Vertical = Enums.VerticalAlignment.Center
                    Case 1
                        .Style.Alignment.Vertical = Enums.VerticalAlignment.Bottom
                    Case Else
                        .Style.Alignment.Vertical = Enums.VerticalAlignment.Top
                End Select

                ' With the same shift, Left or no selection becomes Left.
                Select Case (cboHAlign.SelectedIndex - 1)
                    Case 0
                        .Style.Alignment.Horizontal = Enums.HorizontalAlignment.Center
                    Case 1
                        .Style.Alignment.Horizontal = Enums.HorizontalAlignment.Right
                    Case Else
                        .Style.Alignment.Horizontal = Enums.HorizontalAlignment.Left
                End Select

                ' The font picked in the dialog reaches the shape only here, copied from the
                ' sample box.
                .Style.Font.CopyFrom(Me.txtFont.Font)
                .Style.ForeColor = Me.txtForeColor.BackColor
            End If
        End With
    End Sub

    Public Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()


        ' This order must match the index mapping in UpdateData.
        With Me.cboVAlign.Items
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
        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

#End Region

    Private Sub cmdFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFont.Click
        ' The dialog starts from the sample's current font, and Cancel leaves the sample
        ' unchanged.
        Me.FontDialog1.Font = txtFont.Font
        If Me.FontDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtFont.Font = Me.FontDialog1.Font
        End If
    End Sub

    Private Sub cmdForeColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdForeColor.Click
        Me.ColorDialog1.Color = Me.txtForeColor.BackColor
        If Me.ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtForeColor.BackColor = Me.ColorDialog1.Color
        End If
    End Sub
End Class
End Namespace
