Imports System.Data
Imports beldeLio
Imports beldeLio.lbnCommon

Public Class NetGridEditTests
    Private WithEvents grd As NetGrid
    Private m_Log As New List(Of String)

    Private Sub grd_CellValidating(ByVal sender As Object, ByVal e As ValidatingCellEventArgs) Handles grd.CellValidating
        m_Log.Add("Validating " & e.ColumnName & "=" & CStr(e.NewValue))
        If e.ColumnName = "Points" AndAlso Not IsNumeric(e.NewValue) Then
            e.ErrorMessage = "not a number"
            e.Cancel = True
        End If
    End Sub

    Private Sub grd_CellValidated(ByVal sender As Object, ByVal e As CellEventArgs) Handles grd.CellValidated
        m_Log.Add("Validated " & e.RowIndex & "," & e.ColumnIndex)
    End Sub

    Private Sub grd_CellFormatting(ByVal sender As Object, ByVal e As NetGridCellFormattingArgs) Handles grd.CellFormatting
        If e.Cell.Column.Name = "Points" AndAlso CInt(e.Value) >= 20 Then e.Value = "VIP " & CStr(e.Value)
    End Sub

    ''' <summary>Types sText into the editor of (r, c) and moves to the next row, as a user does.</summary>
    Private Function TypeAndLeave(ByVal r As Integer, ByVal c As Integer, ByVal sText As String) As Boolean
        grd.CurrentCell = grd.Cells(r, c)
        Application.DoEvents()
        grd.StartEdit(r, c)
        grd.EditingControl.Control.Text = sText
        grd.CurrentCell = grd.Cells(r + 1, c)
        Application.DoEvents()
        Return grd.CurrentRowIndex = r + 1
    End Function

    <Fact>
    Public Sub EditCellWithValidationAndFormatting()
        Dim dt As New DataTable()
        dt.Columns.Add("Name", GetType(String))
        dt.Columns.Add("Points", GetType(Integer))
        dt.Rows.Add("Li", 10)
        dt.Rows.Add("Zhao", 20)
        grd = New NetGrid With {.Dock = DockStyle.Fill}
        Using frm As New Form With {.Size = New Size(400, 200)}
            frm.Controls.Add(grd)
            frm.Show()
            grd.SetDataSource(dt)
            grd.Refresh()
            Application.DoEvents()

            Assert.True(TypeAndLeave(0, 1, "15"))
            Assert.Equal(15, CInt(grd.Cells(0, 1).Value))
            Assert.Equal(15, CInt(dt.Rows(0)("Points")))
            Assert.Equal({"Validating Points=15", "Validated 0,1"}, m_Log.ToArray())

            m_Log.Clear()
            Assert.False(TypeAndLeave(0, 1, "abc"))        ' rejected: the focus stays
            Assert.Equal(15, CInt(grd.Cells(0, 1).Value))
            Assert.Equal({"Validating Points=abc"}, m_Log.ToArray())

            Assert.Equal("15", grd(0, 1))
            Assert.Equal("VIP 20", grd(1, 1))
        End Using
    End Sub
End Class
