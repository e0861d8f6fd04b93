' Shows the introducer tree of members in a grid, with each member's own values, period values and
' team values, and opens member details from a button column. FillGridTreeView loads the records
' (all of them, or those below one member), builds the columns and nests each record under its
' introducer's row. It then sums every node's descendants into team values and writes column
' footers. Each row's Tag holds its record, which the team pass and the footer totals read. The
' constructor subscribes to the grid's button clicks for the report's whole lifetime.
Imports VIPCardLibrary.Sales
Imports beldeLio
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio.Enums
Imports beldeLio.lbnCommon

Namespace Printing

Public Class RptMemberTeamReport
    Private m_MemberTeamTbl As CMemberTeamTbl
    Private m_Grid As NetGrid
    Private m_StartDate As Date
    Private m_EndDate As Date
    ''' <summary>
    ''' Member the tree is rooted at, or 0 for the whole table. The click handler does not open
    ''' details for this member.
    ''' </summary>
    Private m_MemberID As Integer = 0

    Public Sub New(ByVal oMemberTeamTbl As CMemberTeamTbl, ByVal oGrid As NetGrid)
        m_MemberTeamTbl = oMemberTeamTbl
        m_Grid = oGrid
        AddHandler m_Grid.CellButtonClick, AddressOf grd_CellButtonClick
    End Sub

    Private Sub SetDates(ByVal dStartDate As Date, ByVal dEndDate As Date)
        m_StartDate = dStartDate
        m_EndDate = dEndDate
    End Sub

    Private Sub grd_CellButtonClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs)
        If m_Grid.Columns(e.ColumnIndex).Name = "MemberInfo" Then
            Dim grd As NetGrid
            grd = m_Grid
            If grd.RowIsValid(e.RowIndex) Then
                Dim nMemberID As Integer
                nMemberID = grd.Rows(e.RowIndex)("MemberID").Value
                ' Rows without a positive member ID, and the member the tree was filled for, do
                ' not open the info form.
                If nMemberID > 0 AndAlso nMemberID <> m_MemberID Then
                    Dim ofrm As New frmMemberInfo(nMemberID)
                    ofrm.ShowDialog()
                End If
            End If
        End If
    End Sub

    Public Sub FillGridTreeView(ByVal dStartDate As Date, ByVal dEndDate As Date)
        FillGridTreeView(0, dStartDate, dEndDate)
    End Sub

    Public Sub FillGridTreeView(ByVal nMemberID As Integer, ByVal dStartDate As Date, ByVal dEndDate As Date)
        SetDates(dStartDate, dEndDate)
        m_MemberID = nMemberID
        Dim nColumnWidth As Integer
        Dim nButtonColumnWidth As Integer
        Dim nCurRowIndex As Integer
        With m_Grid
            nCurRowIndex = .CurrentRowIndex
            ' The key list is switched on before loading because the tree loop below uses
            ' Rows.ContainsKey on introducer IDs.
            m_MemberTeamTbl.Rows.HasKeyList = True
            If nMemberID > 0 Then
                ' Loads only the members below nMemberID, with the fixed argument 9. Otherwise the
                ' whole table is loaded.
                m_MemberTeamTbl.LoadAllLowerMembers(nMemberID, 9)
            Else
                m_MemberTeamTbl.LoadFromTable()
            End If
            m_MemberTeamTbl.FillPeriodData(m_StartDate, m_EndDate)

            .BeginUpdate()
            .Clear()
            .ExpandLastColumnWidth = True
            .Columns.FrozenCount = 1
            nColumnWidth = .Columns.DefaultColumnWidth
            ' The result is two thirds of the default width, rounded when stored in the Integer.
            ' For example, a default of 90 gives 60. Money columns and the button column use this
            ' narrower width.
            nButtonColumnWidth = .Columns.DefaultColumnWidth * 2 / 3
            Dim oColumn As ExportedColumn
            Dim oTField As TField
            For i As Integer = 0 To m_MemberTeamTbl.Fields.Ubound
                oTField = m_MemberTeamTbl.Fields(i)
                If oTField.ShowInGrid Then
                    oColumn = .Columns.Add(oTField.Name, oTField.Text, nColumnWidth)
                    If oTField.MyDataCategory = MyDataCategory.Money Then
                        oColumn.Width = nButtonColumnWidth
                        oColumn.HorizontalAlignment = HorizontalAlignment.Center
                        oColumn.DataType = beldeLio.Enums.NetGridDataType.DTNumeric
                        oColumn.TextFormat = oTField.TextFormat
                    End If
                    ' Captions containing the team text get a yellow fill and a left-aligned
                    ' header. Other headers follow their column's alignment, except for the first
                    ' field, whose header keeps its default.
                    If InStr(oTField.Text, "团队", CompareMethod.Text) > 0 Then
                        oColumn.FillColor = System.Drawing.Color.LightYellow
                        .ColumnHeaders(oColumn.ColumnIndex).HorizontalAlignment = HorizontalAlignment.Left
                    ElseIf (i > 0) Then
                        .ColumnHeaders(oColumn.ColumnIndex).HorizontalAlignment = oColumn.HorizontalAlignment
                    End If
                End If
            Next
            For i As Integer = 0 To m_MemberTeamTbl.Fields.Ubound
                oTField = m_MemberTeamTbl.Fields(i)
                If Not oTField.ShowInGrid Then '将不需要显示的在正式显示的其后面放
                    .Columns.Add(oTField.Name, oTField.Text, nColumnWidth / 2).Visible = False
                End If
            Next
            oColumn = .Columns.Add("MemberInfo", "会员信息", nButtonColumnWidth)
            oColumn.ColumnType = NetGridColumnType.ButtonAndText
            oColumn.ButtonText = "会员信息"
            ' The first column stays frozen on the left, and the member info button column added
            ' last stays pinned on the right.
            .Columns.RightFrozenCount = 1
            Dim oMemberTeamRecord, oCurMemberTeamRecord As CMemberTeamTbl.CMemberTeamRecord
            Dim oRowTreeNode, oCurRowTreeNode As IRowTreeNode
            For i As Integer = 0 To m_MemberTeamTbl.Rows.Ubound
                oMemberTeamRecord = m_MemberTeamTbl.Rows(i)
                ' A record becomes a child only when its introducer was loaded too; otherwise it
                ' starts a new root. The introducer's grid row is fetched by the ID as a string
                ' key, so this path expects that row to have been added already.
                If oMemberTeamRecord.IntroducerID > 0 AndAlso _
                    m_MemberTeamTbl.Rows.ContainsKey(oMemberTeamRecord.IntroducerID) Then
                    oCurRowTreeNode = .Rows(CStr(oMemberTeamRecord.IntroducerID)).RowTreeNode
                    oRowTreeNode = oCurRowTreeNode.AddChild(oMemberTeamRecord.MemberID, _
                        oMemberTeamRecord.CardNo, 0)
                Else
                    oRowTreeNode = .TreeViewManager.AddRootNode(oMemberTeamRecord.MemberID, _
                        oMemberTeamRecord.CardNo, 0)
                End If
                ' The Tag link is what OnCalcTreeNodeTeam and AddToTotal later read back.
                oRowTreeNode.RefRow.Tag = oMemberTeamRecord
                OnUpdateGridRow(oMemberTeamRecord, oRowTreeNode.RefRow)
            Next

            Dim oChildren As List(Of IRowTreeNode)
            oColumn = .Columns("StoredValueAmount")
            ' Auto-sizes every column between the first one and StoredValueAmount. The first
            ' column then gets a fixed width of 200.
            For i As Integer = 1 To oColumn.ColumnIndex - 1
                .AutoResizeColumn(i)
            Next
            .Columns(0).Width = 200
            .Columns(0).FillColor = Color.LightYellow
            ' This fresh record serves only as the accumulator for the footer totals.
            Dim oTotalMemberTeamRecord As CMemberTeamTbl.CMemberTeamRecord = _
               CType(m_MemberTeamTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsModified), CMemberTeamTbl.CMemberTeamRecord)
            ' Team values are computed only after the whole tree exists, so that AllLvlsChildren
            ' sees every descendant.
            For i As Integer = 0 To .Rows.UBound
                Dim oGridRow As ExportedRow
                oGridRow = .Rows(i)
                If oGridRow.HasTreeNode Then
                    oCurRowTreeNode = oGridRow.RowTreeNode
                    If oCurRowTreeNode.HasChild Then
                        oChildren = oCurRowTreeNode.AllLvlsChildren
                    Else
                        oChildren = Nothing
                    End If
                    OnCalcTreeNodeTeam(oGridRow, oCurRowTreeNode, oChildren)
                End If
                ' The footers sum each member's own values, not team values, so a member under
                ' several levels of introducers is still counted once.
                AddToTotal(oTotalMemberTeamRecord, oGridRow.Tag)
            Next

            .ColumnFooters.Visible = True
            .ColumnFooters.Text("CardNo") = "汇总："
            ' Amounts are rounded to one decimal and score quantities to whole numbers.
            .ColumnFooters.Text("StoredValueAmount") = Math.Round(oTotalMemberTeamRecord.StoredValueAmount, 1)
            .ColumnFooters.Text("StoredScoreQty") = Math.Round(oTotalMemberTeamRecord.StoredScoreQty, 0)
            .ColumnFooters.Text("AccTotalScoreQty") = Math.Round(oTotalMemberTeamRecord.AccTotalScoreQty, 0)

            .ColumnFooters.Text("PeriodStoredValueAmount") = Math.Round(oTotalMemberTeamRecord.PeriodStoredValueAmount, 1)
            .ColumnFooters.Text("PeriodStoredScoreQty") = Math.Round(oTotalMemberTeamRecord.PeriodStoredScoreQty, 0)

            ' When the tree is rooted at one member, its first row is expanded to show the team.
            If nMemberID > 0 AndAlso _
                        .Rows.Count > 0 Then
                .Rows(0).RowTreeNode.Expand()
            End If
            ' The previous current row index is scrolled back into view if it still exists after
            ' the refill. Index 0 is left alone.
            If (nCurRowIndex > 0) AndAlso .RowIsValid(nCurRowIndex) Then
                .Rows(nCurRowIndex).RowTreeNode.EnsureVisible() '确保某一个节点是可以看见的，让它滚到那里
            End If
            .EndUpdate(True)
        End With
    End Sub

    ''' <summary>
    ''' Adds the record's own and period amounts to the running total. Team values are not summed
    ''' here.
    ''' </summary>
    Public Sub AddToTotal(ByVal oTotalRecorrd As CMemberTeamTbl.CMemberTeamRecord, ByVal oMemberTeamRecord As CMemberTeamTbl.CMemberTeamRecord)
        With oMemberTeamRecord
            oTotalRecorrd.StoredValueAmount += .StoredValueAmount
            oTotalRecorrd.StoredScoreQty += .StoredScoreQty
            oTotalRecorrd.AccTotalScoreQty += .AccTotalScoreQty
            oTotalRecorrd.PeriodStoredValueAmount += .PeriodStoredValueAmount
            oTotalRecorrd.PeriodStoredScoreQty += .PeriodStoredScoreQty
        End With
    End Sub

    Private Sub OnCalcTreeNodeTeam(ByVal oGridRow As ExportedRow, ByVal oRowTreeNode As IRowTreeNode, ByVal oChildren As List(Of IRowTreeNode))
        '计算所计算会员包含子女在内的所有会员总的价值
        Dim oTeamMemberTeamRecord As CMemberTeamTbl.CMemberTeamRecord
        Dim oChildRowTreeNode As IRowTreeNode
        Dim oCurMemberTeamRecord As CMemberTeamTbl.CMemberTeamRecord

        '当前会员加子女会员后的相关价值汇总
        oTeamMemberTeamRecord = CType(oGridRow.Tag, CMemberTeamTbl.CMemberTeamRecord)
        ' The team values are reset and then seeded with the member's own values, so refilling the
        ' grid does not keep adding to old totals.
        oTeamMemberTeamRecord.EmptyTeamValues()
        oTeamMemberTeamRecord.IncreaseTeamValues(oTeamMemberTeamRecord)
        ' AllLvlsChildren already spans every level, so no recursion is needed. With children
        ' A→B→C, A's team is A+B+C, B's is B+C and C's is C alone.
        If Not oChildren Is Nothing Then
            For Each oChildRowTreeNode In oChildren
                oCurMemberTeamRecord = CType(oChildRowTreeNode.RefRow.Tag, CMemberTeamTbl.CMemberTeamRecord)
                oTeamMemberTeamRecord.IncreaseTeamValues(oCurMemberTeamRecord)
            Next
        End If
        OnUpdateGridRowTeam(oTeamMemberTeamRecord, oGridRow)
    End Sub

    ''' <summary>
    ''' Used when a row is first created, before the team sums exist. It writes every record value,
    ''' then the team and period columns.
    ''' </summary>
    Private Sub OnUpdateGridRow(ByVal oRecord As CMemberTeamTbl.CMemberTeamRecord, ByVal oGrdRow As ExportedRow)
        oRecord.SetValuesToGridRow(oGrdRow)
        oGrdRow("TeamStoredValueAmount").Value = oRecord.TeamStoredValueAmount
        oGrdRow("TeamStoredScoreQty").Value = oRecord.TeamStoredScoreQty
        oGrdRow("TeamAccTotalScoreQty").Value = oRecord.TeamAccTotalScoreQty

        oGrdRow("PeriodStoredValueAmount").Value = oRecord.PeriodStoredValueAmount
        oGrdRow("PeriodStoredScoreQty").Value = oRecord.PeriodStoredScoreQty

        oGrdRow("TeamPdStoredValueAmount").Value = oRecord.TeamPdStoredValueAmount
        oGrdRow("TeamPdStoredScoreQty").Value = oRecord.TeamPdStoredScoreQty
    End Sub

    ''' <summary>
    ''' Rewrites only the team and period cells after OnCalcTreeNodeTeam has recomputed them.
    ''' </summary>
    Private Sub OnUpdateGridRowTeam(ByVal oRecord As CMemberTeamTbl.CMemberTeamRecord, ByVal oGrdRow As ExportedRow)
        oGrdRow("TeamStoredValueAmount").Value = oRecord.TeamStoredValueAmount
        oGrdRow("TeamStoredScoreQty").Value = oRecord.TeamStoredScoreQty
        oGrdRow("TeamAccTotalScoreQty").Value = oRecord.TeamAccTotalScoreQty

        oGrdRow("PeriodStoredValueAmount").Value = oRecord.PeriodStoredValueAmount
        oGrdRow("PeriodStoredScoreQty").Value = oRecord.PeriodStoredScoreQty

        oGrdRow("TeamPdStoredValueAmount").Value = oRecord.TeamPdStoredValueAmount
        oGrdRow("TeamPdStoredScoreQty").Value = oRecord.TeamPdStoredScoreQty
    End Sub
End Class

End Namespace
