Imports System.Data
Imports System.IO
Imports beldeLio
Imports beldeLio.lbnCommon
Imports beldeLio.lbnDB

Public Class NetGridJobTests
    Private WithEvents grd As NetGrid
    Private m_Log As New List(Of String)

    Private Sub grd_RowEvents(ByVal sender As Object, ByVal e As RowAfterArgs) Handles grd.AfterRowAdd, grd.AfterRowEnter, grd.AfterRowLeave, grd.AfterRowRemove
        m_Log.Add(e.GetType().Name & " " & e.RowIndex)
    End Sub

    Private Sub grd_BeforeRowLeave(ByVal sender As Object, ByVal e As RowBeforeLeaveArgs) Handles grd.BeforeRowLeave
        m_Log.Add("BeforeLeave " & e.RowIndex)
        If grd.Cells(e.RowIndex, 0).Text = "locked" Then e.Cancel = True
    End Sub

    Private Sub grd_BeforeRowRemove(ByVal sender As Object, ByVal e As RowBeforeArgs) Handles grd.BeforeRowRemove
        m_Log.Add("BeforeRemove " & e.RowIndex)
    End Sub

    Private Shared Function NewGrid() As NetGrid
        Dim g As New NetGrid With {.Size = New Size(400, 200)}
        g.ColumnsCount = 2
        g.Columns(0).Name = "Name"
        g.Columns(1).Name = "Points"
        Return g
    End Function

    <Fact>
    Public Sub RowAddRemoveEnterLeaveEventsInOrder()
        grd = NewGrid()
        grd.AllowUserToDeleteRows = True
        grd.Rows.Add()
        grd.Rows.Add()
        grd.Cells(1, 0).Text = "locked"
        grd.CurrentRowIndex = 1
        m_Log.Clear()
        grd.CurrentRowIndex = 0                      ' refused by BeforeRowLeave
        Assert.Equal(1, grd.CurrentRowIndex)
        grd.Cells(1, 0).Text = "free"
        grd.CurrentRowIndex = 0
        Assert.Equal({"BeforeLeave 1", "BeforeLeave 1", "RowAfterArgs 1", "RowAfterArgs 0"}, m_Log.ToArray())
        m_Log.Clear()
        grd.Rows.Add()
        Assert.True(grd.Rows.Remove(0))
        Assert.Equal(2, grd.Rows.Count)
        Assert.Equal("free", grd.Cells(0, 0).Text)
        Assert.Equal("RowAfterArgs 2", m_Log(0))
        Assert.Equal("BeforeRemove 0", m_Log(1))
        Assert.Equal("RowAfterArgs 0", m_Log(2))
    End Sub

    <Fact>
    Public Sub SortAndMerge()
        Dim g As NetGrid = NewGrid()
        Dim vals() As Integer = {30, 10, 20}
        For i As Integer = 0 To 2
            g.Rows.Add()
            g.Cells(i, 0).Text = "R" & vals(i)
            g.Cells(i, 1).Value = vals(i)
        Next
        g.Columns(1).DataType = Enums.NetGridDataType.DTNumeric
        g.Sort(1, Enums.NetGridSortMode.Descending)
        Assert.Equal({"R30", "R20", "R10"}, {g.Cells(0, 0).Text, g.Cells(1, 0).Text, g.Cells(2, 0).Text})
        g.Sort("Points", Enums.NetGridSortMode.Ascending)
        Assert.Equal("R10", g.Cells(0, 0).Text)
        Assert.Equal(0, g.SortedColumnIndex + 1 - 2)

        g.Cells.Merge(0, 0, 2, 1)
        Assert.True(g.Cells.CellIsMerged(1, 0))
        Assert.False(g.Cells.CellIsMerged(2, 0))
        Assert.Equal("R10", g.Cells(1, 0).GetMergedStartCell().Text)
    End Sub

    <Fact>
    Public Sub TreeRowsExpandAndCollapse()
        Dim g As New NetGrid With {.Size = New Size(400, 200)}
        Dim oRoot As IRowTreeNode = g.AddRootNode("root", 0)
        Dim oChild As IRowTreeNode = oRoot.AddChild("child", 0)
        oChild.AddChild("grandchild", 0)
        Assert.Equal(3, g.Rows.Count)
        Assert.Equal(1, oRoot.GetChildCount())
        Assert.Equal(1, CInt(oChild.NodeLevel))
        Assert.Same(oRoot, oChild.Parent)
        oRoot.Collapse(False)
        Assert.False(g.Rows(1).Visible)
        oRoot.ExpandAll()
        Assert.True(g.Rows(2).Visible)
        Assert.Equal("grandchild", g.Cells(2, 0).Text)
    End Sub

    <Fact>
    Public Sub RemovingARowKeepsAdjacentMergedRanges()
        Dim g As NetGrid = NewGrid()
        g.AllowUserToDeleteRows = True
        For i As Integer = 0 To 11
            g.Rows.Add()
        Next
        g.Cells.Merge(9, 0, 1, 2)
        g.Cells.Merge(10, 0, 1, 2)
        Assert.True(g.Rows.Remove(5))
        Assert.True(g.Cells.CellIsMerged(8, 1))
        Assert.True(g.Cells.CellIsMerged(9, 1))
    End Sub

    <Fact>
    Public Sub AddChildGoesBelowTheLastChildsOwnRows()
        Dim g As New NetGrid With {.Size = New Size(400, 200)}
        Dim oRoot As IRowTreeNode = g.AddRootNode("root", 0)
        oRoot.AddChild("A", 0).AddChild("A1", 0)
        oRoot.AddChild("B", 0)
        Assert.Equal("A1", g.Cells(2, 0).Text)
        Assert.Equal("B", g.Cells(3, 0).Text)
    End Sub

    <Fact>
    Public Sub SaveAndLoadGridLayout()
        Dim g As NetGrid = NewGrid()
        g.GridID = "grdMember"
        g.ExpandLastColumnWidth = True
        g.Columns(1).Width = 123
        g.Columns(1).Text = "积分"
        g.Rows.Add()
        g.Cells(0, 0).Text = "Li"
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "p005_layout.grd")
        g.SaveToFile(sFile, Enums.NetGridSaveOption.SaveFormatOnly)

        Dim g2 As New NetGrid With {.Size = New Size(400, 200)}
        g2.LoadFromFile(sFile, Enums.NetGridLoadOption.LoadFormatOnly)
        Assert.Equal("grdMember", g2.GridID)
        Assert.True(g2.ExpandLastColumnWidth)
        Assert.Equal(2, g2.Columns.Count)
        Assert.Equal("Points", g2.Columns(1).Name)
        Assert.Equal(123, g2.Columns(1).Width)
        Assert.Equal("积分", g2.Columns(1).Text)
        File.Delete(sFile)
    End Sub

    <Fact>
    Public Sub FormatOnlySaveOverAFullSaveLeavesNoOldBytes()
        Dim g As NetGrid = NewGrid()
        g.GridID = "grdMember"
        g.Rows.Add()
        g.Cells(0, 0).Text = "Li"
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "p005_over.grd")
        Dim sFresh As String = Path.Combine(Path.GetTempPath(), "p005_fresh.grd")
        File.Delete(sFresh)
        g.SaveToFile(sFile)
        g.SaveToFile(sFile, Enums.NetGridSaveOption.SaveFormatOnly)
        g.SaveToFile(sFresh, Enums.NetGridSaveOption.SaveFormatOnly)
        Assert.Equal(File.ReadAllBytes(sFresh), File.ReadAllBytes(sFile))
        File.Delete(sFile)
        File.Delete(sFresh)
    End Sub

    <Fact>
    Public Sub AllRowsHeightSetsEveryRow()
        Dim g As NetGrid = NewGrid()
        g.Rows.Add()
        g.Rows.Add()
        g.Rows.All.Height = 40
        Assert.Equal(40, g.Rows(0).Height)
        Assert.Equal(40, g.Rows(1).Height)
    End Sub

    <Fact>
    Public Sub SetProgramLogonWritesTheConnectInfo()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "p005_conn.dat")
        Dim oConn As New CConnectInfo With {.ServerName = "old", .UserID = "sa", .FileName = sFile}
        Using frm As New lbfrmSetProgramLogon
            frm.Init(oConn)
            Dim Ctl = Function(sName As String) frm.Controls.Find(sName, True)(0)
            Assert.Equal("old", Ctl("txtServer").Text)
            Ctl("txtServer").Text = "127.0.0.1"
            Ctl("txtInitDatabase").Text = "vip"
            frm.Show()
            CType(Ctl("OK_Button"), Button).PerformClick()
            Assert.Equal(DialogResult.OK, frm.DialogResult)
        End Using
        Assert.Equal("127.0.0.1", oConn.ServerName)
        Dim oRead As New CConnectInfo
        oRead.ReadFile(sFile)
        Assert.Equal("127.0.0.1", oRead.ServerName)
        Assert.Equal("sa", oRead.UserID)
        Assert.Equal("vip", oRead.InitDatabase)
        File.Delete(sFile)
    End Sub

    <Fact>
    Public Sub DynamicSqlTakesTheCurrentRowValues()
        Dim g As NetGrid = NewGrid()
        g.Columns(0).Name = "Code"
        g.Columns(1).Name = "Name"
        g.Rows.Add()
        g.Cells(0, 0).Text = "M'01"
        g.Cells(0, 1).Text = "Li"
        g.CurrentCell = g.Cells(0, 0)
        Assert.Equal("select * from Member where Code = 'M''01' and Name like 'Li%'", _
            Triggers.TriggerDynamicSql.gGetlDynamicSql(g, "select * from Member where Code = @Code and Name like '@Name%'"))
    End Sub

    <Fact>
    Public Sub DynamicSqlKeepsQuotesAndDollarSignsOfValues()
        Dim g As NetGrid = NewGrid()
        g.Columns(0).Name = "Code"
        g.Columns(1).Name = "Name"
        g.Rows.Add()
        g.Cells(0, 0).Text = "M$$01"
        g.Cells(0, 1).Text = "O'Brien"
        g.CurrentCell = g.Cells(0, 0)
        Assert.Equal("select * from Member where Code = 'M$$01' and Name like 'O''Brien%'", _
            Triggers.TriggerDynamicSql.gGetlDynamicSql(g, "select * from Member where Code = @Code and Name like '@Name%'"))
    End Sub

    <Fact>
    Public Sub EmptyCellsGiveNullInSql()
        Dim g As NetGrid = NewGrid()
        g.Columns(1).DataType = Enums.NetGridDataType.DTDateTime
        g.Rows.Add()
        g.CurrentCell = g.Cells(0, 0)
        Assert.Equal("NULL", g.Cells(0, 1).LikeValue())
        Assert.Equal("select * from Member where Points = NULL and Name like '%'", _
            Triggers.TriggerDynamicSql.gGetlDynamicSql(g, "select * from Member where Points = @Points and Name like '@Name%'"))
    End Sub

    <Fact>
    Public Sub CellTextThatIsNoNumberOrDateIsQuotedInSql()
        Dim g As NetGrid = NewGrid()
        g.DatabaseEngine = Enums.NetGridDBEngine.Access
        g.Columns(0).DataType = Enums.NetGridDataType.DTDateTime
        g.Columns(1).DataType = Enums.NetGridDataType.DTNumeric
        g.Rows.Add()
        g.Cells(0, 0).Text = "12a"
        g.Cells(0, 1).Text = "12a"
        Assert.Equal("'12a'", g.Cells(0, 0).AddC())
        Assert.Equal("'12a'", g.Cells(0, 1).AddC())
        Assert.Equal("'12a'", g.Cells(0, 0).AddNC())
        Assert.Equal("'12a'", g.Cells(0, 1).AddNC())
        Assert.Equal("'12a'", g.Cells(0, 0).LikeValue())
    End Sub

    <Fact>
    Public Sub NumericLikeValueTakesTheGivenValue()
        Dim g As NetGrid = NewGrid()
        g.Columns(1).DataType = Enums.NetGridDataType.DTNumeric
        g.Rows.Add()
        g.Cells(0, 1).Text = "5"
        Assert.Equal("'12%'", g.Cells(0, 1).LikeValue("12"))
    End Sub
End Class
