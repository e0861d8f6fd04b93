' Docked product list window: a category tree on the left filters a paged product grid. Toolbar
' and context-menu commands, saved search and sort combo boxes, a free-text search box, a
' day-count filter and a quick-find popup each set a filter or order on m_ProductMainEnquiry, call
' NewEnquiry, then call CtlDataNavigate1.RefreshEnquiry; the navigator's page event redraws the
' grid through OnFillGrid. frmProductList_Load builds the table, enquiry, menu manager and
' handlers, and it is re-run for refresh and after category edits, so OnMyFormLoad first tears
' down the previous state. The shared m_BeginUpdating flag keeps tree, combo and resize events
' from running queries while the form is rebuilt or the combos are synced. Row commands build
' product records from grid rows with GetValuesFromGridRow.
#Region "Option Statements"

Option Explicit On

#End Region

#Region "Imports Statements"

Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnMenu
Imports lbDataAccessHelper.lbnUserRight
Imports beldeLio
Imports beldeLio.lbnCommon

Imports VIPCardLibrary
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sys
Imports VIPCardLibrary.Products
Imports VIPCardLibrary.CardMember
Imports VIPCardLibrary.Func

#End Region

Public Class frmProductList
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    Implements INetGridEnquiry, IEnquiryForm, ISearch_SortForm

#Region "Const Local Variables"

    ''' <summary>
    ''' Looked up in g_App.UR.Funcs to fill the toolbar, build the context menu and supply the
    ''' function ID for imports, so it must match the stored function key.
    ''' </summary>
    Public Const C_FuncKey As String = "pdProductList"
    Private Const C_SearchKey As String = "pdSearch" ' "过滤器"


#End Region

