' Shows one sales order in a dialog: its header fields, its member's card number and name, and
' three grids of order data. The constructor stores the header record and view mode. Load wraps
' OnMyFormLoad in a database task. OnMyFormLoad builds a CGetOrderDetail from the header, copies
' formatted header values into text boxes, fills the grids and writes totals into the detail
' grid's footer. The view mode decides whether the SalesWorkerID and MentionMoney columns and
' TabPage3 appear. All three grids send cell formatting through one helper that swaps integer
' codes for display text.
Option Explicit On
Option Strict On

Imports VIPCardLibrary
Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.CSalesRelatedInitialize
Imports lbDataAccessHelper.lbnDataAccess.TEnquiryBase.CFieldGroup
Imports lbDataAccessHelper.lbnDataAccess


Imports NetPreview_3
Imports beldeLio


Public Class frmNormalOrderDetail
    Inherits System.Windows.Forms.Form

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub TableLayoutPanel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TableLayoutPanel2.Paint

    End Sub


#Region "成员变量定义"
    ''' <summary>
    ''' ViewAll shows every column and tab. HidenMention hides the SalesWorkerID and MentionMoney
    ''' detail columns, removes TabPage3 at load and disposes it on close.
    ''' </summary>
    Public Enum enmViewMode As Byte
        ViewAll = 0
        HidenMention = 1
    End Enum

    Protected m_GetOrderDetail As CGetOrderDetail
    Private m_SalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord
    ''' <summary>
    ''' The constructor always overwrites this default. When the caller omits the mode, the
    ''' constructor's optional parameter makes it HidenMention.
    ''' </summary>
    Private m_ViewMode As enmViewMode = enmViewMode.ViewAll
#End Region


#Region "窗体事件"

    ''' <summary>
    ''' In HidenMention mode TabPage3 was taken out of TabControl1 during load. It is no longer a
    ''' child control, so disposing the form would not reach it; it is disposed explicitly here.
    ''' </summary>
    Private Sub frmNormalOrderDetail_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Me.m_ViewMode = enmViewMode.HidenMention Then
            If Me.TabPage3 IsNot Nothing Then
                Me.TabPage3.Dispose()
                Me.TabPage3 = Nothing
            End If
        End If
    End Sub

    Private Sub frmNormalOrderDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub


    Private Sub frmNormalOrderDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' EndTask sits in Finally so it is paired with BeginTask even when loading throws. On
            ' failure the form stays open, EnabledFormControls is called with False and the error
            ' text is shown.
            g_App.DB.BeginTask()

            OnMyFormLoad()
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub
#End Region

