' Shows product parameters for one shop at a time in a paged grid, filtered by a category tree,
' with toolbar and context-menu commands to add, modify, delete and set up columns. On load the
' shop tree selects its first node, which builds the parameter table for that shop and the shop's
' category tree, and selecting a category then sets a filter and reruns the enquiry. Toolbar
' buttons and context-menu items both end in CtlToolBar1_ExecuteFunc. Event handlers are attached
' once through a guard flag and detached when the form closes.
Imports VIPCardLibrary
Imports beldeLio
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUserRight
Imports lbDataAccessHelper.lbnImportExport
Imports lbDataAccessHelper.lbnMenu
Imports VIPCardLibrary.Products
Imports VIPCardForms.mdlMain
Imports lbDataAccessHelper.lbnDragTree
Imports lbDataAccessHelper.lbnUtilities
Imports VIPCardLibrary.Sales
Imports beldeLio.lbnCommon
Imports lbDataAccessHelper.lbnCommonFuncs

Public Class frmProductParamList
    Implements INetGridEnquiry, IEnquiryForm

    ''' <summary>
    ''' Key into g_App.UR.Funcs; it is looked up to find the sub-functions that become toolbar
    ''' buttons and context-menu items.
    ''' </summary>
    Public Const C_FuncKey As String = "pdProductParamList"

    ''' <summary>
    ''' Replaced by LoadTreeViews each time a shop is selected, so members that read this field act
    ''' on the current shop's table.
    ''' </summary>
    Private m_ProductParamTbl As Products.CProductParamTbl
    Private m_ProductTbl As Products.CProductTbl
    ''' <summary>
    ''' Created in OnMyFormLoad before OnSafeAddHandlers and OnCreateMenus, which both use it;
    ''' disposed and cleared in OnSafeRemoveHandlers.
    ''' </summary>
    Private m_MenuManager As CMenuManager
    ''' <summary>
    ''' Guards against subscribing the grid and menu events twice; reset to False once the handlers
    ''' are removed.
    ''' </summary>
    Private m_bAddHandler As Boolean = False
    Private WithEvents m_CategTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager
    ''' <summary>
    ''' Category IDs assigned to the current shop; LoadTreeViews shows only categories whose ID is a
    ''' key here.
    ''' </summary>
    Private m_ShopCategoryItems As TIntKeyValueList = Nothing

    'INetGridEnquiry Interfaces
    Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid
        Return Me.grd
    End Function
    ''' <summary>
    ''' Opens the edit dialog in modify mode on the row under the current cell; the dialog gets the
    ''' shared table and the grid row.
    ''' </summary>
    Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick
        If grd.CurrentCell.IsValid() Then
            Dim MyFrm As Form
            MyFrm = New frmProductParam(m_ProductParamTbl, lbeEditStatus.esModify, grd.CurrentCell.Row)
            MyFrm.ShowDialog(g_App.MainForm)
        End If
    End Sub

    ''' <summary>
    ''' Changes only the displayed value, by column name: early cut-off dates become a fixed text,
    ''' member grade ID lists become their description, and any other column whose field has combo
    ''' fill items shows the item text for its integer code, so a stored 2 shows
    ''' ComboBoxFillItems.GetValue(2).
    ''' </summary>
    Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting
        Dim f As TField, sFieldName As String = e.Cell.Column.Name
        Select Case sFieldName
            Case "CUT_OFF_DATE"
                If CDate(e.Value) < CFormat.MinUsedDate Then e.Value = " 未设置"
            Case "MemberGradeIDList"
                e.Value = m_ProductParamTbl.GetMemberGradeListDesc(CStr(e.Value))
            Case Else
                f = Nothing
                ' Columns with no matching field in the table keep their raw value.
                If m_ProductParamTbl.Fields.TryGetValue(e.Cell.Column.Name, f) Then
                    If f.HasComboBoxFillItems() Then e.Value = f.ComboBoxFillItems.GetValue(CInt(e.Value))
                End If
        End Select
    End Sub
    Function CurrentTable() As lbDataAccessHelper.lbnDataAccess.TTableBase Implements INetGridEnquiry.CurrentTable
        Return m_ProductParamTbl
    End Function

    Sub OnGridControlBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click
        Dim MyFrm As New frmGrid_Control(Me, m_ProductParamTbl)
        MyFrm.ShowDialog(g_App.MainForm)
    End Sub

    'IEnquiryForm
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.ReFillGrid
        m_ProductParamTbl.FillGrid(grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
    End Sub
    ''' <summary>
    ''' Refills one page and tries to keep the selected row: with row 7 current before the refresh,
    ''' cell (7, 0) is selected again if row 7 still exists; with no current row, the row index
    ''' saved in the app's global values under this form's grid name is used.
    ''' </summary>
    Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.OnFillGrid
        Dim nGridID As Integer
        With grd
            nGridID = grd.CurrentRowIndex
            If nGridID <= 0 Then nGridID = g_App.AppService.GlobalValue(Me.Name & ".NetGrid")
            ' BeginUpdate/EndUpdate enclose the clear and refill so the grid is redrawn once.
            .BeginUpdate()
            .Clear()
            CGridFormat.SetGridReadOnly(grd)
            m_ProductParamTbl.FillGrid(grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
            If (.RowIsValid(nGridID)) Then
                .CurrentCell = .Cells(nGridID, 0)
            End If
            .EndUpdate(True)
        End With
    End Sub
    ''' <summary>
    ''' Each subscription is made only when its object already exists, yet the flag is set either
    ''' way, so a later call subscribes nothing.
    ''' </summary>
    Sub OnSafeAddHandlers() Implements IEnquiryForm.OnSafeAddHandlers
        If Not m_bAddHandler Then
            If Not m_ProductParamTbl Is Nothing Then
                AddHandler grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
                AddHandler grd.CellFormatting, AddressOf Me.OnGrd_CellFormatting
            End If
            If Not m_MenuManager Is Nothing Then
                AddHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            End If
            m_bAddHandler = True
        End If
    End Sub
    Sub OnSafeRemoveHandlers() Implements IEnquiryForm.OnSafeRemoveHandlers
        ' Detaching releases the table and the menu manager as well; after this the form must not
        ' run grid or menu commands.
        If Not m_ProductParamTbl Is Nothing AndAlso m_bAddHandler Then
            RemoveHandler grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
            RemoveHandler grd.CellFormatting, AddressOf Me.OnGrd_CellFormatting
            m_ProductParamTbl = Nothing
        End If
        If Not m_MenuManager Is Nothing AndAlso m_bAddHandler Then
            RemoveHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            m_MenuManager.Dispose()
            m_MenuManager = Nothing
        End If
        m_bAddHandler = False
    End Sub
    ''' <summary>
    ''' Builds the grid's context menu from the shortcut-menu sub-functions of the C_FuncKey
    ''' function, expanding toolstrip/shortcut entries and separators; the menu strip is created
    ''' even when the function is not found.
    ''' </summary>
    Sub OnCreateMenus() Implements IEnquiryForm.OnCreateMenus
        Dim MyFunc As CFunc, MyFuncs As CFuncCollection, MyArgs As CGetSubFuncsArgs
        If True Then
            MyFunc = g_App.UR.Funcs.Find(C_FuncKey)
            If Not MyFunc Is Nothing Then
                MyArgs = New CGetSubFuncsArgs(MyFunc.FuncID, True, CFuncTypeList.ShortCutMenuItem)
                MyArgs.SetExpandFuncTypes(CFuncTypeList.ToolStripAndShortCutItem, CFuncTypeList.Seperator())
                MyFuncs = MyFunc.GetSubFuncs(MyArgs)
                m_MenuManager.AddFromFuncs(MyFuncs)
            End If
            grd.ContextMenuStrip = m_MenuManager.CreateContextMenuStrip(Nothing)
            grd.ContextMenuStrip.ImageList = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
        End If
    End Sub
    ''' <summary>
    ''' Menu item names carry numeric function IDs; a name of 105 runs function 105 through the same
    ''' handler as the toolbar, and names that are not numbers or not registered are ignored.
    ''' </summary>
    Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As CMenuItemArgs) Implements IEnquiryForm.OnMenuManager_MenuItemClick
        If IsNumeric(e.MenuItem.Name) Then
            Dim nMenuItemKey As Integer = e.MenuItem.Name
            If g_App.UR.Funcs.ContainsKey(nMenuItemKey) Then
                Dim MyFunc As CFunc, MyArgs As CFuncExecArgs
                MyFunc = g_App.UR.Funcs.Item(nMenuItemKey)
                MyArgs = New CFuncExecArgs(MyFunc, lbeExecMethod.FromConstructor)
                CtlToolBar1_ExecuteFunc(sender, MyArgs)
            End If
        End If
    End Sub
    Sub OnMyFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Implements IEnquiryForm.OnMyFormClosed
        OnSafeRemoveHandlers()
    End Sub
    ''' <summary>
    ''' Toolbar buttons are made only from the sub-functions of type ToolStripMenuItem under
    ''' C_FuncKey.
    ''' </summary>
    Sub OnMyFormLoad() Implements IEnquiryForm.OnMyFormLoad
        With CtlToolBar1
            .AttachUserRecord(g_App.CurrentUser)
            Dim MyFunc As CFunc, MyFuncs As CFuncCollection, MyArgs As CGetSubFuncsArgs
            MyFunc = g_App.UR.Funcs.Find(C_FuncKey)
            If Not MyFunc Is Nothing Then
                MyArgs = New CGetSubFuncsArgs(MyFunc.FuncID, True, CFuncTypeList.ToolStripMenuItem)
                MyFuncs = MyFunc.GetSubFuncs(True)
                .AddButtons(g_App.UR.Funcs.GetSubFuncs(MyArgs), New CAddButtonArgs())
            End If
        End With
        ' Selecting the first shop here raises tvShop_AfterSelect, which creates m_ProductParamTbl
        ' before it is needed below; the nested category selection does not run a query yet
        ' because m_ProductTbl is still Nothing.
        LoadShopTreeViews()

        grd.GridID = "pdProductParamListList"
        grd.RowHeaders.Visible = False
        ' Assigned after LoadShopTreeViews, so the table built by the first shop selection is kept
        ' and g_App.OpShopID is used only when no shop was selected.
        If m_ProductParamTbl Is Nothing Then m_ProductParamTbl = New Products.CProductParamTbl(g_App, g_App.OpShopID)
        g_App.AutoSynchronizeTable("Sales_ShopParameter", m_ProductParamTbl.TableName)
        m_MenuManager = New TVIPMenuManager(g_App)
        m_ProductTbl = New CProductTbl(g_App, lbeProductType.All, False)

        ' Runs after the table and menu manager exist so both sets of handlers are attached.
        OnSafeAddHandlers()
        CGridFormat.InitNetGrid(Me.grd)
        OnCreateMenus()

        ' Binds the pager to the table; its page events come back through
        ' CtlDataNavigate1_EnquiryPageEvent into OnFillGrid.
        CtlDataNavigate1.AttachEnquiry(m_ProductParamTbl, -1)
    End Sub

    ''' <summary>
    ''' The whole load runs inside a DB task that is ended in Finally even when loading fails; on
    ''' failure the form's controls are disabled and the error text is shown.
    ''' </summary>
    Private Sub frmProductParamList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
    

    Private Sub frmProductParamList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Me.OnMyFormClosed(sender, e)
    End Sub
    ''' <summary>
    ''' Returns Nothing when there is no valid current row or the grid has no ProductID column;
    ''' otherwise a record carrying only the row's ProductID.
    ''' </summary>
    Private Function GetCurProductRecord() As CProductTbl.CProductRecord
        With grd
            If .RowIsValid(.CurrentRowIndex) AndAlso .Columns.Contains("ProductID") Then
                GetCurProductRecord = m_ProductTbl.NewRecord(lbeRecordState.rsModified)
                GetCurProductRecord.ProductID = .Rows(.CurrentRowIndex)("ProductID").Value
            End If
        End With
    End Function

    ''' <summary>
    ''' Commands are chosen by case-insensitive substring of the function key, tested in order, so a
    ''' key containing both "AddNew" and "Modify" is treated as add.
    ''' </summary>
    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnUserRight.CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        Dim frm As frmProductParam = Nothing
        If InStr(e.Func.KeyValue, "AddNew", CompareMethod.Text) > 0 Then

            ' DataChanged is cleared before the dialog so that, afterwards, it shows whether this
            ' dialog saved anything; only then is the enquiry refreshed.
            m_ProductParamTbl.DataChanged = False
            m_ProductParamTbl.RelatedNetGrid = Me.grd
            frm = New frmProductParam(m_ProductParamTbl, lbeEditStatus.esNew, Nothing)
            frm.ShowDialog()

            If m_ProductParamTbl.DataChanged Then
                CtlDataNavigate1.RefreshEnquiry()
                m_ProductParamTbl.DataChanged = False
            End If

        ElseIf InStr(e.Func.KeyValue, "Modify", CompareMethod.Text) > 0 Then
            ' Modify opens the dialog on the current row and does not refresh the enquiry here.
            If grd.CurrentCell.IsValid() Then
                frm = New frmProductParam(m_ProductParamTbl, lbeEditStatus.esModify, grd.CurrentCell.Row)
                frm.ShowDialog()
            End If

        ElseIf InStr(e.Func.KeyValue, "Delete", CompareMethod.Text) > 0 Then
            Dim rec As CProductParamTbl.CProductParamRecord
            If grd.RowIsValid(grd.CurrentRowIndex) AndAlso MsgBox("你确定要删除此产品类别吗？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                ' The record is filled from the selected grid row, and the row leaves the grid
                ' only when PutToRecycle reports success.
                rec = m_ProductParamTbl.NewRecord(lbeRecordState.rsModified)
                rec.GetValuesFromGridRow(grd.Rows(grd.CurrentRowIndex), True)
                If rec.PutToRecycle Then grd.Rows.Remove(grd.CurrentRowIndex)
            End If

        ElseIf InStr(e.Func.KeyValue, "ListSetup", CompareMethod.Text) > 0 Then
            Me.OnGridControlBtn_Click(sender, Nothing)
        End If
    End Sub
    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        ' Tells the pager how many rows fit in the grid, which sets the page size for the
        ' start/end row numbers passed to OnFillGrid.
        e.GridRowsPerPage = grd.RowsCountPerPage
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        Me.OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub
    ''' <summary>
    ''' Loads the shops for the current user into tvShop; selecting the first node triggers loading
    ''' that shop's categories and parameter table.
    ''' </summary>
    Private Sub LoadShopTreeViews()
        Dim MyDragTree As New lbDataAccessHelper.lbnDragTree.TreeViewManager(Me.tvShop)
        Dim sql As New CShopTbl(g_App, g_App.CurrentUser)

        sql.LoadFromTable()
        MyDragTree.ImageList = g_App.IconManager.MenuItemIcons.GetImageList(VIPCardIcons.lbeMenuImgList.ShopTree)
        Dim i As Integer
        For i = 0 To sql.Rows.UBound
            MyDragTree.AddNode(sql.Rows.Item(i))
        Next
        MyDragTree.LoadTree(False, True)
        If tvShop.Nodes.Count > 0 Then
            tvShop.SelectedNode = tvShop.Nodes.Item(0)
        End If
    End Sub
    ''' <summary>
    ''' Builds a modified-state record keyed by shop ID and loads its details from the database with
    ''' GetDetail.
    ''' </summary>
    Private Function GetShopParameterRecord(ByVal nShopID As Integer) As VIPCardLibrary.Sales.CShopParameterTbl.CShopParameterRecord
        Dim mytbl As New CShopParameterTbl(g_App, False, 0)
        Dim MyRec As CShopParameterTbl.CShopParameterRecord
        MyRec = mytbl.NewRecord(lbeRecordState.rsModified)
        MyRec.ShopID = nShopID
        MyRec.GetDetail()
        Return MyRec
    End Function
    ''' <summary>
    ''' Rebuilds the category tree for a shop: a node without a category key first, then only
    ''' categories assigned to the shop, then two fixed nodes keyed by the special-product and
    ''' product-set category IDs with image indexes 4 and 5. A new parameter table for the shop is
    ''' created first, so the category selection at the end filters that table.
    ''' </summary>
    Private Sub LoadTreeViews(ByVal nShopID As Integer)

        m_ProductParamTbl = New Products.CProductParamTbl(g_App, nShopID)
        m_CategTreeViewMgr = New lbDataAccessHelper.lbnDragTree.TreeViewManager(Me.tvLeft)
        tvLeft.Nodes.Clear()

        Dim MyRec As CProductCategoryTbl.CProductCategoryRecord
        Dim MyTbl As New CProductCategoryTbl(g_App, True)
        MyTbl.LoadFromTable()
        m_CategTreeViewMgr.ImageList = g_App.IconManager.MenuItemIcons.GetImageList(VIPCardIcons.lbeMenuImgList.ProductCateg)
        Dim sql As New CProductCategoryTbl(g_App, True)
        m_ShopCategoryItems = sql.GetShopCategoryIDItems(nShopID)

        Dim i As Integer
        m_CategTreeViewMgr.AddNode(New TreeViewMgrDefaultNode("全部"))
        For i = 0 To MyTbl.Rows.UBound
            MyRec = CType(MyTbl.Rows(i), CProductCategoryTbl.CProductCategoryRecord)
            If m_ShopCategoryItems.ContainsKey(MyRec.CategoryID) Then m_CategTreeViewMgr.AddNode(MyTbl.Rows(i))
        Next
        Dim MyNode As New TreeViewMgrDefaultNode("特价商品", CProductTbl.gSpecialProductCategID, CStr(0))
        MyNode.m_NodeImgIndex = 4
        m_CategTreeViewMgr.AddNode(MyNode)
        MyNode = New TreeViewMgrDefaultNode("套餐", CProductTbl.gProductSetCategID, CStr(0))
        MyNode.m_NodeImgIndex = 5
        m_CategTreeViewMgr.AddNode(MyNode)

        ' Set before LoadTree, together with the explicit image indexes given to the two fixed
        ' nodes.
        m_CategTreeViewMgr.AutoSelectNodeImage = False
        m_CategTreeViewMgr.LoadTree(False, True)
        If tvLeft.Nodes.Count > 0 Then
            tvLeft.SelectedNode = tvLeft.Nodes.Item(0)
        End If
    End Sub

    ''' <summary>
    ''' Clicking a check-box column header toggles the whole column from the first row's state: if
    ''' row 0 is checked every row is set unchecked, otherwise checked. Empty grids are left alone.
    ''' </summary>
    Private Sub grd_ColumnHeaderClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.ColumnAfterArgs) Handles grd.ColumnHeaderClick
        If grd.Columns.Item(e.ColumnIndex).ColumnType = Enums.NetGridColumnType.CheckBox Then
            If grd.Rows.Count > 0 Then
                Dim b As Boolean = CBool(grd.Rows.Item(0)(e.ColumnIndex).Value)
                CGridFormat.CheckColumn(grd, e.ColumnIndex <> 0, Not b)
            End If
        End If
    End Sub

    Private Sub CtlToolBar1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtlToolBar1.Load

    End Sub

    ''' <summary>
    ''' Does nothing until m_ProductTbl exists, so the selection made while the form is still
    ''' loading does not query.
    ''' </summary>
    Private Sub tvGroup_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvLeft.AfterSelect
        If Not e.Node Is Nothing AndAlso Not m_ProductTbl Is Nothing Then
            Dim sNodeKey As String = e.Node.Name
            Dim nGroupID, nSpecialGroupID As Integer
            nGroupID = TxtToNum(sNodeKey)

            ' The node key decides the filter: the product-set category ID minus 1 selects special
            ' products, the product-set ID itself selects products of type ProductSet, any other
            ' positive ID filters by category, and zero or less clears the filter.
            nSpecialGroupID = CProductTbl.gProductSetCategID
            If nGroupID = nSpecialGroupID - 1 Then
                m_ProductParamTbl.UserFilterWhere = "b.SP_IsSpecialProduct>0"
            ElseIf nGroupID = nSpecialGroupID Then
                m_ProductParamTbl.UserFilterWhere = "b.ProductType=" & VIPCardLibrary.Products.lbeProductType.ProductSet
            ElseIf nGroupID > 0 Then
                m_ProductParamTbl.UserFilterWhere = "b.CategoryID=" & nGroupID
            Else
                m_ProductParamTbl.UserFilterWhere = ""
            End If
            ' NewEnquiry applies the new filter and RefreshEnquiry makes the pager fetch and show
            ' the first page again.
            m_ProductParamTbl.NewEnquiry()
            CtlDataNavigate1.RefreshEnquiry()
        End If
    End Sub
    Function GetActiveEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetActiveEnquiry
        Return Me.m_ProductParamTbl
    End Function

    ''' <summary>
    ''' Gives a new table built from the current one, separate from the active enquiry returned
    ''' above.
    ''' </summary>
    Function GetSourceEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetSourceEnquiry
        Return Me.m_ProductParamTbl.NewTable
    End Function
    ''' <summary>
    ''' Switching shop rebuilds the category tree and parameter table for that shop. When the shop
    ''' inherits from its home shop, the category tree, toolbar and grid are disabled so its
    ''' parameters cannot be changed here; the inherit check box is display only.
    ''' </summary>
    Private Sub tvShop_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvShop.AfterSelect
        Dim nNodeKey As Integer = TxtToNum(e.Node.Name)
        LoadTreeViews(nNodeKey)
        lblCurShop.Text = e.Node.Text
        Dim MyRec As Sales.CShopParameterTbl.CShopParameterRecord
        MyRec = GetShopParameterRecord(nNodeKey)
        txtInheritsFromHomeShop.Checked = MyRec.InheritsFromHomeShop > 0
        txtInheritsFromHomeShop.Enabled = False
        If MyRec.InheritsFromHomeShop > 0 Then
            tvLeft.Enabled = False
        Else
            tvLeft.Enabled = True
        End If
        CtlToolBar1.Enabled = tvLeft.Enabled
        grd.Enabled = tvLeft.Enabled
        MyRec = Nothing

    End Sub
End Class
