' Lists unit records in a paged grid, filtered by the shop picked in a tree, and opens the frmUnit
' dialog to add or edit them. Loading creates the unit table and menu manager, wires handlers and
' then attaches the table to CtlDataNavigate1, whose page events call OnFillGrid to refill the
' grid for the requested row range. Picking a shop node sets the table's PointedShopOwnerUserID
' before the enquiry is refreshed, so the filter always precedes the re-query. The toolbar
' dispatches add, modify, delete and list setup by substring of the function key. m_UnitTbl is
' shared by every member and is cleared when handlers are removed on close.
Imports lbnCommon = beldeLio.lbnCommon
Imports lbnDataAccess = lbDataAccessHelper.lbnDataAccess
Imports lbnUserRight = lbDataAccessHelper.lbnUserRight
Imports lbnMenu = lbDataAccessHelper.lbnMenu
Imports beldeLio

Imports VIPCardLibrary
Imports VIPCardLibrary.VirtualControls
Imports VIPCardLibrary.Products

Public Class frmUnitList
    Implements INetGridEnquiry, IEnquiryForm

    Public Const C_FuncKey As String = "pdUnit"
    Private m_UnitTbl As CUnitTbl
    Private m_MenuManager As lbnMenu.CMenuManager
    ''' <summary>
    ''' Guards against subscribing the grid and menu events twice; set by OnSafeAddHandlers and
    ''' reset by OnSafeRemoveHandlers.
    ''' </summary>
    Private m_bAddHandler As Boolean = False
    Private WithEvents m_CategTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager
    Private m_UnionShopTreeViewControler As CUnionShopTreeViewControler = Nothing
    ''' <summary>
    ''' Created once per form instance to save and restore the SplitContainer1 layout.
    ''' </summary>
    Private m_FormSetting As TFormSetting
    ''' <summary>
    ''' While True, tree selection changes do not trigger a new enquiry.
    ''' </summary>
    Private m_BeginUpdating As Boolean = False

    Public Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid
        Return grd
    End Function

#Region "三个事件函数"
    ''' <summary>
    ''' Ignored when no valid cell is current; otherwise opens the edit dialog for that row, modal
    ''' to the main form.
    ''' </summary>
    Public Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As lbnCommon.PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick
        Dim frm As Form
        If grd.CurrentCell.IsValid Then
            frm = New frmUnit(m_UnitTbl, lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esModify, grd.CurrentCell.Row)
            frm.ShowDialog(g_App.MainForm)
        End If
    End Sub

    ''' <summary>
    ''' Only for columns whose name matches a table field with fill items, the stored integer value
    ''' is replaced by its display text, e.g. a cell holding 2 shows the item the field maps 2 to.
    ''' </summary>
    Public Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As lbnCommon.NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting
        Dim f As lbnDataAccess.TField = Nothing
        If m_UnitTbl.Fields.TryGetValue(e.Cell.Column.Name, f) Then
            If f.HasComboBoxFillItems Then
                e.Value = f.ComboBoxFillItems.GetValue(CInt(e.Value))
            End If
        End If
    End Sub
#End Region

