' Shows users in a paged grid, with a tree of the current user's users and shops beside it. The
' form load runs inside a database task: it builds toolbar buttons from the rights function named
' by C_FuncKey, fills the tree, creates the user table and menu manager, wires handlers, and
' attaches the table to the data navigator. From then on the navigator drives paging: it asks the
' grid for its rows per page and raises page events that refill the grid from the table. Toolbar
' commands open the user editor, delete a row inside a transaction, or set the state of checked
' rows. Handlers are added once and removed when the form closes, guarded by m_bAddHandler.
Option Explicit On

Imports lbDataAccessHelper.lbnUserRight
Imports beldeLio
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnMenu
Imports lbDataAccessHelper.lbnDragTree
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.HumanResources
Imports lbDataAccessHelper

Partial Public Class frmViewUserAndShop
    Implements INetGridEnquiry, IEnquiryForm
    ''' <summary>
    ''' Key looked up in the current user's rights functions; its sub-functions become the toolbar
    ''' buttons.
    ''' </summary>
    Public Const C_FuncKey As String = "TodayWaining"
    Private m_UserTbl As CUserTbl
    Private m_MenuManager As CMenuManager
    ''' <summary>
    ''' Makes OnSafeAddHandlers act only once until OnSafeRemoveHandlers clears it again.
    ''' </summary>
    Private m_bAddHandler As Boolean = False
    ''' <summary>
    ''' Replaced by a new manager on every LoadTreeViews call.
    ''' </summary>
    Private WithEvents m_CategTreeViewMgr As TreeViewManager


    Public Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid
        Return Me.grd
    End Function

    Public Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick
        If grd.CurrentCell.IsValid Then
            Dim frm As Form
            ' The editor opens modally over the main form and works on the row under the current
            ' cell.
            frm = New frmUser(m_UserTbl, lbeEditStatus.esModify, grd.CurrentCell.Row)
            frm.ShowDialog(g_App.MainForm)
        End If
    End Sub

    Public Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As lbnCommon.NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting
        Dim fld As TField
        Select Case e.Cell.Column.Name
            Case "CUT_OFF_DATE"
                ' Dates earlier than CFormat.MinUsedDate are treated as never set and shown as
                ' text instead.
                If CDate(e.Value) < CFormat.MinUsedDate Then
                    e.Value = " 未设置"
                End If
            Case Else
                fld = Nothing
                ' For any other column backed by a table field with combo items, the stored
                ' integer code is swapped for its display text.
                If m_UserTbl.Fields.TryGetValue(e.Cell.Column.Name, fld) Then
                    If fld.HasComboBoxFillItems Then
                        e.Value = fld.ComboBoxFillItems.GetValue(CInt(e.Value))
                    End If
                End If
        End Select
    End Sub

    Public Function CurrentTable() As TTableBase Implements INetGridEnquiry.CurrentTable
        Return m_UserTbl
    End Function

    Public Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click
        Dim frm As New frmGrid_Control(Me, m_UserTbl)
        frm.ShowDialog(g_App.MainForm)
    End Sub

    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.ReFillGrid
        ' The row bounds are ignored. The navigator reruns the enquiry and comes back through
        ' EnquiryPageEvent to OnFillGrid.
        Me.CtlDataNavigate1.RefreshEnquiry()
    End Sub

    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.OnFillGrid
        Dim nCurrentRowIndex As Integer

        With grd
            nCurrentRowIndex = grd.CurrentRowIndex
            ' A current row index of 0 or less falls back to the value stored in the app's global
            ' values under the form name plus ".NetGrid".
            If nCurrentRowIndex <= 0 Then
                nCurrentRowIndex = g_App.AppService.GlobalValue(Me.Name & ".NetGrid")
            End If
            ' The grid is marked read-only before the table fills it, and the selection column is
            ' added after the data, all within one update batch.
            .BeginUpdate()
            .Clear()
            CGridFormat.SetGridReadOnly(grd)
            m_UserTbl.FillGrid(grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
            CGridFormat.AddSelectedColumn(grd)

            ' The old row is restored only if that index still exists on the newly filled page.
            If .RowIsValid(nCurrentRowIndex) Then
                .CurrentCell = .Cells(nCurrentRowIndex, 0)
            End If
            .EndUpdate(True)
        End With
    End Sub

    Public Sub OnSafeAddHandlers() Implements IEnquiryForm.OnSafeAddHandlers
        If Not m_bAddHandler Then
            ' The grid handlers need the table to exist, and the menu handler needs the menu
            ' manager. The flag is set even if neither was attached.
            If Not m_UserTbl Is Nothing Then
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
        ' Removal also drops the table reference and disposes the menu manager. Once the flag is
        ' cleared, a repeated call does nothing.
        If Not (m_UserTbl Is Nothing) AndAlso m_bAddHandler Then
            RemoveHandler grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
            RemoveHandler grd.CellFormatting, AddressOf OnGrd_CellFormatting
            m_UserTbl = Nothing
        End If

        If Not (m_MenuManager Is Nothing) AndAlso m_bAddHandler Then
            RemoveHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            m_MenuManager.Dispose()
            m_MenuManager = Nothing
        End If

        m_bAddHandler = False
    End Sub

    Public Sub OnCreateMenus() Implements IEnquiryForm.OnCreateMenus
        Dim menu As CMenuItemList
        ' Requires m_MenuManager to exist. OnMyFormLoad creates it before calling this method.
        menu = m_MenuManager.Items
        menu.AddMenuItem("prRightsSetup", "行业菜单功能设置", TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Config))
        menu.AddSeperator()
        menu.AddMenuItem("prParamSetup", "行业参数设置", TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Properties))


        grd.ContextMenuStrip = m_MenuManager.CreateContextMenuStrip(Nothing)
        grd.ContextMenuStrip.ImageList = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
    End Sub

    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As CMenuItemArgs) Implements IEnquiryForm.OnMenuManager_MenuItemClick

    End Sub

    Public Function GetCurrentRecord(ByVal eRecordState As lbeRecordState) As VIPCardLibrary.HumanResources.CUserTbl.CUserRecord
        ' Returns Nothing when the grid is empty or has no valid current row. Otherwise it builds
        ' a fresh record in the requested state from that row.
        If grd.Rows.Count > 0 AndAlso grd.RowIsValid(grd.CurrentRowIndex) Then
            Dim RcdInfo As VIPCardLibrary.HumanResources.CUserTbl.CUserRecord
            RcdInfo = m_UserTbl.NewRecord(eRecordState)
            RcdInfo.GetValuesFromGridRow(grd.Rows(grd.CurrentRowIndex), True)
            Return RcdInfo
        Else
            Return Nothing
        End If
    End Function

    Public Function GetSelectedMemberRecords() As System.Collections.Generic.List(Of VIPCardLibrary.HumanResources.CUserTbl.CUserRecord)
        Dim RcdList As List(Of VIPCardLibrary.HumanResources.CUserTbl.CUserRecord)
        RcdList = New List(Of VIPCardLibrary.HumanResources.CUserTbl.CUserRecord)()

        Return RcdList
    End Function

    Public Sub OnMyFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Implements IEnquiryForm.OnMyFormClosed
        OnSafeRemoveHandlers()
    End Sub

    Public Sub OnMyFormLoad() Implements IEnquiryForm.OnMyFormLoad
        Dim toolbar As VIPCardLibrary.CtlToolBar
        Dim funcBarBtnCollection As lbDataAccessHelper.lbnUserRight.CFuncCollection
        Dim args As lbDataAccessHelper.lbnUserRight.CGetSubFuncsArgs
        Dim cFunc As lbDataAccessHelper.lbnUserRight.CFunc

        toolbar = Me.CtlToolBar1
        toolbar.AttachUserRecord(g_App.CurrentUser)
        cFunc = g_App.UR.Funcs.Find(C_FuncKey)
        ' If the key is not among the user's functions, the toolbar gets no buttons.
        If Not cFunc Is Nothing Then
            ' Only sub-functions of the ToolStripMenuItem type are requested for the button list.
            args = New CGetSubFuncsArgs(cFunc.FuncID, True, VIPCardLibrary.CFuncTypeList.ToolStripMenuItem)
            funcBarBtnCollection = cFunc.GetSubFuncs(True)
            toolbar.AddButtons(g_App.UR.Funcs.GetSubFuncs(args), New VIPCardLibrary.CAddButtonArgs())
        End If
        toolbar = Nothing

        LoadTreeViews()
        grd.GridID = "TodayWainingList"
        grd.RowHeaders.Visible = False

        ' The order matters: the table must exist before OnSafeAddHandlers so the grid handlers
        ' get attached, the menu manager before OnCreateMenus, and the navigator is attached last.
        m_UserTbl = New CUserTbl(g_App, True)
        m_MenuManager = New VIPCardLibrary.TVIPMenuManager(g_App)

        OnSafeAddHandlers()
        CGridFormat.InitNetGrid(grd)
        OnCreateMenus()
        CtlDataNavigate1.AttachEnquiry(m_UserTbl, -1)
    End Sub

    Private Sub frmViewUserAndShop_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' EndTask sits in Finally, so the task closes on success and on failure alike. A
            ' failed load disables the form's controls and shows the error message.
            g_App.DB.BeginTask()
            OnMyFormLoad()

        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    Private Sub frmViewUserAndShop_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        OnMyFormClosed(sender, e)
    End Sub

    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As lbnUserRight.CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        Dim frm As frmUser = Nothing
        Dim record As TRecordBase

        ' Commands are chosen by a case-insensitive substring match on the function key, tested in
        ' order, and the first match wins. For example, a key containing "AddNew" never reaches
        ' the later branches.
        If InStr(e.Func.KeyValue, "AddNew", CompareMethod.Text) > 0 Then
            ' DataChanged is cleared before the dialog opens, so a refresh after it closes
            ' reflects only edits made in that dialog.
            m_UserTbl.DataChanged = False
            frm = New frmUser(m_UserTbl, lbeEditStatus.esNew, Nothing)
            frm.ShowDialog()
            If m_UserTbl.DataChanged Then
                Me.CtlDataNavigate1.RefreshEnquiry()
                m_UserTbl.DataChanged = False
            End If

        ElseIf InStr(e.Func.KeyValue, "Modify", CompareMethod.Text) > 0 Then
            If grd.CurrentCell.IsValid Then
                frm = New frmUser(m_UserTbl, lbeEditStatus.esModify, grd.CurrentCell.Row)
                frm.ShowDialog()
            End If
        ElseIf InStr(e.Func.KeyValue, "Delete", CompareMethod.Text) > 0 Then
            If grd.CurrentCell.IsValid Then
                If MsgBox("你确定要删除此用户吗？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    record = m_UserTbl.NewRecord(lbeRecordState.rsDeleted)
                    record.GetValuesFromGridRow(grd.CurrentCell.Row, False)
                    ' The grid row is removed only after the delete commits. On failure the
                    ' transaction rolls back and the row stays visible.
                    record.DB.BeginTransaction()
                    If record.Delete() Then
                        record.DB.CommitTransaction()
                        grd.Rows.Remove(grd.CurrentCell.RowIndex)
                    Else
                        record.DB.RollbackTransaction()
                    End If
                End If
            End If
        ElseIf InStr(e.Func.KeyValue, "ListSetup", CompareMethod.Text) > 0 Then
            OnGridControlBtn_Click(sender, Nothing)
        ElseIf InStr(e.Func.KeyValue, "Enable", CompareMethod.Text) Then
            pSetUserState(VIPCardLibrary.Enums.lbeState.eAccept)
        ElseIf InStr(e.Func.KeyValue, "Stop", CompareMethod.Text) Then
            pSetUserState(VIPCardLibrary.Enums.lbeState.eStop)
        End If

    End Sub

    ''' <summary>
    ''' One record object is reused for every row whose Selected cell is checked. Each such row is
    ''' reloaded, skipped if CanModify is false, given the new State, written back to the grid, and
    ''' submitted with only the State field. For example, three checked rows with one unmodifiable
    ''' row give two submissions.
    ''' </summary>
    Private Sub pSetUserState(ByVal bState As VIPCardLibrary.Enums.lbeState)
        Dim record As VIPCardLibrary.HumanResources.CUserTbl.CUserRecord
        Dim row As lbnCommon.ExportedRow

        grd.BeginUpdate()
        record = m_UserTbl.NewRecord(lbeRecordState.rsModified)

        For i As Integer = 0 To grd.Rows.UBound
            row = grd.Rows(i)
            If CBool(row("Selected").Value) Then
                record.GetValuesFromGridRow(row, False)
                If record.CanModify Then
                    record.State = bState
                    record.SetValuesToGridRow(row)
                    record.SubmitFields("State")
                End If
            End If
        Next

        grd.EndUpdate(True)
    End Sub

    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        ' The navigator asks how many rows fit on one page, and the grid answers from its own
        ' size.
        e.GridRowsPerPage = grd.RowsCountPerPage
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        ' The page event supplies the start and end row numbers to fill.
        OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    Private Sub LoadTreeViews()
        Dim users As CUserTbl
        Dim shops As CShopTbl

        tvGroup.Nodes.Clear()
        m_CategTreeViewMgr = New TreeViewManager(tvGroup)

        'Users
        users = g_App.CurrentUser.GetAllLevelUsers
        ' The current user is added to the list of users at all levels below them, so they appear
        ' in the tree too.
        users.Rows.AddObject(g_App.CurrentUser, -1)

        'Shops
        shops = g_App.CurrentUser.GetAllLevelShops()

        m_CategTreeViewMgr.ImageList = g_App.IconManager.MenuItemIcons.GetImageList(VIPCardIcons.lbeMenuImgList.UserShopTree)

        For i As Integer = 0 To users.Rows.UBound
            m_CategTreeViewMgr.AddNode(users.Rows(i))
        Next

        ' Shop nodes are added after all user nodes, and the tree is built once all nodes are in.
        For i As Integer = 0 To shops.Rows.UBound
            m_CategTreeViewMgr.AddNode(shops.Rows(i))
        Next

        m_CategTreeViewMgr.AutoSelectNodeImage = False
        m_CategTreeViewMgr.LoadTree(False, True)

        ' The first root node is selected, if the tree has any nodes.
        If tvGroup.Nodes.Count > 0 Then
            tvGroup.SelectedNode = tvGroup.Nodes(0)
        End If
    End Sub

    Private Sub grd_ColumnHeaderClick(ByVal sender As Object, ByVal e As lbnCommon.ColumnAfterArgs) Handles grd.ColumnHeaderClick
        ' Clicking a checkbox column header sets every row to the opposite of the first row's
        ' value. For example, if row 0 is checked, all rows become unchecked.
        If grd.Columns.Item(e.ColumnIndex).ColumnType = Enums.NetGridColumnType.CheckBox Then
            If grd.Rows.Count > 0 Then
                Dim bValue As Boolean
                bValue = CBool(grd.Rows(0)(e.ColumnIndex).Value)
                CGridFormat.CheckColumn(grd, e.ColumnIndex <> 0, Not bValue)
            End If
        End If
    End Sub

    Private Sub CtlToolBar1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtlToolBar1.Load

    End Sub

    Public Function GetActiveEnquiry() As lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetActiveEnquiry
        ' The live table the grid is filled from.
        Return m_UserTbl
    End Function

    Public Function GetSourceEnquiry() As lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetSourceEnquiry
        ' A new table from NewTable, unlike the live one returned by GetActiveEnquiry.
        Return m_UserTbl.NewTable()
    End Function
End Class
