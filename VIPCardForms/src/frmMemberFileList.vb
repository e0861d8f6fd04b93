' Lists the files attached to one member in a paged grid and lets the user add, edit, delete,
' upload and open them. On load the form builds a CMemberFileTbl for the member and attaches it to
' CtlDataNavigate1. The navigator's page events then call OnFillGrid, which reloads the grid and
' adds two button columns. Toolbar functions and grid double-clicks open frmMemberFile over that
' same table. Grid button clicks rebuild a record from the clicked row, then either store a chosen
' file in it or write its stored bytes to a temp path and open them. Event handlers are attached
' once, guarded by m_bAddHandler, and detached when the form closes.
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnMenu
Imports beldeLio.Enums
Imports beldeLio.lbnCommon
Imports lbDrawEngine_2.Enums
Imports lbBasicFunctions_V1.Functions
Imports lbDataAccessHelper.lbnDB
Imports lbDataAccessHelper.lbnUserRight
Imports lbDataAccessHelper.lbnUtilities
Imports lbBasicFunctions_V1.FileFolders
Imports lbBasicFunctions_V1.Constants


Public Class frmMemberFileList
    Implements INetGridEnquiry, IEnquiryForm
    ''' <summary>
    ''' Key looked up in the current user's functions during OnMyFormLoad; its sub-functions become
    ''' the toolbar buttons.
    ''' </summary>
    Public Const C_FuncKey As String = "mbrMemberFiles"


#Region "INetGridEnquiry Members"

    Public Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid
        Return Me.grd
    End Function

    ''' <summary>
    ''' Opens the editor in modify mode on the current row, passing the shared table so edits go
    ''' through the same data object; with no valid current cell (for example an empty grid) nothing
    ''' happens.
    ''' </summary>
    Public Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick
        If grd.CurrentCell.IsValid Then
            Dim frm As Form = New frmMemberFile(Me.m_MemberFileTbl, lbeEditStatus.esModify, grd.CurrentCell.Row)
            frm.ShowDialog(g_App.MainForm)
        End If
    End Sub

    ''' <summary>
    ''' Turns stored integer codes into display text: when the application has a fill list
    ''' registered under the column's name, the cell value is converted with CInt and replaced by
    ''' that list's entry; columns without a list keep their raw value.
    ''' </summary>
    Public Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting
        Dim fill As lbDataAccessHelper.lbnDataAccess.TIntKeyValueList
        fill = g_App.GetSysFillItems(e.Cell.Column.Name)
        If Not fill Is Nothing Then
            e.Value = fill.GetValue(CInt(e.Value))
        End If
    End Sub

#End Region

#Region "IEnquiryForm Members"

    Public Function CurrentTable() As lbDataAccessHelper.lbnDataAccess.TTableBase Implements INetGridEnquiry.CurrentTable
        Return Me.m_MemberFileTbl
    End Function

    ''' <summary>
    ''' Shows the grid layout dialog for this form and table; the ListSetup toolbar function also
    ''' routes here.
    ''' </summary>
    Public Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click
        Dim frm As frmGrid_Control = New frmGrid_Control(Me, Me.m_MemberFileTbl)
        frm.ShowDialog(g_App.MainForm)
    End Sub

    ''' <summary>
    ''' Reloads rows only; unlike OnFillGrid it does not clear the grid, restore the selected row or
    ''' add the button columns.
    ''' </summary>
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.ReFillGrid
        Me.m_MemberFileTbl.FillGrid(Me.grd, CInt(nEnquiryStartRowNbr), CInt(nEnquiryEndRowNbr))
    End Sub

    ''' <summary>
    ''' Runs for every page the navigator requests. It saves the selected row index before clearing
    ''' and, when that is 0 or less, falls back to the global value stored under the form name plus
    ''' ".NetGrid". For example, with row 5 selected and a new page of 10 rows, row 5 is reselected;
    ''' if the page has only 3 rows, RowIsValid fails and the selection is left alone.
    ''' </summary>
    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.OnFillGrid
        Dim col As ExportedColumn
        Dim nBackupPos As Integer
        With Me.grd
            nBackupPos = grd.CurrentRowIndex
            If nBackupPos <= 0 Then
                nBackupPos = CInt(g_App.AppService.GlobalValue(Me.Name & ".NetGrid"))
            End If
            .BeginUpdate()
            .Clear()
            CGridFormat.SetGridReadOnly(Me.grd)
            Me.m_MemberFileTbl.FillGrid(Me.grd, CInt(nEnquiryStartRowNbr), CInt(nEnquiryEndRowNbr))
            If .RowIsValid(nBackupPos) Then
                .CurrentCell = .Cells(nBackupPos, 0)
            End If


            ' The upload button column goes in at the current index of FileTitle, so FileTitle
            ' must already exist after FillGrid. Because the grid is cleared on every fill, both
            ' button columns are recreated each time, each at half the default width.
            col = grd.Columns.Insert("btnUpDown", grd.Columns("FileTitle").ColumnIndex)
            col.Text = "上传"
            col.ColumnType = NetGridColumnType.Button
            col.ButtonText = "上传"
            col.Width = CInt(grd.Columns.DefaultColumnWidth / 2)

            ' The open button column is appended after all data columns.
            col = grd.Columns.Add("btnOpen", "打开", CInt(grd.Columns.DefaultColumnWidth / 2))
            col.ColumnType = NetGridColumnType.Button
            col.ButtonText = "打开"
            .ExpandLastSecondColumnWidth = True
            ' Closes the BeginUpdate above; the navigator's RaiseErrorEvent handler also calls
            ' EndUpdate(True) so a failed page load does not leave the grid suspended.
            .EndUpdate(True)
        End With
    End Sub

