Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio
Imports VIPCardLibrary
Imports VIPCardLibrary.Enums

''' <summary>
''' 店面数据历史 (menu urShopDataHistoryRpt): the changes of the shops' stored value, score and
''' message quotas (Sales_ShopStoredValHistory) of one shop or all, in a date range, paged.
''' </summary>
Public Class frmShopDataHistoryReport
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    Public Const C_FuncKey As String = "urShopDataHistoryRpt"

    Private ReadOnly cboShop As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 160}
    Private ReadOnly dtpFrom As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Width = 110}
    Private ReadOnly dtpTo As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Width = 110}
    Private ReadOnly btnQuery As New Button With {.Text = "查询", .AutoSize = True}
    Private ReadOnly grd As New NetGrid With {.Dock = DockStyle.Fill, .Name = "grdShopDataHistory"}
    Private ReadOnly CtlDataNavigate1 As New CtlDataNavigate With {.Dock = DockStyle.Bottom}
    Private m_View As Sales.CShopStoredValHistoryView
    Private m_ShopItems As TIntKeyValueList

    Public Sub New()
        Name = "frmShopDataHistoryReport"
        Text = "店面数据历史"
        KeyPreview = True
        Dim pnlTop As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        pnlTop.Controls.AddRange(New Control() {New Label With {.Text = "店铺", .AutoSize = True}, cboShop, _
            New Label With {.Text = "日期", .AutoSize = True}, dtpFrom, New Label With {.Text = "至", .AutoSize = True}, dtpTo, btnQuery})
        Controls.Add(grd)
        Controls.Add(CtlDataNavigate1)
        Controls.Add(pnlTop)
        AddHandler btnQuery.Click, AddressOf btnQuery_Click
        AddHandler CtlDataNavigate1.EnquiryGridRowsPerPage, AddressOf OnEnquiryGridRowsPerPage
        AddHandler CtlDataNavigate1.EnquiryPageEvent, AddressOf OnEnquiryPageEvent
        AddHandler grd.CellFormatting, AddressOf grd_CellFormatting
    End Sub

    Private Sub frmShopDataHistoryReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            g_App.DB.BeginTask()
            m_ShopItems = g_App.UserShopComboBoxFillItems(True)
            m_ShopItems.FillComboBox(cboShop)
            dtpFrom.Value = g_App.CurPerio.PeriodStart
            dtpTo.Value = g_App.CurPerio.PeriodEnd
            CGridFormat.InitNetGrid(grd)
            CGridFormat.SetGridReadOnly(grd)
            m_View = New Sales.CShopStoredValHistoryView(g_App, lbeShopDataType.AllShop, False)
            m_View.UserFilterWhere = GetUserFilterWhere()
            CtlDataNavigate1.AttachEnquiry(m_View, -1)
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    Private Sub frmShopDataHistoryReport_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>The date range, and the shop when one is chosen.</summary>
    Private Function GetUserFilterWhere() As String
        Dim p As String = m_View.FdPrefix
        Dim sWhere As String = "(" & p & "StoredDate between " & g_App.DB.AddC(CFormat.GetEnquiryStartDate(dtpFrom.Value)) & _
            " and " & g_App.DB.AddC(CFormat.GetEnquiryEndDate(dtpTo.Value)) & ")"
        Dim nShopID As Integer = m_ShopItems.GetKey(cboShop.Text)
        If nShopID > 0 Then sWhere = m_View.MergeWhere_And(sWhere, p & "ShopID=" & nShopID)
        Return sWhere
    End Function

    Private Sub btnQuery_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            g_App.DB.BeginTask()
            m_View.UserFilterWhere = GetUserFilterWhere()
            m_View.NewEnquiry()
            CtlDataNavigate1.RefreshEnquiry()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    Private Sub OnEnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As CEnquiryRowsPerPageArgs)
        e.GridRowsPerPage = grd.RowsCountPerPage
    End Sub

    Private Sub OnEnquiryPageEvent(ByVal sender As Object, ByVal e As CEnquiryPageArgs)
        grd.BeginUpdate()
        grd.Clear()
        m_View.FillGrid(grd, CInt(e.EnquiryStartRowNbr), CInt(e.EnquiryEndRowNbr))
        grd.EndUpdate(True)
    End Sub

    Private Sub grd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs)
        Dim f As TField = Nothing
        If m_View IsNot Nothing AndAlso m_View.Fields.TryGetValue(e.Cell.Column.Name, f) AndAlso f.HasComboBoxFillItems Then
            e.Value = f.ComboBoxFillItems.GetValue(CInt(Val(e.Value & "")))
        End If
    End Sub
End Class
