' A purchase order list form that shows order headers in grdHeader and the selected order's lines
' in grdDetail. On load it builds toolbar buttons from the user's sub-functions under C_FuncKey,
' creates the header table with a current record, wraps the table in an enquiry, creates a menu
' manager, wires handlers once and attaches the enquiry to the navigator. The navigator asks for
' rows per page and raises page events that refill grdHeader through the enquiry. Entering a row
' copies it into the table's current record and fills grdDetail. Closing the form unwires the
' handlers and releases the table and menu manager.
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio
Imports VIPCardIcons
Imports VIPCardLibrary
Imports VIPCardLibrary.Purchase


Public Class frmPurchOrderList
    Implements INetGridEnquiry, IEnquiryForm

#Region "功能"
    ''' <summary>
    ''' Key looked up in g_App.UR.Funcs on load; its sub-functions become the toolbar buttons.
    ''' </summary>
    Public Const C_FuncKey As String = "InvPurchase"
#End Region

    ''' <summary>
    ''' Created in OnMyFormLoad and set to Nothing by OnSafeRemoveHandlers; its CurRecord is
    ''' refilled on each row entry and replaced when printing.
    ''' </summary>
    Private m_PurchOrderHeaderTbl As VIPCardLibrary.Purchase.CPurchOrderHeaderTbl
    Private m_MemberOp As TMemberOp
    Private m_PurchOrderEnquiry As VIPCardLibrary.Purchase.CPurchOrderEnquiry
    Private m_MenuManager As lbDataAccessHelper.lbnMenu.CMenuManager

    ''' <summary>
    ''' Lets OnSafeAddHandlers wire events at most once, and lets OnSafeRemoveHandlers unwire them
    ''' only after they were wired.
    ''' </summary>
    Private m_bAddHandler As Boolean = False
    Private WithEvents m_CategTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager

#Region "INetGridEnquiry 成员"
    Public Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid
        Return grdHeader
    End Function

    Public Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick
    End Sub

    Public Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting
        If e.Cell.Column.Name = "Cut_Off_Date" Then
            ' Dates earlier than CFormat.MinUsedDate count as unset and show the not-set label
            ' instead of a date.
            If CDate(e.Value) < CFormat.MinUsedDate Then
                e.Value = " 未设置"
            End If
        Else
            Dim objField As TField = Nothing
            ' Columns that match a table field with combo items show the item text for the stored
            ' integer; unmatched columns keep their raw value.
            If Me.m_PurchOrderHeaderTbl.Fields.TryGetValue(e.Cell.Column.Name, objField) Then
                If objField.HasComboBoxFillItems() Then
                    e.Value = objField.ComboBoxFillItems.GetValue(CInt(e.Value))
                End If
            End If
        End If
    End Sub

    Public Function CurrentTable() As lbDataAccessHelper.lbnDataAccess.TTableBase Implements INetGridEnquiry.CurrentTable
        Return Me.m_PurchOrderHeaderTbl
    End Function

    Public Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click
        ' The setup dialog gets both the form and the enquiry, and is owned by the main form.
        Dim frmGridSetup As New frmGrid_Control(Me, Me.m_PurchOrderEnquiry)
        frmGridSetup.ShowDialog(g_App.MainForm)
    End Sub

    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.ReFillGrid
        ' Fills straight from the table, not through the enquiry as OnFillGrid does.
        Me.m_PurchOrderHeaderTbl.FillGrid(Me.grdHeader, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
    End Sub

    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.OnFillGrid
        Dim nCurrentIndex As Integer

        With Me.grdHeader
            ' The selection is remembered so it can be restored after Clear; an index of 0 or less
            ' falls back to the value kept under the form name plus ".NetGrid", e.g.
            ' "frmPurchOrderList.NetGrid".
            nCurrentIndex = .CurrentRowIndex

            If nCurrentIndex <= 0 Then
                nCurrentIndex = g_App.AppService.GlobalValue(Me.Name + ".NetGrid")
            End If

            ' Clearing and refilling happen between BeginUpdate and EndUpdate so the grid redraws
            ' once.
            .BeginUpdate()
            .Clear()
            CGridFormat.SetGridReadOnly(Me.grdHeader)
            Me.grdHeader.AllowUserToAddRows = False
            Me.m_PurchOrderEnquiry.FillGrid(Me.grdHeader, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
            ' The remembered row is reselected only if that index still exists in the refilled
            ' page.
            If .RowIsValid(nCurrentIndex) Then
                .CurrentCell = .Cells(nCurrentIndex, 0)
            End If
            .EndUpdate(True)
        End With
    End Sub

    Public Sub OnSafeAddHandlers() Implements IEnquiryForm.OnSafeAddHandlers
        ' Each source is wired only if it exists at this point, but the flag is set either way, so
        ' a later call adds nothing.
        If Not Me.m_bAddHandler Then
            If Not Me.m_PurchOrderHeaderTbl Is Nothing Then
                AddHandler Me.grdHeader.CellDoubleClick, AddressOf Me.OnGrd_CellDoubleClick
                AddHandler Me.grdHeader.CellFormatting, AddressOf Me.OnGrd_CellFormatting
            End If
            If Not Me.m_MenuManager Is Nothing Then
                AddHandler Me.m_MenuManager.MenuItemClick, AddressOf Me.OnMenuManager_MenuItemClick
            End If
            Me.m_bAddHandler = True
        End If
    End Sub

    Public Sub OnSafeRemoveHandlers() Implements IEnquiryForm.OnSafeRemoveHandlers
        ' Each part needs both its object and the flag; the table reference is dropped, and the
        ' menu manager is disposed and dropped.
        If Not Me.m_PurchOrderHeaderTbl Is Nothing AndAlso Me.m_bAddHandler Then
            RemoveHandler Me.grdHeader.CellDoubleClick, AddressOf Me.OnGrd_CellDoubleClick
            RemoveHandler Me.grdHeader.CellFormatting, AddressOf Me.OnGrd_CellFormatting
            Me.m_PurchOrderHeaderTbl = Nothing
        End If
        If Not Me.m_MenuManager Is Nothing AndAlso Me.m_bAddHandler Then
            RemoveHandler Me.m_MenuManager.MenuItemClick, AddressOf Me.OnMenuManager_MenuItemClick
            Me.m_MenuManager.Dispose()
            Me.m_MenuManager = Nothing
        End If
        ' Resetting the flag lets OnSafeAddHandlers wire again.
        Me.m_bAddHandler = False
    End Sub

    Public Sub OnCreateMenus() Implements IEnquiryForm.OnCreateMenus
        ' Needs m_MenuManager to exist, which is why OnMyFormLoad creates it first.
        With Me.m_MenuManager.Items
            .AddMenuItem("prPrintOrder", "打印单据", TAppService.gGetImageKey(lbeMenuItemIcon.Print))
            .AddSeperator()
            .AddMenuItem("prParamSetup", "行业参数设置", TAppService.gGetImageKey(lbeMenuItemIcon.Properties))
        End With
        Me.grdHeader.ContextMenuStrip = Me.m_MenuManager.CreateContextMenuStrip(Nothing)
        Me.grdHeader.ContextMenuStrip.ImageList = TAppService.gGetImageList(lbeMenuImgList.AllIcons)
    End Sub

    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnMenu.CMenuItemArgs) Implements IEnquiryForm.OnMenuManager_MenuItemClick
        Dim objGrid As beldeLio.NetGrid
        ' Dispatches on the item name; "prParamSetup" has no action.
        Select Case e.MenuItem.Name
            Case "prPrintOrder"
                objGrid = Me.grdHeader
                ' Printing needs a valid current row; otherwise the click does nothing.
                If objGrid.RowIsValid(objGrid.CurrentRowIndex) Then
                    ' A fresh record in rsModified state is made the table's current record before
                    ' the selected row is copied in. This replaces the record that AfterRowEnter
                    ' fills.
                    Dim objCurRec As CPurchOrderHeaderTbl.CPurchOrderHeaderRecord = CType(Me.m_PurchOrderHeaderTbl.NewRecord( _
                                    lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsModified), CPurchOrderHeaderTbl.CPurchOrderHeaderRecord)
                    Me.m_PurchOrderHeaderTbl.CurRecord = objCurRec
                    objCurRec.GetValuesFromGridRow(objGrid.Rows(objGrid.CurrentRowIndex), True)
                    ' The header values are copied from the grid row, then its detail lines are
                    ' loaded, so the report is built with both.
                    objCurRec.PurchOrderDetailTbl.LoadFromTable()
                    Dim rpt As New VIPCardForms.Printing.RptPurchAdjustOrder(objCurRec, False)
                    Dim f As New frmCommonPrint(rpt)
                    ' The print dialog is modal, so the menu handler returns only after it closes.
                    f.ShowDialog()
                End If

            Case "prParamSetup"
        End Select
    End Sub

    Public Sub OnMyFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Implements IEnquiryForm.OnMyFormClosed
        Me.OnSafeRemoveHandlers()
    End Sub

    Public Sub OnMyFormLoad() Implements IEnquiryForm.OnMyFormLoad
        ' Order matters: the table and menu manager must exist before OnSafeAddHandlers and
        ' OnCreateMenus, and the enquiry before AttachEnquiry.
        With Me.CtlToolBar1
            .AttachUserRecord(g_App.CurrentUser)
            Dim objFuncItem As lbDataAccessHelper.lbnUserRight.CFunc = _
                g_App.UR.Funcs.Find(C_FuncKey)
            ' If the function key is not found, no toolbar buttons are added.
            If Not objFuncItem Is Nothing Then
                Dim eGetSubFunc As New lbDataAccessHelper.lbnUserRight.CGetSubFuncsArgs( _
                        objFuncItem.FuncID, True, CFuncTypeList.ToolStripMenuItem())
                Dim funcColSub As lbDataAccessHelper.lbnUserRight.CFuncCollection = _
                    objFuncItem.GetSubFuncs(True)
                .AddButtons(g_App.UR.Funcs.GetSubFuncs(eGetSubFunc), New CAddButtonArgs)
            End If
        End With

        Me.grdHeader.GridID = "InvPurchaseList"
        Me.grdHeader.RowHeaders.Visible = False

        Me.m_PurchOrderHeaderTbl = New VIPCardLibrary.Purchase.CPurchOrderHeaderTbl(g_App, True)
        ' A current record must exist before the first row entry, because grdHeader_AfterRowEnter
        ' copies into CurRecord without creating one.
        Me.m_PurchOrderHeaderTbl.CurRecord = Me.m_PurchOrderHeaderTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsModified)
        Me.m_MenuManager = New TVIPMenuManager(g_App)
        Me.m_PurchOrderEnquiry = New VIPCardLibrary.Purchase.CPurchOrderEnquiry(Me.m_PurchOrderHeaderTbl)
        Me.OnSafeAddHandlers()
        CGridFormat.InitNetGrid(grdHeader)
        CGridFormat.InitNetGrid(grdDetail)

        grdDetail.RowHeaders.Visible = False
        Me.OnCreateMenus()

        Me.CtlDataNavigate1.AttachEnquiry(Me.m_PurchOrderEnquiry, -1)
    End Sub
#End Region

    Private Sub frmPurchOrderList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.OnMyFormLoad()
    End Sub

    Private Sub frmPurchOrderList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.OnMyFormClosed(sender, e)
    End Sub

    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnUserRight.CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        Dim objFrmUse As Windows.Forms.Form = Nothing
        ' Matching is a case-insensitive substring test in the order AddNew, Modify, Rejected,
        ' ListSetup; the first match wins, and Modify does nothing.
        If InStr(e.Func.KeyValue, "AddNew", CompareMethod.Text) > 0 Then
            ' DataChanged is cleared before the dialog, and cleared again after a refresh.
            Me.m_PurchOrderHeaderTbl.DataChanged = False
            objFrmUse = New frmPurchOrder(VIPCardLibrary.Enums.lbePurchOrderType.AddNew)
            ' The navigator is refreshed only when the dialog returns OK.
            If objFrmUse.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.CtlDataNavigate1.RefreshEnquiry()
                Me.m_PurchOrderHeaderTbl.DataChanged = False
            End If

        ElseIf InStr(e.Func.KeyValue, "Modify", CompareMethod.Text) > 0 Then

        ElseIf InStr(e.Func.KeyValue, "Rejected", CompareMethod.Text) > 0 Then
            Me.m_PurchOrderHeaderTbl.DataChanged = False
            ' Same flow as AddNew, using the rejected-order form.
            objFrmUse = New frmRejectedPurchOrder(VIPCardLibrary.Enums.lbePurchOrderType.采购单)
            If objFrmUse.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.CtlDataNavigate1.RefreshEnquiry()
                Me.m_PurchOrderHeaderTbl.DataChanged = False
            End If

        ElseIf InStr(e.Func.KeyValue, "ListSetup", CompareMethod.Text) > 0 Then
            ' ListSetup reuses the grid setup dialog handler.
            Me.OnGridControlBtn_Click(sender, Nothing)

        End If
    End Sub
    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As System.Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        ' The navigator's page size comes from how many rows grdHeader shows per page.
        e.GridRowsPerPage = Me.grdHeader.RowsCountPerPage()
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As System.Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        ' Each page move refills grdHeader with the rows of the new range.
        Me.OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    Private Sub grdHeader_AfterRowEnter(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.RowAfterArgs) Handles grdHeader.AfterRowEnter
        ' Invalid indices, such as an empty grid, leave the header record and the detail grid
        ' unchanged.
        If grdHeader.RowIsValid(e.RowIndex) Then
            ' Values go into the existing current record; the detail grid is then filled from the
            ' table's PurchOrderDetailTbl.
            Me.m_PurchOrderHeaderTbl.CurRecord.GetValuesFromGridRow(grdHeader.Rows(e.RowIndex), False)
            Me.m_PurchOrderHeaderTbl.PurchOrderDetailTbl.FillGrid(Me.grdDetail, False)
        End If
    End Sub

    Private Sub CtlToolBar1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtlToolBar1.Load

    End Sub

    Private Sub grdHeader_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdHeader.Load

    End Sub

#Region "IEnquiryForm 成员"

    ''' <summary>
    ''' Both methods return Nothing, so neither an active nor a source enquiry is exposed through
    ''' them.
    ''' </summary>
    Public Function GetActiveEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetActiveEnquiry
        Return Nothing
    End Function

    Public Function GetSourceEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetSourceEnquiry
        Return Nothing
    End Function

#End Region


End Class
