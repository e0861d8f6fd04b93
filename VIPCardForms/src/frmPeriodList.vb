' Lists period records from a CPerioTbl in a paged, read-only grid and lets the user add, modify,
' delete or lay out records through a toolbar built from the current user's rights. Loading
' creates the table and menu manager, attaches event handlers once and gives the table to the
' navigation control. The navigation control asks the grid for its page size and raises page
' events, and each page event reloads that row range through OnFillGrid. Closing the form detaches
' the handlers, clears the table reference and disposes the menu manager.
Imports beldeLio
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUtilities
Imports lbDataAccessHelper.lbnCommonFuncs
Imports VIPCardLibrary.TCardUtilities
Imports lbDataAccessHelper.lbnMenu
Imports lbDataAccessHelper.lbnDragTree
Imports lbDataAccessHelper.lbnUserRight
Imports lbBasicFunctions_V1.lbBasicFuncs
Imports VIPCardLibrary
Imports VIPCardLibrary.Sys

Public Class frmPeriodList
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    Implements INetGridEnquiry, IEnquiryForm

    ''' <summary>
    ''' Key looked up in the current user's function list on load; its sub-functions become the
    ''' toolbar buttons.
    ''' </summary>
    Public Const C_FuncKey As String = "pdPeriodList"
    Private m_PerioTbl As CPerioTbl
    Private m_MenuManager As CMenuManager
    ''' <summary>
    ''' Guards OnSafeAddHandlers so handlers are never attached twice; only OnSafeRemoveHandlers
    ''' clears it.
    ''' </summary>
    Private m_bAddHandler As Boolean = False
    Private WithEvents m_CategTreeViewMgr As TreeViewManager

    Public Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid
        Return Me.grd
    End Function

    ''' <summary>
    ''' Opens the edit dialog modally in modify mode on the current cell's row; with no valid
    ''' current cell nothing happens.
    ''' </summary>
    Public Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As lbnCommon.PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick
        If Me.grd.CurrentCell.IsValid Then
            Dim frm As Form = New frmPerio(m_PerioTbl, lbeEditStatus.esModify, grd.CurrentCell.Row)
            frm.ShowDialog(g_App.MainForm)
        End If
    End Sub

    ''' <summary>
    ''' For a column whose name matches a table field with combo-box items, the stored integer code
    ''' is swapped for its display value; other columns are shown unchanged.
    ''' </summary>
    Public Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting
        Dim mField As TField = Nothing
        If m_PerioTbl.Fields.TryGetValue(e.Cell.Column.Name, mField) Then
            If mField.HasComboBoxFillItems Then
                e.Value = mField.ComboBoxFillItems.GetValue(CInt(e.Value))
            End If
        End If
    End Sub

    'IEnquiryForm
    Public Function CurrentTable() As lbDataAccessHelper.lbnDataAccess.TTableBase Implements INetGridEnquiry.CurrentTable
        Return m_PerioTbl
    End Function

    ''' <summary>
    ''' Opens the column layout dialog for this form and its table, modal to the main window.
    ''' </summary>
    Public Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click
        Dim mForm As New frmGrid_Control(Me, m_PerioTbl)
        mForm.ShowDialog(g_App.MainForm)
    End Sub

    'IEnquiryForm
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.ReFillGrid
        m_PerioTbl.FillGrid(grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
    End Sub

    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.OnFillGrid
        ' The row index is saved before the grid is cleared and reused by position, so if row 5
        ' was selected and the new page has at least 6 rows, row 5 is selected again.
        Dim nRowIdx As Integer = grd.CurrentRowIndex
        ' A negative current row index (no selection) falls back to the index saved under this
        ' form's name plus ".NetGrid".
        If nRowIdx < 0 Then nRowIdx = CInt(g_App.AppService.GlobalValue(Me.Name & ".NetGrid"))  '默认值
        With grd
            .BeginUpdate()
            .Clear()
            CGridFormat.SetGridReadOnly(grd)
            m_PerioTbl.FillGrid(grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)

            ' Skipped when the new page is shorter than the saved index, leaving no current cell
            ' set.
            If .RowIsValid(nRowIdx) Then
                .CurrentCell = .Cells(nRowIdx, 0)
            End If
            .EndUpdate(True)
        End With
    End Sub

    ''' <summary>
    ''' The flag is set even when neither object exists yet, so any later call attaches nothing
    ''' until OnSafeRemoveHandlers resets it.
    ''' </summary>
    Public Sub OnSafeAddHandlers() Implements IEnquiryForm.OnSafeAddHandlers
        If Not m_bAddHandler Then
            If Not (m_PerioTbl Is Nothing) Then
                AddHandler Me.grd.CellDoubleClick, AddressOf Me.OnGrd_CellDoubleClick
                AddHandler Me.grd.CellFormatting, AddressOf OnGrd_CellFormatting
            End If
            If Not (m_MenuManager Is Nothing) Then
                AddHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            End If
            m_bAddHandler = True
        End If
    End Sub

    ''' <summary>
    ''' Besides detaching, this drops the table reference and disposes the menu manager, so the form
    ''' cannot use either afterwards without a new load.
    ''' </summary>
    Public Sub OnSafeRemoveHandlers() Implements IEnquiryForm.OnSafeRemoveHandlers
        If Not (m_PerioTbl Is Nothing) AndAlso m_bAddHandler Then
            RemoveHandler Me.grd.CellDoubleClick, AddressOf Me.OnGrd_CellDoubleClick
            RemoveHandler Me.grd.CellFormatting, AddressOf OnGrd_CellFormatting
            m_PerioTbl = Nothing
        End If
        If Not (m_MenuManager Is Nothing) AndAlso m_bAddHandler Then
            RemoveHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            m_MenuManager.Dispose()
            m_MenuManager = Nothing
        End If
        m_bAddHandler = False
    End Sub

    Public Sub OnCreateMenus() Implements IEnquiryForm.OnCreateMenus
    End Sub

    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnMenu.CMenuItemArgs) Implements IEnquiryForm.OnMenuManager_MenuItemClick
    End Sub

    ''' <summary>
    ''' Builds a fresh record in the requested state, filled from the current grid row; returns
    ''' Nothing when the grid is empty or has no valid current row.
    ''' </summary>
    Public Function GetCurrentRecord(ByVal eRecordState As lbeRecordState) As CPerioTbl.CPerioRecord
        If (Me.grd.Rows.Count > 0) AndAlso Me.grd.RowIsValid(Me.grd.CurrentRowIndex) Then
            Dim aRecord As CPerioTbl.CPerioRecord = m_PerioTbl.NewRecord(eRecordState)
            aRecord.GetValuesFromGridRow(Me.grd.Rows(Me.grd.CurrentRowIndex), True)
            Return aRecord
        Else
            Return Nothing
        End If
    End Function

    Public Sub OnMyFormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Implements IEnquiryForm.OnMyFormClosed
        OnSafeRemoveHandlers()
    End Sub

    Public Sub OnMyFormLoad() Implements IEnquiryForm.OnMyFormLoad
        With CtlToolBar1
            ' With no matching function for the user, no buttons are added.
            .AttachUserRecord(g_App.CurrentUser)
            Dim aFunc As CFunc = g_App.UR.Funcs.Find(C_FuncKey)
            If Not (aFunc Is Nothing) Then     '得到MDI Child窗体相关的功能权限
                Dim args As New CGetSubFuncsArgs(aFunc.FuncID, True, CFuncTypeList.ToolStripMenuItem)
                Dim aSubFuncs As CFuncCollection = aFunc.GetSubFuncs(True)
                .AddButtons(aSubFuncs, New CAddButtonArgs())
            End If
        End With

        Me.grd.GridID = "pdPeriodListList"
        Me.grd.RowHeaders.Visible = False
        ' The table and menu manager must exist before OnSafeAddHandlers, because it only attaches
        ' handlers for objects that are not Nothing.
        m_PerioTbl = New CPerioTbl(g_App)
        m_MenuManager = New TVIPMenuManager(g_App)
        Me.OnSafeAddHandlers()

        CGridFormat.InitNetGrid(grd)
        OnCreateMenus()
        ' Attached last, after the grid is formatted, so the first page event fills a ready grid.
        Me.CtlDataNavigate1.AttachEnquiry(m_PerioTbl)
    End Sub

    Private Sub frmPeriodList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        OnMyFormLoad()
    End Sub

    Private Sub frmPeriodList_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        OnMyFormClosed(sender, e)
    End Sub

    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As System.Object, ByVal e As CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        Dim mForm As Form = Nothing

        ' Cleared before each action so that only a change made by this dialog triggers the
        ' refresh below.
        m_PerioTbl.DataChanged = False
        ' Actions are chosen by a case-insensitive substring of the function key, checked in this
        ' order; the first match wins.
        If InStr(e.Func.KeyValue, "AddNew", CompareMethod.Text) > 0 Then
            mForm = New frmPerio(m_PerioTbl, lbeEditStatus.esNew)
            mForm.ShowDialog()
            ' Only adding refreshes the enquiry; modify leaves the grid as it is.
            If m_PerioTbl.DataChanged Then
                CtlDataNavigate1.RefreshEnquiry()
                m_PerioTbl.DataChanged = False
            End If
        ElseIf InStr(e.Func.KeyValue, "Modify", CompareMethod.Text) > 0 Then
            If grd.CurrentCell.IsValid Then
                mForm = New frmPerio(m_PerioTbl, lbeEditStatus.esModify, grd.CurrentCell.Row)
                mForm.ShowDialog()
            End If
        ElseIf InStr(e.Func.KeyValue, "Delete", CompareMethod.Text) > 0 Then   '删除
            If grd.CurrentCell.IsValid Then
                ' The prompt asks the user to confirm deleting this date.
                If MsgBox("你确定要删除此日期吗？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = vbYes Then
                    Dim aRecord As CPerioTbl.CPerioRecord = m_PerioTbl.NewRecord(lbeRecordState.rsModified)
                    aRecord.GetValuesFromGridRow(Me.grd.CurrentCell.Row)

                    ' The recycle step runs in a transaction; on success the row is removed from
                    ' the grid directly rather than by re-querying, and on failure the rollback
                    ' leaves the row in place.
                    aRecord.DB.BeginTransaction()
                    If aRecord.PutToRecycle Then
                        aRecord.DB.CommitTransaction()      '提交事务更改
                        Me.grd.Rows.Remove(Me.grd.CurrentCell.RowIndex)
                    Else
                        aRecord.DB.RollbackTransaction()    '事务回滚
                    End If
                End If
            End If
        ElseIf InStr(e.Func.KeyValue, "ListSetup", CompareMethod.Text) > 0 Then   '设置表格格式
            ' Reuses the grid-control handler; it ignores its event arguments, so Nothing is
            ' passed.
            OnGridControlBtn_Click(sender, Nothing)
        End If
    End Sub

    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        ' Page size reported to the navigator is the number of rows the grid shows per page.
        e.GridRowsPerPage = Me.grd.RowsCountPerPage
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    Private Sub grd_ColumnHeaderClick(ByVal sender As Object, ByVal e As lbnCommon.ColumnAfterArgs) Handles grd.ColumnHeaderClick
        ' Clicking a checkbox column header sets every row to the opposite of the first row's
        ' value: if row 0 is checked, the whole column becomes unchecked.
        If Me.grd.Columns(e.ColumnIndex).ColumnType = Enums.NetGridColumnType.CheckBox AndAlso Me.grd.Rows.Count > 0 Then
            Dim bFirstCellBoolValue As Boolean = CBool(Me.grd.Rows(0)(e.ColumnIndex).Value)
            CGridFormat.CheckColumn(Me.grd, e.ColumnIndex <> 0, Not bFirstCellBoolValue)
        End If
    End Sub

    Private Sub grd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grd.Load

    End Sub

    Private Sub CtlToolBar1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtlToolBar1.Load

    End Sub

    Public Function GetActiveEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetActiveEnquiry
        ' The table itself is the enquiry the navigator pages through.
        Return m_PerioTbl
    End Function

    Public Function GetSourceEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetSourceEnquiry
        ' Returns a new table from the current one; this fails if called after the form has
        ' closed, because the table reference is then Nothing.
        Return Me.m_PerioTbl.NewTable
    End Function
End Class
