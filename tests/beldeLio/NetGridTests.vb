Imports System.Data
Imports beldeLio
Imports beldeLio.lbnCommon

Public Class NetGridTests
    Private Shared Function MemberTable() As DataTable
        Dim dt As New DataTable("Member")
        dt.Columns.Add("Code", GetType(String))
        dt.Columns.Add("Name", GetType(String))
        dt.Columns.Add("Points", GetType(Integer))
        dt.Rows.Add("M003", "Wang", 30)
        dt.Rows.Add("M001", "Li", 10)
        dt.Rows.Add("M002", "Zhao", 20)
        Return dt
    End Function

    Private Shared Function NewGrid(Optional ByVal dt As DataTable = Nothing) As NetGrid
        Dim grd As New NetGrid With {.Size = New Size(400, 200)}
        grd.BeginUpdate()
        grd.SetDataSource(If(dt, MemberTable()))
        grd.EndUpdate(True)
        Return grd
    End Function

    <Fact>
    Public Sub FillFromDataTableAndReadCellsBack()
        Dim grd As NetGrid = NewGrid()
        Assert.Equal(4, grd.Rows.Count) ' the data rows plus the empty row for adding
        Assert.Equal("", grd.Cells(3, 0).Text)
        Assert.Equal(3, grd.Columns.Count)
        Assert.Equal("Code", grd.Columns(0).Name)
        Assert.Equal("Zhao", grd.Cells(2, 1).Text)
        Assert.Equal(20, CInt(grd.Cells(2, "Points").Value))
        Assert.Equal("Li", grd(1, 1))
    End Sub

    <Fact>
    Public Sub GridShowsInAWindowWithItsIcons()
        Dim grd As NetGrid = NewGrid()
        grd.Dock = DockStyle.Fill
        Using frm As New Form With {.Size = New Size(500, 300)}
            frm.Controls.Add(grd)
            frm.Show()
            grd.Sort(2, Enums.NetGridSortMode.Ascending)
            grd.Refresh()
            Application.DoEvents()
            Using bmp As New Bitmap(grd.Width, grd.Height)
                grd.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                ' the body is painted white, the header strip is not
                Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(bmp.Width \ 2, bmp.Height - 30).ToArgb())
            End Using
            Assert.NotNull(ColumnHeaders.SortUpIcon)
            ' a long list scrolls to show a far row
            For i As Integer = 1 To 50
                grd.Rows.Add().Cells(0).Text = "X" & i
            Next
            grd.EnsureRowVisible(45)
            grd.Refresh()
            Application.DoEvents()
            Assert.InRange(grd.Rows.TopRowIndex, 30, 45)
        End Using
    End Sub

    <Fact>
    Public Sub ColumnAddedToABoundGridKeepsItsOwnValue()
        Dim dt As DataTable = MemberTable()
        Dim grd As NetGrid = NewGrid(dt)
        grd.Columns.Add("Note", "Note", 50)
        Assert.Equal("", grd.Cells(0, 3).Text)
        grd.Cells(0, 3).Text = "x"
        Assert.Equal("M003", CStr(dt.Rows(0)("Code")))   ' the table's first field is not written
    End Sub

    <Fact>
    Public Sub UpdateDataSourceWithAnArrayKeepsTheRows()
        Dim grd As NetGrid = NewGrid()
        grd.UpdateDataSource(New String() {"M004"})        ' an array cannot be adapted
        Assert.Equal(4, grd.Rows.Count)
        Assert.Equal("Zhao", grd.Cells(2, 1).Text)
    End Sub
End Class
