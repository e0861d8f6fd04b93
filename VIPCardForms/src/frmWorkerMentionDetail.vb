' Shows product mention rows in a grid, lets the user assign a sales worker to each row through a
' separate search window, and writes the edited rows back into a second mention table. Load hands
' the worker table to UpdateSalesWorkerID, fills the grid from m_ProductMentionTbl, then adds
' extra columns and sizes the form. The "..." button column opens the search window. The window
' reports its choice back through InsightExecUserFunc. btnOK rebuilds m_ProductMentionTblWorker
' from the grid. Cancel or Escape leaves that table untouched.
Imports lbnCommon = beldeLio.lbnCommon
Imports lbnDataAccess = lbDataAccessHelper.lbnDataAccess

Public Class frmWorkerMentionDetail
    Implements lbnCommon.IGridInsightWindow
    ''' <summary>
    ''' Upper bound on the form height set at load. The lower bound of 50 is hard-coded in the load
    ''' handler.
    ''' </summary>
    Private C_MaxFormHeight As Integer = 200

    ''' <summary>
    ''' Source table whose rows fill the grid. Grid row i is read back as table row i in
    ''' OnAfterFillGrid.
    ''' </summary>
    Private m_ProductMentionTbl As VIPCardLibrary.Products.CProductMentionTblEx
    ''' <summary>
    ''' Search window, hidden in the constructor and shown for a row when its button cell is
    ''' clicked.
    ''' </summary>
    Private m_frmSalesWorkerSearch As VIPCardForms.frmSalesWorkerSearch
    ''' <summary>
    ''' Output table. btnOK clears it and refills it with one record per grid row.
    ''' </summary>
    Private m_ProductMentionTblWorker As VIPCardLibrary.Products.CProductMentionTblEx

    ''' <summary>
    ''' The Pointed column exists only when IsServiceProfession is set, so every use is guarded by
    ''' Columns.Contains.
    ''' </summary>
    Const C_Pointed As String = "Pointed"
    Const C_SalesWorkerID As String = "SalesWorkerID"

    Public Event ExecUserFunc As lbnCommon.IGridInsightWindow.ExecUserFuncEventHandler Implements lbnCommon.IGridInsightWindow.ExecUserFunc

    ''' <summary>
    ''' Escape closes without setting DialogResult. KeyPreview, set in the constructor, lets the
    ''' form see the key before the grid does.
    ''' </summary>
    Private Sub frmWorkerMentionDetail_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmWorkerMentionDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        CGridFormat.InitNetGrid(Me.grd)
        grd.RowHeaders.Visible = False

        Try
            ' BeginTask is paired with EndTask in Finally, so the task ends even when filling
            ' fails.
            g_App.DB.BeginTask()
            grd.BeginUpdate()
            m_ProductMentionTbl.UpdateSalesWorkerID(m_ProductMentionTblWorker)
            ' These three fields are hidden before the fill so they get no grid columns.
            m_ProductMentionTbl.Fields("MentionType").ShowInGrid = False
            m_ProductMentionTbl.Fields("MentionValue").ShowInGrid = False
            m_ProductMentionTbl.Fields("MentionValue2").ShowInGrid = False
            TGridOP.gFillGridFromTable(grd, m_ProductMentionTbl)

            Me.OnAfterFillGrid()

            ' One extra row height plus 5 plus the button panel, clamped to [50, C_MaxFormHeight].
            ' Example: 4 rows at 20 with a 40-pixel panel gives (4+1)*20+5+40 = 145, which is
            ' kept. 10 rows give 265, which is capped at 200.
            Dim iHeight As Integer = (grd.Rows.Count + 1) * grd.Rows.DefaultRowHeight + 5 + Me.TableLayoutPanel1.Height
            If iHeight < 50 Then
                iHeight = 50
            ElseIf iHeight > C_MaxFormHeight Then
                iHeight = C_MaxFormHeight
            End If
            Me.Height = iHeight
            grd.EndUpdate(False)
        Catch ex As Exception
            ' On failure the form's controls are switched via EnabledFormControls before the error
            ' text is shown.
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try

    End Sub

    Private Sub OnAfterFillGrid()
        grd.BeginUpdate()
        grd.AllowUserToResizeColumns = False
        grd.AllowUserToResizeRows = False
        grd.AutoResizeColumns()

        ' The grid is made editable, then every column is locked, including the new checkbox,
        ' which is unlocked afterwards. The result is that only the Pointed checkbox can be
        ' edited.
        If g_App.RegistryInfo.IsServiceProfession Then
            Dim column As lbnCommon.ExportedColumn = grd.Columns.Add(C_Pointed, "指定", grd.Columns.DefaultColumnWidth / 2)
            column.ColumnType = beldeLio.Enums.NetGridColumnType.CheckBox
            grd.ReadOnly = False
            For i As Integer = 0 To grd.Columns.UBound
                grd.Columns(i).ReadOnly = True
            Next
            column.ReadOnly = False
        End If

        Dim colSalesWorkerID As lbnCommon.ExportedColumn
        ' SalesWorkerID is forced visible and centred, since it is the value the button column
        ' edits.
        colSalesWorkerID = grd.Columns.Item(C_SalesWorkerID)
        colSalesWorkerID.Visible = True
        grd.ColumnHeaders.Item(colSalesWorkerID.Index).HorizontalAlignment = beldeLio.Enums.HorizontalAlignment.Center

        Dim col As lbnCommon.ExportedColumn '显示选择收银员按钮
        ' Clicks on this button column raise CellButtonClick, which opens the worker search.
        col = grd.Columns.Add("GetSalesWorkerID")
        col.ColumnType = beldeLio.Enums.NetGridColumnType.Button
        col.Text = "... "
        col.ButtonText = "..."
        col.Width = grd.Columns.DefaultColumnWidth / 3

        grd.ExpandPointedColumnWidth(C_SalesWorkerID)

        Dim rec As VIPCardLibrary.Products.CProductMentionTblEx.CProductMentionRecordEx
        ' Copies each record's SalesWorkerPointed into the checkbox. This relies on grid rows and
        ' table rows sharing the same order and count after the fill.
        For i As Integer = 0 To grd.Rows.UBound
            rec = DirectCast(m_ProductMentionTbl.Rows(i), VIPCardLibrary.Products.CProductMentionTblEx.CProductMentionRecordEx)
            If grd.Columns.Contains(C_Pointed) Then grd.Rows.Item(i).Item(C_Pointed).Value = rec.SalesWorkerPointed
        Next
        grd.EndUpdate(False)
    End Sub

    Private Sub frmWorkerMentionDetail_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
    End Sub

    Public Sub DisposeForm() Implements lbnCommon.IGridInsightWindow.DisposeForm

    End Sub

    ''' <summary>
    ''' FormHeight, FormWidth and InsightForm report this form's current size and the form itself to
    ''' the IGridInsightWindow caller.
    ''' </summary>
    Public Function FormHeight() As Integer Implements lbnCommon.IGridInsightWindow.FormHeight
        Return Me.Height
    End Function

    Public Function FormWidth() As Integer Implements lbnCommon.IGridInsightWindow.FormWidth
        Return Me.Width
    End Function

    Public Function InsightForm() As System.Windows.Forms.Form Implements lbnCommon.IGridInsightWindow.InsightForm
        Return Me
    End Function

    Private Sub grd_CellButtonClick(ByVal sender As Object, ByVal e As lbnCommon.PositionEventArgs) Handles grd.CellButtonClick

        ' Only valid rows open the search window. It is then seeded with the row's worker ID and
        ' pointed flag, which stays False when the Pointed column is absent.
        If grd.RowIsValid(e.RowIndex) Then
            If m_frmSalesWorkerSearch IsNot Nothing Then
                grd.ShowInsightWindow(m_frmSalesWorkerSearch, False)

                Dim iSalesWorkerID As Integer
                Dim currow As lbnCommon.ExportedRow = grd.Rows(e.RowIndex)
                iSalesWorkerID = currow(C_SalesWorkerID).Value
                Dim bPointed As Boolean
                If grd.Columns.Contains(C_Pointed) Then bPointed = currow(C_Pointed).Value

                m_frmSalesWorkerSearch.UpdateSelectedWorker(iSalesWorkerID, bPointed)
            End If

        End If
    End Sub

    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As lbnCommon.PositionEventArgs) Handles grd.CellDoubleClick
    End Sub

    Private Sub grd_CellKeyDown(ByVal sender As Object, ByVal e As lbnCommon.PositionKeyEventArgs) Handles grd.CellKeyDown
    End Sub

    ''' <summary>
    ''' Raises ExecUserFunc with the current row's WorkerID text as both arguments, then closes with
    ''' OK. It does nothing when the grid is empty or has no valid current row.
    ''' </summary>
    Private Sub pSelectRow()
        If grd.Rows.Count > 0 AndAlso grd.RowIsValid(grd.CurrentRowIndex) Then
            Dim sID As String
            sID = grd.Rows.Item(grd.CurrentRowIndex).Item("WorkerID").Text
            RaiseEvent ExecUserFunc(sID, sID)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub grd_CellFormatting(ByVal sender As Object, ByVal e As lbnCommon.NetGridCellFormattingArgs) Handles grd.CellFormatting
        Dim sColName As String
        Dim kvList As lbnDataAccess.TIntKeyValueList
        Dim f As lbnDataAccess.TField
        sColName = e.Cell.Column.Name
        ' System-wide fill items keyed by column name take precedence. Otherwise, a field's own
        ' combo items turn the stored key into display text. Columns with neither are shown
        ' unchanged.
        kvList = g_App.GetSysFillItems(sColName)
        If kvList IsNot Nothing Then
            e.Value = kvList.GetValue(e.Value)
        Else
            f = Nothing
            If m_ProductMentionTbl.Fields.TryGetValue(e.Cell.Column.Name, f) Then
                If f.HasComboBoxFillItems Then
                    e.Value = f.ComboBoxFillItems.GetValue(e.Value)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' ofrmSalesWorkerSearch must not be Nothing, because Hide is called on it before anything
    ''' else.
    ''' </summary>
    Public Sub New(ByVal oProductMentionTblEx As VIPCardLibrary.Products.CProductMentionTblEx, ByVal ofrmSalesWorkerSearch As frmSalesWorkerSearch, ByVal oProductMentionTblWorker As VIPCardLibrary.Products.CProductMentionTblEx)

        Me.m_ProductMentionTbl = oProductMentionTblEx
        Me.m_frmSalesWorkerSearch = ofrmSalesWorkerSearch
        Me.m_frmSalesWorkerSearch.Hide()
        Me.m_ProductMentionTblWorker = oProductMentionTblWorker

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.KeyPreview = True

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Cancel leaves m_ProductMentionTblWorker as it was.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub grd_InsightExecUserFunc(ByVal sender As Object, ByVal e As Object) Handles grd.InsightExecUserFunc
        Dim iSalesWorkerID As Integer
        Dim bPointed As Boolean
        Dim currow As lbnCommon.ExportedRow
        currow = Me.grd.CurrentCell.Row
        iSalesWorkerID = CInt(TxtToNum(currow(C_SalesWorkerID).Value))
        ' The worker ID written back comes from sender, converted with CInt. The pointed flag
        ' comes from e.
        iSalesWorkerID = CInt(sender)

        bPointed = CBool(e)

        grd.BeginUpdate()
        currow(C_SalesWorkerID).Value = iSalesWorkerID
        ' The flag is stored only when the Pointed column exists. The EndUpdate(True) call then
        ' refreshes the grid.
        If grd.Columns.Contains(C_Pointed) Then currow(C_Pointed).Value = bPointed
        grd.EndUpdate(True)
    End Sub

    Private Sub grd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grd.Load

    End Sub

    Private Sub grd_InsightWindowVisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grd.InsightWindowVisibleChanged
        If Me.m_frmSalesWorkerSearch IsNot Nothing Then
            ' When the search window is hidden, this form is brought back to the front.
            If m_frmSalesWorkerSearch.Visible = False Then
                Me.BringToFront()
            End If
        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The output table is rebuilt rather than merged. An empty grid leaves it empty.
        m_ProductMentionTblWorker.Rows.Clear()
        Dim rec As VIPCardLibrary.Products.CProductMentionTblEx.CProductMentionRecordEx
        Dim row As lbnCommon.ExportedRow

        For i As Integer = 0 To grd.Rows.UBound

            ' Each grid row becomes a new record in the added state, filled from the row's cells.
            ' The Pointed value is taken from the checkbox when that column exists. The record is
            ' appended at the end with index -1.
            rec = m_ProductMentionTblWorker.NewRecord(lbnDataAccess.lbeRecordState.rsAdded)
            row = grd.Rows.Item(i)
            rec.GetValuesFromGridRow(row, False)
            If grd.Columns.Contains(C_Pointed) Then rec.SalesWorkerPointed = row(C_Pointed).Value
            m_ProductMentionTblWorker.Rows.AddObject(rec, -1)
        Next

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
