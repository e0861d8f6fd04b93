' Shows enquiry rows in a paged, read-only grid, with the enquiry either passed in by the caller
' or created by the form itself. On load the form prepares the grid, starts a new enquiry and
' attaches it to the navigation control. The control then asks how many rows fit on a page and
' raises page events. Each page event refills the grid for the requested row range, restores the
' selected row and writes footer totals, while cell formatting turns stored codes into display
' text.
Imports lbnDataAccess = lbDataAccessHelper.lbnDataAccess
Imports lbNetGrid2 = beldeLio
Imports lbnUtility = lbDataAccessHelper.lbnUtilities

Public Class frmLoginHistory

    Private m_Enquiry As lbnDataAccess.IEnquiryNavigate
    Private m_MainTbl As lbnDataAccess.TTableBase

    Public Sub New(ByVal oEnquiry As lbnDataAccess.IEnquiryNavigate)
        m_Enquiry = oEnquiry
        m_MainTbl = oEnquiry.MainTable
        InitializeComponent()
    End Sub

    Public Sub New()
        m_Enquiry = New VIPCardLibrary.Sys.CLoginTbl(g_App)
        ' The same object serves as both enquiry and main table, so cell formatting looks up field
        ' fill items on it.
        m_MainTbl = m_Enquiry
        InitializeComponent()
    End Sub

    Private Sub frmLoginHistory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmLoginHistory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.KeyPreview = True
        CGridFormat.InitNetGrid(grd)
        m_Enquiry.NewEnquiry()
        CtlDataNavigate1.AttachEnquiry(m_Enquiry, -1)
    End Sub

    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        CtlDataNavigate1.RefreshEnquiry()
    End Sub

    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        With grd
            ' An index of 0 or less also triggers the fallback, so a selection on the first row is
            ' replaced by the value stored under the form name plus ".NetGrid".
            Dim nCurRowIdx As Integer = grd.CurrentRowIndex
            If nCurRowIdx <= 0 Then
                nCurRowIdx = g_App.AppService.GlobalValue(Me.Name & ".NetGrid")
            End If
            .BeginUpdate()
            .Clear()
            CGridFormat.SetGridReadOnly(grd)
            m_Enquiry.FillGrid(grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
            ' Selection is restored only if the index exists in the new page; for example, index
            ' 30 is skipped when the page holds 20 rows.
            If .RowIsValid(nCurRowIdx) Then
                .CurrentCell = .Cells(nCurRowIdx, 0)
            End If
            OnCalcTotal()
            .EndUpdate(True)
        End With
    End Sub

    Private Sub OnCalcTotal()
        With grd
            Dim oFieldList As List(Of String) = m_Enquiry.GetNeedTotalFieldList()
            If (oFieldList IsNot Nothing) Then
                Dim sFieldName As String = ""
                If oFieldList.Count > 0 Then
                    .ColumnFooters.Visible = True
                    Dim i As Integer
                    For i = 0 To oFieldList.Count - 1 Step 1
                        sFieldName = oFieldList(i)
                        If .Columns.Contains(sFieldName) Then
                            ' Position counts in the list, not in the grid: the first listed field
                            ' gets the label instead of a sum, so if that field has no column, no
                            ' label is shown.
                            If (i = 0) Then
                                .ColumnFooters.Text(sFieldName) = "合计："
                            Else
                                .ColumnFooters.Text(sFieldName) = CFormat.FormatNumber2(.Columns(sFieldName).CalcTotalVal())
                            End If
                        End If
                    Next
                End If
            End If
        End With
    End Sub

    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbnDataAccess.CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        ' Page size follows how many rows the grid can currently display.
        e.GridRowsPerPage = grd.RowsCountPerPage()
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbnDataAccess.CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    Private Sub grd_CellFormatting(ByVal sender As Object, ByVal e As lbNetGrid2.lbnCommon.NetGridCellFormattingArgs) Handles grd.CellFormatting
        ' A system fill list for the column takes precedence over the table field's combo items;
        ' with neither, the raw value is shown.
        Dim oSysFill As lbnDataAccess.TIntKeyValueList = g_App.GetSysFillItems(e.Cell.Column.Name)
        If Not (oSysFill Is Nothing) Then
            e.Value = oSysFill.GetValue(e.Value)
        Else
            If Not (m_MainTbl Is Nothing) Then
                Dim oFld As lbnDataAccess.TField = Nothing
                If m_MainTbl.Fields.TryGetValue(e.Cell.Column.Name, oFld) Then
                    If (oFld.HasComboBoxFillItems()) Then
                        e.Value = oFld.ComboBoxFillItems.GetValue(e.Value)
                    End If
                End If
            End If
        End If
    End Sub


End Class
