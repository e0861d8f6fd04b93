' Shows template file records from the table object in a paged, read-only grid and lets the user
' add, modify, delete or open them. On load, the form builds the toolbar from the sub-functions of
' the function found by C_FuncKey, creates the table and menu manager, wires the handlers and
' attaches the table to the navigator. The navigator then asks for the page size and raises page
' events, which refill the grid through OnFillGrid. Add and modify open frmTemplateFile as a
' dialog over the same table, and its DataChanged flag tells this form whether to refresh. Closing
' the form detaches the handlers and releases the table and the menu manager.
Imports System.Windows.Forms
Imports VIPCardLibrary

Public Class frmTemplateFiles
    Implements INetGridEnquiry
    Implements IEnquiryForm

    ''' <summary>
    ''' Key looked up in the user's function collection to find the parent function whose
    ''' sub-functions become toolbar buttons.
    ''' </summary>
    Public Const C_FuncKey As String = "smTemplateFileList"

    ''' <summary>
    ''' Set in OnMyFormLoad and cleared in OnSafeRemoveHandlers, so members that use it assume the
    ''' form has loaded and not yet closed. Every editor dialog, the grid control form and the
    ''' navigator share this instance.
    ''' </summary>
    Private m_TemplateFileTbl As Sys.CTemplateFileTbl
    Private m_MenuManager As lbDataAccessHelper.lbnMenu.CMenuManager
    ''' <summary>
    ''' Ensures OnSafeAddHandlers attaches handlers only once between removals, and lets
    ''' OnSafeRemoveHandlers detach only what was attached.
    ''' </summary>
    Private m_bAddHandler As Boolean = False

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Public Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid
        Return grd
    End Function

    Public Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick
        ' A double-click without a valid current cell does nothing.
        If grd.CurrentCell.IsValid Then
            Dim F As Windows.Forms.Form
            F = New frmTemplateFile(m_TemplateFileTbl, lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esModify, grd.CurrentCell.Row)
            F.ShowDialog(g_App.MainForm)
        End If
    End Sub

    Public Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting
        Dim FT As lbDataAccessHelper.lbnDataAccess.TField = Nothing
        Dim nFuncID As Integer

        ' For the FuncID column, the stored numeric ID is shown as that function's button text.
        ' For example, a value of 12 is displayed as the button text when function 12 exists.
        ' Values that convert to zero or less, or IDs not among the user's functions, are shown
        ' unchanged.
        Select Case e.Cell.Column.Name
            Case "FuncID"
                nFuncID = TxtToNum(e.Value)
                If nFuncID > 0 AndAlso g_App.UR.Funcs.ContainsKey(nFuncID) Then
                    e.Value = g_App.UR.Funcs(nFuncID).GetButtonText()
                End If
        End Select
    End Sub

    Public Function CurrentTable() As lbDataAccessHelper.lbnDataAccess.TTableBase Implements INetGridEnquiry.CurrentTable
        Return m_TemplateFileTbl
    End Function

    Public Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click
        Dim GridControlForm As frmGrid_Control
        GridControlForm = New frmGrid_Control(Me, m_TemplateFileTbl)
        GridControlForm.ShowDialog(g_App.MainForm)
    End Sub

    ''' <summary>
    ''' Fills the grid without clearing it or restoring the selected row, unlike OnFillGrid.
    ''' </summary>
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.ReFillGrid
        m_TemplateFileTbl.FillGrid(grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
    End Sub

    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.OnFillGrid
        Dim btn As beldeLio.lbnCommon.ExportedColumn
        Dim nCurIndex As Integer
        With grd
            ' Remembers the selected row so it survives the refill. At row 0 or below, it falls
            ' back to the global value stored under the form name plus ".NetGrid". The row is
            ' reselected only if that index is valid in the new page.
            nCurIndex = grd.CurrentRowIndex
            If nCurIndex <= 0 Then nCurIndex = CInt(g_App.AppService.GlobalValue(Me.Name & ".NetGrid"))
            ' BeginUpdate and EndUpdate bracket the rebuild so the grid repaints once at the end.
            .BeginUpdate()
            .Clear()
            CGridFormat.SetGridReadOnly(grd)
            m_TemplateFileTbl.FillGrid(grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
            If .RowIsValid(nCurIndex) Then
                .CurrentCell = .Cells(nCurIndex, 0)
            End If

            ' The open button column is appended after the data at half the default width.
            ' grd_CellButtonClick matches clicks on it by the name "btnOpen".
            btn = grd.Columns.Add("btnOpen", "打开", grd.Columns.DefaultColumnWidth / 2)
            btn.ColumnType = beldeLio.Enums.NetGridColumnType.Button
            btn.ButtonText = "打开"

            .ExpandLastSecondColumnWidth = True
            .EndUpdate(True)
        End With
    End Sub

    Public Sub OnSafeAddHandlers() Implements IEnquiryForm.OnSafeAddHandlers
        If Not m_bAddHandler Then
            ' Grid handlers are attached only when the table exists, because the double-click
            ' editor works on it.
            If Not m_TemplateFileTbl Is Nothing Then
                AddHandler grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
                AddHandler grd.CellFormatting, AddressOf OnGrd_CellFormatting
            End If

            If Not m_MenuManager Is Nothing Then
                AddHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            End If

            m_bAddHandler = True
        End If
    End Sub

    Public Sub OnSafeRemoveHandlers() Implements IEnquiryForm.OnSafeRemoveHandlers
        ' Besides detaching handlers, this drops the table and disposes the menu manager. The grid
        ' cannot be filled again until OnMyFormLoad runs.
        If Not m_TemplateFileTbl Is Nothing AndAlso m_bAddHandler Then
            RemoveHandler grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
            RemoveHandler grd.CellFormatting, AddressOf OnGrd_CellFormatting
            m_TemplateFileTbl = Nothing
        End If

        If Not m_MenuManager Is Nothing AndAlso m_bAddHandler Then
            RemoveHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            m_MenuManager.Dispose()
            m_MenuManager = Nothing
        End If

        m_bAddHandler = False
    End Sub

    ''' <summary>
    ''' Empty interface hooks: this form adds no menus and ignores menu item clicks.
    ''' </summary>
    Public Sub OnCreateMenus() Implements IEnquiryForm.OnCreateMenus
    End Sub

    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnMenu.CMenuItemArgs) Implements IEnquiryForm.OnMenuManager_MenuItemClick
    End Sub

    Public Sub OnMyFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Implements IEnquiryForm.OnMyFormClosed
        OnSafeRemoveHandlers()
    End Sub

    Public Sub OnMyFormLoad() Implements IEnquiryForm.OnMyFormLoad
        Dim FR As lbDataAccessHelper.lbnUserRight.CFunc
        Dim SubFuncs As lbDataAccessHelper.lbnUserRight.CFuncCollection
        Dim GetSubFuncsArgs As lbDataAccessHelper.lbnUserRight.CGetSubFuncsArgs
        With CtlToolBar1
            .AttachUserRecord(g_App.CurrentUser)
            FR = g_App.UR.Funcs.Find(C_FuncKey)
            If Not FR Is Nothing Then

                ' Only sub-functions of the menu item type become toolbar buttons. If C_FuncKey is
                ' not found, the toolbar gets no buttons.
                GetSubFuncsArgs = New lbDataAccessHelper.lbnUserRight.CGetSubFuncsArgs(FR.FuncID, True, CFuncTypeList.ToolStripMenuItem)
                SubFuncs = FR.GetSubFuncs(True)
                .AddButtons(g_App.UR.Funcs.GetSubFuncs(GetSubFuncsArgs), New CAddButtonArgs())

            End If
        End With

        Me.grd.GridID = "smTemplateFileListList"
        grd.RowHeaders.Visible = False
        ' The table and menu manager must exist before OnSafeAddHandlers, which skips wiring for
        ' members that are Nothing.
        m_TemplateFileTbl = New VIPCardLibrary.Sys.CTemplateFileTbl(g_App)
        m_MenuManager = New TVIPMenuManager(g_App)

        Me.OnSafeAddHandlers()
        Call CGridFormat.InitNetGrid(grd)
        OnCreateMenus()

        ' Attached last, after the grid is initialised, because the navigator's page events call
        ' OnFillGrid on this table.
        Me.CtlDataNavigate1.AttachEnquiry(m_TemplateFileTbl, -1)
    End Sub

    Private Sub frmTemplateFiles_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OnMyFormLoad()
    End Sub

    Private Sub frmTemplateFiles_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        OnMyFormClosed(sender, e)
    End Sub

    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnUserRight.CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        Dim FTemplateFileForm As frmTemplateFile = Nothing
        Dim TemplateFileRC As Sys.CTemplateFileTbl.CTemplateFileRecord

        ' Cleared first so that a refresh happens only for changes made in the dialog opened
        ' below.
        m_TemplateFileTbl.DataChanged = False
        ' The function key is matched by case-insensitive substring in the order AddNew, Modify,
        ' Delete, ListSetup, and the first match wins.
        If InStr(e.Func.KeyValue, "AddNew", CompareMethod.Text) > 0 Then
            FTemplateFileForm = New frmTemplateFile(m_TemplateFileTbl, lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esNew, Nothing)
            FTemplateFileForm.ShowDialog()
            ' After an add, the navigator re-queries only if the editor set DataChanged. Modify
            ' does no refresh here.
            If m_TemplateFileTbl.DataChanged Then
                Me.CtlDataNavigate1.RefreshEnquiry()
                m_TemplateFileTbl.DataChanged = False
            End If
        ElseIf InStr(e.Func.KeyValue, "Modify", CompareMethod.Text) > 0 Then
            If grd.CurrentCell.IsValid() Then
                FTemplateFileForm = New frmTemplateFile(m_TemplateFileTbl, lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esModify, grd.CurrentCell.Row)
                FTemplateFileForm.ShowDialog()
            End If
        ElseIf InStr(e.Func.KeyValue, "Delete", CompareMethod.Text) > 0 Then
            If grd.CurrentCell.IsValid() Then
                If MsgBox("你确定要删除此文件吗？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    ' A record marked deleted is built from the current row and moved to the
                    ' recycle inside a transaction. The grid row is removed only after commit; on
                    ' failure the rollback leaves the grid unchanged.
                    TemplateFileRC = m_TemplateFileTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsDeleted)
                    TemplateFileRC.GetValuesFromGridRow(grd.CurrentCell.Row, False)
                    TemplateFileRC.DB.BeginTransaction()
                    If TemplateFileRC.PutToRecycle() Then
                        TemplateFileRC.DB.CommitTransaction()
                        grd.Rows.Remove(grd.CurrentCell.RowIndex)
                    Else
                        TemplateFileRC.DB.RollbackTransaction()
                    End If
                End If
            End If
        ElseIf InStr(e.Func.KeyValue, "ListSetup", CompareMethod.Text) > 0 Then
            OnGridControlBtn_Click(sender, Nothing)
        End If

    End Sub

    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        ' The navigator's page size is the number of rows the grid shows per page.
        e.GridRowsPerPage = grd.RowsCountPerPage
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    Private Sub grd_CellButtonClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grd.CellButtonClick
        If grd.RowIsValid(e.RowIndex) Then
            Select Case grd.Columns(e.ColumnIndex).Name
                Case "btnOpen"
                    Dim RC As Sys.CTemplateFileTbl.CTemplateFileRecord
                    Dim sFileName As String
                    ' A record is rebuilt from the clicked row. The file is opened only when it
                    ' has both a non-empty title and content.
                    RC = m_TemplateFileTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsModified)
                    RC.GetValuesFromGridRow(grd.Rows(e.RowIndex), True)
                    If Len(RC.FileTitle) > 0 AndAlso Not RC.TemplateFile Is Nothing Then
                        ' The stored bytes are written to the temp folder under the file title.
                        ' The shell then opens that path with the program associated with its
                        ' type.
                        sFileName = mdlFuncs.SafePath(g_App.FileManager.GetTempPath) & RC.FileTitle
                        lbDataAccessHelper.lbnDB.CFile.ByteArrayToFile(RC.TemplateFile, sFileName)
                        lbDataAccessHelper.lbnUtilities.CShellAPI.OpenFile(sFileName)
                    End If
            End Select
        End If
    End Sub

    Private Sub grd_ColumnHeaderClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.ColumnAfterArgs) Handles grd.ColumnHeaderClick
        ' Clicking a checkbox column header sets every row to the inverse of the first row's
        ' value. For example, if the first row is checked, all rows become unchecked. An empty
        ' grid is ignored.
        If grd.Columns(e.ColumnIndex).ColumnType = beldeLio.Enums.NetGridColumnType.CheckBox Then
            If grd.Rows.Count > 0 Then
                Dim bChecked As Boolean = CBool(grd.Rows(0)(e.ColumnIndex).Value)
                CGridFormat.CheckColumn(grd, e.ColumnIndex <> 0, bChecked = False)
            End If
        End If
    End Sub

    Private Sub grd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grd.Load

    End Sub

    Private Sub CtlToolBar1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtlToolBar1.Load

    End Sub

    Public Function GetActiveEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetActiveEnquiry
        Return m_TemplateFileTbl
    End Function

    Public Function GetSourceEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetSourceEnquiry
        ' Returns the table's NewTable result, whereas GetActiveEnquiry returns the table itself.
        Return m_TemplateFileTbl.NewTable
    End Function
End Class
