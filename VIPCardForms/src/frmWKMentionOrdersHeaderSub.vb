' Shows a paged, read-only grid of the orders behind a worker mention enquiry, with a "合计" footer
' row that totals MentionMoney, and opens an order's detail dialog on double click. The
' constructor stores the enquiry, and Load attaches it to the navigation control. The control's
' page event then calls OnFillGrid with the row range to show. OnFillGrid refills the grid inside
' a database task and tries to keep the previously selected row. Escape closes the form from
' either the form or the grid.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Resources
Imports Microsoft
Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnCommon
Imports beldeLio.Enums
Imports beldeLio.lbnCommon
Imports System.Drawing.Font
Imports VIPCardLibrary.HumanResources




Partial Public Class frmWKMentionOrdersHeaderSub

    ''' <summary>
    ''' The enquiry given to the constructor. The navigator pages through it, and OnFillGrid uses it
    ''' to fill the grid.
    ''' </summary>
    Private m_WorkerMentionHeaderEnquiry As CWorkerMentionHeaderEnquiry

    ''' <summary>
    ''' Created on the first double click and reused on later ones.
    ''' </summary>
    Private m_SalesOrderHeaderTbl As Sales.Order.CSalesOrderHeaderTbl = Nothing

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' OK_Button 单击的事件，
        ' 将 DialogResult 属性设置为 OK，缺省情况
        ' CancelButton 设置为 Cancel。
        ' 这具有如下效果: 如果用户单击 "确定" 按钮，
        ' 则窗体返回值 "确定"，
        ' 如果他单击 "取消" 按钮，窗体
        ' 将返回 "取消"。

        ' 注意: 设置 DialogResult 属性就会自动
        ' 关闭窗体。
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Public Sub New(ByVal oWorkerMentionHeaderEnquiry As VIPCardLibrary.HumanResources.CWorkerMentionHeaderEnquiry)

        ' Set before InitializeComponent, so it is ready when Load attaches it to the navigator.
        m_WorkerMentionHeaderEnquiry = oWorkerMentionHeaderEnquiry
        ' 调用 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent 调用后添加任何初始化。
        AddHandler grd.CellDoubleClick, AddressOf grd_CellDoubleClick

    End Sub

    Private Sub frmWKMentionOrdersHeaderSub_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmWKMentionOrdersHeaderSub_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CGridFormat.InitNetGrid(grd)

        '把查询实体绑定到查询翻页控件上，同时定义每页多少行
        Me.CtlDataNavigate1.AttachEnquiry(m_WorkerMentionHeaderEnquiry, 3)

    End Sub


    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)

        Dim nRowIndex As Integer

        Try
            '加事务锁
            g_App.DB.BeginTask()

            With grd
                ' A current row index of 0 or less counts as no selection. In that case the index
                ' saved in the global values under this form's name plus ".NetGrid" is used
                ' instead.
                nRowIndex = grd.CurrentRowIndex

                If nRowIndex <= 0 Then
                    nRowIndex = g_App.AppService.GlobalValue(Me.Name & ".NetGrid")
                End If

                ' Redraw stays suspended while the grid is cleared and refilled, so every path
                ' must reach EndUpdate, including the Catch block.
                .BeginUpdate()
                .Clear()

                CGridFormat.SetGridReadOnly(grd)

                '根据查询实体填充Grid,输入参数为查询起始行和结束行(区间)
                m_WorkerMentionHeaderEnquiry.FillGrid(grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)

                '汇总
                If grd.Columns.Contains("MentionMoney") = True Then

                    '给表尾赋值
                    grd.ColumnFooters.Text("OrderNumber") = "合计"
                    ' The footer shows the column total from CalcTotalVal over the rows just
                    ' filled.
                    grd.ColumnFooters.Text("MentionMoney") = grd.Columns.Item("MentionMoney").CalcTotalVal

                End If
                '保持光亮
                If .RowIsValid(nRowIndex) Then
                    .CurrentCell = .Cells(nRowIndex, 0)
                End If
                .EndUpdate()

            End With
        Catch ex As Exception
            ' Ends the update begun in the Try, so the grid redraws after a failed fill before the
            ' message appears.
            grd.EndUpdate()
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            ' Runs on success and on failure, pairing with the BeginTask at the start.
            g_App.DB.EndTask()
        End Try

    End Sub

    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        ' Makes sure the footer holding the total is shown.
        If grd.ColumnFooters.Visible = False Then
            grd.ColumnFooters.Visible = True
        End If
        ' Tells the navigator that each grid page holds 10 rows.
        e.GridRowsPerPage = 10
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        ' The navigator supplies the first and last row numbers of the requested page.
        OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)

    End Sub

    Private Sub grd_CellFormatting(ByVal sender As System.Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grd.CellFormatting
        Dim list As TIntKeyValueList
        ' A column with a lookup list shows the text for its integer code instead of the code
        ' itself. Other columns keep their raw values.
        list = g_App.GetSysFillItems(e.Cell.Column.Name)
        If list IsNot Nothing Then
            e.Value = list.GetValue(CInt(e.Value))
        End If
    End Sub

    Private Sub grd_CellPreviewKeyDown(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionPreviewKeyDownArgs) Handles grd.CellPreviewKeyDown
        If e.KeyData = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub grd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Load

    End Sub

    ''' <summary>A double click opens the order of the row (by its OrderID).</summary>
    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs)
        ' Does nothing for invalid rows, or when the grid has no OrderID column to look up.
        If Not grd.RowIsValid(e.RowIndex) OrElse Not grd.Columns.Contains("OrderID") Then Return
        If m_SalesOrderHeaderTbl Is Nothing Then m_SalesOrderHeaderTbl = New Sales.Order.CSalesOrderHeaderTbl(g_App)
        ' The record starts in the modified state with only OrderID set. GetDetail loads the rest,
        ' and the dialog opens only when it returns True.
        Dim oRecord As Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = CType(m_SalesOrderHeaderTbl.NewRecord(lbeRecordState.rsModified), Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord)
        oRecord.OrderID = CInt(grd.Rows(e.RowIndex)("OrderID").Value)
        If oRecord.GetDetail() Then
            Dim frm As New frmNormalOrderDetail(oRecord, frmNormalOrderDetail.enmViewMode.ViewAll)
            ' Opens modally, with this form as the owner.
            frm.ShowDialog(Me)
        End If
    End Sub

End Class
