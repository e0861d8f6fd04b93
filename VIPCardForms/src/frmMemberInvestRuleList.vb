' Shows member invest rules in a paged, read-only grid, with toolbar functions to add, modify,
' delete and set up list columns. On load the form fills the toolbar, creates the rule table and a
' menu manager, wires the grid handlers and attaches the table to the navigation control, whose
' page events refill the grid through OnFillGrid. The editor dialog frmMemberInvestRule gets the
' same table instance, and after an add the table's DataChanged flag tells this list whether to
' refresh. Handlers are attached once, guarded by m_bAddHandler, and are removed on close, which
' also drops the table and disposes the menu manager.
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUserRight
Imports lbDataAccessHelper.lbnMenu
Imports lbDataAccessHelper.lbnUtilities
Imports beldeLio
Imports beldeLio.lbnCommon
Imports beldeLio.Enums
Imports lbDataAccessHelper.lbnDragTree
Imports VIPCardLibrary.CGridFormat
Imports VIPCardForms.CFormMgr
Imports VIPCardLibrary
Imports System.Data.SqlTypes
Imports VIPCardLibrary.Sales.CMemberInvestRuleTbl

Public Class frmMemberInvestRuleList
    Implements INetGridEnquiry
    Implements IEnquiryForm
    Public Const C_FuncKey As String = "memInvestRule"
    ''' <summary>
    ''' Shared with the editor dialogs, the navigator and the grid-control form;
    ''' OnSafeRemoveHandlers sets it to Nothing, so it is only usable between load and close.
    ''' </summary>
    Private m_MemberInvestRuleTbl As CMemberInvestRuleTbl
    Private m_MenuManager As CMenuManager
    ''' <summary>
    ''' Keeps OnSafeAddHandlers from subscribing the same handlers twice and tells
    ''' OnSafeRemoveHandlers whether there is anything to detach.
    ''' </summary>
    Private m_bAddHandler As Boolean = False
    Private WithEvents m_CategTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager
    Public Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid
        Return grd
    End Function
    Public Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick
        If grd.CurrentCell.IsValid() Then
			' Opens the editor in modify mode on the current row; nothing happens when there is no
			' valid current cell.
			Dim frm As Form = New frmMemberInvestRule(m_MemberInvestRuleTbl, lbeEditStatus.esModify, grd.CurrentCell.Row)
			frm.ShowDialog(g_App.MainForm)
		End If
    End Sub
    Public Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting
        Dim fld As TField = Nothing
        ' Only columns whose name matches a table field that has combo fill items are translated;
        ' the stored integer code is replaced by its display item for drawing.
        If m_MemberInvestRuleTbl.Fields.TryGetValue(e.Cell.Column.Name, fld) _
            AndAlso fld.HasComboBoxFillItems() Then
            e.Value = fld.ComboBoxFillItems.GetValue(CInt(e.Value))
        End If
    End Sub
    Public Function CurrentTable() As TTableBase Implements INetGridEnquiry.CurrentTable
        Return m_MemberInvestRuleTbl
    End Function
    Public Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click
        Dim frm As New frmGrid_Control(Me, m_MemberInvestRuleTbl)
         frm.ShowDialog(g_App.MainForm)
    End Sub
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.ReFillGrid
        ' Fills the given row range without clearing the grid or restoring the current row, unlike
        ' OnFillGrid.
        m_MemberInvestRuleTbl.FillGrid(grd, CInt(nEnquiryStartRowNbr), CInt(nEnquiryEndRowNbr))
    End Sub

    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.OnFillGrid
        With grd
            Dim nCurRowIndex As Integer = grd.CurrentRowIndex
            ' A current index of zero or below falls back to the position stored in global values
            ' under the form name plus ".NetGrid", so selecting the first row is treated the same
            ' as having no selection.
            If nCurRowIndex <= 0 Then
                nCurRowIndex = g_App.AppService.GlobalValue(Me.Name & ".NetGrid")
            End If
            ' Clear and fill happen between BeginUpdate and EndUpdate so the grid is redrawn once
            ' after the whole page is loaded.
            .BeginUpdate()
            .Clear()
            SetGridReadOnly(grd)
            m_MemberInvestRuleTbl.FillGrid(grd, CInt(nEnquiryStartRowNbr), CInt(nEnquiryEndRowNbr))
            ' The old position is restored only if it exists in the new page; for example, row 7
            ' on a page that now has 5 rows is skipped.
            If .RowIsValid(nCurRowIndex) Then
                .CurrentCell = .Cells(nCurRowIndex, 0)
            End If
            .EndUpdate(True)
        End With
    End Sub
    Public Sub OnSafeAddHandlers() Implements IEnquiryForm.OnSafeAddHandlers
        If Not m_bAddHandler Then
            ' Grid handlers need the table and the menu handler needs the manager, but the flag is
            ' set either way, so a later call adds nothing even if one was missing.
            If m_MemberInvestRuleTbl IsNot Nothing Then
                AddHandler grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
                AddHandler grd.CellFormatting, AddressOf OnGrd_CellFormatting
            End If
            If m_MenuManager IsNot Nothing Then
                AddHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            End If
            m_bAddHandler = True
        End If
    End Sub
    Public Sub OnSafeRemoveHandlers() Implements IEnquiryForm.OnSafeRemoveHandlers
        ' Teardown only runs for handlers that were added; releasing the table and disposing the
        ' menu manager are tied to the same checks.
        If m_MemberInvestRuleTbl IsNot Nothing AndAlso m_bAddHandler Then
            RemoveHandler grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
            RemoveHandler grd.CellFormatting, AddressOf OnGrd_CellFormatting
            m_MemberInvestRuleTbl = Nothing
        End If
        If m_MenuManager IsNot Nothing AndAlso m_bAddHandler Then
            RemoveHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            m_MenuManager.Dispose()
            m_MenuManager = Nothing
        End If
        m_bAddHandler = False
    End Sub
    Public Sub OnCreateMenus() Implements IEnquiryForm.OnCreateMenus

    End Sub
    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As CMenuItemArgs) Implements IEnquiryForm.OnMenuManager_MenuItemClick
    End Sub
    Public Function GetCurrentRecord(ByVal eRecordState As lbDataAccessHelper.lbnDataAccess.lbeRecordState) As CMemberInvestRuleRecord
        ' Returns Nothing for an empty grid or an invalid current row; otherwise builds a new
        ' record in the requested state from the current row.
        If grd.Rows.Count > 0 _
            AndAlso grd.RowIsValid(grd.CurrentRowIndex) Then
            Dim rec As CMemberInvestRuleRecord = CType(m_MemberInvestRuleTbl.NewRecord(eRecordState), CMemberInvestRuleRecord)
            rec.GetValuesFromGridRow(grd.Rows(grd.CurrentRowIndex), True)
            Return rec
        Else
            Return Nothing
        End If
    End Function
    Public Function GetSelectedMemberRecords() As List(Of CMemberInvestRuleRecord)
        Dim lst As New List(Of CMemberInvestRuleRecord)
        Return lst
    End Function
    Public Sub OnMyFormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Implements IEnquiryForm.OnMyFormClosed
        OnSafeRemoveHandlers()
    End Sub
    Public Sub OnMyFormLoad() Implements IEnquiryForm.OnMyFormLoad
        gFillCtlToolBar(C_FuncKey, CtlToolBar1, True)
        grd.GridID = "memInvestRuleList"
        grd.RowHeaders.Visible = False

        ' The table must exist before OnSafeAddHandlers, because the grid handlers are attached
        ' only when it is not Nothing.
        m_MemberInvestRuleTbl = New CMemberInvestRuleTbl(g_App)
		g_App.AutoSynchronizeTable(m_MemberInvestRuleTbl.TableName)
		m_MenuManager = New TVIPMenuManager(g_App)

        OnSafeAddHandlers()
        InitNetGrid(grd)
        OnCreateMenus()

        ' Hooks the table into the navigator, whose row-count and page events feed the grid below.
        CtlDataNavigate1.AttachEnquiry(m_MemberInvestRuleTbl, -1)
    End Sub
    Private Sub frmMemberInvestRuleList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' BeginTask and EndTask bracket the whole load; on failure the controls are disabled and
        ' the message shown, and Finally still ends the task after Exit Sub.
        Try
            g_App.DB.BeginTask()
            OnMyFormLoad()
        Catch ex As Exception
            EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Exit Sub
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub
    Private Sub frmMemberInvestRuleList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        OnMyFormClosed(sender, e)
    End Sub
    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnUserRight.CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        Dim frm As frmMemberInvestRule = Nothing
        ' Cleared first so only changes made by the dialog opened here can trigger a refresh.
        m_MemberInvestRuleTbl.DataChanged = False
        ' Function keys are matched case-insensitively as substrings, tested in the order AddNew,
        ' Modify, Delete, ListSetup, and the first match wins.
        If InStr(e.Func.KeyValue, "AddNew", CompareMethod.Text) > 0 Then
            m_MemberInvestRuleTbl.RelatedNetGrid = grd
			frm = New frmMemberInvestRule(m_MemberInvestRuleTbl, lbeEditStatus.esNew, Nothing)
			frm.ShowDialog()
            ' Only adding refreshes the enquiry here; the modify branch does not refresh
            ' afterwards.
            If m_MemberInvestRuleTbl.DataChanged Then
                CtlDataNavigate1.RefreshEnquiry()
                m_MemberInvestRuleTbl.DataChanged = False
            End If
        ElseIf InStr(e.Func.KeyValue, "Modify", CompareMethod.Text) > 0 Then
            If grd.CurrentCell.IsValid() Then
                frm = New frmMemberInvestRule(m_MemberInvestRuleTbl, lbeEditStatus.esModify, grd.CurrentCell.Row)
                frm.ShowDialog()
            End If
        ElseIf InStr(e.Func.KeyValue, "Delete", CompareMethod.Text) > 0 Then
            If grd.CurrentCell.IsValid() Then
                ' Deletion proceeds only when the user confirms with Yes.
                If MsgBox("你确定要删除此储值规则吗？", CType(MsgBoxStyle.Question + MsgBoxStyle.YesNo, MsgBoxStyle)) = MsgBoxResult.Yes Then
                    Dim recInvestDef As CMemberInvestRuleRecord = CType(m_MemberInvestRuleTbl.NewRecord(lbeRecordState.rsDeleted), CMemberInvestRuleRecord)
                    recInvestDef.GetValuesFromGridRow(grd.CurrentCell.Row, False)
                    ' The record goes to the recycle inside a transaction; on success it commits
                    ' and removes the grid row, on failure it rolls back and the grid is left
                    ' unchanged.
                    recInvestDef.DB.BeginTransaction()
                    If recInvestDef.PutToRecycle() Then
                        recInvestDef.DB.CommitTransaction()
                        grd.Rows.Remove(grd.CurrentCell.RowIndex)
                    Else
                        recInvestDef.DB.RollbackTransaction()
                    End If
                End If
            End If
        ElseIf InStr(e.Func.KeyValue, "ListSetup", CompareMethod.Text) > 0 Then
            OnGridControlBtn_Click(sender, Nothing)
        End If
    End Sub

    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        ' The page size reported to the navigator is the number of rows the grid can show.
        e.GridRowsPerPage = grd.RowsCountPerPage()
    End Sub
    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub
    Private Sub grd_ColumnHeaderClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.ColumnAfterArgs) Handles grd.ColumnHeaderClick
        If grd.Columns(e.ColumnIndex).ColumnType = beldeLio.Enums.NetGridColumnType.CheckBox Then
            If grd.Rows.Count > 0 Then
                ' All rows are set to the opposite of row 0's current value; for example, if row 0
                ' is checked, clicking the header unchecks the column.
                Dim bCheck As Boolean = CBool(grd.Rows(0)(e.ColumnIndex).Value)
                CheckColumn(grd, e.ColumnIndex <> 0, Not bCheck)
            End If
        End If
    End Sub
    Private Sub grd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Load

    End Sub
    Public Function GetActiveEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetActiveEnquiry
        Return Me.m_MemberInvestRuleTbl
    End Function
    Public Function GetSourceEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetSourceEnquiry
        ' Returns a fresh table from NewTable, whereas GetActiveEnquiry returns the shared
        ' instance used by the grid.
        Return Me.m_MemberInvestRuleTbl.NewTable()
    End Function
    Private Sub CtlToolBar1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtlToolBar1.Load

    End Sub
End Class
