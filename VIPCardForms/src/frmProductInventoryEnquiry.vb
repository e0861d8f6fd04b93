' Runs a product inventory enquiry whose results can be filtered by stock quantity sign, shop,
' product state, category tree node and a code or name search text. On load, CreateObjects builds
' the enquiry table, binds the filter controls and attaches the table to the navigator control.
' Each filter control change calls ExecNewEnquiry, which rebuilds the WHERE text with
' GetUserFilterWhere, starts a new enquiry and refreshes the navigator. Page events from the
' navigator call OnFillGrid, which fills grdDetail and its footer totals. While m_Updating is set,
' enquiries and grid fills are skipped, so control changes made during setup do not query
' half-built state.
Imports VIPCardLibrary
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Products

Imports lbDataAccessHelper.lbnDragTree
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardForms.Printing
Imports beldeLio
Imports beldeLio.lbnCommon
Imports lbBasicFunctions_V1.lbnBasicFunctions
Imports VIPCardHardwareLib

Public Class frmProductInventoryEnquiry
    Implements IFormEnquiry
    Implements INetGridEnquiry

    ''' <summary>
    ''' Set by BeginUpdate and cleared by EndUpdate; while True, ExecNewEnquiry and OnFillGrid
    ''' return without doing anything.
    ''' </summary>
    Private m_Updating As Boolean = False 'if the form is filling data into control

    ''' <summary>
    ''' Used here only for its State field: it supplies the state combo items and maps the chosen
    ''' text back to a lbeProductState key.
    ''' </summary>
    Private m_ProductTbl As CProductTbl
    Private m_ProductInventoryEnquiryTbl As CProductInventoryEnquiryTbl 'one table type object, the central processor
    Private m_ProductInventoryRecord As CProductInventoryEnquiryTbl.CProductInventoryEnquiryRecord 'one record(cursor buffer) holds the search condition

    Private m_ShopComboBoxItems As TIntKeyValueList

    ''' <summary>
    ''' Declared WithEvents and bound to tvLeft in LoadTreeViews; the selected node's Name is later
    ''' read as a category number.
    ''' </summary>
    Private WithEvents m_CategTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager

#Region "Tree Views"
    ''' <summary>
    ''' Loads category nodes plus the special-product and product-set nodes into tvLeft.
    ''' GetUserFilterWhere relies on those node names to tell the three kinds apart.
    ''' </summary>
    Private Sub LoadTreeViews()
        Dim oLoadArgs As CLoadProductTreeViewArgs

        'category tree view
        m_CategTreeViewMgr = New lbDataAccessHelper.lbnDragTree.TreeViewManager(Me.tvLeft)
        oLoadArgs = New CLoadProductTreeViewArgs(tvLeft, m_CategTreeViewMgr, lbeLoadProductOption.Categories Or lbeLoadProductOption.SpecialProductsSet, True)

        TCommonOperation.gLoadProductTreeView(oLoadArgs)
    End Sub
