' A product picker: a category tree filters a paged product grid, entering a product row fills a
' per-shop inventory grid with a quantity total, and choosing a row raises ExecUserFunc and hands
' the product ID to the IProductGet target if one is present. Every search sets UserFilterWhere on
' the lazily built ProductEnquiry, then calls NewEnquiry and RefreshEnquiry on the navigator,
' which calls back into OnFillGrid with the page's row range. Closing only hides the form unless
' Tag is "1", so one instance can be shown again; splitter positions are saved to the INI on close
' and restored on load.
Imports VIPCardLibrary
Imports VIPCardLibrary.Products
Imports VIPCardLibrary.Enums
Imports lbDataAccessHelper.lbnDataAccess
Imports System.Runtime.InteropServices
Imports VIPCardLibrary.TServiceConsume


Public Class frmProductSearch
    Implements lbDataAccessHelper.lbnDataAccess.IInsightWindow
    ''' <summary>
    ''' Raised by pSelectRow with the selected row's ProductID text as both arguments.
    ''' </summary>
    Public Event ExecUserFunc As ExecUserFuncEventHandler Implements lbDataAccessHelper.lbnDataAccess.IInsightWindow.ExecUserFunc

    ''' <summary>
    ''' Created in LoadTreeViews and passed to the tree-loading routine together with tvLeft.
    ''' </summary>
    Private WithEvents m_CategTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager

    Private m_ProductTbl As CProductTbl
    Private m_ProductEnquiry As CProductEnquiry
    Private m_SearchText As String = ""
    Private m_ParentForm As Form = Nothing
    Private m_IProductGet As IProductGet
    Private m_ProductInvEnquiry As CProductInventoryQtyEnquiry

    Private m_ProductViewMode As lbeProductViewMode = lbeProductViewMode.Unknown
    ''' <summary>
    ''' Category IDs a non-registry user may see, taken from the tree-loading arguments;
    ''' tvLeft_AfterSelect turns them into an "in (...)" filter.
    ''' </summary>
    Private m_CategIDLimitedFillItems As lbDataAccessHelper.lbnDataAccess.TIntKeyValueList = Nothing

    Public ReadOnly Property ProductEnquiry() As CProductEnquiry
        Get
            ' Both this getter and MyLoadForm create m_ProductTbl if it is missing, so whichever
            ' runs first builds it as a Services table.
            If m_ProductTbl Is Nothing Then
                m_ProductTbl = New CProductTbl(g_App, lbeProductType.Services, False)
            End If
            If m_ProductEnquiry Is Nothing Then
                m_ProductEnquiry = New CProductEnquiry(m_ProductTbl, True)
            End If
            Return m_ProductEnquiry
        End Get
    End Property

    Private Sub frmProductSearch_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        On Error Resume Next
        Me.txtProductCode.Select()
    End Sub

    Private Sub frmProductSearch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        ' Keys 1 to 3 match the ones LoadSplitContainers reads; On Error Resume Next keeps a
        ' failed save from blocking the close.
        g_App.FileManager.Ini.FormSets(Me, 1) = CStr(Me.SplitContainer1.SplitterDistance)
        g_App.FileManager.Ini.FormSets(Me, 2) = CStr(Me.SplitContainer2.SplitterDistance)
        g_App.FileManager.Ini.FormSets(Me, 3) = CStr(Me.SplitContainer3.SplitterDistance)

        '2012-03-28

        If e.CloseReason = CloseReason.FormOwnerClosing Then
            Exit Sub
        End If
        ' Any other close, including those from Deactivate, Escape and pSelectRow, is cancelled
        ' and the form is hidden, unless Tag is "1".
        If Not Me.Tag = "1" Then
            e.Cancel = True
            Me.Hide()
            If Not m_ParentForm Is Nothing Then
                m_ParentForm.Select()
            End If
            Exit Sub
        End If
        Exit Sub
    End Sub

    Private Sub frmProductSearch_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            ' BeginTask and EndTask bracket the whole load; on failure the form's controls are
            ' disabled and the error is shown.
            g_App.DB.BeginTask()
            Call MyLoadForm()
        Catch ex As Exception
            Call TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    Public Sub AutoAdjustFormSize()
        '2012-08-16 : 优化窗口大小。
        Dim sW% = 0
        Dim scrSize = PCInfo.GetScreenSize
        ' Width is 2/3 of the screen when StopProductInventory is above zero, otherwise 3/4. On a
        ' 1920x1080 screen that gives 1280 or 1440 wide and 540 high.
        If g_App.RegistryInfo.StopProductInventory > 0 Then
            sW = scrSize.Width * 2 / 3
        Else
            sW = scrSize.Width * 3 / 4
        End If

        Dim sH% = scrSize.Height / 2
        PCInfo.AdjustFormSize(Me, lbeFormSizeType.FS6, sW, sH)
    End Sub

    Private Sub LoadSplitContainers()
        Dim sTmp As String = g_App.FileManager.Ini.FormSets(Me, 1)
        ' An empty or non-numeric saved value, as on first use, leaves the designer's splitter
        ' position in place.
        If Len(sTmp) > 0 AndAlso IsNumeric(sTmp) Then
            Me.SplitContainer1.SplitterDistance = CInt(sTmp)
        End If

        sTmp = g_App.FileManager.Ini.FormSets(Me, 2)
        If Len(sTmp) > 0 AndAlso IsNumeric(sTmp) Then
            Me.SplitContainer2.SplitterDistance = CInt(sTmp)
        End If

        sTmp = g_App.FileManager.Ini.FormSets(Me, 3)
        If Len(sTmp) > 0 AndAlso IsNumeric(sTmp) Then
            Me.SplitContainer3.SplitterDistance = CInt(sTmp)
        End If
    End Sub

    Private Sub MyLoadForm()
        Call CGridFormat.InitNetGrid(Me.grd)
        Call CGridFormat.InitNetGrid(Me.grdInv)

        If m_ProductTbl Is Nothing Then
            m_ProductTbl = New CProductTbl(g_App, lbeProductType.Services, False)
        End If

        Call LoadSplitContainers()
        ' Selecting the first node here raises tvLeft_AfterSelect, so the first category filter is
        ' set before the navigator is attached below.
        Call LoadTreeViews() '左边树
        '2011-06-24 : 添加查找消费项目代码的功能.
        CtlDataNavigate1.AttachEnquiry(Me.ProductEnquiry, 3)

        ' A captionless tool window with manual start position, so the caller decides where it
        ' appears.
        With Me
            .ControlBox = False
            .Text = ""
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
            .ShowInTaskbar = False
            .ShowIcon = False
            .MaximizeBox = False
            .MinimizeBox = False
            .StartPosition = FormStartPosition.Manual
        End With

        ' Panel2 of SplitContainer3 is shown only when the IProductGet target is multi-select, and
        ' stays hidden when there is no target.
        If Not m_IProductGet Is Nothing Then
            If m_IProductGet.IsMultiSelected Then
                Me.SplitContainer3.Panel2Collapsed = False
            Else
                Me.SplitContainer3.Panel2Collapsed = True
            End If
        Else
            Me.SplitContainer3.Panel2Collapsed = True
        End If
    End Sub

    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(sender As Object, e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        ' The navigator asks how many rows fit on one grid page, and pages by that count.
        e.GridRowsPerPage = Me.grd.RowsCountPerPage
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        Call OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        With Me.grd
            ' When the grid has no current row or sits on row 0, the row is restored from a global
            ' value keyed by form name plus ".NetGrid".
            Dim idx As Integer = Me.grd.CurrentRowIndex
            If idx <= 0 Then
                idx = CInt(g_App.AppService.GlobalValue(Me.Name & ".NetGrid"))
            End If

            .BeginUpdate()
            .Clear()
            Call CGridFormat.SetGridReadOnly(Me.grd)
            Me.grd.AllowUserToAddRows = False
            Me.grd.RowHeaders.Visible = False

            Me.ProductEnquiry.FillGrid(Me.grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)

            ' The remembered row is reselected only if the new page still has that row.
            If .RowIsValid(idx) Then .CurrentCell = .Cells(idx, 0)

            .EndUpdate(True)
        End With
    End Sub

    Private Sub frmProductSearch_Deactivate(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Deactivate
        ' Losing activation triggers FormClosing, so clicking elsewhere hides the picker instead
        ' of disposing it.
        Me.Close()
    End Sub

    Public Sub DisposeForm() Implements lbDataAccessHelper.lbnDataAccess.IInsightWindow.DisposeForm
        ' Guards against disposing twice when the host calls this more than once.
        If Not Me.IsDisposed Then
            Me.Dispose()
        End If
    End Sub

    Public Function FormHeight() As Integer Implements lbDataAccessHelper.lbnDataAccess.IInsightWindow.FormHeight
        Return Me.Height
    End Function

    Public Function FormWidth() As Integer Implements lbDataAccessHelper.lbnDataAccess.IInsightWindow.FormWidth
        Return Me.Width
    End Function

    Public Function InsightForm() As System.Windows.Forms.Form Implements lbDataAccessHelper.lbnDataAccess.IInsightWindow.InsightForm
        Return Me
    End Function

    Private Sub grd_AfterRowEnter(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.RowAfterArgs) Handles grd.AfterRowEnter
        If Me.grd.RowIsValid(e.RowIndex) = False Then Exit Sub

        Dim nProductID = CInt(Me.grd.Rows(e.RowIndex)("ProductID").Value)
        ' One inventory enquiry is reused across rows; only its ProductID changes.
        If m_ProductInvEnquiry Is Nothing Then
            m_ProductInvEnquiry = New CProductInventoryQtyEnquiry(g_App, nProductID)
        Else
            m_ProductInvEnquiry.ProductID = nProductID
        End If

        m_ProductInvEnquiry.FillGrid(Me.grdInv, False)

        With Me.grdInv
            .BeginUpdate()

            .ColumnFooters.Visible = True
            ' The footer labels the ShopID column as the total and sums the Quantity column of the
            ' rows just filled.
            .ColumnFooters.Text("ShopID") = "合计："

            .ColumnFooters.Text("Quantity") = CStr(.Columns("Quantity").CalcTotalVal())

            .EndUpdate(True)
        End With
    End Sub

    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grd.CellDoubleClick
        pSelectRow()
    End Sub

    Private Sub grd_CellKeyDown(sender As Object, e As beldeLio.lbnCommon.PositionKeyEventArgs) Handles grd.CellKeyDown
        If e.KeyEventArgs.KeyCode = Keys.Enter Then
            pSelectRow()
        End If
    End Sub

    ''' <summary>
    ''' Acts only on a valid current row. It raises ExecUserFunc, passes the numeric ID to the
    ''' target, sets OK and closes, which hides the form.
    ''' </summary>
    Private Sub pSelectRow()
        If Me.grd.Rows.Count > 0 AndAlso Me.grd.RowIsValid(Me.grd.CurrentRowIndex) Then
            Dim sProNo = Me.grd.Rows(Me.grd.CurrentRowIndex)("ProductID").Text
            RaiseEvent ExecUserFunc(sProNo, sProNo)

            If Not m_IProductGet Is Nothing Then
                m_IProductGet.AddProduct(CInt(mdlFuncs.TxtToNum(sProNo)))
            End If
            DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub grd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grd.CellFormatting
        If Not Me.m_ProductEnquiry Is Nothing Then
            Dim fld As lbDataAccessHelper.lbnDataAccess.TField = Nothing
            ' Columns whose enquiry field has combo fill items hold codes; the code is replaced by
            ' its display text.
            If Me.m_ProductEnquiry.EnquiryFields.TryGetValue(e.Cell.Column.Name, fld) Then
                If fld.HasComboBoxFillItems Then
                    e.Value = fld.ComboBoxFillItems.GetValue(CInt(e.Value))
                End If
            End If
        End If
    End Sub

    Private Sub LoadTreeViews()

        m_CategTreeViewMgr = New lbDataAccessHelper.lbnDragTree.TreeViewManager(Me.tvLeft)

        ' Only categories are loaded into the tree, filtered by the view mode given to the
        ' constructor.
        Dim args As New CLoadProductTreeViewArgs(Me.tvLeft, m_CategTreeViewMgr, lbeLoadProductOption.CategoriesOnly, False, m_ProductViewMode)
        Call TCommonOperation.gLoadProductTreeView(args)
        m_CategIDLimitedFillItems = args.LimitedCategIDItems
        If Me.tvLeft.Nodes.Count > 0 Then
            Me.tvLeft.SelectedNode = Me.tvLeft.Nodes(0)
        End If

    End Sub

    Public Sub New(ByVal oParentForm As Form, Optional ByVal eProductViewMode As lbeProductViewMode = lbeProductViewMode.Unknown)
        ' Stored before InitializeComponent so the view mode and parent form are ready before any
        ' load event uses them.
        m_ProductViewMode = eProductViewMode
        m_ParentForm = oParentForm
        InitializeComponent()
    End Sub

    Private Sub tvLeft_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvLeft.AfterSelect
        ' The table check stops filtering while the form is still loading and no table exists yet.
        If e.Node Is Nothing OrElse m_ProductTbl Is Nothing Then Exit Sub

        Dim pre = ProductEnquiry.MainTable.FdPrefix
        ' Every filter keeps State<1; non-registry users are also limited to their allowed
        ' category list when it is not empty.
        Dim sFilter = pre & "State<1"
        If g_App.CurrentUser.IsRegistryUser() = False Then
            If Me.m_CategIDLimitedFillItems.Count > 0 Then
                Dim sFilter2 = pre & "CategoryID in (" & m_CategIDLimitedFillItems.GetWhereKeyList & ")"
                sFilter = sFilter & " and " & sFilter2
            End If
        End If

        ' The node Name holds the category ID. For a node named "12" the filter becomes
        ' "{prefix}State<1 and {prefix}CategoryID=12"; the two special IDs filter on special
        ' products or ProductType=1 instead.
        Dim sCategID = e.Node.Name
        Dim nCategID = CInt(mdlFuncs.TxtToNum(sCategID))

        If nCategID = CProductTbl.gSpecialProductCategID Then
            '特价产品
            Me.ProductEnquiry.UserFilterWhere = sFilter & " and " & pre & "SP_IsSpecialProduct>0"
        ElseIf nCategID = CProductTbl.gProductSetCategID Then
            Me.ProductEnquiry.UserFilterWhere = sFilter & " and " & pre & "ProductType=" & 1
        ElseIf nCategID > 0 Then
            Me.ProductEnquiry.UserFilterWhere = sFilter & " and " & pre & "CategoryID=" & nCategID
        Else
            ' An ID of zero or below, such as a root node, adds no category condition.
            Me.ProductEnquiry.UserFilterWhere = sFilter
        End If

        Me.ProductEnquiry.NewEnquiry()
        Me.CtlDataNavigate1.RefreshEnquiry()
    End Sub

    Private Sub txtWorkerNo_btnSearchClickButton() Handles txtProductCode.btnSearchClickButton
        Dim sTemp As String = Me.txtProductCode.Text
        If Len(sTemp) > 0 Then
            ' The text filter replaces the tree's filter, so State and category limits do not
            ' apply; an empty box clears every filter.
            Me.ProductEnquiry.UserFilterWhere = ProductEnquiry.GetUserFilterWhere(sTemp)
        Else
            Me.ProductEnquiry.UserFilterWhere = ""
        End If

        Me.ProductEnquiry.NewEnquiry()
        Me.CtlDataNavigate1.RefreshEnquiry()
    End Sub

    Private Sub txtWorkerNo_TextBoxKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProductCode.TextBoxKeyDown
        ' Same search as the button, run when Enter is pressed in the text box.
        If e.KeyCode = Keys.Enter Then
            Dim sTemp As String = Me.txtProductCode.Text
            If Len(sTemp) > 0 Then
                Me.ProductEnquiry.UserFilterWhere = ProductEnquiry.GetUserFilterWhere(sTemp)
            Else
                Me.ProductEnquiry.UserFilterWhere = ""
            End If

            Me.ProductEnquiry.NewEnquiry()
            Me.CtlDataNavigate1.RefreshEnquiry()
        End If
    End Sub

    Private Sub grdInv_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grdInv.CellFormatting
        If Not Me.m_ProductInvEnquiry Is Nothing Then
            Dim fld As lbDataAccessHelper.lbnDataAccess.TField = Nothing
            ' Uses the inventory enquiry's Fields, not EnquiryFields, to map coded values to
            ' display text.
            If Me.m_ProductInvEnquiry.Fields.TryGetValue(e.Cell.Column.Name, fld) Then
                If fld.HasComboBoxFillItems Then
                    e.Value = fld.ComboBoxFillItems.GetValue(CInt(e.Value))
                End If
            End If
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmProductSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Escape closes (hides) the form; Enter selects the current row unless focus is in the
        ' search box, whose own Enter handler runs the search.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.Enter Then
            If Me.ActiveControl Is Me.txtProductCode Then
            Else
                pSelectRow()
            End If
        End If
    End Sub

    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click
        pSelectRow()
    End Sub
End Class
