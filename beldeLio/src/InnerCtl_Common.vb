''' <summary>
''' The common page of the cell properties dialog: the cell text, wrap and merge flags.
''' </summary>
Friend Class InnerCtl_Common
    Inherits System.Windows.Forms.UserControl
    Friend WithEvents txtText As New TextBox With {.Location = New Point(8, 8), .Size = New Size(300, 21)}
    Friend WithEvents chkWrapText As New CheckBox With {.Text = "Wrap text", .Location = New Point(8, 40), .AutoSize = True}
    Friend WithEvents chkMergeCells As New CheckBox With {.Text = "Merge cells", .Location = New Point(8, 64), .AutoSize = True}

    Public Sub New()
        Controls.AddRange(New Control() {txtText, chkWrapText, chkMergeCells})
    End Sub

    Public Sub UpdateData(ByVal oSelected As lbnCommon.ExportedBase, ByVal bTrue As Boolean)
        oSelected.UpdateData(Me, bTrue)
    End Sub
End Class
