' Lists registry client records in a read-only, paged grid. The constructor builds one registry
' table object and uses it as both the enquiry source and the field-definition table. On load, the
' grid is formatted, a new enquiry is started and it is attached to the navigator control. The
' navigator's page events then drive OnFillGrid, which reloads the requested row range, restores
' the selected row and writes the footer totals. Cell formatting swaps stored integer codes for
' display text.
Imports VIPCardLibrary.VIPServer.Registry
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUtilities
Imports beldeLio.lbnCommon

Public Class frmUserRegisterList

    Private m_Enquiry As lbnDataAccess.IEnquiryNavigate
    Private m_MainTbl As TTableBase

#Region " 数据库表 "

    Dim m_RegTbl As VIPCardLibrary.VIPServer.Registry.CRegistryClientTbl

#End Region

    Public Sub New()
        m_RegTbl = New CRegistryClientTbl(g_App)
        ' Forces RegisterID to appear as a grid column, whatever the table's default field
        ' settings are.
        m_RegTbl.Fields("RegisterID").Hidden = False
        m_RegTbl.Fields("RegisterID").ShowInGrid = True

        ' The same object answers paging queries and supplies the field definitions that
        ' grd_CellFormatting uses to look up combo text.
        m_Enquiry = m_RegTbl
        Me.m_MainTbl = m_RegTbl
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
        ' KeyPreview lets the form see key presses before the focused control does, so Escape
        ' closes the form from anywhere on it.
        Me.KeyPreview = True

    End Sub

    Private Sub frmUserRegisterList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmUserRegisterList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call CGridFormat.InitNetGrid(Me.grd)
        ' The enquiry is started before it is attached to the navigator.
        Call m_Enquiry.NewEnquiry()
        Me.CtlDataNavigate1.AttachEnquiry(m_Enquiry, -1)

    End Sub

    ''' <summary>
    ''' Both row arguments are ignored, and the refresh is left to the navigator.
    ''' </summary>
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        Call CtlDataNavigate1.RefreshEnquiry()
    End Sub

    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        Dim g As beldeLio.NetGrid = Me.grd
        Dim n As Integer = g.CurrentRowIndex
        ' If the grid has no current row (index 0 or less), the index stored under the global key
        ' "<form name>.NetGrid" is used instead.
        If n <= 0 Then n = CInt(g_App.AppService.GlobalValue(Me.Name & ".NetGrid"))
        g.BeginUpdate()
        g.Clear()

        Call CGridFormat.SetGridReadOnly(Me.grd)
        Call m_Enquiry.FillGrid(Me.grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
        ' The saved row is selected again only if it still exists after the refill.
        If g.RowIsValid(n) Then
            g.CurrentCell = g.Cells(n, 0)
        End If

        ' Totals are computed after the new rows are filled, so they cover only the current page.
        Call OnCalcTotal()

        g.EndUpdate()
        g = Nothing
    End Sub

    Private Sub OnCalcTotal()
        Dim g As beldeLio.NetGrid = Me.grd
        Dim tl As List(Of String) = m_Enquiry.GetNeedTotalFieldList
        If tl IsNot Nothing Then
            Dim tn As String = ""
            ' Footers are shown only when at least one total field exists. The first field is a
            ' label column. For example, with [Name, Amount], Name shows "合计：" and Amount shows
            ' the formatted column sum. Names that are not grid columns are skipped.
            If tl.Count > 0 Then
                g.ColumnFooters.Visible = True
                For i As Integer = 0 To tl.Count - 1
                    tn = tl(i)
                    If g.Columns.Contains(tn) Then
                        If i = 0 Then
                            g.ColumnFooters.Text(tn) = "合计："
                        Else
                            g.ColumnFooters.Text(tn) = CFormat.FormatNumber2(g.Columns(tn).CalcTotalVal)
                        End If
                    End If
                Next
            End If
        End If
        g = Nothing
    End Sub

    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        ' The navigator sizes each page to the number of rows the grid can display.
        e.GridRowsPerPage = Me.grd.RowsCountPerPage()
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        Call OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    Private Sub grd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grd.CellFormatting
        ' System fill items for the column name take priority over the field's own combo items. In
        ' either case, the cell value is converted to Integer and used as the lookup key.
        Dim si As TIntKeyValueList = g_App.GetSysFillItems(e.Cell.Column.Name)
        If si IsNot Nothing Then
            e.Value = si.GetValue(CInt(e.Value))
            Exit Sub
        End If
        If Me.m_MainTbl Is Nothing Then Exit Sub
        Dim fd As TField = Nothing
        If Me.m_MainTbl.Fields.TryGetValue(e.Cell.Column.Name, fd) Then
            If fd.HasComboBoxFillItems Then
                e.Value = fd.ComboBoxFillItems.GetValue(CInt(e.Value))
            End If
        End If
    End Sub

    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As PositionEventArgs) Handles grd.CellDoubleClick

    End Sub
End Class