#Region "IEnquiryForm 成员, 该部分基本代码可拷贝到所有单据查询页面中不用修改"
    Public Function CurrentTable() As lbnDataAccess.TTableBase Implements INetGridEnquiry.CurrentTable
        Return m_UnitTbl
    End Function

    Public Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click
        Dim frm As New frmGrid_Control(Me, m_UnitTbl)
        frm.ShowDialog(g_App.MainForm)
    End Sub

    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.ReFillGrid
        Call m_UnitTbl.FillGrid(Me.grd, CInt(nEnquiryStartRowNbr), CInt(nEnquiryEndRowNbr))
    End Sub

    ''' <summary>
    ''' Called for each page the navigator requests; the grid is cleared and refilled between
    ''' BeginUpdate and EndUpdate so the rows are redrawn once, then the previous current row is
    ''' reselected if it still exists in the new page.
    ''' </summary>
    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.OnFillGrid
        Dim nCurRowIndex As Integer
        With grd
            nCurRowIndex = grd.CurrentRowIndex
            ' A current row index below 0 counts as no selection, so the row saved under
            ' this form's name plus ".NetGrid" is restored instead.
            If nCurRowIndex < 0 Then
                nCurRowIndex = CInt(g_App.AppService.GlobalValue(Name & ".NetGrid"))
            End If
            .BeginUpdate()
            .Clear()
            CGridFormat.SetGridReadOnly(grd)
            m_UnitTbl.FillGrid(grd, CInt(nEnquiryStartRowNbr), CInt(nEnquiryEndRowNbr))
            If .RowIsValid(nCurRowIndex) Then
                .CurrentCell = .Cells(nCurRowIndex, 0)
            End If
            .EndUpdate(True)
        End With
    End Sub

    ''' <summary>
    ''' Grid handlers need m_UnitTbl and the menu handler needs m_MenuManager, so this must run
    ''' after both are created in OnMyFormLoad; the flag is set even when neither exists.
    ''' </summary>
    Public Sub OnSafeAddHandlers() Implements IEnquiryForm.OnSafeAddHandlers
        If Not m_bAddHandler Then
            If Not m_UnitTbl Is Nothing Then
                AddHandler grd.CellDoubleClick, AddressOf Me.OnGrd_CellDoubleClick
                AddHandler grd.CellFormatting, AddressOf Me.OnGrd_CellFormatting
            End If
            If Not m_MenuManager Is Nothing Then
                AddHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            End If
            m_bAddHandler = True
        End If
    End Sub

    ''' <summary>
    ''' Besides unsubscribing, this drops the unit table and disposes the menu manager, so the form
    ''' cannot be refilled afterwards until OnMyFormLoad runs again.
    ''' </summary>
    Public Sub OnSafeRemoveHandlers() Implements IEnquiryForm.OnSafeRemoveHandlers
        If Not m_UnitTbl Is Nothing AndAlso m_bAddHandler Then
            RemoveHandler grd.CellDoubleClick, AddressOf Me.OnGrd_CellDoubleClick
            RemoveHandler grd.CellFormatting, AddressOf Me.OnGrd_CellFormatting
            m_UnitTbl = Nothing
        End If
        If Not m_MenuManager Is Nothing AndAlso m_bAddHandler Then
            RemoveHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            m_MenuManager.Dispose()
            m_MenuManager = Nothing
        End If
        m_bAddHandler = False
    End Sub

    Public Sub OnCreateMenus() Implements IEnquiryForm.OnCreateMenus
    End Sub

    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As lbnMenu.CMenuItemArgs) Implements IEnquiryForm.OnMenuManager_MenuItemClick
    End Sub
#End Region

    ''' <summary>
    ''' Returns Nothing when the grid is empty or has no valid current row; otherwise builds a new
    ''' record in the given state and copies the current row's values into it.
    ''' </summary>
    Public Function GetCurrentRecord(ByVal eRecordState As lbnDataAccess.lbeRecordState) As CUnitTbl.CUnitRecord
        If grd.Rows.Count > 0 AndAlso grd.RowIsValid(grd.CurrentRowIndex) Then
            GetCurrentRecord = CType(m_UnitTbl.NewRecord(eRecordState), CUnitTbl.CUnitRecord)
            GetCurrentRecord.GetValuesFromGridRow(grd.Rows(grd.CurrentRowIndex), True)
        Else
            GetCurrentRecord = Nothing
        End If
    End Function

    Public Function GetSelectedMemberRecords() As List(Of CUnitTbl.CUnitRecord)
        Dim lstSelectedRec As List(Of CUnitTbl.CUnitRecord)
        lstSelectedRec = New List(Of CUnitTbl.CUnitRecord)()

        Return lstSelectedRec
    End Function

    Public Sub OnMyFormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Implements IEnquiryForm.OnMyFormClosed
        OnSafeRemoveHandlers()
    End Sub

    Public Sub OnMyFormLoad() Implements IEnquiryForm.OnMyFormLoad
        ' The order below matters: the table and menu manager must exist before handlers are
        ' added, and the shop filter is set from the selected tree node before the table is
        ' attached to the navigator.
        TCommonOperation.gFillCtlToolBar(C_FuncKey, CtlToolBar1, True)

        If m_FormSetting Is Nothing Then
            ' Only built on the first load, so saved layout values are read once per form
            ' instance.
            m_FormSetting = New TFormSetting(g_App, Me)
            m_FormSetting.Add(SplitContainer1)
            m_FormSetting.ReadlastValues()
        End If
        LoadTreeViews()
        grd.GridID = "pdUnitList"
        grd.RowHeaders.Visible = False
        m_UnitTbl = New CUnitTbl(g_App, True)
        ' Registers the unit table by name for automatic synchronisation by the application.
        g_App.AutoSynchronizeTable(New String() {m_UnitTbl.TableName})

        m_MenuManager = New TVIPMenuManager(g_App)
        OnSafeAddHandlers()

        CGridFormat.InitNetGrid(Me.grd)
        OnCreateMenus()
        pSetPointedShopOwnerUserID()
        CtlDataNavigate1.AttachEnquiry(m_UnitTbl, -1)
    End Sub

    ''' <summary>
    ''' The whole load runs inside a database task; on any exception the form's controls are
    ''' disabled and the message shown, and EndTask in Finally runs in every case.
    ''' </summary>
    Private Sub frmUnitList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            g_App.DB.BeginTask()

            OnMyFormLoad()
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    ''' <summary>
    ''' The controller and its image list are created once; the tree contents are reloaded on every
    ''' call.
    ''' </summary>
    Private Sub LoadTreeViews()
        If m_UnionShopTreeViewControler Is Nothing Then
            m_UnionShopTreeViewControler = New CUnionShopTreeViewControler(g_App, tvShop)
            m_UnionShopTreeViewControler.ImageList = g_App.IconManager.MenuItemIcons.GetImageList(VIPCardIcons.lbeMenuImgList.ShopTree)
        End If
        m_UnionShopTreeViewControler.LoadTreeView()
    End Sub

    Private Sub frmUnitList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        OnMyFormClosed(sender, e)
    End Sub

    Private Sub tvShop_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvShop.AfterSelect
        If m_BeginUpdating Then Return

        ExecEnquiryByShop(e.Node)
    End Sub

    Private Sub ExecEnquiryByShop(ByVal oShopNode As TreeNode)
        If m_UnitTbl Is Nothing Then Return
        pSetPointedShopOwnerUserID(oShopNode)
        CtlDataNavigate1.RefreshEnquiry()
    End Sub

    ''' <summary>
    ''' The node's name is read as a number: a missing node or a name that reads as 0 sets the owner
    ''' ID to 0, otherwise the ID comes from the cache, e.g. a node named "15" sets the owner
    ''' returned by GetShopOwnerUserID(15).
    ''' </summary>
    Private Sub pSetPointedShopOwnerUserID(ByVal oShopNode As TreeNode)
        Dim nShopOwnerUserID As Integer

        If m_UnitTbl Is Nothing Then
            m_UnitTbl.PointedShopOwnerUserID = 0
        Else
            If oShopNode IsNot Nothing Then
                If TxtToNum(oShopNode.Name) = 0 Then
                    m_UnitTbl.PointedShopOwnerUserID = 0
                Else
                    nShopOwnerUserID = g_App.CacheContainer.GetShopOwnerUserID(CInt(TxtToNum(oShopNode.Name)))
                    m_UnitTbl.PointedShopOwnerUserID = nShopOwnerUserID
                End If
            Else
                m_UnitTbl.PointedShopOwnerUserID = 0
            End If

        End If
    End Sub

    Private Sub pSetPointedShopOwnerUserID()
        pSetPointedShopOwnerUserID(tvShop.SelectedNode)
    End Sub

    ''' <summary>
    ''' Matching is a case-insensitive substring test checked in order, so a key containing both
    ''' "AddNew" and "Modify" runs only the AddNew branch.
    ''' </summary>
    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As lbnUserRight.CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        Dim oForm As frmUnit = Nothing
        Dim oNewRecord As CUnitTbl.CUnitRecord

        ' Cleared first so that DataChanged after the dialog reflects only changes made in it;
        ' only the AddNew branch refreshes the enquiry on a change.
        m_UnitTbl.DataChanged = False
        If InStr(e.Func.KeyValue, "AddNew", CompareMethod.Text) > 0 Then
            m_UnitTbl.RelatedNetGrid = grd
            oForm = New frmUnit(m_UnitTbl, lbnDataAccess.lbeEditStatus.esNew, Nothing)
            oForm.ShowDialog()

            If m_UnitTbl.DataChanged Then
                CtlDataNavigate1.RefreshEnquiry()
                m_UnitTbl.DataChanged = False
            End If

        ElseIf InStr(e.Func.KeyValue, "Modify", CompareMethod.Text) > 0 Then
            If grd.CurrentCell.IsValid Then
                oForm = New frmUnit(m_UnitTbl, lbnDataAccess.lbeEditStatus.esModify, grd.CurrentCell.Row)
                oForm.ShowDialog()
            End If

        ElseIf InStr(e.Func.KeyValue, "Delete", CompareMethod.Text) > 0 Then
            If grd.CurrentCell.IsValid Then
                If MsgBox("你确定要删除此单位吗？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    '删除单位记录
                    oNewRecord = CType(m_UnitTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsDeleted), CUnitTbl.CUnitRecord)
                    oNewRecord.GetValuesFromGridRow(grd.CurrentCell.Row, False)

                    oNewRecord.DB.BeginTransaction()
                    If oNewRecord.PutToRecycle() Then
                        oNewRecord.DB.CommitTransaction()

                        ' The grid row is removed only after a successful commit; on failure the
                        ' transaction is rolled back and the row stays.
                        grd.Rows.Remove(grd.CurrentCell.RowIndex)
                    Else
                        oNewRecord.DB.RollbackTransaction()
                    End If
                End If
            End If

        ElseIf InStr(e.Func.KeyValue, "ListSetup", CompareMethod.Text) > 0 Then
            OnGridControlBtn_Click(sender, Nothing)

        End If
    End Sub

    ''' <summary>
    ''' Tells the navigator how many rows fit on one grid page, which sets the row ranges passed to
    ''' OnFillGrid.
    ''' </summary>
    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As System.Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        e.GridRowsPerPage = grd.RowsCountPerPage
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    Private Sub grd_ColumnHeaderClick(ByVal sender As Object, ByVal e As lbnCommon.ColumnAfterArgs) Handles grd.ColumnHeaderClick
        ' Clicking a check box column header sets every row to the opposite of the first row's
        ' value, e.g. if row 0 is checked the whole column is unchecked; nothing happens on an
        ' empty grid.
        If grd.Columns.Item(e.ColumnIndex).ColumnType = beldeLio.Enums.NetGridColumnType.CheckBox Then
            If grd.Rows.Count > 0 Then
                Dim bChecked As Boolean = CBool(grd.Rows(0).Item(e.ColumnIndex).Value)
                CGridFormat.CheckColumn(grd, e.ColumnIndex <> 0, Not bChecked)
            End If
        End If
    End Sub

    Private Sub grd_Load(sender As Object, e As System.EventArgs) Handles grd.Load

    End Sub

    Private Sub CtlToolBar1_Load(sender As System.Object, e As System.EventArgs) Handles CtlToolBar1.Load

    End Sub

#Region "Implement IEnquiryForm"
    Public Function GetActiveEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetActiveEnquiry
        Return Me.m_UnitTbl
    End Function

    Public Function GetSourceEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetSourceEnquiry
        Return Me.m_UnitTbl.NewTable
    End Function

#End Region

    ''' <summary>
    ''' Ends the grid update so it does not stay open after the navigator reports an error, such as
    ''' one begun in OnFillGrid.
    ''' </summary>
    Private Sub CtlDataNavigate1_RaiseErrorEvent() Handles CtlDataNavigate1.RaiseErrorEvent
        grd.EndUpdate(True)
    End Sub

End Class
