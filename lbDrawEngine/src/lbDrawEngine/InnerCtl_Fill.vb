' Moves a shape's interior fill between the shape and the panel's controls (two option buttons and
' a colour swatch): UpdateData with bTrue loads the controls from the shape, and with False writes
' them back.
Namespace lbDrawEngine
Friend Class InnerCtl_Fill
    Public Sub UpdateData(ByVal oShape As dorteVel.Shapes.RptShapeBase, ByVal bTrue As Boolean)
        With oShape
            If bTrue Then
                fillOPt1.Checked = (.Style.Interior.Pattern = elriRel.Interior.PatternStyle.None)
                ' Any pattern other than None selects the second option.
                fillOPt2.Checked = (.Style.Interior.Pattern <> elriRel.Interior.PatternStyle.None)
                txtFillColor.BackColor = .Style.Interior.Color
            Else
                If fillOPt1.Checked Then
                    .Style.Interior.Pattern = elriRel.Interior.PatternStyle.None
                Else
                    ' Every non-None choice is saved as Solid, so a shape loaded with some other
                    ' pattern comes back as Solid.
                    .Style.Interior.Pattern = elriRel.Interior.PatternStyle.Solid
                End If
                .Style.Interior.Color = txtFillColor.BackColor
            End If
        End With
    End Sub

    Private Sub cmdFillColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFillColor.Click
        ' The dialog opens on the swatch's colour, and only OK changes the swatch, which reaches
        ' the shape on the next write-back.
        ColorDialog1.Color = txtFillColor.BackColor
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtFillColor.BackColor = ColorDialog1.Color
        End If
    End Sub
End Class
End Namespace
