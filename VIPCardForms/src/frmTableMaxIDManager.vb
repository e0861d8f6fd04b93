''' <summary>
''' Shows ID generator records in a grid, adds each record's actual maximum ID and a button column,
''' and lets the user set a record's stored MaxID to that actual value. LoadGrid runs on form load
''' and puts a record in each row's Tag, which the button handler later reads, submits and writes
''' back to the grid.
''' </summary>
Public Class frmTableMaxIDManager

    Dim m_IDGeneratorTbl As VIPCardLibrary.CIDGeneratorTbl
    Private Sub LoadGrid()
        CGridFormat.InitNetGrid(grd)
        m_IDGeneratorTbl = New VIPCardLibrary.CIDGeneratorTbl(g_App)
        m_IDGeneratorTbl.FillGrid(grd, 0, 0)
        With grd
            .BeginUpdate()

            Dim col As beldeLio.lbnCommon.ExportedColumn
            .Columns.Add("ActualMaxID", "实际最大编号", .Columns.DefaultColumnWidth)

            col = .Columns.Add("btnUpdate", "检正", .Columns.DefaultColumnWidth / 2)
            col.ColumnType = beldeLio.Enums.NetGridColumnType.Button
            col.ButtonText = "检正"

            .ExpandLastSecondColumnWidth = True


            For i As Integer = 0 To .Rows.UBound

                ' Each row gets its own record in the modified state, filled from that row's
                ' values so it can be submitted later.
                Dim m_rcd As VIPCardLibrary.CIDGeneratorTbl.CIDGeneratorTblRecord = m_IDGeneratorTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsModified)
                Dim row As beldeLio.lbnCommon.ExportedRow = grd.Rows(i)

                m_rcd.GetValuesFromGridRow(row, False)
                row("ActualMaxID").Value = m_rcd.GetActualMaxID
                row.Tag = m_rcd

                ' A stored MaxID below the actual one is shown in red, e.g. MaxID 10 with actual
                ' 12.
                If row("MaxID").NumericValue < row("ActualMaxID").NumericValue Then
                    row("MaxID").ForeColor = Color.Red
                End If
            Next

            .EndUpdate(False)
        End With
        
    End Sub

    Private Sub frmTableMaxIDManager_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmTableMaxIDManager_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadGrid()
    End Sub


    Private Sub grd_CellButtonClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grd.CellButtonClick
        If grd.RowIsValid(e.RowIndex) Then
            Dim row As beldeLio.lbnCommon.ExportedRow = grd.Rows(e.RowIndex)
            ' The record comes from the Tag set in LoadGrid; rows without one are skipped.
            Dim m_rcd As VIPCardLibrary.CIDGeneratorTbl.CIDGeneratorTblRecord = row.Tag
            If Not m_rcd Is Nothing Then
                ' The stored MaxID is replaced by the actual one, submitted, then copied back into
                ' the row's MaxID cell.
                m_rcd.MaxID = m_rcd.GetActualMaxID
                m_rcd.SubmitExtend(True)

                row("MaxID").Value = m_rcd.MaxID
            End If
        End If
    End Sub

    Private Sub grd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grd.Load

    End Sub
End Class