#End Region

    ''' <summary>
    ''' Steps run between BeginUpdate and EndUpdate(False) so the change handlers fired by attaching
    ''' controls, loading the tree and checking rdo1 return early. No enquiry runs during setup. The
    ''' filter is set and the navigator attached only afterwards.
    ''' </summary>
    Public Sub CreateObjects() Implements IFormEnquiry.CreateObjects
        m_ProductTbl = New CProductTbl(g_App, VIPCardLibrary.Products.lbeProductType.Goods, False)
        m_ProductInventoryEnquiryTbl = New CProductInventoryEnquiryTbl(g_App, True)
        CGridFormat.InitNetGrid(grdDetail)
        'start update form
        BeginUpdate()

        With m_ProductTbl.Fields
            ' Key 0 is the "all" entry; GetUserFilterWhere adds no state condition for key 0.
            .Item("State").ComboBoxFillItems.Add(0, "全部", "")
            .Item("State").AttachControl(txtProductState)
            Me.txtProductState.EditorValue = "全部"
        End With

        With m_ProductInventoryEnquiryTbl.Fields
            ' Only register-group users get the ShopID 0 "all shops" entry. For other users the 0
            ' entry is removed, so they cannot pick the no-shop-filter option.
            If g_App.CurrentUser.BelongToRegisterGroup Then
                .Item("ShopID").ComboBoxFillItems.Add(0, "所有店铺", "")
            Else
                .Item("ShopID").ComboBoxFillItems.SafeRemove(0)
            End If
            .Item("ShopID").AttachControl(txtShopID)
        End With
        m_ProductInventoryEnquiryTbl.AdjustTabIndex(0)

        ' The record is a buffer for search conditions, not a row to save. It starts with the
        ' operator's shop and is pushed to the bound controls.
        m_ProductInventoryRecord = m_ProductInventoryEnquiryTbl.NewRecord(lbeRecordState.rsAdded)
        m_ProductInventoryRecord.ShopID = g_App.OpShopID

        m_ProductInventoryRecord.SetValuesToControls()

        grdDetail.ColumnFooters.Visible = True

        'Fill treeview
        LoadTreeViews()
        ' Selects the no-quantity-filter option; the resulting CheckedChanged event is ignored
        ' because updating is still on.
        rdo1.Checked = True

        'end update form
        EndUpdate(False)

        ' The initial filter is computed only after updating ends, so it reflects the default shop
        ' and radio choice.
        m_ProductInventoryEnquiryTbl.UserFilterWhere = GetUserFilterWhere()

        CtlDataNavigate1.AttachEnquiry(m_ProductInventoryEnquiryTbl, -1)

    End Sub


    Public Sub FillGrid() Implements IFormEnquiry.FillGrid
        ExecNewEnquiry()
    End Sub

    ''' <summary>
    ''' Builds the SQL condition text: "a." columns belong to the inventory table, "b." columns to
    ''' the product table. Each part is joined with MergeWhere_And. Example: rdo3, shop 5 and state
    ''' key 2 combine "a.Quantity&gt;0", "a.ShopID=5" and "b.State=2". The result is empty when the
    ''' table does not exist yet.
    ''' </summary>
    Public Function GetUserFilterWhere() As String Implements IFormEnquiry.GetUserFilterWhere
        Dim sRet As String
        Dim eProductState As lbeProductState
        Dim sSubWhere As String
        Dim sSubRet As String
        Dim nCategID As Integer
        Dim nProductTypeID As Integer
        Dim sShortCut As String
        Dim sSearchText As String

        If m_ProductInventoryEnquiryTbl Is Nothing Then Return ""

        sRet = ""
        sSubRet = ""
        ' Radio buttons map to all, non-zero, positive, negative and zero quantity; if none is
        ' checked, no quantity condition is used.
        If rdo1.Checked Then
            sSubRet = ""
        Else
            If rdo2.Checked Then
                sSubRet = "a.Quantity<>0"
            Else
                If rdo3.Checked Then
                    sSubRet = "a.Quantity>0"
                Else
                    If rdo4.Checked Then
                        sSubRet = "a.Quantity<0"
                    Else
                        If rdo5.Checked Then
                            sSubRet = "a.Quantity=0"
                        End If
                    End If
                End If
            End If
        End If
        sRet = sSubRet

        ' Control values must be copied into the record first, or ShopID would still hold the
        ' previous choice; a ShopID of 0 or less adds no shop condition.
        m_ProductInventoryRecord.GetValuesFromControls()
        If m_ProductInventoryRecord.ShopID > 0 Then
            sSubWhere = "a.ShopID=" & m_ProductInventoryRecord.ShopID
            sRet = m_ProductInventoryEnquiryTbl.MergeWhere_And(sRet, sSubWhere)
        End If

        ' Converts the displayed state text back to its key, so "全部" (key 0) adds no condition.
        eProductState = Me.m_ProductTbl.Fields("State").ComboBoxFillItems.GetKey(Me.txtProductState.EditorValue)
        If eProductState > 0 Then
            sSubWhere = "b.State=" & eProductState
            sRet = m_ProductInventoryEnquiryTbl.MergeWhere_And(sRet, sSubWhere)
        End If

        ' The node name is read as a number and compared with gProductSetCategID. That value
        ' itself means product sets (ProductType 1), and one less means special products. Any
        ' other positive number is a category ID. A number of 0 or less yields an empty
        ' sub-condition.
        If tvLeft.SelectedNode IsNot Nothing Then
            sShortCut = tvLeft.SelectedNode.Name
            nProductTypeID = CProductTbl.gProductSetCategID
            nCategID = TxtToNum(sShortCut)
            If nCategID = (nProductTypeID - 1) Then
                '' Specical products 
                sSubWhere = "b.SP_IsSpecialProduct>0"
            ElseIf nCategID = nProductTypeID Then
                '' Product Set
                sSubWhere = "b.ProductType=" & CByte(1)
            Else
                If nCategID > 0 Then
                    sSubWhere = "b.CategoryID=" & nCategID
                Else
                    sSubWhere = ""
                End If
            End If
            sRet = m_ProductInventoryEnquiryTbl.MergeWhere_And(sRet, sSubWhere)
        End If

        If Len(Me.txtProductCode.Text) > 0 Then
            sSearchText = Me.txtProductCode.Text
            sSubWhere = GetProductFilterWhere(sSearchText)
            sRet = m_ProductInventoryEnquiryTbl.MergeWhere_And(sRet, sSubWhere)
        End If

        Return sRet
    End Function

    ''' <summary>
    ''' Returns a bracketed OR condition over product columns, or "" for empty text. Text with
    ''' Chinese characters is matched against name and specification through AddNCLike. Other text
    ''' is matched against code, shortcut and specification through AddCLike. For the shortcut the
    ''' whole pattern is upper-cased.
    ''' </summary>
    Public Function GetProductFilterWhere(ByVal sSearchText As String) As String
        Dim sSearch As String
        Dim sRet As String
        sSearch = ""
        sRet = ""

        If Len(sSearchText) < 1 Then Return ""
        If IfExistChinaWord(sSearchText) Then
            sSearch = m_ProductInventoryEnquiryTbl.DB.AddNCLike(sSearchText)
            sRet = "( b.ProductName like " & sSearch & " or b.Specification like " & sSearch & ")"
        Else
            sSearch = m_ProductInventoryEnquiryTbl.DB.AddCLike(sSearchText)
            sRet = "(b.ProductCode like " & sSearch & " or b.ShortCut like " & UCase(sSearch) & " or b.Specification like " & sSearch & ")"
        End If

        Return sRet
    End Function

    Public Sub BeginUpdate() Implements IFormEnquiry.BeginUpdate
        m_Updating = True
    End Sub

    ''' <summary>
    ''' Clearing the flag alone does not re-query; pass True to also run FillGrid.
    ''' </summary>
    Public Sub EndUpdate(Optional ByVal bForceRefresh As Boolean = False) Implements IFormEnquiry.EndUpdate
        m_Updating = False
        If bForceRefresh Then FillGrid()
    End Sub

    Public Function IsUpdating() As Boolean Implements IFormEnquiry.IsUpdating
        Return m_Updating
    End Function

    Private Sub frmProductInventoryEnquiry_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Failures while saving the splitter position are ignored so closing the form is never
        ' interrupted.
        On Error Resume Next
        g_App.FileManager.Ini.FormSets(Me, 1) = CStr(SplitContainer1.SplitterDistance)
    End Sub

    Private Sub frmProductInventoryEnquiry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' Restores the splitter from form setting 1 only when it is numeric, ignoring any read error.
    ''' It then creates objects inside a database task. If creation fails, the form controls are
    ''' disabled and the message is shown instead.
    ''' </summary>
    Private Sub frmProductInventoryEnquiry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim vl As String

        Try
            vl = g_App.FileManager.Ini.FormSets(Me, 1)
            If Len(vl) > 0 AndAlso IsNumeric(vl) Then
                SplitContainer1.SplitterDistance = CInt(vl)
            End If
        Catch ex As Exception
        End Try

        Try
            g_App.DB.BeginTask()
            CreateObjects()
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try

        ' Clears the updating flag even when CreateObjects threw after BeginUpdate, so later
        ' handlers are not left blocked.
        EndUpdate(False)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Reloads the table from the grid rows, marked as modified, so the report is built from
        ' what the grid currently holds.
        m_ProductInventoryEnquiryTbl.LoadFromGrid(grdDetail, False, lbeRecordState.rsModified)

        Dim p As New RptProductInventoryEnquiry(m_ProductInventoryEnquiryTbl, Me)
        Dim f As New frmCommonPrint(p)

        f.ShowDialog()
    End Sub

    Private Sub btnEnquiry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnquiry.Click
        FillGrid()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both guards matter: setup events arrive while updating, and events can fire before
    ''' CreateObjects has built the table.
    ''' </summary>
    Private Sub ExecNewEnquiry()
        If IsUpdating() Then Return
        If m_ProductInventoryEnquiryTbl Is Nothing Then Return

        m_ProductInventoryEnquiryTbl.UserFilterWhere = GetUserFilterWhere()
        m_ProductInventoryEnquiryTbl.NewEnquiry()
        CtlDataNavigate1.RefreshEnquiry()
    End Sub

    Private Sub txtShopID_EditorSelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtShopID.EditorSelectedIndexChanged
        ExecNewEnquiry()
    End Sub

    Private Sub txtProductState_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProductState.EditorSelectedIndexChanged
        ExecNewEnquiry()
    End Sub

    Private Sub txtProductCode_TextBoxKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProductCode.TextBoxKeyDown
        If e.KeyCode = Keys.Enter Then ExecNewEnquiry()
    End Sub

    Private Sub tvLeft_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvLeft.AfterSelect
        ExecNewEnquiry()
    End Sub

    Private Sub rdo1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdo1.CheckedChanged
        ExecNewEnquiry()
    End Sub

    Private Sub rdo2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdo2.CheckedChanged
        ExecNewEnquiry()
    End Sub

    Private Sub rdo3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdo3.CheckedChanged
        ExecNewEnquiry()
    End Sub

    Private Sub rdo4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdo4.CheckedChanged
        ExecNewEnquiry()
    End Sub

    Private Sub rdo5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdo5.CheckedChanged
        ExecNewEnquiry()
    End Sub

    Private Sub chkGroupByShop_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ExecNewEnquiry()
    End Sub

    ''' <summary>
    ''' The active and source enquiry are the same table, so navigator and grid work on one object.
    ''' </summary>
    Public Function CurrentTable() As lbDataAccessHelper.lbnDataAccess.TTableBase Implements INetGridEnquiry.CurrentTable
        Return m_ProductInventoryEnquiryTbl
    End Function

    Public Function GetActiveEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetActiveEnquiry
        Return Me.m_ProductInventoryEnquiryTbl
    End Function

    Public Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid
        Return grdDetail
    End Function

    Public Function GetSourceEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetSourceEnquiry
        Return Me.m_ProductInventoryEnquiryTbl
    End Function

    ''' <summary>
    ''' Fills the requested row range from the enquiry table. Setting the alias to "a" keeps it in
    ''' line with the "a." prefixes in the filter text. Footer count and totals are taken from the
    ''' rows now in the grid, not recomputed in SQL. Quantity uses FormatNumber1 and the amounts use
    ''' FormatNumber2.
    ''' </summary>
    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.OnFillGrid
        Dim oGrid As beldeLio.NetGrid

        If m_ProductInventoryEnquiryTbl Is Nothing Then Return
        If Not Me.IsUpdating Then
            oGrid = grdDetail
            m_ProductInventoryEnquiryTbl.TableAlias = "a"
            m_ProductInventoryEnquiryTbl.FillGrid(oGrid, nEnquiryStartRowNbr, nEnquiryEndRowNbr)

            oGrid.ColumnFooters.Text("ProductCode") = "记录数："
            oGrid.ColumnFooters.Text("ProductName") = oGrid.Rows.Count
            oGrid.ColumnFooters.Text("ShopID") = "合计："
            oGrid.ColumnFooters.Text("Quantity") = CFormat.FormatNumber1(oGrid.Columns("Quantity").CalcTotalVal)
            oGrid.ColumnFooters.Text("StdCostAmount") = CFormat.FormatNumber2(oGrid.Columns("StdCostAmount").CalcTotalVal)
            oGrid.ColumnFooters.Text("SalePriceAmount") = CFormat.FormatNumber2(oGrid.Columns("SalePriceAmount").CalcTotalVal)

            ' Cost-related columns are hidden on every fill for users outside the register group,
            ' since filling may bring the columns back.
            If Not g_App.CurrentUser.BelongToRegisterGroup Then
                If oGrid.Columns.Contains("PurchasePrice") Then oGrid.Columns("PurchasePrice").Visible = False
                If oGrid.Columns.Contains("StdCostAmount") Then oGrid.Columns("StdCostAmount").Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' For any column whose table field has combo items, replaces the stored integer key with its
    ''' display text, e.g. a ShopID key shows as the shop name.
    ''' </summary>
    Private Sub grdDetail_CellFormatting(ByVal sender As System.Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grdDetail.CellFormatting

        Dim oFld As TField

        If m_ProductInventoryEnquiryTbl Is Nothing Then Return

        oFld = Nothing
        If m_ProductInventoryEnquiryTbl.Fields.TryGetValue(e.Cell.Column.Name, oFld) Then
            If oFld.HasComboBoxFillItems Then
                e.Value = oFld.ComboBoxFillItems.GetValue(CInt(e.Value))
            End If
        End If
    End Sub

    Public Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick

    End Sub

    Public Sub OnGrd_CellFormatting(ByVal sender As System.Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting

    End Sub


    Public Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click

    End Sub

    ''' <summary>
    ''' Ignores the given row range and lets the navigator decide what to reload.
    ''' </summary>
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.ReFillGrid
        CtlDataNavigate1.RefreshEnquiry()
    End Sub

    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        ' The navigator's page size follows how many rows the grid can show.
        e.GridRowsPerPage = GetNetGrid().RowsCountPerPage
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        ' Each page request from the navigator fills the grid with that page's row range.
        OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

End Class
