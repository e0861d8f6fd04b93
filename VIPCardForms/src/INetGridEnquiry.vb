' Contract for forms whose grid shows a range of enquiry rows. ReFillGrid and OnFillGrid take a
' start and an end row number. The source enquiry returned at start can differ from the active
' one. Handlers cover grid control buttons, cell double-click and cell formatting, and GetNetGrid
' returns an untyped Object.
Imports VIPCardLibrary.Sales.ProductOut.CProductTbl
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnMenu

Imports System.Windows.Forms
Imports beldeLio.lbnCommon

Public Interface INetGridEnquiry
    Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
    Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)

    '返回初始时的 DataSource
    Function GetSourceEnquiry() As IEnquiryNavigate
    '返回当前的 DataSource
    Function GetActiveEnquiry() As IEnquiryNavigate

    Function GetNetGrid()

    Function CurrentTable() As TTableBase

    Sub OnGridControlBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Sub OnGrd_CellDoubleClick(ByVal sender As System.Object, ByVal e As PositionEventArgs)

    Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs)
End Interface
