' A border-settings panel that fills two drop-down lists with weight and style names and maps
' between list positions and a shape's left border. UpdateData runs in both directions: with bTrue
' it loads the border's weight, style and color into the controls; otherwise it writes the
' controls back to the left border and copies that border to the top, right and bottom sides. The
' chosen color is kept as the BackColor of a text box, which the color button's dialog reads and
' sets.
Namespace lbDrawEngine
Friend Class InnerCtl_Border

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click

    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        With cboLineWeight.Items

            .Clear()
            .Add("None")
            .Add("Hairline")
            .Add("Thin")
            .Add("Medium")
            .Add("Thick")
        End With

        With cboLineStyle.Items
            .Clear()

            .Add("None")
            .Add("Continous")
            .Add("Dash")
            .Add("Dot")
            .Add("Dash Dot")
            .Add("Dash Dot Dot")
            .Add("Slant Dash Dot")
            .Add("Double")
        End With
    End Sub
    Sub UpdateData( _
                    ByVal oShape As dorteVel.Shapes.RptShapeBase, _
                    ByVal bTrue As Boolean)
        With oShape.Style.LeftBorder

            If bTrue Then
                ' Weights 0 to 4 select the same list position; any other value falls back to
                ' position 0, "None".
                Select Case .Weight
                    Case 0
                        Me.cboLineWeight.SelectedIndex = 0
                    Case 1
                        Me.cboLineWeight.SelectedIndex = 1
                    Case 2
                        Me.cboLineWeight.SelectedIndex = 2
                    Case 3
                        Me.cboLineWeight.SelectedIndex = 3
                    Case 4
                        Me.cboLineWeight.SelectedIndex = 4
                    Case Else
                        Me.cboLineWeight.SelectedIndex = 0
                End Select

                ' This Select has no Case Else, so a style outside 0 to 7 leaves whatever item was
                ' already selected.
                Select Case .Style
                    Case 0
                        Me.cboLineStyle.SelectedIndex = 0
                    Case 1
                        Me.cboLineStyle.SelectedIndex = 1
                    Case 2
                        Me.cboLineStyle.SelectedIndex = 2
                    Case 3
                        Me.cboLineStyle.SelectedIndex = 3
                    Case 4
                        Me.cboLineStyle.SelectedIndex = 4
                    Case 5
                        Me.cboLineStyle.SelectedIndex = 5
                    Case 6
                        Me.cboLineStyle.SelectedIndex = 6
                    Case 7
                        Me.cboLineStyle.SelectedIndex = 7
                End Select

                Me.txtLineColor.BackColor = .Color

            Else
                ' When nothing is selected, SelectedIndex is -1, so Case Else stores
                ' LineWeight.None; the style block below does the same with LineStyle.None.
                Select Case Me.cboLineWeight.SelectedIndex
                    Case 0
                        .Weight = elriRel.Border.LineWeight.None
                    Case 1
                        .Weight = elriRel.Border.LineWeight.Hairline
                    Case 2
                        .Weight = elriRel.Border.LineWeight.Thin
                    Case 3
                        .Weight = elriRel.Border.LineWeight.Medium
                    Case 4
                        .Weight = elriRel.Border.LineWeight.Thick
                    Case Else
                        .Weight = elriRel.Border.LineWeight.None
                End Select

                Select Case Me.cboLineStyle.SelectedIndex
                    Case 0
                        .Style = elriRel.Border.LineStyle.None
                    Case 1
                        .Style = elriRel.Border.LineStyle.Continuous
                    Case 2
                        .Style = elriRel.Border.LineStyle.Dash
                    Case 3
                        .Style = elriRel.Border.LineStyle.Dot
                    Case 4
                        .Style = elriRel.Border.LineStyle.DashDot
                    Case 5
                        .Style = elriRel.Border.LineStyle.DashDotDot
                    Case 6
                        .Style = elriRel.Border.LineStyle.SlantDashDot
                    Case 7
                        .Style = elriRel.Border.LineStyle.Double
                    Case Else
                        .Style = elriRel.Border.LineStyle.None
                End Select
                .Color = Me.txtLineColor.BackColor

                ' Only the left border is read when loading, so copying it to the other three
                ' sides keeps every side equal to what the panel shows.
                oShape.Style.TopBorder.CopyFrom(oShape.Style.LeftBorder)
                oShape.Style.RightBorder.CopyFrom(oShape.Style.LeftBorder)
                oShape.Style.BottomBorder.CopyFrom(oShape.Style.LeftBorder)
            End If
        End With
    End Sub

    Private Sub cmdFillColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFillColor.Click
        ' Opening the dialog on the current color means cancelling leaves the text box color
        ' unchanged, since it is only overwritten on OK.
        Me.ColorDialog1.Color = Me.txtLineColor.BackColor

        If Me.ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.txtLineColor.BackColor = Me.ColorDialog1.Color
        End If

    End Sub
End Class
End Namespace
