Imports System.Linq
Imports System.Data
Imports beldeLio
Imports beldeLio.lbnCommon

Public Class NetGridEditTests
    Private WithEvents grd As TestGrid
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
        grd.ClickCell(r, c)
        Assert.Equal({r, c}, {grd.CurrentRowIndex, grd.CurrentColumnIndex})
        Application.DoEvents()
        grd.StartEdit(r, c)
        grd.EditingControl.Control.Text = sText
        grd.CurrentCell = grd.Cells(r + 1, c)
        Application.DoEvents()
        Return grd.CurrentRowIndex = r + 1
    End Function

    ''' <summary>Shows grd in a window, filled from dt: Li (10) and Zhao (20).</summary>
    Private Function ShowGrid(ByVal dt As DataTable) As Form
        dt.Columns.Add("Name", GetType(String))
        dt.Columns.Add("Points", GetType(Integer))
        dt.Rows.Add("Li", 10)
        dt.Rows.Add("Zhao", 20)
        grd = New TestGrid With {.Dock = DockStyle.Fill}
        Dim frm As New Form With {.Size = New Size(400, 200)}
        frm.Controls.Add(grd)
        frm.Show()
        grd.SetDataSource(dt)
        grd.Refresh()
        Application.DoEvents()
        Return frm
    End Function

    <Fact>
    Public Sub EditCellWithValidationAndFormatting()
        Dim dt As New DataTable()
        Using frm As Form = ShowGrid(dt)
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

    <Fact>
    Public Sub ValidatingAnotherCellOfTheRowKeepsTheEditorText()
        Using frm As Form = ShowGrid(New DataTable())
            grd.ClickCell(1, 0)
            Application.DoEvents()
            grd.StartEdit(1, 0)
            grd.EditingControl.Control.Text = "Wang"
            grd.OnCellValidating(New ValidatingCellEventArgs(grd, 1, 1, "30"))
            Assert.Equal(30, CInt(grd.Cells(1, 1).Value))
            Assert.Equal("Wang", grd.EditingControl.GetText())
        End Using
    End Sub
End Class

''' <summary>A NetGrid that takes keys and clicks as a window gives them.</summary>
Friend Class TestGrid
    Inherits NetGrid
    Public Sub PressKey(ByVal k As Keys)
        ProcessCmdKey(New Message(), k)
    End Sub
    Public Sub ClickCell(ByVal r As Integer, ByVal c As Integer)
        Dim rc As Rectangle = Cells(r, c).GetClipRect()
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, rc.X + rc.Width \ 2, rc.Y + rc.Height \ 2, 0)
        OnMouseDown(e)
        OnMouseUp(e)
    End Sub
    Public Sub DragMouse(ByVal p1 As Point, ByVal p2 As Point)
        OnMouseMove(New MouseEventArgs(MouseButtons.None, 0, p1.X, p1.Y, 0))
        OnMouseDown(New MouseEventArgs(MouseButtons.Left, 1, p1.X, p1.Y, 0))
        OnMouseMove(New MouseEventArgs(MouseButtons.Left, 0, p2.X, p2.Y, 0))
        OnMouseUp(New MouseEventArgs(MouseButtons.Left, 1, p2.X, p2.Y, 0))
    End Sub
End Class

Public Class FindMoreTests
    Private WithEvents grd As New TestGrid With {.Dock = DockStyle.Fill}
    Private WithEvents tmr As New Timer With {.Interval = 100}
    Private m_Search As String

    Private Sub grd_CellFindMore(ByVal sender As Object, ByVal e As FindMoreArgs) Handles grd.CellFindMore
        m_Search = e.NewValue
        Dim dt As New DataTable
        dt.Columns.Add("Code")
        dt.Columns.Add("Name")
        dt.Rows.Add("P01", "Tea")
        dt.Rows.Add("P02", "Rice")
        e.DataSource = dt
        tmr.Start()
    End Sub

    ''' <summary>The user double-clicks the second row of the popup.</summary>
    Private Sub tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmr.Tick
        tmr.Stop()
        Dim dlg As Form = Application.OpenForms.Cast(Of Form).Last()
        Dim dlgGrid As NetGrid = CType(dlg.Controls(0), NetGrid)
        Assert.Equal(2, dlgGrid.Rows.Count)
        dlgGrid.CurrentCell = dlgGrid.Cells(1, 0)
        dlgGrid.OnCellDoubleClick(New PositionEventArgs(1, 0))
    End Sub

    <Fact>
    Public Sub FindMorePopupHandsBackTheChosenValue()
        Dim dt As New DataTable
        dt.Columns.Add("Product")
        dt.Rows.Add("")
        Using frm As New Form With {.Size = New Size(400, 200)}
            frm.Controls.Add(grd)
            frm.Show()
            grd.SetDataSource(dt)
            grd.Refresh()
            Application.DoEvents()
            grd.StartEdit(0, 0)
            grd.EditingControl.Control.Text = "?P0"
            grd.PressKey(Keys.Enter)
            Assert.Equal("P0", m_Search)
            Assert.Equal("P02", grd.EditingControl.GetText())
        End Using
    End Sub
End Class

Public Class ResizeTests
    <Fact>
    Public Sub DraggingAHeaderEdgeResizesTheColumn()
        Dim grd As New TestGrid With {.Dock = DockStyle.Fill}
        Using frm As New Form With {.Size = New Size(400, 200)}
            frm.Controls.Add(grd)
            frm.Show()
            grd.ColumnsCount = 3
            grd.Rows.Add()
            grd.Refresh()
            Application.DoEvents()
            Dim rc As Rectangle = grd.Cells(0, 0).GetClipRect()
            Dim nOld As Integer = grd.Columns(0).Width
            grd.DragMouse(New Point(rc.Right, rc.Top - 5), New Point(rc.Right + 40, rc.Top - 5))
            Assert.InRange(grd.Columns(0).Width, nOld + 38, nOld + 42)
        End Using
    End Sub
End Class