#End Region

#Region "For ToolBar use, can still install some menus"
    Public Sub OnCreateMenus() Implements IEnquiryForm.OnCreateMenus
    End Sub
    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As CMenuItemArgs) Implements IEnquiryForm.OnMenuManager_MenuItemClick
    End Sub
#End Region

#Region "Safe handlers add/Remove"
    ''' <summary>
    ''' The flag makes repeated calls attach handlers at most once. Grid handlers are attached only
    ''' if the table exists, and the menu handler only if the manager exists. The flag is set even
    ''' when neither was attached.
    ''' </summary>
    Public Sub OnSafeAddHandlers() Implements IEnquiryForm.OnSafeAddHandlers
        If Not Me.m_bAddHandler Then
            If Not Me.m_MemberFileTbl Is Nothing Then
                AddHandler grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
                AddHandler Me.grd.CellFormatting, AddressOf Me.OnGrd_CellFormatting
            End If

            If Not Me.m_MenuManager Is Nothing Then
                AddHandler Me.m_MenuManager.MenuItemClick, AddressOf Me.OnMenuManager_MenuItemClick
            End If
            Me.m_bAddHandler = True
        End If
    End Sub
    ''' <summary>
    ''' Detaches the grid handlers, then releases the table reference; it also disposes the menu
    ''' manager. The flag is reset so a later OnSafeAddHandlers could attach again.
    ''' </summary>
    Public Sub OnSafeRemoveHandlers() Implements IEnquiryForm.OnSafeRemoveHandlers
        If Not Me.m_MemberFileTbl Is Nothing AndAlso Me.m_bAddHandler Then
            RemoveHandler grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
            RemoveHandler Me.grd.CellFormatting, AddressOf Me.OnGrd_CellFormatting

            Me.m_MemberFileTbl = Nothing
        End If

        If Not Me.m_MenuManager Is Nothing AndAlso Me.m_bAddHandler Then
            RemoveHandler Me.m_MenuManager.MenuItemClick, AddressOf Me.OnMenuManager_MenuItemClick
            Me.m_MenuManager.Dispose()
            Me.m_MenuManager = Nothing
        End If
        Me.m_bAddHandler = False
    End Sub
#End Region

#Region "OnFormClosed and OnMyFormLoad"
    Public Sub OnMyFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Implements IEnquiryForm.OnMyFormClosed
        OnSafeRemoveHandlers()
    End Sub
    ''' <summary>
    ''' Order matters here: the table and menu manager must be created before OnSafeAddHandlers,
    ''' which skips whatever is still Nothing. The navigator is attached last, once the grid is
    ''' initialised.
    ''' </summary>
    Public Sub OnMyFormLoad() Implements IEnquiryForm.OnMyFormLoad
        With Me.CtlToolBar1
            .AttachUserRecord(g_App.CurrentUser)

            ' If the user has no function under C_FuncKey, no toolbar buttons are added; otherwise
            ' the buttons come from its ToolStripMenuItem-type sub-functions.
            Dim func As CFunc = g_App.UR.Funcs.Find(C_FuncKey)
            Dim nArgs As CGetSubFuncsArgs
            If Not func Is Nothing Then
                nArgs = New CGetSubFuncsArgs(func.FuncID, True, CFuncTypeList.ToolStripMenuItem)
                Dim oSubFuncs As CFuncCollection = func.GetSubFuncs(True)
                .AddButtons(g_App.UR.Funcs.GetSubFuncs(nArgs), New CAddButtonArgs())
            End If
        End With
        Me.grd.GridID = "mbrMemberFilesList"
        Me.grd.RowHeaders.Visible = False

        Me.m_MemberFileTbl = New CMemberFileTbl(g_App, Me.m_MemberRecord)
        Me.m_MenuManager = New TVIPMenuManager(g_App)

        Call OnSafeAddHandlers()
        Call CGridFormat.InitNetGrid(grd)
        Call OnCreateMenus()

        CtlDataNavigate1.AttachEnquiry(Me.m_MemberFileTbl, -1)
    End Sub
