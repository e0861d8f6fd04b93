' Lists held sales orders so one can be resumed by the consume form that opened this one. The
' header cache table is built for the SingleSuspend order type and feeds grdH page by page through
' the navigator's paging events. Each row change rebuilds m_CurOrderHeaderRecord and loads that
' order's lines into grdD. A resume toolbar function then rebuilds those lines from grdD, hands
' the header table to the caller form, deletes the held order and closes. Event handlers are
' attached once after the tables and menu manager exist, and are removed on close.
Imports lbDataAccessHelper

Imports lbDataAccessHelper.lbnCommon
Imports lbDataAccessHelper.Enums
Imports lbDataAccessHelper.lbnDataAccess

Imports beldeLio.lbnCommon
Imports beldeLio.lbnScroll
Imports beldeLio.Enums

Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales

Public Class frmSuspendOrder
    Implements INetGridEnquiry, IEnquiryForm

    ''' <summary>
    ''' Key of the main user-rights function; its ToolStripMenuItem sub-functions become the toolbar
    ''' buttons during load.
    ''' </summary>
    Public Const C_FuncKey As String = "opResumeOrderH"

    ''' <summary>
    ''' Created in OnMyFormLoad and set to Nothing by OnSafeRemoveHandlers; grid filling, header
    ''' cell formatting and the detail table all come from it.
    ''' </summary>
    Private m_SalesOrderHeaderCacheTbl As Sales.Order.CSalesOrderHeaderCacheTbl
    ''' <summary>
    ''' Rebuilt on every valid row change in grdH; resume does nothing while it is Nothing.
    ''' </summary>
    Private m_CurOrderHeaderRecord As Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = Nothing '当前选择的销售订货单表头

    ''' <summary>
    ''' Holds the header table's OrderDetailTbl; grdD formatting returns early while this is
    ''' Nothing, before load has set it.
    ''' </summary>
    Private m_SalesOrderDetailCacheTbl As Sales.Order.CSalesOrderDetailCacheTbl

    Dim m_MenuManager As lbnMenu.CMenuManager                                 '快捷菜单

    ''' <summary>
    ''' Makes OnSafeAddHandlers attach only once, and lets OnSafeRemoveHandlers detach only what was
    ''' attached.
    ''' </summary>
    Dim m_bAddHandler As Boolean = False
    Private WithEvents m_CategTreeViewMgr As lbnDragTree.TreeViewManager
    ''' <summary>
    ''' Set by the constructor; resume picks which CreateOrderBySuspendOrder to call from its
    ''' runtime type.
    ''' </summary>
    Dim m_CallerForm As System.Windows.Forms.Form = Nothing

    Public Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid
        Return grdH
    End Function

    '双击
    Public Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick

        If Not grdH.CurrentCell.IsValid Then Exit Sub

    End Sub


    Public Sub OnGrd_CellFormatting(ByVal sender As Object, _
                        ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting

        Dim oField As TField = Nothing

        ' Only columns named like a header field are translated, for example a ShopID value
        ' becomes the shop name through the combo items set in load.
        If m_SalesOrderHeaderCacheTbl.Fields.TryGetValue(e.Cell.Column.Name, oField) Then

            If oField.HasComboBoxFillItems Then
                e.Value = oField.ComboBoxFillItems.GetValue(e.Value)
            Else
                If oField.Name = "MemberName" Then

                    ' Len of Nothing is 0, so both a null and an empty member name show the
                    ' walk-in customer label.
                    If Len(e.Value) < 1 Then
                        e.Value = "散客"
                    End If
                End If
            End If
        End If

    End Sub

    Public Function CurrentTable() As TTableBase Implements INetGridEnquiry.CurrentTable
        Return Me.m_SalesOrderHeaderCacheTbl
    End Function

    Public Sub OnGridControlBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click
        Dim frm As frmGrid_Control = New frmGrid_Control(Me, Me.m_SalesOrderHeaderCacheTbl)
        frm.ShowDialog(g_App.MainForm)
    End Sub

    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.ReFillGrid
        ' Unlike OnFillGrid, this neither clears the grid nor restores the selected row.
        m_SalesOrderHeaderCacheTbl.FillGrid(Me.grdH, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
    End Sub
    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.OnFillGrid
        Dim lRowIndex As Integer
        With Me.grdH

            lRowIndex = .CurrentRowIndex
            ' An index of 0 or less also uses the value stored under the form name plus
            ' ".NetGrid"; the row is reselected only if RowIsValid accepts it.
            If lRowIndex <= 0 Then
                lRowIndex = g_App.AppService.GlobalValue(Me.Name & ".NetGrid")
            End If

            ' BeginUpdate and EndUpdate bracket the clear and refill so the grid redraws once.
            .BeginUpdate()
            .Clear()

            CGridFormat.SetGridReadOnly(Me.grdH)

            Me.m_SalesOrderHeaderCacheTbl.FillGrid(Me.grdH, nEnquiryStartRowNbr, nEnquiryEndRowNbr)

            If .RowIsValid(lRowIndex) Then
                .CurrentCell = .Cells(lRowIndex, 0)
            End If

            .EndUpdate()
        End With

    End Sub

    Public Sub OnSafeAddHandlers() Implements IEnquiryForm.OnSafeAddHandlers

        ' The flag is set even when the table or menu manager is still Nothing, so a later call
        ' attaches nothing; load calls this only after both exist.
        If Not m_bAddHandler Then
            If Not m_SalesOrderHeaderCacheTbl Is Nothing Then

                AddHandler grdH.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
                AddHandler grdH.CellFormatting, AddressOf OnGrd_CellFormatting
            End If

            If Not m_MenuManager Is Nothing Then AddHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick

            m_bAddHandler = True
        End If

    End Sub


    Public Sub OnSafeRemoveHandlers() Implements IEnquiryForm.OnSafeRemoveHandlers

        ' The header table is dropped along with its handlers, so no grid refill can run on this
        ' form afterwards.
        If Not m_SalesOrderHeaderCacheTbl Is Nothing AndAlso m_bAddHandler Then

            RemoveHandler grdH.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
            RemoveHandler grdH.CellFormatting, AddressOf OnGrd_CellFormatting

            m_SalesOrderHeaderCacheTbl = Nothing

        End If

        ' The menu manager is disposed here, and the flag is cleared after both blocks so either
        ' block can still see it.
        If Not m_MenuManager Is Nothing AndAlso m_bAddHandler Then

            RemoveHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick

            m_MenuManager.Dispose()
            m_MenuManager = Nothing

        End If

        m_bAddHandler = False

    End Sub

    Public Sub OnCreateMenus() Implements IEnquiryForm.OnCreateMenus
        Dim oItems As lbnMenu.CMenuItemList

        ' Needs m_MenuManager, which load creates before calling this.
        oItems = m_MenuManager.Items
        oItems.AddMenuItem("prRightsSetup", "行业菜单功能设置", TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Config))
        oItems.AddSeperator()
        oItems.AddMenuItem("prParamSetup", "行业参数设置", TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Properties))

        oItems = Nothing

        grdH.ContextMenuStrip = m_MenuManager.CreateContextMenuStrip(Nothing) '创建快捷菜单
        grdH.ContextMenuStrip.ImageList = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)

    End Sub

    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As lbnMenu.CMenuItemArgs) Implements IEnquiryForm.OnMenuManager_MenuItemClick

    End Sub


    Public Sub OnMyFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Implements IEnquiryForm.OnMyFormClosed

        ' Closing always detaches handlers and releases the table and menu manager.
        OnSafeRemoveHandlers()
    End Sub

    Public Sub OnMyFormLoad() Implements IEnquiryForm.OnMyFormLoad

        ' The whole load runs inside one database task; the catch path ends the task and returns
        ' so EndTask is not called twice.
        g_App.db.BeginTask()

        Try

            With Me.CtlToolBar1

                .AttachUserRecord(DirectCast(g_App, VIPCardLibrary.TCommonApplicationLib).CurrentUser)

                Dim oFunc As lbnUserRight.CFunc '主功能
                Dim oSubFuncs As lbnUserRight.CFuncCollection '次级功能构件集合
                Dim oArgs As lbnUserRight.CGetSubFuncsArgs '次级功能查询参数

                Dim oAddButtonArgs As New VIPCardLibrary.CAddButtonArgs '次级功能创建参数

                oFunc = g_App.UR.Funcs.Find(C_FuncKey)

                ' If the user-rights function is not found, no toolbar buttons are added and
                ' nothing can be resumed.
                If Not oFunc Is Nothing Then

                    ' Only sub-functions of the ToolStripMenuItem type become buttons; their
                    ' KeyValue is what CtlToolBar1_ExecuteFunc tests.
                    oArgs = New lbnUserRight.CGetSubFuncsArgs(oFunc.FuncID, True, VIPCardLibrary.CFuncTypeList.ToolStripMenuItem)

                    oSubFuncs = oFunc.GetSubFuncs(True)


                    .AddButtons(g_App.UR.Funcs.GetSubFuncs(oArgs), oAddButtonArgs)

                    oSubFuncs = Nothing
                    oArgs = Nothing
                    oAddButtonArgs = Nothing

                End If

            End With

            '数据初始化
            grdH.GridID = "opResumeOrderHList"
            grdH.RowHeaders.Visible = False
            m_SalesOrderHeaderCacheTbl = New Sales.Order.CSalesOrderHeaderCacheTbl(g_App, VIPCardLibrary.Enums.lbeSalesOrderType.SingleSuspend)
            ' The order table has no lists of the held orders' shop, worker and operator: the list shows them by name.
            With m_SalesOrderHeaderCacheTbl
                ' Set before any grid fill, because OnGrd_CellFormatting turns these ID columns
                ' into names from these items.
                .Fields("ShopID").ComboBoxFillItems = g_App.AllShopComboBoxFillItems
                .Fields("SalesWorkerID").ComboBoxFillItems = g_App.AllWorkerComboBoxFillItems
                .Fields("OpUserID").ComboBoxFillItems = g_App.AllUserComboBoxFillItems
            End With

            m_SalesOrderDetailCacheTbl = m_SalesOrderHeaderCacheTbl.OrderDetailTbl

            m_MenuManager = New VIPCardLibrary.TVIPMenuManager(g_App)

            ' Called after the table and menu manager exist, so both handler groups are attached.
            OnSafeAddHandlers()

            CGridFormat.InitNetGrid(Me.grdH)
            CGridFormat.InitNetGrid(Me.grdD)


            OnCreateMenus()

            ' From now on the navigator asks for rows per page and raises page events that reach
            ' OnFillGrid.
            Me.CtlDataNavigate1.AttachEnquiry(Me.m_SalesOrderHeaderCacheTbl)

        Catch ex As Exception
            ' On failure the form stays open with its controls disabled and shows the error text.
            TCommonOperation.EnabledFormControls(Me, False)

            g_App.db.EndTask()

            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)

            Return

        End Try

        g_App.db.EndTask()


    End Sub

    Private Sub frmSuspendOrder_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub frmSuspendOrder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OnMyFormLoad()

    End Sub
    Private Sub frmSuspendOrder_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        OnMyFormClosed(sender, e)
    End Sub

    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As lbnUserRight.CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc

        Dim oAddForm As frmGift = Nothing
        Dim oForm As frmMemberConsume

        Dim oForm1 As frmMemberConsumeEx
        Dim oForm2 As frmPosConsume
        With e

            ' "opResumeOrderPrint" also contains "opResumeOrder", so the second test sends it to
            ' the print branch instead; both tests ignore case.
            If InStr(.Func.KeyValue, "opResumeOrder", CompareMethod.Text) > 0 AndAlso InStr(.Func.KeyValue, "opResumeOrderPrint", CompareMethod.Text) = 0 Then


                ' Requires a selected row and the record that grdH_AfterRowEnter built from it.
                If grdH.CurrentCell.IsValid AndAlso Not m_CurOrderHeaderRecord Is Nothing Then

                    ' The header is set before the lines are rebuilt, so the detail table being
                    ' loaded belongs to this order.
                    m_SalesOrderHeaderCacheTbl.CurOrderHeaderRecord = m_CurOrderHeaderRecord
                    ' Lines are rebuilt from what grdD shows and marked rsAdded, so the caller
                    ' receives them as new rows rather than loaded ones.
                    m_SalesOrderHeaderCacheTbl.OrderDetailTbl.LoadFromGrid(Me.grdD, False, lbeRecordState.rsAdded)

                    ' A caller of any other type, including Nothing, gets no call, yet the held
                    ' order is still deleted below.
                    If TypeOf m_CallerForm Is frmMemberConsume Then

                        oForm = m_CallerForm
                        oForm.CreateOrderBySuspendOrder(m_SalesOrderHeaderCacheTbl)

                    ElseIf TypeOf m_CallerForm Is frmMemberConsumeEx Then

                        oForm1 = m_CallerForm
                        oForm1.CreateOrderBySuspendOrder(m_SalesOrderHeaderCacheTbl)

                    ElseIf TypeOf m_CallerForm Is frmPosConsume Then


                        oForm2 = m_CallerForm
                        oForm2.CreateOrderBySuspendOrder(m_SalesOrderHeaderCacheTbl)

                    End If

                    ' The grid row is removed only if the delete succeeds; the form closes either
                    ' way.
                    If m_CurOrderHeaderRecord.Delete() Then
                        grdH.Rows.Remove(grdH.CurrentRowIndex)
                    End If

                    Me.Close()

                End If


            ElseIf InStr(.Func.KeyValue, "opResumeOrderPrint", CompareMethod.Text) > 0 Then
                If grdH.CurrentCell.IsValid Then

                End If
            End If


        End With

    End Sub

    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As System.Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        ' Page size follows how many rows grdH can show.
        e.GridRowsPerPage = grdH.RowsCountPerPage
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent

        ' Each page event refills grdH for the row range the navigator asks for.
        OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)

    End Sub

#Region "明细"

    Private Sub grdH_AfterRowEnter(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.RowAfterArgs) Handles grdH.AfterRowEnter
        ' For an invalid row index the detail grid is cleared, and m_CurOrderHeaderRecord keeps
        ' its last value.
        If grdH.RowIsValid(e.RowIndex) Then

            ' A fresh record in rsModified state is filled from the selected row on every row
            ' change. It becomes the current record used by resume.
            m_CurOrderHeaderRecord = DirectCast(DirectCast(Me.m_SalesOrderHeaderCacheTbl, lbDataAccessHelper.lbnDataAccess.TTableBase).NewRecord(lbeRecordState.rsModified), Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
            ' The record's values come from the grid row's cells, not from a fresh database read.
            m_CurOrderHeaderRecord.GetValuesFromGridRow(grdH.Rows(e.RowIndex), False)
            m_SalesOrderHeaderCacheTbl.CurRecord = m_CurOrderHeaderRecord
            LoadDetail(m_CurOrderHeaderRecord)

        Else
            '清除明细数据列表
            LoadDetail(Nothing)

        End If

    End Sub

    ''' <summary>
    ''' Handles grdD despite its name and looks up detail fields; unlike the header grid, it has no
    ''' empty-name label.
    ''' </summary>
    Private Sub grdH_CellFormatting(ByVal sender As Object, ByVal e As NetGridCellFormattingArgs) Handles grdD.CellFormatting

        If m_SalesOrderDetailCacheTbl Is Nothing Then
            Return
        End If
        Dim oField As TField = Nothing

        If m_SalesOrderDetailCacheTbl.Fields.TryGetValue(e.Cell.Column.Name, oField) Then

            If oField.HasComboBoxFillItems Then
                e.Value = oField.ComboBoxFillItems.GetValue(e.Value)
            End If
        End If


    End Sub


    '下载明细数据
    Private Sub LoadDetail(ByVal oCurOrderHeaderRecord As Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)

        Dim oDetailTbl As Sales.Order.CSalesOrderDetailCacheTbl

        ' A Nothing header clears grdD, so no lines from an earlier order stay shown.
        If oCurOrderHeaderRecord Is Nothing Then
            grdD.Clear()
            Exit Sub

        End If

        ' Resume rebuilds lines from grdD, so grdD must hold the lines of the header set here.
        m_SalesOrderHeaderCacheTbl.CurOrderHeaderRecord = oCurOrderHeaderRecord


        oDetailTbl = m_SalesOrderHeaderCacheTbl.OrderDetailTbl

        oDetailTbl.FillGrid(Me.grdD, False)

    End Sub


#End Region

    Private Sub CtlToolBar1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtlToolBar1.Load

    End Sub
    ''' <summary>
    ''' Each constructor takes one of the three caller types that resume recognises, and stores it
    ''' before the designer builds the controls.
    ''' </summary>
    Public Sub New(ByVal oForm As frmMemberConsumeEx)

        m_CallerForm = oForm

        ' 此调用是设计器所必需的。
        InitializeComponent()
    End Sub
    Public Sub New(ByVal oForm As frmMemberConsume)

        m_CallerForm = oForm

        ' 此调用是设计器所必需的。
        InitializeComponent()
    End Sub
    Public Sub New(ByVal oForm As frmPosConsume)

        m_CallerForm = oForm

        ' 此调用是设计器所必需的。
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Both navigation lookups return Nothing; paging comes only from CtlDataNavigate1.
    ''' </summary>
    Public Function GetActiveEnquiry() As IEnquiryNavigate Implements INetGridEnquiry.GetActiveEnquiry
        Return Nothing
    End Function

    Public Function GetSourceEnquiry() As IEnquiryNavigate Implements INetGridEnquiry.GetSourceEnquiry
        Return Nothing
    End Function

End Class