#Region "Local Variables"



    ''' <summary>
    ''' Product table behind the grid. It is replaced on every load and set to Nothing by
    ''' OnSafeRemoveHandlers, so handlers that use it check it for Nothing first.
    ''' </summary>
    Private m_ProductTbl As CProductTbl
    Private m_ProductOp As TProductOp

    ''' <summary>
    ''' Paged enquiry over m_ProductTbl. Its UserFilterWhere and UserOrderBySegment hold the current
    ''' filter and order, and every search path overwrites them.
    ''' </summary>
    Private m_ProductMainEnquiry As CProductMainEnquiry

    Private m_SearchHeaderTbl As CSearchHeaderTbl
    Private m_SortHeaderTbl As CSortHeaderTbl

    Private m_MenuManager As CMenuManager
    ''' <summary>
    ''' True while the grid and menu handlers are attached. It keeps OnSafeAddHandlers from
    ''' attaching them twice and OnSafeRemoveHandlers from detaching handlers that were never added.
    ''' </summary>
    Private m_bAddHandler As Boolean = False

    ''' <summary>
    ''' Set during form load and combo syncing. The tree, combo and resize handlers return at once
    ''' while it is True, so rebuilding controls does not start queries on a half-built enquiry.
    ''' </summary>
    Private m_BeginUpdating As Boolean
    ''' <summary>
    ''' Created once and kept across reloads; OnMyFormLoad inserts them into the toolbar only when
    ''' they are not already there.
    ''' </summary>
    Private WithEvents m_SearchComboBox As System.Windows.Forms.ToolStripComboBox
    Private WithEvents m_SortComboBox As System.Windows.Forms.ToolStripComboBox

    Private m_CategTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager

    ''' <summary>
    ''' Modeless child windows that are created on first use and then reused, so later requests only
    ''' show them again.
    ''' </summary>
    Private m_frmProductSearchList As frmProductSearchList = Nothing
    Private m_frmSortList As frmSortList = Nothing

    Private m_frmProdSalesTotalByMonthEnquiry As frmProdSalesTotalByMonthEnquiry = Nothing

    ''' <summary>
    ''' Loaded on each form load and passed to the enquiry as its ShopCategoryItems.
    ''' </summary>
    Private m_ShopCategoryItems As lbDataAccessHelper.lbnDataAccess.TIntKeyValueList

#End Region

#Region "Contructor Statements"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "Implements INetGridEnquiry"

    ''' <summary>
    ''' Creates the monthly sales enquiry form on first use and reuses it after that. Each Get
    ''' recomputes the selected products and passes them with the member type, either to the
    ''' constructor or to F_ChangeCondition, so the form always reflects the current grid selection.
    ''' </summary>
    Private ReadOnly Property GetProdSalesTotalByMonthEnquiry(ByVal eMemberType As lbeMemberType) As frmProdSalesTotalByMonthEnquiry
        Get
            If m_frmProdSalesTotalByMonthEnquiry Is Nothing Then
                m_frmProdSalesTotalByMonthEnquiry = _
                    New frmProdSalesTotalByMonthEnquiry( _
                        GetSelectedProductRecords(), eMemberType)
            Else
                m_frmProdSalesTotalByMonthEnquiry.F_ChangeCondition( _
                    GetSelectedProductRecords(), eMemberType)
            End If
            Return m_frmProdSalesTotalByMonthEnquiry
        End Get
    End Property

    ''' <summary>
    ''' Exposes the grid to the shared enquiry helpers; OnMyFormLoad also uses it to look up the
    ''' saved grid layout by GridID.
    ''' </summary>
    Public Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid

        Return grd

    End Function

    Public Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick

        pStartModifyRow(e.RowIndex)

    End Sub

    ''' <summary>
    ''' Opens the edit dialog for one grid row, building the product record from the row's values.
    ''' Set products open frmProductSet by product ID. Other products go to a client custom
    ''' "pdModify" function if one is registered, or else to frmProduct in modify mode. Rows outside
    ''' the grid's valid range, or an empty grid, do nothing.
    ''' </summary>
    Private Sub pStartModifyRow(ByVal lRow As Integer)

        If grd.Rows.Count > 0 AndAlso grd.RowIsValid(lRow) Then
            Dim SelectedRow As ExportedRow = grd.Rows(lRow)

            ' The record only carries the row's values into the dialogs; the rsAdded state comes
            ' from how NewRecord is called here.
            Dim oProductRecord As CProductTbl.CProductRecord = m_ProductTbl.NewRecord(lbeRecordState.rsAdded)

            oProductRecord.GetValuesFromGridRow(SelectedRow, True)

            If oProductRecord.ProductType = lbeProductType.SetProduct Then
                Dim fSet As New frmProductSet(oProductRecord.ProductID)
                fSet.ShowDialog(g_App.MainForm)
            Else
                If g_App.HasClientCustomApp AndAlso _
                    g_App.ClientCustomApp.TryGetCustomFunc("pdModify") Then
                    g_App.ClientCustomApp.CallCustomFunc(g_App, "pdModify", m_ProductTbl, lbeEditStatus.esModify, SelectedRow)
                ElseIf True Then
                    Dim frmEdit As Windows.Forms.Form

                    frmEdit = New frmProduct(m_ProductTbl, lbeEditStatus.esModify, SelectedRow)
                    frmEdit.ShowDialog(g_App.MainForm)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces stored integer codes with display text. System fill items keyed by column name take
    ''' precedence, then combo items of a matching field in the product table. The expand table is
    ''' consulted only when the main table has no field with that column name.
    ''' </summary>
    Public Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting

        Dim fillItems As TIntKeyValueList
        Dim sColumnKey As String
        Dim Field As TField

        If Not m_ProductTbl Is Nothing Then
            sColumnKey = e.Cell.Column.Name

            fillItems = g_App.GetSysFillItems(sColumnKey)
            If Not fillItems Is Nothing Then
                ' CType to Integer means the cell value must be numeric for any column that has
                ' fill items.
                e.Value = fillItems.GetValue(CType(e.Value, Integer))
            ElseIf True Then
                Field = Nothing
                If m_ProductTbl.Fields.TryGetValue(e.Cell.Column.Name, Field) Then
                    If Field.HasComboBoxFillItems() Then
                        e.Value = Field.ComboBoxFillItems.GetValue(CType(e.Value, Integer))
                    End If
                ElseIf m_ProductTbl.HasExpandTable() Then
                    If m_ProductTbl.ExpandTable.Fields.TryGetValue(e.Cell.Column.Name, Field) Then
                        If Field.HasComboBoxFillItems() Then
                            e.Value = Field.ComboBoxFillItems.GetValue(CType(e.Value, Integer))
                        End If
                    End If
                End If
            End If
        End If


    End Sub

    Public Function CurrentTable() As lbDataAccessHelper.lbnDataAccess.TTableBase Implements INetGridEnquiry.CurrentTable
        Return m_ProductTbl
    End Function

    ''' <summary>
    ''' Opens the column setup dialog. The table's must-select fields are passed so they cannot be
    ''' left out of the grid.
    ''' </summary>
    Public Sub OnGridControlBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click
        Dim frm As New frmGrid_Control(Me, m_ProductMainEnquiry)
        frm.AddMustSelectFields(m_ProductTbl.GetMustSelectedFieldList)
        frm.ShowDialog(g_App.MainForm)
    End Sub

    ''' <summary>
    ''' The row range is ignored; the navigator re-runs the current enquiry and fills the grid again
    ''' through its page event.
    ''' </summary>
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.ReFillGrid
        CtlDataNavigate1.RefreshEnquiry()
    End Sub

    ''' <summary>
    ''' Redraws the grid for one page of the enquiry and tries to keep the cursor on the same row
    ''' index.
    ''' </summary>
    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.OnFillGrid
        Dim lRow As Integer
        Dim G As beldeLio.NetGrid

        G = grd
        lRow = grd.CurrentRowIndex
        ' A current row of 0 or less falls back to the index saved in the app's global values
        ' under the form name plus ".NetGrid". The saved index is applied only if it is valid for
        ' the new page.
        If lRow <= 0 Then
            lRow = CType(g_App.AppService.GlobalValue(Me.Name & ".NetGrid"), Integer)
        End If

        ' All changes are made between BeginUpdate and EndUpdate(True). If the fill throws before
        ' EndUpdate, CtlDataNavigate1_RaiseErrorEvent ends the update instead.
        G.BeginUpdate()
        G.Clear()
        CGridFormat.SetGridReadOnly(grd)

        m_ProductMainEnquiry.FillGrid(grd, CInt(nEnquiryStartRowNbr), CInt(nEnquiryEndRowNbr))
        ' Adds the checkbox column named "Selected" that GetSelectedProductRecords and
        ' pSetRecordState read.
        CGridFormat.AddSelectedColumn(grd)

        TGridOP.gFormatColumnsFormat(m_ProductMainEnquiry.ProductInventoryTbl, grd)

        ' The State column shows an image chosen by its value, using the grid ImageList set during
        ' load.
        If grd.Columns.Contains("State") Then
            grd.Columns("State").ColumnType = beldeLio.Enums.NetGridColumnType.ImageAndText
            grd.Columns("State").ValueIsImageIdx_Key() = True
        End If

        If G.RowIsValid(lRow) Then
            G.CurrentRowIndex = lRow
        End If

        ' Purchase and standard cost columns are hidden from users outside the register group.
        ' This runs after every fill because Clear and FillGrid rebuild the columns.
        If Not g_App.CurrentUser.BelongToRegisterGroup Then
            If grd.Columns.Contains("PurchasePrice") Then
                G.Columns("PurchasePrice").Visible = False
            End If
            If G.Columns.Contains("StdCostPrice") Then
                G.Columns("StdCostPrice").Visible = False
            End If
        End If
        G.EndUpdate(True)
        G = Nothing
        SetDefaultFocus()
    End Sub

    ''' <summary>
    ''' Attaches the grid handlers only when the product table exists and the menu handler only when
    ''' the menu manager exists, so OnMyFormLoad calls it after creating both.
    ''' </summary>
    Public Sub OnSafeAddHandlers() Implements IEnquiryForm.OnSafeAddHandlers
        If Not m_bAddHandler Then

            If Not m_ProductTbl Is Nothing Then

                AddHandler grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick

                AddHandler grd.CellFormatting, AddressOf OnGrd_CellFormatting

            End If

            If Not m_MenuManager Is Nothing Then
                AddHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            End If
            m_bAddHandler = True
        End If

    End Sub
    ''' <summary>
    ''' Detaches the handlers, then drops the product table and disposes the menu manager. After
    ''' this, handlers that check m_ProductTbl for Nothing do nothing until the next load.
    ''' </summary>
    Public Sub OnSafeRemoveHandlers() Implements IEnquiryForm.OnSafeRemoveHandlers
        If Not m_ProductTbl Is Nothing AndAlso m_bAddHandler Then
            RemoveHandler grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick

            RemoveHandler grd.CellFormatting, AddressOf OnGrd_CellFormatting

            m_ProductTbl = Nothing
        End If

        If Not m_MenuManager Is Nothing AndAlso m_bAddHandler Then
            RemoveHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            m_MenuManager.Dispose()
            m_MenuManager = Nothing
        End If

        m_bAddHandler = False
    End Sub

    ''' <summary>
    ''' Builds the grid context menu from the child functions of C_FuncKey that are shortcut menu
    ''' items, toolbar-and-shortcut items or separators. If the parent function is missing, an empty
    ''' context menu is still created.
    ''' </summary>
    Public Sub OnCreateMenus() Implements IEnquiryForm.OnCreateMenus
        Dim ParentFunc As CFunc
        Dim Funcs As CFuncCollection

        Dim Args As CGetSubFuncsArgs
        If True Then
            ParentFunc = g_App.UR.Funcs.Find(C_FuncKey)
            If Not ParentFunc Is Nothing Then


                Args = New CGetSubFuncsArgs(ParentFunc.FuncID, True, CFuncTypeList.ShortCutMenuItem)
                Args.SetExpandFuncTypes(CFuncTypeList.ToolStripAndShortCutItem, CInt(CFuncTypeList.Seperator))

                Funcs = ParentFunc.GetSubFuncs(Args)
                m_MenuManager.AddFromFuncs(Funcs)
            End If

            grd.ContextMenuStrip = m_MenuManager.CreateContextMenuStrip(Nothing)
            grd.ContextMenuStrip.ImageList = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
        End If
    End Sub

    ''' <summary>
    ''' Context menu items are named by numeric function ID. Clicks are turned into a CFuncExecArgs
    ''' and sent through the same dispatcher as toolbar buttons, so both paths run the same code for
    ''' a function.
    ''' </summary>
    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnMenu.CMenuItemArgs) Implements IEnquiryForm.OnMenuManager_MenuItemClick
        Dim FuncID As Integer
        Dim FuncExecArg As CFuncExecArgs
        Dim Func As CFunc

        If IsNumeric(e.MenuItem.Name) Then
            FuncID = CInt(e.MenuItem.Name)
            If g_App.UR.Funcs.ContainsKey(FuncID) Then
                Func = g_App.UR.Funcs.Item(FuncID)

                FuncExecArg = New CFuncExecArgs(Func, lbDataAccessHelper.lbnUserRight.lbeExecMethod.Normal)

                CtlToolBar1_ExecuteFunc(sender, FuncExecArg)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Stores the splitter position in form setting slot 1, which OnMyFormLoad reads back on the
    ''' next open.
    ''' </summary>
    Public Sub OnMyFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Implements IEnquiryForm.OnMyFormClosed
        Me.OnSafeRemoveHandlers()

        g_App.FileManager.Ini.FormSets(Me, 1) = CStr(SplitContainer1.SplitterDistance)
    End Sub

    ''' <summary>
    ''' Rebuilds the form's working state: toolbar, filter and sort combos, category tree, product
    ''' table, enquiry, handlers, menus and saved searches and sorts. The enquiry is attached to the
    ''' navigator last.
    ''' </summary>
    Public Sub OnMyFormLoad() Implements IEnquiryForm.OnMyFormLoad
        Dim sPrevSplitterDistance As String
        Dim ToolStripItem As ToolStripItem
        Dim Ctl As CtlToolBar
        Dim SearchLabel As ToolStripLabel
        Dim sSearchButtonIndex As Integer

        ' frmProductList_Load is also re-entered for refresh and category changes. Removing handlers first
        ' keeps them from being attached twice and drops the previous table and menu manager.
        OnSafeRemoveHandlers()

        grd.KeyPressManager.EnterKeyDirection = beldeLio.Enums.NetGridEnterDirection.ToDown

        sPrevSplitterDistance = g_App.FileManager.Ini.FormSets(Me, 1)
        ' Only a non-empty numeric saved value is applied; otherwise the designer's splitter
        ' position stays.
        If Len(sPrevSplitterDistance) > 0 AndAlso IsNumeric(sPrevSplitterDistance) Then
            SplitContainer1.SplitterDistance = CInt(sPrevSplitterDistance)
        End If

        Ctl = CtlToolBar1
        Ctl.AttachUserRecord(g_App.CurrentUser)
        TCommonOperation.gFillCtlToolBar(C_FuncKey, CtlToolBar1, True)

        ToolStripItem = Ctl.FindToolStripItem(C_SearchKey)
        If Not ToolStripItem Is Nothing Then
            ' The filter combo is inserted just before the "pdSearch" button, and the label is
            ' then inserted at that same index so it sits in front of the combo. The Contains
            ' check stops duplicates when the form reloads.
            If m_SearchComboBox Is Nothing Then
                m_SearchComboBox = New System.Windows.Forms.ToolStripComboBox()
            End If
            m_SearchComboBox.DropDownStyle = ComboBoxStyle.DropDownList
            sSearchButtonIndex = Ctl.ToolStripCtl.Items.IndexOf(ToolStripItem)
            If Not Ctl.ToolStripCtl.Items.Contains(m_SearchComboBox) Then
                Ctl.ToolStripCtl.Items.Insert(sSearchButtonIndex, m_SearchComboBox)

                SearchLabel = New ToolStripLabel("过滤器：")
                SearchLabel.AutoSize = True
                Ctl.ToolStripCtl.Items.Insert(sSearchButtonIndex, SearchLabel)
            End If

            m_SearchComboBox.Enabled = True

            ' The sort combo is set up only when the filter button also exists, and it is placed
            ' before "pdSort" the same way. Its width is reduced by 25 only on first insertion,
            ' for example from 121 to 96.
            ToolStripItem = Ctl.FindToolStripItem("pdSort")
            If Not ToolStripItem Is Nothing Then
                If m_SortComboBox Is Nothing Then
                    m_SortComboBox = New System.Windows.Forms.ToolStripComboBox()
                End If
                m_SortComboBox.DropDownStyle = ComboBoxStyle.DropDownList
                If Not Ctl.ToolStripCtl.Items.Contains(m_SortComboBox) Then
                    If m_SortComboBox.Width > 50 Then
                        m_SortComboBox.Width -= 25
                    End If

                    sSearchButtonIndex = Ctl.ToolStripCtl.Items.IndexOf(ToolStripItem)
                    Ctl.ToolStripCtl.Items.Insert(sSearchButtonIndex, m_SortComboBox)

                    SearchLabel = New ToolStripLabel("排序器：")
                    SearchLabel.AutoSize = True
                    Ctl.ToolStripCtl.Items.Insert(sSearchButtonIndex, SearchLabel)
                End If

                m_SortComboBox.Enabled = True
            End If
        End If
        Ctl = Nothing

        m_ShopCategoryItems = g_App.ObjectManager.EnumComboItems.ShopProductCategoryItems()

        LoadTreeViews()


        grd.GridID = "pdProductListList"
        grd.RowHeaders.Visible = False


        ' Marks the product category list as changed.
        g_App.ObjectManager.EnumComboItems.gProductCategChanged = True

        ' Product table for this list: product type PromotionProduct with False as the third
        ' argument. StopUsingCache is set on both it and its mention table.
        m_ProductTbl = New CProductTbl(g_App, lbeProductType.PromotionProduct, False)
        m_ProductTbl.StopUsingCache = True
        m_ProductTbl.ProductMentionTbl.StopUsingCache = True

        g_App.AutoSynchronizeTable(m_ProductTbl.TableName)

        ' The mention table is synchronised only when the registry requires multiple mentions.
        If g_App.RegistryInfo.MustMultiMention Then
            g_App.AutoSynchronizeTable(m_ProductTbl.ProductMentionTbl.TableName)
        End If

        m_ProductMainEnquiry = New CProductMainEnquiry(m_ProductTbl)
        m_ProductMainEnquiry.ShopCategoryItems = m_ShopCategoryItems

        ' Applies the saved column setup for this grid's GridID to the new enquiry, so GridID must
        ' be set before this line.
        TAppService.gGetGridControl(CType(GetNetGrid(), NetGrid).GridID).ApplyToEnquiry(m_ProductMainEnquiry)

        m_SearchHeaderTbl = New CSearchHeaderTbl(g_App, m_ProductTbl.TableName)
        m_SortHeaderTbl = New CSortHeaderTbl(g_App, m_ProductTbl.TableName)
        m_MenuManager = New TVIPMenuManager(g_App)
        m_ProductOp = New TProductOp(m_ProductTbl)
        ' Must follow the creation of m_ProductTbl and m_MenuManager, because OnSafeAddHandlers
        ' skips any handler whose target is Nothing.
        OnSafeAddHandlers()

        CGridFormat.InitNetGrid(grd)

        Me.OnCreateMenus()

        grd.ImageList = g_App.AppService.GetImageList(lbeMenuImgList.ProductTree)


        ' Refills both combos from the header tables; each starts with the "请选择..." placeholder
        ' entry.
        Me.LoadUserSearchs(m_SearchHeaderTbl)
        Me.LoadUserSorts(m_SortHeaderTbl)

        CtlDataNavigate1.AttachEnquiry(m_ProductMainEnquiry, -1)

        ' When the quick-find constant is set, the product cache is loaded and bound to the KList
        ' popup used by typing in the grid.
        If C_StartQickFindProduct Then

            g_App.CacheContainer.LoadProducts()
            g_App.CacheContainer.ProductStkListItems.ImageList = g_App.IconManager.MenuItemIcons.GetImageList(VIPCardIcons.lbeMenuImgList.ProductTree)
            KList.Init(g_App.CacheContainer.ProductStkListItems)

        End If
    End Sub

    ''' <summary>
    ''' Enter opens the current row for editing unless focus is in the search box, in the day-count
    ''' control while it is editing, or in the KList popup, which handle Enter themselves. Escape
    ''' closes the popup.
    ''' </summary>
    Private Sub frmProductList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                If Me.ActiveControl Is SplitContainer1 Then
                    If SplitContainer1.ActiveControl Is txtProductSearch Then
                        Exit Sub
                    ElseIf SplitContainer1.ActiveControl Is CtlDayCount1 Then
                        If CtlDayCount1.IsEditing Then
                            Exit Sub
                        End If
                    End If
                ElseIf Me.ActiveControl Is KList Then
                    Exit Sub
                ElseIf Me.ActiveControl Is txtProductSearch Then
                    Exit Sub
                End If
                pStartModifyRow(grd.CurrentRowIndex)


            Case Keys.Escape

                If KList.Visible Then
                    KList.Hide()
                End If
        End Select
    End Sub


    ''' <summary>
    ''' Wraps the rebuild in a database task and raises m_BeginUpdating so events fired by control
    ''' changes are ignored. On failure the form's controls are disabled through EnabledFormControls
    ''' and the error is shown. The flag and the task are always released in Finally.
    ''' </summary>
    Private Sub frmProductList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            g_App.DB.BeginTask()
            m_BeginUpdating = True
            Me.OnMyFormLoad()
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            m_BeginUpdating = False
            g_App.DB.EndTask()
        End Try

        ' Resize is called by hand after the flag is cleared, because any Resize raised during
        ' load returned early.
        frmProductList_Resize(sender, e)


        Me.SetDefaultFocus()
    End Sub

    Private Sub frmProductList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.OnMyFormClosed(sender, e)
    End Sub


    Private Sub CtlToolBar1_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtlToolBar1.EnabledChanged

    End Sub

    ''' <summary>
    ''' Dispatches a function by case-insensitive substring match on its key. The first branch whose
    ''' word appears in the key wins, so the order of the branches decides which of two matching
    ''' words is used.
    ''' </summary>
    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnUserRight.CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        Dim frm As frmProduct = Nothing
        Dim sFuncKey As String = e.Func.KeyValue

        Dim pSet As frmProductSet
        If InStr(sFuncKey, "AddNew", CompareMethod.Text) > 0 Then
            ' DataChanged is cleared before the dialog so that afterwards it shows whether the add
            ' saved anything; the grid is refreshed only in that case.
            m_ProductTbl.DataChanged = False

            m_ProductTbl.RelatedNetGrid = grd

            If g_App.HasClientCustomApp AndAlso _
                g_App.ClientCustomApp.TryGetCustomFunc("pdAddNew") Then
                g_App.ClientCustomApp.CallCustomFunc(g_App, "pdAddNew", m_ProductTbl, lbeEditStatus.esNew, Nothing)
            ElseIf True Then
                frm = New frmProduct(m_ProductTbl, lbeEditStatus.esNew, Nothing)
                frm.ShowDialog()
                ' A category edit inside the dialog reloads the whole form, which already
                ' refreshes the grid, so the DataChanged refresh is skipped.
                If frm.CategoryChanged Then
                    Me.frmProductList_Load(Me, Nothing)
                    Exit Sub
                End If
            End If

            If m_ProductTbl.DataChanged Then
                CtlDataNavigate1.RefreshEnquiry()
                m_ProductTbl.DataChanged = False
            End If
        ElseIf InStr(sFuncKey, "Modify", CompareMethod.Text) > 0 Then
            pStartModifyRow(grd.CurrentRowIndex)

        ElseIf InStr(sFuncKey, "Delete", CompareMethod.Text) > 0 Then

            ' After confirmation, the row is loaded into TProductOp and moved to the recycle bin.
            ' The grid row is removed only when PutToRecycle returns True. The database task is
            ' closed in Finally, even on error.
            If grd.RowIsValid(grd.CurrentRowIndex) Then
                If MsgBox("你确定要删除此产品吗？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Try
                        g_App.DB.BeginTask()
                        m_ProductOp.StartModifyGridRow(grd.Rows(grd.CurrentRowIndex))
                        If m_ProductOp.PutToRecycle Then
                            grd.Rows.Remove(grd.CurrentRowIndex)
                        End If
                    Finally
                        g_App.DB.EndTask()
                    End Try
                End If
            End If
        ElseIf InStr(sFuncKey, "ListSetup", CompareMethod.Text) > 0 Then

            OnGridControlBtn_Click(sender, Nothing)

        ElseIf InStr(sFuncKey, "pdbtnSetList", CompareMethod.Text) > 0 Then

            pSet = New frmProductSet()
            pSet.ShowDialog(g_App.MainForm)

        ElseIf InStr(sFuncKey, "Category", CompareMethod.Text) > 0 Then
            ' The form reloads after the category dialog only if the shared gProductCategChanged
            ' flag is set when the dialog closes.
            Dim ProductCategList As New frmProductCategoryList()

            ProductCategList.ShowDialog(Me)

            If g_App.ObjectManager.EnumComboItems.gProductCategChanged Then
                Me.frmProductList_Load(Me, Nothing)
            End If
        ElseIf InStr(sFuncKey, "Enabled", CompareMethod.Text) Then
            Me.pSetRecordState(lbeState.Active)
        ElseIf InStr(sFuncKey, "Disabled", CompareMethod.Text) Then
            Me.pSetRecordState(lbeState.InActive)
        ElseIf InStr(sFuncKey, "Search", CompareMethod.Text) > 0 Then
            ' Search and sort windows are kept in fields. After first creation, a second request
            ' starts a new search or only shows the sort window again.
            If m_frmProductSearchList Is Nothing Then
                m_frmProductSearchList = New frmProductSearchList(Me)
                m_frmProductSearchList.Show()
            Else
                m_frmProductSearchList.CreateNewSearch()
                m_frmProductSearchList.Visible = True
            End If

        ElseIf InStr(sFuncKey, "Sort", CompareMethod.Text) > 0 Then
            Dim oCreateTempTbl As CProductTbl
            If m_frmSortList Is Nothing Then

                ' Sort definitions are built against a separate product table of type None,
                ' created with True, and its expand table.
                oCreateTempTbl = New CProductTbl(g_App, lbeProductType.None, True)

                m_frmSortList = New frmSortList(Me, oCreateTempTbl, oCreateTempTbl.ExpandTable)
                m_frmSortList.Show()
            Else
                m_frmSortList.Visible = True
            End If

        ElseIf InStr(sFuncKey, "SpecialPrice", CompareMethod.Text) > 0 Then
            Dim oProductRecord As CProductTbl.CProductRecord

            ' The special price dialog works on a record read from the current row. On OK, the
            ' record's values are written back into that row, so no re-query is needed.
            oProductRecord = GetCurProductRecord(False)
            If Not oProductRecord Is Nothing Then
                Dim oForm As New frmProductSpecialPrice(oProductRecord)
                If oForm.ShowDialog = DialogResult.OK Then
                    If grd.RowIsValid(grd.CurrentRowIndex) Then
                        grd.BeginUpdate()
                        oProductRecord.SetValuesToGridRow(grd.CurrentCell.Row)
                        grd.EndUpdate(True)
                    End If
                End If
            End If

        ElseIf InStr(sFuncKey, "Import", CompareMethod.Text) > 0 Then
            Dim FuncInfo As CFunc
            FuncInfo = g_App.UR.Funcs.Find(C_FuncKey)
            If Not FuncInfo Is Nothing Then
                Dim oImportProduct As CProductTbl
                Dim tCommonImport As frmCommonImport

                ' Import uses a fresh product table with the import must fields added and the list
                ' function's ID, leaving m_ProductTbl untouched.
                oImportProduct = New CProductTbl(g_App, lbeProductType.None, False)
                oImportProduct.AddImportMustFields()
                tCommonImport = New frmCommonImport(FuncInfo.FuncID, oImportProduct)
                tCommonImport.ShowDialog()
            End If
        ElseIf InStr(sFuncKey, "Export", CompareMethod.Text) > 0 Then
            g_App.GridOP.ExportGridToExcel(grd, True)

        ElseIf InStr(sFuncKey, "pdTotalByMonth", CompareMethod.Text) > 0 Then
            ' All three sales total commands share one form and differ only in member type: all
            ' members, client members or potential members.
            Me.GetProdSalesTotalByMonthEnquiry(lbeMemberType.AllMember).ShowDialog()

        ElseIf InStr(sFuncKey, "pdTotalByJIT", CompareMethod.Text) > 0 Then
            Me.GetProdSalesTotalByMonthEnquiry(lbeMemberType.ClientMember).ShowDialog()
        ElseIf InStr(sFuncKey, "ptTotalByMember", CompareMethod.Text) > 0 Then
            Me.GetProdSalesTotalByMonthEnquiry(lbeMemberType.PotentialMember).ShowDialog()

        ElseIf InStr(sFuncKey, "pdRefresh", CompareMethod.Text) > 0 Then
            ' Refresh calls OnBeforeRefresh on the app for the table and then re-runs the full
            ' form load.
            g_App.OnBeforeRefresh(m_ProductTbl)
            Me.frmProductList_Load(Me, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Collects checked rows keyed by ProductID, so duplicate product IDs are kept once and the
    ''' list is ordered by ID. If nothing is checked, the current row is used instead; with no valid
    ''' current row the list is empty.
    ''' </summary>
    Private Function GetSelectedProductRecords() As SortedList(Of Integer, CProductTbl.CProductRecord)
        Dim oProductRecords As SortedList(Of Integer, CProductTbl.CProductRecord)

        oProductRecords = New SortedList(Of Integer, CProductTbl.CProductRecord)
        Dim oSelectedRow As ExportedRow
        Dim Record As CProductTbl.CProductRecord

        For R As Integer = 0 To Me.grd.Rows.UBound
            oSelectedRow = grd.Rows(R)

            If CBool(oSelectedRow("Selected").Value) Then

                Record = m_ProductTbl.NewRecord(lbeRecordState.rsAdded)
                Record.GetValuesFromGridRow(oSelectedRow, False)

                If Not oProductRecords.ContainsKey(Record.ProductID) Then
                    oProductRecords.Add(Record.ProductID, Record)
                End If
            End If
        Next

        If oProductRecords.Count < 1 AndAlso grd.RowIsValid(grd.CurrentRowIndex) Then
            oSelectedRow = grd.Rows(grd.CurrentRowIndex)

            Record = m_ProductTbl.NewRecord(lbeRecordState.rsAdded)
            Record.GetValuesFromGridRow(oSelectedRow, False)
            If Not oProductRecords.ContainsKey(Record.ProductID) Then
                oProductRecords.Add(Record.ProductID, Record)
            End If
        End If

        Return oProductRecords
    End Function

    ''' <summary>
    ''' Returns the current row as a product record, or Nothing when the table is gone or no row is
    ''' current. bGetDetail is passed to GetValuesFromGridRow.
    ''' </summary>
    Private Function GetCurProductRecord(ByVal bGetDetail As Boolean) As CProductTbl.CProductRecord
        If Not m_ProductTbl Is Nothing AndAlso grd.RowIsValid(grd.CurrentRowIndex) Then
            Dim oSelectedRow As ExportedRow
            Dim oProductRecord As CProductTbl.CProductRecord

            oSelectedRow = grd.Rows(grd.CurrentRowIndex)

            oProductRecord = m_ProductTbl.NewRecord(lbeRecordState.rsAdded)
            oProductRecord.GetValuesFromGridRow(oSelectedRow, bGetDetail)
            Return oProductRecord
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Sets Active or InActive on every checked row that allows the change, writing each to the
    ''' grid and submitting only the State field. If no record was changed, either because nothing
    ''' was checked or because no checked row allowed it, the current row is tried instead.
    ''' Afterwards the Enabled and Disabled commands are refreshed for the current row.
    ''' </summary>
    Private Sub pSetRecordState(ByVal bState As VIPCardLibrary.Enums.lbeState)
        g_App.DB.BeginTask()
        Try
            grd.BeginUpdate()
            Dim nChecked As Integer = 0

            Dim oSelectedRow As ExportedRow
            Dim oProductRecord As CProductTbl.CProductRecord

            For R As Integer = 0 To Me.grd.Rows.UBound
                oSelectedRow = grd.Rows(R)

                If CBool(oSelectedRow("Selected").Value) Then

                    oProductRecord = m_ProductTbl.NewRecord(lbeRecordState.rsModified)
                    oProductRecord.GetValuesFromGridRow(oSelectedRow, False)

                    If oProductRecord.CanChangeState Then
                        oProductRecord.State = bState
                        oProductRecord.SetValuesToGridRow(oSelectedRow)
                        oProductRecord.SubmitFields("State")
                        nChecked += 1
                    End If
                End If
            Next

            If nChecked < 1 AndAlso grd.RowIsValid(grd.CurrentRowIndex) Then
                oSelectedRow = grd.Rows(grd.CurrentRowIndex)

                oProductRecord = m_ProductTbl.NewRecord(lbeRecordState.rsModified)
                oProductRecord.GetValuesFromGridRow(oSelectedRow, False)

                If oProductRecord.CanChangeState Then
                    oProductRecord.State = bState
                    oProductRecord.SetValuesToGridRow(oSelectedRow)
                    oProductRecord.SubmitFields("State")
                    nChecked += 1
                End If

            End If
            grd.EndUpdate(True)
            Me.pUpdateButtonAndMenuState(grd.CurrentRowIndex)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            grd.EndUpdate(True)
            g_App.DB.EndTask()
        End Try
    End Sub

    ''' <summary>
    ''' Tells the navigator how many rows fit on one grid page, which sets the page size of the
    ''' enquiry.
    ''' </summary>
    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        e.GridRowsPerPage = grd.RowsCountPerPage
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        Me.OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    Private Sub grd_AfterRowEnter(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.RowAfterArgs) Handles grd.AfterRowEnter
        pUpdateButtonAndMenuState(e.RowIndex)
    End Sub

    ''' <summary>
    ''' Clicking or double-clicking a checkbox column header toggles every row. The new value is the
    ''' opposite of the first row's value, so if row 0 is checked, all rows are cleared.
    ''' </summary>
    Private Sub grd_ColumnHeaderDblClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.ColumnAfterArgs) Handles grd.ColumnHeaderDblClick
        Dim bSelect As Boolean

        If grd.Columns(e.ColumnIndex).ColumnType = beldeLio.Enums.NetGridColumnType.CheckBox Then
            If grd.Rows.Count > 0 Then
                bSelect = CBool(grd.Rows(0)(e.ColumnIndex).Value)
                CGridFormat.CheckColumn(grd, e.ColumnIndex <> 0, Not bSelect)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the numeric State value of the row to switch commands. Toolbar buttons compare it with
    ''' 0 and 2. Menu items compare it with lbeState.Active and lbeState.InActive, and each command
    ''' is turned off when the row is already in its target state.
    ''' </summary>
    Private Sub pUpdateButtonAndMenuState(ByVal nRowIndex As Integer)
        If grd.RowIsValid(nRowIndex) AndAlso grd.Columns.Contains("State") Then
            Dim nState As Integer

            nState = CInt(TxtToNum(CStr(grd.Rows(nRowIndex)("State").Value)))
            CtlToolBar1.UpdateButtonState("Enabled", (nState <> 0))
            CtlToolBar1.UpdateButtonState("Disabled", (nState <> 2))
            If Not m_MenuManager Is Nothing Then
                m_MenuManager.UpdateMenuItemState("Enabled", (nState <> VIPCardLibrary.Enums.lbeState.Active))
                m_MenuManager.UpdateMenuItemState("Disabled", (nState <> VIPCardLibrary.Enums.lbeState.InActive))
            End If
        End If
    End Sub

    ''' <summary>
    ''' A new TreeViewManager is created on each load and the product tree is reloaded through it.
    ''' </summary>
    Private Sub LoadTreeViews()

        m_CategTreeViewMgr = New lbDataAccessHelper.lbnDragTree.TreeViewManager(tvLeft)

        Dim Args As New CLoadProductTreeViewArgs(tvLeft, m_CategTreeViewMgr, lbeLoadProductOption.None, True)
        TCommonOperation.gLoadProductTreeView(Args)

    End Sub

    Private Sub grd_ColumnHeaderClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.ColumnAfterArgs) Handles grd.ColumnHeaderClick
        Dim bSelect As Boolean

        If grd.Columns(e.ColumnIndex).ColumnType = beldeLio.Enums.NetGridColumnType.CheckBox Then
            If grd.Rows.Count > 0 Then
                bSelect = CBool(grd.Rows(0)(e.ColumnIndex).Value)
                CGridFormat.CheckColumn(grd, e.ColumnIndex <> 0, Not bSelect)
            End If
        End If
    End Sub

    Private Sub CtlToolBar1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtlToolBar1.Load

    End Sub

    ''' <summary>
    ''' Maps the selected node's numeric name to a filter. The node equal to gProductSetCategID
    ''' minus one shows special products, gProductSetCategID itself shows set products, and any
    ''' other positive ID filters by category, e.g. node "12" gives a.CategoryID=12. Zero or a
    ''' non-numeric name clears the filter.
    ''' </summary>
    Private Sub tvLeft_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvLeft.AfterSelect
        Dim sNodeKey As String
        Dim CategoryID As Integer
        Dim nProductCategID As Integer

        If m_BeginUpdating Then Exit Sub

        If Not e.Node Is Nothing AndAlso _
            Not m_ProductTbl Is Nothing Then
            sNodeKey = e.Node.Name

            nProductCategID = CProductTbl.gProductSetCategID

            CategoryID = CInt(TxtToNum(sNodeKey))

            If CategoryID = nProductCategID - 1 Then
                m_ProductMainEnquiry.UserFilterWhere = "a.SP_IsSpecialProduct>0"
            ElseIf CategoryID = nProductCategID Then
                m_ProductMainEnquiry.UserFilterWhere = "a.ProductType=" & CByte(lbeProductType.SetProduct)
            ElseIf CategoryID > 0 Then
                m_ProductMainEnquiry.UserFilterWhere = "a.CategoryID=" & CategoryID
            Else
                m_ProductMainEnquiry.UserFilterWhere = ""
            End If

            m_ProductMainEnquiry.NewEnquiry()

            Me.CtlDataNavigate1.RefreshEnquiry()

            ' The chosen category is kept in the app's global values under "InitCategoryID".
            g_App.AppService.GlobalValue("InitCategoryID") = CategoryID

            ' Clears the text box so it does not show a term that no longer matches the grid's
            ' category filter.
            txtProductSearch.Text = ""
            SetDefaultFocus()

        End If

    End Sub

    ''' <summary>
    ''' Plain category filter used when a combo returns to its placeholder. A non-positive ID clears
    ''' the filter.
    ''' </summary>
    Public Sub SearchByCategoryID(ByVal nCategoryID As Integer)
        If nCategoryID > 0 Then
            m_ProductMainEnquiry.UserFilterWhere = "a.CategoryID=" & nCategoryID

        Else
            m_ProductMainEnquiry.UserFilterWhere = ""
        End If
        m_ProductMainEnquiry.NewEnquiry()

        Me.CtlDataNavigate1.RefreshEnquiry()
    End Sub

    ''' <summary>
    ''' Reloads the saved search headers and lists their names after the placeholder entry. Errors
    ''' while filling are swallowed, leaving whatever items were added.
    ''' </summary>
    Public Sub LoadUserSearchs(ByVal oSearchHeaderTbl As CSearchHeaderTbl) Implements ISearch_SortForm.LoadUserSearchs
        If Not m_SearchComboBox Is Nothing Then
            oSearchHeaderTbl.LoadFromTable()

            Try
                Dim SearchHeaderRecord As CSearchHeaderTbl.CSearchHeaderRecord

                m_SearchComboBox.Items.Clear()
                m_SearchComboBox.Items.Add("请选择...")

                For i As Integer = 0 To oSearchHeaderTbl.Rows.UBound
                    SearchHeaderRecord = CType(oSearchHeaderTbl.Rows(i), CSearchHeaderTbl.CSearchHeaderRecord)

                    m_SearchComboBox.Items.Add(SearchHeaderRecord.SearchName)
                Next

            Catch ex As Exception

            Finally

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same as LoadUserSearchs, for saved sort names.
    ''' </summary>
    Public Sub LoadUserSorts(ByVal oSortHeaderTbl As CSortHeaderTbl) Implements ISearch_SortForm.LoadUserSorts
        If Not m_SortComboBox Is Nothing Then
            oSortHeaderTbl.LoadFromTable()

            Try
                Dim SortHeaderRecord As CSortHeaderTbl.CSortHeaderRecord

                m_SortComboBox.Items.Clear()
                m_SortComboBox.Items.Add("请选择...")

                For i As Integer = 0 To oSortHeaderTbl.Rows.UBound
                    SortHeaderRecord = CType(oSortHeaderTbl.Rows(i), CSortHeaderTbl.CSortHeaderRecord)

                    m_SortComboBox.Items.Add(SortHeaderRecord.SortName)
                Next

            Catch ex As Exception

            Finally

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Applies a filter from the search window or the filter combo. A non-empty name also selects
    ''' it in the combo; the combo's own handler passes an empty name so it does not sync itself
    ''' again.
    ''' </summary>
    Public Sub SearchBy(ByVal sSearchName As String, ByVal sUserFilterWhere As String) Implements ISearch_SortForm.SearchBy
        m_ProductMainEnquiry.UserFilterWhere = sUserFilterWhere

        m_ProductMainEnquiry.NewEnquiry()

        CtlDataNavigate1.RefreshEnquiry()


        If Len(sSearchName) > 0 Then
            SyncWithSearchComboBox(sSearchName)
        End If

    End Sub

    ''' <summary>
    ''' Applies an order-by segment the same way as SearchBy. The filter and the order are separate
    ''' enquiry properties, so one does not clear the other.
    ''' </summary>
    Public Sub SortBy(ByVal sSortName As String, ByVal sUserOrderBySegment As String) Implements ISearch_SortForm.SortBy
        m_ProductMainEnquiry.UserOrderBySegment = sUserOrderBySegment

        m_ProductMainEnquiry.NewEnquiry()

        Me.CtlDataNavigate1.RefreshEnquiry()


        If Len(sSortName) > 0 Then
            SyncWithSortComboBox(sSortName)
        End If
    End Sub


    ''' <summary>
    ''' Selects a search name in the combo, adding it and reloading the headers if it is new.
    ''' m_BeginUpdating keeps the change of Text from running the search again.
    ''' </summary>
    Public Sub SyncWithSearchComboBox(ByVal sCurSearchName As String) Implements ISearch_SortForm.SyncWithSearchComboBox
        m_BeginUpdating = True
        Try

            Dim bFound As Boolean

            bFound = False
            For i As Integer = 0 To m_SearchComboBox.Items.Count - 1
                If m_SearchComboBox.Items(i) = sCurSearchName Then
                    bFound = True
                    Exit For
                End If
            Next
            If Not bFound Then
                m_SearchComboBox.Items.Add(sCurSearchName)
                m_SearchHeaderTbl.LoadFromTable()
            End If

            m_SearchComboBox.Text = sCurSearchName
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            m_BeginUpdating = False
        End Try
    End Sub

    ''' <summary>
    ''' Removes the first combo entry matching a deleted search and reloads the headers. The flag is
    ''' raised for the same reason as in SyncWithSearchComboBox.
    ''' </summary>
    Public Sub SyncWithSearchComboBoxDel(ByVal sCurSearchName As String) Implements ISearch_SortForm.SyncWithSearchComboBoxDel
        m_BeginUpdating = True
        Try
            For i As Integer = 0 To m_SearchComboBox.Items.Count - 1
                If m_SearchComboBox.Items(i) = sCurSearchName Then
                    m_SearchComboBox.Items.RemoveAt(i)
                    m_SearchHeaderTbl.LoadFromTable()
                    Exit For
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            m_BeginUpdating = False
        End Try
    End Sub

    ''' <summary>
    ''' Sort-combo counterpart of SyncWithSearchComboBox.
    ''' </summary>
    Public Sub SyncWithSortComboBox(ByVal sCurSortName As String) Implements ISearch_SortForm.SyncWithSortComboBox
        m_BeginUpdating = True
        Try

            Dim bFound As Boolean

            bFound = False
            For i As Integer = 0 To m_SortComboBox.Items.Count - 1
                If m_SortComboBox.Items(i) = sCurSortName Then
                    bFound = True
                    Exit For
                End If
            Next
            If Not bFound Then
                m_SortComboBox.Items.Add(sCurSortName)
                m_SortHeaderTbl.LoadFromTable()
            End If

            m_SortComboBox.Text = sCurSortName
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            m_BeginUpdating = False
        End Try
    End Sub

    ''' <summary>
    ''' Sort-combo counterpart of SyncWithSearchComboBoxDel.
    ''' </summary>
    Public Sub SyncWithSortComboBoxDel(ByVal sCurSortName As String) Implements ISearch_SortForm.SyncWithSortComboBoxDel
        m_BeginUpdating = True
        Try
            For i As Integer = 0 To m_SortComboBox.Items.Count - 1
                If m_SortComboBox.Items(i) = sCurSortName Then
                    m_SortComboBox.Items.RemoveAt(i)
                    m_SortHeaderTbl.LoadFromTable()
                    Exit For
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            m_BeginUpdating = False
        End Try
    End Sub

    ''' <summary>
    ''' The placeholder returns to the category filter of the selected tree node. A saved search
    ''' becomes the current header record, its detail rows are loaded, and the WHERE text generated
    ''' from them against m_ProductTbl is applied.
    ''' </summary>
    Private Sub m_SearchComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_SearchComboBox.SelectedIndexChanged
        Dim SearchName As String
        Dim SearchHeaderRecord As CSearchHeaderTbl.CSearchHeaderRecord
        Dim sUserFilterWhere As String

        If m_BeginUpdating Then Exit Sub

        SearchName = m_SearchComboBox.Text
        If SearchName = "请选择..." Then
            If Not tvLeft.SelectedNode Is Nothing Then
                Me.SearchByCategoryID(CInt(TxtToNum(tvLeft.SelectedNode.Name)))
            End If
        Else
            SearchHeaderRecord = Me.m_SearchHeaderTbl.FindBySearchName(SearchName)

            If Not SearchHeaderRecord Is Nothing Then
                m_SearchHeaderTbl.CurRecord = SearchHeaderRecord

                SearchHeaderRecord.SearchDetailTbl.LoadFromTable()

                sUserFilterWhere = SearchHeaderRecord.GenUserFilterWhere(m_ProductTbl)

                Me.SearchBy("", sUserFilterWhere)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The placeholder clears the custom order first and then re-queries by the tree category. A
    ''' saved sort loads its details and generates an order-by segment from both the product and
    ''' expand tables.
    ''' </summary>
    Private Sub m_SortComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_SortComboBox.SelectedIndexChanged
        Dim SortName As String
        Dim SortHeaderRecord As CSortHeaderTbl.CSortHeaderRecord
        Dim sUserOrderBySegment As String

        If m_BeginUpdating Then Exit Sub

        SortName = m_SortComboBox.Text
        If SortName = "请选择..." Then
            Me.m_ProductMainEnquiry.UserOrderBySegment = ""
            If Not tvLeft.SelectedNode Is Nothing Then
                Me.SearchByCategoryID(CInt(TxtToNum(tvLeft.SelectedNode.Name)))
            End If

        Else

            SortHeaderRecord = Me.m_SortHeaderTbl.FindBySortName(SortName)
            If Not SortHeaderRecord Is Nothing Then
                m_SortHeaderTbl.CurRecord = SortHeaderRecord

                SortHeaderRecord.SortDetailTbl.LoadFromTable()
                sUserOrderBySegment = SortHeaderRecord.GenUserOrderBySegment(m_ProductTbl, m_ProductTbl.ExpandTable)
                Me.SortBy("", sUserOrderBySegment)
            End If
        End If
    End Sub

    Public Function GetActiveEnquiry() As IEnquiryNavigate Implements INetGridEnquiry.GetActiveEnquiry
        Return m_ProductMainEnquiry
    End Function

    ''' <summary>
    ''' Gives callers a new enquiry over m_ProductTbl.NewTable instead of the active enquiry, so its
    ''' filter and paging are separate from the grid's.
    ''' </summary>
    Public Function GetSourceEnquiry() As IEnquiryNavigate Implements INetGridEnquiry.GetSourceEnquiry
        Return New CProductMainEnquiry(m_ProductTbl.NewTable)
    End Function


    ''' <summary>
    ''' Leaves focus in the product search box if the user is there; otherwise the grid is selected.
    ''' Errors are ignored so that a focus failure never interrupts a refresh.
    ''' </summary>
    Private Sub SetDefaultFocus()
        On Error Resume Next

        If Me.ActiveControl Is txtProductSearch Then
            Exit Sub
        ElseIf Me.ActiveControl Is SplitContainer1 AndAlso _
            SplitContainer1.ActiveControl Is txtProductSearch Then
            Exit Sub
        End If

        grd.Select()

    End Sub

    ''' <summary>
    ''' Replaces the current filter with one built by the enquiry from the typed text. SelectAll
    ''' lets the next search overwrite the old term.
    ''' </summary>
    Private Sub txtProductSearch_btnSearchClickButton() Handles txtProductSearch.btnSearchClickButton
        Dim sWhere As String
        Dim sProductSearch As String

        sProductSearch = txtProductSearch.Text

        sWhere = m_ProductMainEnquiry.GetProductFilterWhere(sProductSearch)
        m_ProductMainEnquiry.UserFilterWhere = sWhere
        m_ProductMainEnquiry.NewEnquiry()

        CtlDataNavigate1.RefreshEnquiry()

        txtProductSearch.SelectAll()

    End Sub
    Private Sub txtProductSearch_TextBoxKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProductSearch.TextBoxKeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then

            txtProductSearch_btnSearchClickButton()

        End If
    End Sub

    ''' <summary>
    ''' Filters by the enquiry's unconsumed condition for the chosen number of days, replacing any
    ''' tree or search filter.
    ''' </summary>
    Private Sub CtlDayCount1_ClickDaysButton(ByVal nDays As Integer) Handles CtlDayCount1.ClickDaysButton
        Dim sWhere As String

        sWhere = m_ProductMainEnquiry.GetUnCosumedWhere(nDays)
        m_ProductMainEnquiry.UserFilterWhere = sWhere
        m_ProductMainEnquiry.NewEnquiry()

        CtlDataNavigate1.RefreshEnquiry()

        SetDefaultFocus()
    End Sub

    ''' <summary>
    ''' Ends the grid update left open when a page fill fails, so the grid does not stay frozen.
    ''' </summary>
    Private Sub CtlDataNavigate1_RaiseErrorEvent() Handles CtlDataNavigate1.RaiseErrorEvent
        grd.EndUpdate(True)
    End Sub

    ''' <summary>
    ''' Sizes and places the KList popup at the bottom right above TableLayoutPanel2. The width fits
    ''' the longest list entry, with a minimum of 400 and a maximum of half the screen width: 300
    ''' becomes 400, and on a 1920-pixel screen 1200 becomes 960. With a client width of 1000 and a
    ''' width of 400, the popup's X position is 598. The location is kept unchanged when either
    ''' coordinate would be zero or less.
    ''' </summary>
    Private Sub frmProductList_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        If m_BeginUpdating Then Exit Sub
        On Error Resume Next

        Dim nKListWitdh As Integer
        Dim nMaxChars As Integer
        Dim nKListXPos As Integer

        Dim nKListYPos As Integer

        ' Needs the product cache; errors here are ignored by On Error Resume Next, leaving the
        ' popup as it was.
        nMaxChars = g_App.CacheContainer.ProductStkListItems.StkListBoxColumns.GetListMaxCharsCount
        nKListWitdh = KList.MeasureWidth(nMaxChars)
        If nKListWitdh < 400 Then nKListWitdh = 400
        If nKListWitdh > PCInfo.GetScreenSize.Width / 2 Then
            nKListWitdh = CInt(PCInfo.GetScreenSize.Width / 2)
        End If
        KList.Width = nKListWitdh

        nKListXPos = ClientSize.Width - nKListWitdh - 2
        nKListYPos = ClientSize.Height - KList.Height - 3 - TableLayoutPanel2.Height - 3
        If nKListXPos > 0 AndAlso _
            nKListYPos > 0 Then
            KList.Location = New System.Drawing.Point(nKListXPos, nKListYPos)
        End If

    End Sub

    ''' <summary>
    ''' Typing goes to the quick-find popup only when the search box, a grid editor or an editing
    ''' day-count control is not taking the keys.
    ''' </summary>
    Private Sub frmProductList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If Not KList.Visible _
            AndAlso (Me.ActiveControl Is SplitContainer1 AndAlso SplitContainer1.ActiveControl Is txtProductSearch) _
            OrElse (Me.ActiveControl Is SplitContainer1 AndAlso SplitContainer1.ActiveControl Is grd AndAlso Me.grd.EditorManager.IsStartEditing) _
            OrElse (Me.ActiveControl Is SplitContainer1 AndAlso SplitContainer1.ActiveControl Is CtlDayCount1 AndAlso Me.CtlDayCount1.IsEditing) _
            OrElse (Me.ActiveControl Is txtProductSearch) _
            OrElse (Me.ActiveControl Is CtlDayCount1 AndAlso Me.CtlDayCount1.IsEditing) Then
            ' Do nothing
        Else
            Me.pKListKeyPress(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Letters and digits, compared in upper case, open the popup seeded with the typed character
    ''' and move focus to it. The key is replaced with Chr(0) so it is not also handled as typed
    ''' input elsewhere.
    ''' </summary>
    Private Sub pKListKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim c As Char

        If Not KList.Visible Then
            c = UCase(e.KeyChar)
            If c >= "A" And c <= "Z" OrElse c >= "0" And c <= "9" Then
                Select Case e.KeyChar
                    Case Chr(Keys.Back), Chr(Keys.Enter), Chr(Keys.Escape), "."
                        ' BackSpace, Enter, Esc, Period
                        ' do nothing
                    Case Else
                        ' Else open combo list

                        KList.FirePopList(e.KeyChar)
                        KList.Select()

                        e.KeyChar = Chr(0)
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Jumps to the chosen product. If its row is on the current page, that row is selected and
    ''' scrolled into view. Otherwise the filter is briefly switched to that ProductID, e.g.
    ''' a.ProductID=1057, the single row is fetched and appended to the grid, and the user's filter
    ''' is restored in Finally.
    ''' </summary>
    Private Sub KList_OK(ByVal oStkListBoxItemObject As lbDataAccessHelper.lbnDataAccess.PopupList.IStkListBoxItemObject) Handles KList.OK
        Dim oProductRecord As CProductMainFieldTbl.CProductMainFieldRecord
        Dim nRowIndex As Integer
        Dim oGrd As NetGrid

        If Not oStkListBoxItemObject Is Nothing Then
            oGrd = Me.grd
            oProductRecord = CType(oStkListBoxItemObject.RelatedRecord, CProductMainFieldTbl.CProductMainFieldRecord)
            nRowIndex = oGrd.Find("ProductID", CStr(oProductRecord.ProductID), 0, oGrd.Rows.UBound)
            If oGrd.RowIsValid(nRowIndex) Then
                oGrd.CurrentRowIndex = nRowIndex
                oGrd.EnsureRowVisible(nRowIndex)
            ElseIf True Then
                Dim sUserFilterWhere As String

                Dim sSelectSql As String
                Dim dtProdTbl As DataTable

                sUserFilterWhere = Me.m_ProductMainEnquiry.UserFilterWhere

                oGrd.BeginUpdate()
                Try

                    Me.m_ProductMainEnquiry.UserFilterWhere = _
                        "a.ProductID=" & oProductRecord.ProductID
                    ' Only the SQL text is taken from the enquiry. NewEnquiry is not called, so
                    ' restoring UserFilterWhere afterwards leaves the navigator's paging as it
                    ' was.
                    sSelectSql = m_ProductMainEnquiry.GetSelectAllSqlNoRows


                    dtProdTbl = g_App.DB.GetDataTable(sSelectSql)

                    If dtProdTbl.Rows.Count > 0 Then
                        Dim ColID As ExportedRow

                        ' The appended row is only on screen; it disappears at the next page fill
                        ' because the restored filter may not include it.
                        ColID = oGrd.Rows.Add("")
                        TGridOP.gFillRowFromDataTbl(ColID, dtProdTbl, 0)
                        oGrd.CurrentRowIndex = ColID.Index
                        oGrd.EnsureRowVisible(oGrd.CurrentRowIndex)
                    End If
                Catch ex As Exception
                    oGrd.EndUpdate(True)
                    MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                Finally
                    oGrd.EndUpdate(True)
                    Me.m_ProductMainEnquiry.UserFilterWhere = sUserFilterWhere
                    SetDefaultFocus()
                End Try
            End If
        End If
    End Sub

    Private Sub KList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles KList.Load

    End Sub

#End Region

End Class