#Region "私有方法"

    Private Sub OnMyFormLoad()
        ' This needs the header record passed to the constructor. A Nothing record makes the With
        ' block below throw, and Load catches that. MemberRecord, used further down, comes from
        ' this object.
        m_GetOrderDetail = New CGetOrderDetail(Me.m_SalesOrderHeaderRecord)

        ' MentionMoney is made visible unconditionally here. In HidenMention mode it is hidden
        ' again below, so only ViewAll keeps it.
        m_GetOrderDetail.OrderDetailTbl.Fields("MentionMoney").ShowInGrid = True

        With Me.m_SalesOrderHeaderRecord
            Me.txtOrderNumber.EditorValue = .OrderNumber
            Me.txtTotalAmountDiscount.EditorValue = CFormat.FormatNumber2(.TotalAmountDiscount)
            Me.txtOpUserID.EditorValue = g_App.AllUserComboBoxFillItems.GetValue(.OpUserID)
            Me.txtOrderDate.EditorValue = CFormat.FormatDateTime(.OrderDate)

            Me.txtPayment_StoredVal.EditorValue = CFormat.FormatNumber2(.Payment_StoredVal)
            Me.txtPayment_Cash.EditorValue = CFormat.FormatNumber2(.Payment_Cash)
            Me.txtPayment_BankCard.EditorValue = CFormat.FormatNumber2(.Payment_BankCard)
            Me.txtPayment_ReplaceMoney.EditorValue = CFormat.FormatNumber2(.Payment_ReplaceMoney)
            Me.txtPayment_Other.EditorValue = CFormat.FormatNumber2(.Payment_Other)

            Me.txtStoredScoreQty.EditorValue = .StoredScoreQty

            Me.txtStoredValueAmount.EditorValue = CFormat.FormatNumber2(.StoredValueAmount)


            Me.txtOrderType.EditorValue = .StoredOrderType.ToString
            Me.txtOrderNote.EditorValue = .OrderNote
        End With


        With m_GetOrderDetail.MemberRecord
            Me.txtCardNo.EditorValue = .CardNo
            Me.txtMemberName.EditorValue = .MemberName
        End With

        CGridFormat.InitNetGrid(Me.grdDetail)
        CGridFormat.InitNetGrid(Me.grdIntroducer)
        CGridFormat.InitNetGrid(Me.grdWorker)

        ' These column settings are changed before FillGrid runs, so the filled grid reflects the
        ' chosen view mode.
        If Me.m_ViewMode = enmViewMode.HidenMention Then
            m_GetOrderDetail.OrderDetailTbl.Fields("SalesWorkerID").ShowInGrid = False
            m_GetOrderDetail.OrderDetailTbl.Fields("MentionMoney").ShowInGrid = False
            Me.TabControl1.TabPages.Remove(Me.TabPage3)
        End If

        m_GetOrderDetail.OrderDetailTbl.FillGrid(Me.grdDetail, False)


        m_GetOrderDetail.OrderStoredValHistoryEnquiry.FillGrid(Me.grdIntroducer, 0, 0)

        m_GetOrderDetail.OrderWorkerStoredValEnqiry.FillGrid(grdWorker, 0, 0)

        ' Footer totals are read from the filled grid columns, so this must run after FillGrid.
        pDisplayDetailTotal()
    End Sub

    ''' <summary>
    ''' Footers are drawn only when a ProductCode column exists, because the total label goes there.
    ''' Each total column is checked on its own, so absent or hidden columns are skipped. A total is
    ''' CStr of CalcTotalVal with no number formatting; for example, QtyOrdered values 2 and 3 give
    ''' the footer "5". BeginUpdate and EndUpdate group the footer changes into one update.
    ''' </summary>
    Private Sub pDisplayDetailTotal()
        With Me.grdDetail
            If .Columns.Contains("ProductCode") Then
                .BeginUpdate()
                .ColumnFooters.Visible = True
                .ColumnFooters.Text("ProductCode") = "合计："

                If .Columns.Contains("QtyOrdered") Then
                    .ColumnFooters.Text("QtyOrdered") = CStr(.Columns.Item("QtyOrdered").CalcTotalVal())
                End If

                If .Columns.Contains("LineAmountDiscount") Then
                    .ColumnFooters.Text("LineAmountDiscount") = CStr(.Columns.Item("LineAmountDiscount").CalcTotalVal())
                End If

                If .Columns.Contains("LineAmount") Then
                    .ColumnFooters.Text("LineAmount") = CStr(.Columns.Item("LineAmount").CalcTotalVal())
                End If

                If .Columns.Contains("LineAmount") Then
                    .ColumnFooters.Text("LineAmount") = CStr(.Columns.Item("LineAmount").CalcTotalVal())
                End If

                If .Columns.Contains("StoredScoreQty") Then
                    .ColumnFooters.Text("StoredScoreQty") = CStr(.Columns.Item("StoredScoreQty").CalcTotalVal())
                End If
                .EndUpdate(True)
            End If
        End With
    End Sub
#End Region

#Region "公共方法&函数"
    ''' <summary>
    ''' Both fields are set before InitializeComponent. Nothing reads them until the Load event.
    ''' </summary>
    Public Sub New(ByVal oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord, Optional ByVal eViewMode As enmViewMode = enmViewMode.HidenMention)
        MyBase.New()

        Me.m_SalesOrderHeaderRecord = oSalesOrderHeaderRecord
        Me.m_ViewMode = eViewMode



        '该调用是 Windows 窗体设计器所必需的。
        Me.InitializeComponent()

    End Sub

#End Region

#Region "详细单据"
    Private Sub grdIntroducer_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grdIntroducer.CellFormatting
        pGrdCellFormating(Me.grdIntroducer, e)
    End Sub

    Private Sub grdWorker_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grdWorker.CellFormatting
        pGrdCellFormating(Me.grdWorker, e)
    End Sub


    Private Sub grdDetail_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grdDetail.CellFormatting
        pGrdCellFormating(Me.grdDetail, e)
    End Sub

    ''' <summary>
    ''' The column name selects a code list from g_App. When a list exists, the cell value is
    ''' converted with CInt and replaced by the text stored for that key; for example, value 2 shows
    ''' the list's entry for key 2. Columns without a list keep their raw value.
    ''' </summary>
    Private Sub pGrdCellFormating(ByVal sender As NetGrid, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs)
        Dim oItems As lbDataAccessHelper.lbnDataAccess.TIntKeyValueList
        oItems = g_App.GetSysFillItems(e.Cell.Column.Name)
        If oItems IsNot Nothing Then
            e.Value = oItems.GetValue(CInt(e.Value))
        End If
    End Sub

    Private Sub grdDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDetail.Load

    End Sub
#End Region

End Class
