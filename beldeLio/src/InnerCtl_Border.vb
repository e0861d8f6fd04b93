' Adapted from 009 lbDrawEngine/InnerCtl_Border.vb (same project code): the border page of the cell
' properties dialog, read and written by ExportedBase.UpdateData.
Friend Class InnerCtl_Border

    Public Sub New()
        InitializeComponent()
        ' Item order is the LineWeight / LineStyle value order.
        cboLineWeight.Items.AddRange(New Object() {"None", "Hairline", "Thin", "Medium", "Thick"})
        cboLineStyle.Items.AddRange(New Object() {"None", "Continous", "Dash", "Dot", "Dash Dot", "Dash Dot Dot", "Slant Dash Dot", "Double"})
    End Sub

    Public Sub UpdateData(ByVal oSelected As lbnCommon.ExportedBase, ByVal bTrue As Boolean)
        oSelected.UpdateData(Me, bTrue)
    End Sub

    ''' <summary>
    ''' bTrue shows eWeight in the list; otherwise eWeight takes the list's choice.
    ''' </summary>
    Friend Sub UpdataData_Weight(ByRef eWeight As elriRel.Border.LineWeight, ByVal bTrue As Boolean)
        If bTrue Then
            cboLineWeight.SelectedIndex = If(eWeight <= 4, CInt(eWeight), 0)
        Else
            eWeight = CType(Math.Max(cboLineWeight.SelectedIndex, 0), elriRel.Border.LineWeight)
        End If
    End Sub

    Friend Sub UpdataData_LineStyle(ByRef eStyle As elriRel.Border.LineStyle, ByVal bTrue As Boolean)
        If bTrue Then
            If eStyle <= 7 Then cboLineStyle.SelectedIndex = eStyle
        Else
            eStyle = CType(Math.Max(cboLineStyle.SelectedIndex, 0), elriRel.Border.LineStyle)
        End If
    End Sub

    Private Sub cmdFillColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFillColor.Click
        Me.ColorDialog1.Color = Me.txtLineColor.BackColor
        If Me.ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.txtLineColor.BackColor = Me.ColorDialog1.Color
        End If
    End Sub
End Class