#End Region

    Private Sub frmMemberFileList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs OnMyFormLoad through the shared helper instead of calling it directly.
        TCommonOperation.gCallMyFormLoadFunc(Me, AddressOf Me.OnMyFormLoad)
    End Sub

    Private Sub frmMemberFileList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call OnMyFormClosed(sender, e)
    End Sub

#Region "CtlToolBar1 Event Handlers"

    ''' <summary>
    ''' Chooses the action by a case-insensitive substring match on the function key, testing
    ''' AddNew, Modify, Delete and ListSetup in that order, so a key containing two of them takes
    ''' the first. DataChanged is cleared first so that, after the dialog closes, it shows whether
    ''' the editor changed anything.
    ''' </summary>
    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnUserRight.CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        Dim frmEdit As frmMemberFile = Nothing
        m_MemberFileTbl.DataChanged = False
        ''Insert Action
        If InStr(e.Func.KeyValue, "AddNew", CompareMethod.Text) > 0 Then
            ' For a new file the table is linked to this grid, and the page is refreshed only when
            ' the editor set DataChanged.
            m_MemberFileTbl.RelatedNetGrid = Me.grd
            frmEdit = New frmMemberFile(Me.m_MemberFileTbl, lbeEditStatus.esNew, Nothing)
            frmEdit.ShowDialog()
            If m_MemberFileTbl.DataChanged Then
                CtlDataNavigate1.RefreshEnquiry()
                m_MemberFileTbl.DataChanged = False
            End If
        ElseIf InStr(e.Func.KeyValue, "Modify", CompareMethod.Text) > 0 Then
            If grd.CurrentCell.IsValid Then
                frmEdit = New frmMemberFile(Me.m_MemberFileTbl, lbeEditStatus.esModify, grd.CurrentCell.Row)
                frmEdit.ShowDialog()
            End If
        ElseIf InStr(e.Func.KeyValue, "Delete", CompareMethod.Text) > 0 Then
            If grd.CurrentCell.IsValid Then
                If MsgBox("你确定要删除此文件吗？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' Builds a modified-state record from the current row and moves it to the
                    ' recycle bin inside a transaction. The grid row is removed only after commit;
                    ' on failure the work is rolled back and the grid is untouched.
                    Dim rec As CMemberFileTbl.CMemberFileRecord = CType(m_MemberFileTbl.NewRecord(lbeRecordState.rsModified), CMemberFileTbl.CMemberFileRecord)
                    rec.GetValuesFromGridRow(grd.CurrentCell.Row, False)
                    rec.DB.BeginTransaction()
                    If rec.PutToRecycle() Then
                        rec.DB.CommitTransaction()
                        grd.Rows.Remove(grd.CurrentCell.RowIndex)
                    Else
                        rec.DB.RollbackTransaction()
                    End If
                End If
            End If
        ElseIf InStr(e.Func.KeyValue, "ListSetup", CompareMethod.Text) > 0 Then
            Call Me.OnGridControlBtn_Click(sender, Nothing)
        End If

    End Sub

#End Region

    ''' <summary>
    ''' The page size the navigator uses for its start and end row numbers is the number of rows the
    ''' grid shows per page.
    ''' </summary>
    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        e.GridRowsPerPage = Me.grd.RowsCountPerPage
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        Call Me.OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    Private Sub CtlDataNavigate1_RaiseErrorEvent() Handles CtlDataNavigate1.RaiseErrorEvent
        grd.EndUpdate(True)
    End Sub
    ''' <summary>
    ''' Both button columns first load a record from the clicked row. The open button acts only when
    ''' the record has a non-empty title and a body: the bytes are written into the application's
    ''' temp folder under the file title, then opened by the shell.
    ''' </summary>
    Private Sub grd_CellButtonClick(ByVal sender As System.Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grd.CellButtonClick
        If grd.RowIsValid(e.RowIndex) Then
            Dim gRow As ExportedRow = grd.Rows(e.RowIndex)
            Dim rec As CMemberFileTbl.CMemberFileRecord

            rec = CType(m_MemberFileTbl.NewRecord(lbeRecordState.rsModified), CMemberFileTbl.CMemberFileRecord)

            rec.GetValuesFromGridRow(gRow, True)
            Dim sCol As String = grd.Columns(e.ColumnIndex).Name
            If sCol = "btnOpen" Then
                'op file
                Dim sTempPath As String
                If Len(rec.FileTitle) > 0 AndAlso Not rec.FileBody Is Nothing Then
                    sTempPath = mdlFuncs.SafePath(g_App.FileManager.GetTempPath) + rec.FileTitle 'add file name
                    CFile.ByteArrayToFile(rec.FileBody, sTempPath)
                    Call CShellAPI.OpenFile(sTempPath)
                End If
            ElseIf sCol = "btnUpDown" Then
                'upload file
                Dim sFName As String = ""
                ' For upload, the title becomes the chosen file's name without its folder
                ' (C:\docs\a.pdf gives "a.pdf") and the body holds the whole file. The grid row is
                ' rewritten and columns resized only if SubmitExtend succeeds.
                If (OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    sFName = OpenFileDialog1.FileName
                    If IO.File.Exists(sFName) = True Then
                        If Not rec Is Nothing Then
                            Dim fif As New IO.FileInfo(sFName)
                            rec.FileTitle = fif.Name
                            rec.FileBody = lbDataAccessHelper.lbnDB.CFile.ReadFileToByteArray(sFName)
                            If rec.SubmitExtend(True) Then
                                With grd
                                    .BeginUpdate()
                                    rec.SetValuesToGridRow(gRow)
                                    .AutoResizeColumns()
                                    .EndUpdate(True)
                                End With
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clicking a checkbox column's header toggles the whole column from the first row's state: if
    ''' row 0 is checked, every row is set unchecked. Nothing happens when the grid has no rows.
    ''' </summary>
    Private Sub grd_ColumnHeaderClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.ColumnAfterArgs) Handles grd.ColumnHeaderClick
        If grd.Columns(e.ColumnIndex).ColumnType = NetGridColumnType.CheckBox Then
            If grd.Rows.Count > 0 Then
                Dim bChecked As Boolean = CBool(grd.Rows(0)(e.ColumnIndex).Value)
                Call CGridFormat.CheckColumn(grd, e.ColumnIndex <> 0, Not bChecked)

            End If
        End If
    End Sub
#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Member whose files are listed; it is passed to the file table when the form loads.
    ''' </summary>
    Dim m_MemberRecord As CMemberTbl.CMemberRecord
    Dim m_MemberFileTbl As CMemberFileTbl
    Dim m_MenuManager As CMenuManager
    Private m_bAddHandler As Boolean
    ''' <summary>
    ''' Uses a member record the caller already holds.
    ''' </summary>
    Public Sub New(ByVal oMemberRecord As CMemberTbl.CMemberRecord)
        MyBase.New()

        m_bAddHandler = False
        Me.m_MemberRecord = oMemberRecord

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub
    ''' <summary>
    ''' Loads the member by ID through GetDetail before InitializeComponent runs, so the record is
    ''' filled before OnMyFormLoad builds the file table from it.
    ''' </summary>
    Public Sub New(ByVal nMemberID As Integer)
        MyBase.New()

        m_bAddHandler = False
        Dim tbl As New CMemberTbl(g_App, False, False)
        m_MemberRecord = CType(tbl.NewRecord(lbeRecordState.rsModified), CMemberTbl.CMemberRecord)
        m_MemberRecord.MemberID = nMemberID
        m_MemberRecord.GetDetail()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub grd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grd.Load

    End Sub


#Region "IEnquiryForm Members"


    ''' <summary>
    ''' The live table the navigator pages through.
    ''' </summary>
    Public Function GetActiveEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetActiveEnquiry
        Return Me.m_MemberFileTbl
    End Function

    Public Function GetSourceEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetSourceEnquiry
        ' Returns a new table from NewTable on each call, not the live one.
        Return Me.m_MemberFileTbl.NewTable()
    End Function

#End Region
End Class
