Imports beldeLio

''' <summary>Grid calls the main program's reports make after filling a grid.</summary>
Public Class MainProgramGridTests
    <Fact>
    Public Sub MergeColumnsAutomaticallyKeepsRunsInsideThoseOfEarlierColumns()
        Dim g As New NetGrid With {.Size = New Size(400, 200)}
        g.ColumnsCount = 2
        g.Columns(0).Name = "ProductCode"
        g.Columns(1).Name = "YearID"
        Dim rows(,) As String = {{"P1", "2024"}, {"P1", "2024"}, {"P2", "2024"}, {"P2", "2025"}}
        For i As Integer = 0 To 3
            g.Rows.Add()
            g.Cells(i, 0).Text = rows(i, 0)
            g.Cells(i, 1).Text = rows(i, 1)
        Next
        g.MergeColumnsAutomatically("ProductCode,YearID")
        Assert.True(g.Cells.CellIsMerged(1, 0))
        Assert.True(g.Cells.CellIsMerged(1, 1))
        Assert.Equal("P2", g.Cells(3, 0).GetMergedStartCell().Text)
        Assert.False(g.Cells.CellIsMerged(2, 1))             ' 2024 of P2 is not joined to P1's
    End Sub

    <Fact>
    Public Sub ExpandPointedColumnWidthFillsTheGrid()
        Dim g As New NetGrid With {.Size = New Size(400, 200)}
        g.ColumnsCount = 3
        g.Columns(1).Name = "ProductName"
        g.Columns(0).Width = 60 : g.Columns(1).Width = 60 : g.Columns(2).Width = 60
        g.ExpandPointedColumnWidth("ProductName")
        Assert.True(g.Columns(1).Width > 150)
        Dim nWidth As Integer = g.Columns(1).Width
        g.Columns(0).Width = 300
        g.ExpandPointedColumnWidth("ProductName")
        Assert.Equal(nWidth, g.Columns(1).Width)              ' never narrowed
    End Sub
End Class
