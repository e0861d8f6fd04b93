' Lists product categories in a grid, filtered by the shop picked in a shop tree, and lets the
' user add, modify, delete or refresh them from a toolbar. Loading runs inside a database task and
' does several things in turn: it builds a fresh category table with its operation helper and menu
' manager, wires the handlers, and attaches the table to the data navigator. The navigator then
' asks for the page size and raises page events, which refill the grid through OnFillGrid. Picking
' a tree node sets the table's pointed shop owner user ID and re-runs the enquiry. Handler wiring
' is tracked by m_bAddHandler so that adding and removing happen in pairs, and closing the form
' removes them.
Option Explicit On
Option Infer Off

Imports System.Windows.Forms
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnDataAccess.TApplicationBase
Imports beldeLio.Enums
Imports beldeLio.lbnCommon
Imports lbDataAccessHelper.lbnMenu
Imports VIPCardLibrary
Imports VIPCardLibrary.VirtualControls
Imports lbDataAccessHelper

Public Class frmProductCategoryList
    Implements INetGridEnquiry, IEnquiryForm

    ''' <summary>
    ''' Key passed to gFillCtlToolBar to choose which functions appear on the toolbar for this form.
    ''' </summary>
    Public Const C_FuncKey As String = "pdCategory"
    Private m_ProductCategoryTbl As Products.CProductCategoryTbl
    Private m_ProductCategoryOp As TProductCategoryOp
    Private m_MenuManager As CMenuManager
    ''' <summary>
    ''' Guard that keeps OnSafeAddHandlers from attaching the same handlers twice;
    ''' OnSafeRemoveHandlers resets it.
    ''' </summary>
    Private m_bAddHandler As Boolean = False
    Private m_UnionShopTreeViewControler As CUnionShopTreeViewControler = Nothing
    Private m_FormSetting As TFormSetting
    ''' <summary>
    ''' While True, tree selection changes do not trigger a new enquiry.
    ''' </summary>
    Private m_BeginUpdating As Boolean = False


    Public Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid
        Return Me.grd
    End Function


    ''' <summary>
    ''' Opens the category editor in modify mode on the current row, modal to the main form; a
    ''' double-click outside a valid cell does nothing.
    ''' </summary>
    Public Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick
        If Me.grd.CurrentCell.IsValid Then
            Dim oForm As New frmProductCategory(m_ProductCategoryTbl, lbeEditStatus.esModify, Me.grd.CurrentCell.Row)
            oForm.ShowDialog(g_App.MainForm)
        End If
    End Sub

    ''' <summary>
    ''' A CUT_OFF_DATE before CFormat.MinUsedDate is shown as a not-set label. Other columns whose
    ''' table field has combo fill items show that item's text for the stored integer code, so a
    ''' stored 2 displays whatever the field's items map 2 to.
    ''' </summary>
    Public Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting
        Dim sKey As String = e.Cell.Column.Name
        Select Case sKey
            Case "CUT_OFF_DATE"
                If CDate(e.Value) < CFormat.MinUsedDate Then
                    e.Value = " 未设置"
                End If
            Case Else
                Dim oField As TField = Nothing
                If Me.m_ProductCategoryTbl.Fields.TryGetValue(e.Cell.Column.Name, oField) Then
                    If oField.HasComboBoxFillItems Then
                        e.Value = oField.ComboBoxFillItems.GetValue(CInt(e.Value))
                    End If
                End If
        End Select
    End Sub

    Public Function CurrentTable() As TTableBase Implements INetGridEnquiry.CurrentTable
        Return Me.m_ProductCategoryTbl
    End Function


    Public Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click
        Dim oForm As New frmGrid_Control(Me, Me.m_ProductCategoryTbl)
        oForm.ShowDialog(g_App.MainForm)
    End Sub


    ''' <summary>
    ''' Fills rows straight into the grid, without the clearing, read-only setup and row restore
    ''' that OnFillGrid does.
    ''' </summary>
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements IEnquiryForm.ReFillGrid
        Me.m_ProductCategoryTbl.FillGrid(Me.grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
    End Sub

    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.OnFillGrid
        ' Keeps the selected row across the refill; when it is 0 or less, falls back to a value
        ' saved under the form name plus ".NetGrid", e.g. "frmProductCategoryList.NetGrid".
        Dim nCurRow As Integer = Me.grd.CurrentRowIndex
        If nCurRow <= 0 Then
            nCurRow = CInt(g_App.AppService.GlobalValue(Me.Name & ".NetGrid"))
        End If
        With Me.grd
            ' Redraw is suspended while the grid is cleared and refilled;
            ' CtlDataNavigate1_RaiseErrorEvent also calls EndUpdate so a failed page fetch does
            ' not leave the grid suspended.
            .BeginUpdate()
            .Clear()
            SetGridReadOnly(Me.grd)
            Me.m_ProductCategoryTbl.FillGrid(Me.grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
            ' The selection is restored only if that row still exists after the refill, e.g. a
            ' saved row 40 on a page holding 20 rows is skipped.
            If .RowIsValid(nCurRow) Then
                .CurrentCell = .Cells(nCurRow, 0)
            End If
            .EndUpdate(True)
        End With

    End Sub

    ''' <summary>
    ''' Grid events are wired only when a table exists and the menu event only when a menu manager
    ''' exists, yet the flag is set either way.
    ''' </summary>
    Public Sub OnSafeAddHandlers() Implements IEnquiryForm.OnSafeAddHandlers
        If Not m_bAddHandler Then
            If Not Me.m_ProductCategoryTbl Is Nothing Then
                AddHandler Me.grd.CellDoubleClick, AddressOf Me.OnGrd_CellDoubleClick
                AddHandler Me.grd.CellFormatting, AddressOf Me.OnGrd_CellFormatting
            End If
            If Not Me.m_MenuManager Is Nothing Then
                AddHandler Me.m_MenuManager.MenuItemClick, AddressOf Me.OnMenuManager_MenuItemClick
            End If
            m_bAddHandler = True
        End If
    End Sub
    ''' <summary>
    ''' Detaches handlers and releases the table and the disposed menu manager only if handlers had
    ''' been added; the flag is cleared in every case.
    ''' </summary>
    Public Sub OnSafeRemoveHandlers() Implements IEnquiryForm.OnSafeRemoveHandlers
        If (Not Me.m_ProductCategoryTbl Is Nothing) AndAlso m_bAddHandler Then
            RemoveHandler Me.grd.CellDoubleClick, AddressOf Me.OnGrd_CellDoubleClick
            RemoveHandler Me.grd.CellFormatting, AddressOf Me.OnGrd_CellFormatting
            Me.m_ProductCategoryTbl = Nothing
        End If

        If (Not Me.m_MenuManager Is Nothing) AndAlso m_bAddHandler Then
            RemoveHandler Me.m_MenuManager.MenuItemClick, AddressOf Me.OnMenuManager_MenuItemClick
            m_MenuManager.Dispose()
            m_MenuManager = Nothing
        End If
        m_bAddHandler = False
    End Sub

    Public Sub OnCreateMenus() Implements IEnquiryForm.OnCreateMenus

    End Sub

    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As CMenuItemArgs) Implements IEnquiryForm.OnMenuManager_MenuItemClick

    End Sub

    Public Sub OnMyFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Implements IEnquiryForm.OnMyFormClosed
        OnSafeRemoveHandlers()
    End Sub

    ''' <summary>
    ''' Toolbar, saved splitter layout (read once per form), shop tree and grid ID come first. Old
    ''' handlers and table are then dropped before new objects are built, so a Refresh that re-runs
    ''' this method replaces everything without doubling handlers. The shop filter is set from the
    ''' current tree selection before the table is attached to the navigator with -1.
    ''' </summary>
    Public Sub OnMyFormLoad() Implements IEnquiryForm.OnMyFormLoad
        gFillCtlToolBar(C_FuncKey, Me.CtlToolBar1, True)
        If m_FormSetting Is Nothing Then
            m_FormSetting = New TFormSetting(g_App, Me)
            m_FormSetting.Add(Me.SplitContainer1)
            m_FormSetting.ReadlastValues()
        End If

        LoadTreeViews()

        Me.grd.GridID = "pdCategoryList"
        Me.grd.RowHeaders.Visible = False
        ' Without this, a repeat load would find m_bAddHandler still True and skip wiring the new
        ' table and menu manager.
        OnSafeRemoveHandlers()
        Me.m_ProductCategoryTbl = New Products.CProductCategoryTbl(g_App, True)
        g_App.AutoSynchronizeTable(New String() {Me.m_ProductCategoryTbl.TableName})

        Me.m_MenuManager = New TVIPMenuManager(g_App)
        Me.m_ProductCategoryOp = New TProductCategoryOp(Me.m_ProductCategoryTbl)

        OnSafeAddHandlers()
        InitNetGrid(Me.grd)
        OnCreateMenus()

        ' Must run after the new table exists, because it writes the filter onto that table.
        pSetPointedShopOwnerUserID()
        Me.CtlDataNavigate1.AttachEnquiry(Me.m_ProductCategoryTbl, -1)
    End Sub

    Private Sub frmProductCategoryList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On failure the form's controls are disabled and the message shown; EndTask runs in the
        ' Finally so the task opened here is always closed.
        Try
            g_App.DB.BeginTask()
            OnMyFormLoad()
        Catch ex As Exception
            EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    Private Sub frmProductCategoryList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        OnMyFormClosed(sender, e)
    End Sub

    Private Sub LoadTreeViews()
        ' The tree controller and its icons are created once and reused; only LoadTreeView runs
        ' again on each load or refresh.
        If m_UnionShopTreeViewControler Is Nothing Then
            m_UnionShopTreeViewControler = New CUnionShopTreeViewControler(g_App, Me.tvShop)
            m_UnionShopTreeViewControler.ImageList = g_App.IconManager.MenuItemIcons.GetImageList(VIPCardIcons.lbeMenuImgList.ShopTree)
        End If
        m_UnionShopTreeViewControler.LoadTreeView()
    End Sub

    Private Sub tvShop_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvShop.AfterSelect
        If Me.m_BeginUpdating Then
            Return
        End If
        ExecEnquiryByShop(e.Node)
    End Sub

    Private Sub ExecEnquiryByShop(ByVal oShopNode As System.Windows.Forms.TreeNode)

        If Me.m_ProductCategoryTbl Is Nothing Then
            Return
        End If
        pSetPointedShopOwnerUserID(oShopNode)
        Me.CtlDataNavigate1.RefreshEnquiry()

    End Sub

    ''' <summary>
    ''' A node whose name converts to 0, or no node at all, sets the owner ID to 0. Any other name
    ''' is taken as a shop number and mapped through the cache, e.g. node "12" stores
    ''' GetShopOwnerUserID(12).
    ''' </summary>
    Private Sub pSetPointedShopOwnerUserID(ByVal oShopNode As System.Windows.Forms.TreeNode)

        If Me.m_ProductCategoryTbl Is Nothing Then
            Me.m_ProductCategoryTbl.PointedShopOwnerUserID = 0
            Return
        End If

        If Not oShopNode Is Nothing Then
            If TxtToNum(oShopNode.Name) = 0 Then
                Me.m_ProductCategoryTbl.PointedShopOwnerUserID = 0
            Else
                Dim autoID As Integer = g_App.CacheContainer.GetShopOwnerUserID(CInt(TxtToNum(oShopNode.Name)))
                Me.m_ProductCategoryTbl.PointedShopOwnerUserID = autoID
            End If
        Else
            Me.m_ProductCategoryTbl.PointedShopOwnerUserID = 0
        End If


    End Sub

    Private Sub pSetPointedShopOwnerUserID()
        pSetPointedShopOwnerUserID(Me.tvShop.SelectedNode)
    End Sub

    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnUserRight.CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        Dim oForm As frmProductCategory = Nothing
        ' Function keys are matched as case-insensitive substrings in the order AddNew, Modify,
        ' Delete, Refresh, and the first match returns.
        If InStr(e.Func.KeyValue, "AddNew", CompareMethod.Text) > 0 Then
            ' DataChanged is cleared before the dialog so that afterwards it reflects only this
            ' dialog; the navigator is refreshed only when the dialog changed data.
            Me.m_ProductCategoryTbl.DataChanged = False
            Me.m_ProductCategoryTbl.RelatedNetGrid = Me.grd
            oForm = New frmProductCategory(Me.m_ProductCategoryTbl, lbeEditStatus.esNew, Nothing)
            oForm.ShowDialog()
            If Me.m_ProductCategoryTbl.DataChanged Then
                Me.CtlDataNavigate1.RefreshEnquiry()
                Me.m_ProductCategoryTbl.DataChanged = False
            End If
            Return
        End If

        If InStr(e.Func.KeyValue, "Modify", CompareMethod.Text) > 0 Then
            If Me.grd.CurrentCell.IsValid Then
                oForm = New frmProductCategory(Me.m_ProductCategoryTbl, lbeEditStatus.esModify, Me.grd.CurrentCell.Row)
                oForm.ShowDialog()
            End If
            Return
        End If

        If InStr(e.Func.KeyValue, "Delete", CompareMethod.Text) > 0 Then
            ' The row is removed from the grid and the category-changed flag raised only when
            ' PutToRecycle succeeds for the row loaded into the operation helper; a No answer or
            ' failure leaves the grid untouched.
            If grd.RowIsValid(Me.grd.CurrentRowIndex) Then
                If MsgBox("你确定要删除此产品类别吗？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Me.m_ProductCategoryOp.StartModifyGridRow(grd.Rows.Item(grd.CurrentRowIndex))
                    If Me.m_ProductCategoryOp.PutToRecycle Then
                        Me.grd.Rows.Remove(Me.grd.CurrentRowIndex)
                        g_App.ObjectManager.EnumComboItems.gProductCategChanged = True
                    End If
                End If
            End If
            Return
        End If

        If InStr(e.Func.KeyValue, "Refresh", CompareMethod.Text) > 0 Then
            ' Refresh re-runs the whole Load path, including the database task and a new table,
            ' with no event arguments.
            frmProductCategoryList_Load(sender, Nothing)
        End If

    End Sub

    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        ' Tells the navigator how many rows fit on one grid page, which sets the start and end
        ' rows of each page event.
        e.GridRowsPerPage = Me.grd.RowsCountPerPage
    End Sub


    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    ''' <summary>
    ''' Clicking a checkbox column header sets every row to the opposite of the first row's value,
    ''' e.g. if row 0 is checked, all rows get unchecked; an empty grid is left alone.
    ''' </summary>
    Private Sub grd_ColumnHeaderClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.ColumnAfterArgs) Handles grd.ColumnHeaderClick
        If Me.grd.Columns.Item(e.ColumnIndex).ColumnType = NetGridColumnType.CheckBox Then
            If Me.grd.Rows.Count > 0 Then
                Dim bChecked As Boolean = CBool(Me.grd.Rows.Item(0).Item(e.ColumnIndex).Value)
                CheckColumn(Me.grd, e.ColumnIndex <> 0, Not bChecked)
            End If
        End If
    End Sub

    Public Function GetActiveEnquiry() As IEnquiryNavigate Implements IEnquiryForm.GetActiveEnquiry
        Return Me.m_ProductCategoryTbl
    End Function

    Public Function GetSourceEnquiry() As IEnquiryNavigate Implements IEnquiryForm.GetSourceEnquiry
        ' Returns the table's NewTable, not the active table returned by GetActiveEnquiry.
        Return Me.m_ProductCategoryTbl.NewTable
    End Function


    Private Sub CtlDataNavigate1_RaiseErrorEvent() Handles CtlDataNavigate1.RaiseErrorEvent
        Me.grd.EndUpdate(True)
    End Sub

    Private Sub CtlToolBar1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtlToolBar1.Load

    End Sub
End Class
