' A modal pick-list dialog: the caller passes a product enquiry and a DataTable of matching rows,
' and on load the grid is filled using the enquiry's main table and those rows. Double-click or
' Enter on a valid row stores that row's ProductID and ProductCode in the public fields and closes
' with OK. Escape closes with No and leaves them at 0 and empty. Cell formatting swaps coded
' values for their combo-box display text, using the main table's field definitions.
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Products
Imports beldeLio
Imports beldeLio.lbnCommon
Imports System.Windows.Forms

Public Class frmProductLikeList

    Dim m_ProductLikeEnq As CProductLikeEnquiry
    Dim m_DT As DataTable

    ''' <summary>
    ''' Stays 0, with ProductCode empty, unless a valid row is chosen, so callers should check for
    ''' DialogResult OK first.
    ''' </summary>
    Public SelectedProductID As Integer = 0
    Public ProductCode As String = ""

    Dim m_ProductTbl As CProductTbl

    Public Sub New( _
              ByVal oProductLikeEnq As CProductLikeEnquiry, _
              ByVal oDT As DataTable _
              )

        m_ProductLikeEnq = oProductLikeEnq
        m_DT = oDT

        SelectedProductID = 0
        ProductCode = ""
        ' The cell-formatting handler looks up fields in this table by column name.
        m_ProductTbl = m_ProductLikeEnq.MainTable

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
    End Sub
    Private Sub frmProductLikeList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.DialogResult = Windows.Forms.DialogResult.No
            Me.Close()
        End If
    End Sub
    Private Sub frmProductLikeList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call CGridFormat.InitNetGrid(Me.grd)

        With Me.grd
            ' BeginUpdate and EndUpdate bracket the clear and fill so the grid redraws once.
            .BeginUpdate()
            .Clear()
            g_App.GridOP.OnFillGrid( _
                         m_ProductLikeEnq.MainTable, _
                         Me.grd, _
                         m_DT _
                         )
            .EndUpdate(True)
        End With

    End Sub

    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As PositionEventArgs) Handles grd.CellDoubleClick
        Call pSelectProduct(Me.grd.CurrentRowIndex)
    End Sub
    Private Sub pSelectProduct(ByVal lRow As Integer)
        ' An invalid index, such as when there is no current row, is ignored and the dialog stays
        ' open.
        If Not Me.grd.RowIsValid(lRow) Then Return

        Me.SelectedProductID = Me.grd.Rows(lRow)("ProductID").NumericValue
        Me.ProductCode = Me.grd.Rows(lRow)("ProductCode").Value
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub

    Private Sub grd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grd.CellFormatting
        Dim oField As TField = Nothing

        If Me.m_ProductTbl.Fields.TryGetValue(e.Cell.Column.Name, oField) Then
            If oField.HasComboBoxFillItems() Then
                ' The cell value is used as an integer key, so a stored 2 displays the item text
                ' for key 2.
                e.Value = oField.ComboBoxFillItems.GetValue(CInt(e.Value))
            End If
        End If
    End Sub

    Private Sub grd_CellPreviewKeyDown(ByVal sender As Object, ByVal e As PositionPreviewKeyDownArgs) Handles grd.CellPreviewKeyDown
        If e.KeyData = Keys.Enter Then
            ' Enter picks the current row, the same as a double-click.
            pSelectProduct(Me.grd.CurrentRowIndex)
        ElseIf e.KeyData = Keys.Escape Then
            Me.DialogResult = Windows.Forms.DialogResult.No
            Me.Close()
        End If
    End Sub
End Class
