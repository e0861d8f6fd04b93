Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary
Imports VIPCardLibrary.Purchase

Namespace Printing
	''' <summary>
	''' Prints a table's grid fields row by row under a title, after the given lines (the order
	''' header) and before the closing lines; the purchase prints below are made of it.
	''' </summary>
	Public Class RptTablePrint : Inherits CPrintBase
		Protected m_Title As String
		Protected m_Table As TTableBase
		Protected m_HeaderLines As New List(Of String)
		Protected m_FooterLines As New List(Of String)
		Private ReadOnly m_Fields As New List(Of TField)

		Public Sub New(ByVal sTitle As String, ByVal oTable As TTableBase, ByVal ePrinterCateg As VIPCardLibrary.Enums.lbePrinterCateg)
			MyBase.New(g_App, ePrinterCateg)
			m_Title = sTitle
			m_Table = oTable
		End Sub

		''' <summary>The record's grid fields as "名称：值" lines above the table.</summary>
		Protected Sub AddRecordLines(ByVal oRecord As TRecordBase)
			For i As Integer = 0 To oRecord.Fields.UBound
				If oRecord.Fields(i).ShowInGrid Then m_HeaderLines.Add(oRecord.Fields(i).Text & "：" & GetFieldText(oRecord.Fields(i)))
			Next
		End Sub

		''' <summary>The shown text of a value: its combo item text where the field has them.</summary>
		Protected Shared Function GetFieldText(ByVal oField As TField) As String
			If oField.HasComboBoxFillItems AndAlso IsNumeric(oField.Value) Then Return oField.ComboBoxFillItems.GetValue(CInt(oField.Value))
			Return oField.FormatedText()
		End Function

		Public Overrides Sub OnBeforeDocs()
			m_Fields.Clear()
			For i As Integer = 0 To m_Table.Fields.UBound
				If m_Table.Fields(i).ShowInGrid Then m_Fields.Add(m_Table.Fields(i))
			Next
			For Each oField As TField In m_Fields
				vp.Columns.Add(oField.Name, oField.Text, "<1/" & m_Fields.Count, "<1/1")
			Next
		End Sub

		Public Overrides Sub OnPrintReportHeader(ByVal oHeader As NetPreview.lbnReport.lbcHeader)
			oHeader.Height = CSng(oHeader.GetRowHeight * 2.2)
			vp.Drawer.AddReportTitle(m_Title, "", 0)
		End Sub

		Public Overrides Sub OnPrintBody(ByVal oDrawer As NetPreview.lbnReport.lbcReportDrawer)
			If m_vp Is Nothing Then Exit Sub
			For Each sLine As String In m_HeaderLines
				oDrawer.AddTable(sLine)
			Next
			Me.BoldReportRow(vp.Columns.Print(NetPreview.lbnReport.lbePrintOption.poPrintText, Nothing))
			For r As Integer = 0 To m_Table.Rows.UBound
				Dim oRecord As TRecordBase = m_Table.Rows(r)
				For Each oField As TField In m_Fields
					vp.Columns(oField.Name).Value = GetFieldText(oRecord.Fields(oField.Name))
				Next
				vp.Columns.Print()
			Next
			For Each sLine As String In m_FooterLines
				oDrawer.AddTable(sLine)
			Next
		End Sub
	End Class

	''' <summary>
	''' The rows of a grid as it shows them: its visible columns, each cell's shown text (the text the
	''' Excel export writes, so coded columns print their names), and its footer after them.
	''' </summary>
	Public Class RptGridPrint : Inherits RptTablePrint
		Private ReadOnly m_Grid As beldeLio.NetGrid
		Private ReadOnly m_Columns As New List(Of Integer)

		Public Sub New(ByVal sTitle As String, ByVal grd As beldeLio.NetGrid, ByVal ePrinterCateg As VIPCardLibrary.Enums.lbePrinterCateg)
			MyBase.New(sTitle, Nothing, ePrinterCateg)
			m_Grid = grd
		End Sub

		''' <summary>A report form's 打印: the tab's grid, under the tab's text, in the print preview.</summary>
		Public Shared Sub ShowPreview(ByVal oForm As IFormEnquiryReport, ByVal nTabIndex As Integer)
			Dim oPrint As New RptGridPrint(oForm.GetTabPage(nTabIndex).Text, CType(oForm.GetNetGrid(nTabIndex), beldeLio.NetGrid), VIPCardLibrary.Enums.lbePrinterCateg.表格打印)
			Dim f As New frmCommonPrint(oPrint)
			oPrint.SetPaper()
			f.ShowDialog()
		End Sub

		''' <summary>
		''' Where the page is narrower than the visible columns at their print widths, a custom paper that holds them, as the
		''' chart prints do; set before the document starts, since its file keeps the paper it starts with.
		''' </summary>
		Private Sub SetPaper()
			Dim oPaper As NetPreview.lbnReport.lbcDocumentPaper = vp.Paper
			Dim fWidth As Single = oPaper.Width - oPaper.BodyWidth
			For c As Integer = 0 To m_Grid.Columns.Count - 1
				If m_Grid.Columns(c).Visible Then fWidth += GetColumnWidth(c)
			Next
			If fWidth > oPaper.Width Then
				vp.PageSettings.SetPaper(NetPreview.lbnReport.lbePaperType.ptCustom, oPaper.PageUnit, New SizeF(fWidth, oPaper.Height), If(fWidth > oPaper.Height, NetPreview.lbnReport.PrinterOrientation.Landscape, oPaper.Orientation))
			End If
		End Sub

		''' <summary>
		''' A column's print width in the paper's unit: its grid width, or the widest text it shows (its header, cells and
		''' footer) where that is wider, measured as the preview draws it and as its text file lays it out (a GBK byte as
		''' wide as "A", and two more: the gap the file keeps after a text, and one against rounding).
		''' </summary>
		Private Function GetColumnWidth(ByVal c As Integer) As Single
			Dim oFont As Font = vp.ReportManger.GdiManager.GetFont(vp.ReportManger.Style.Font)
			Dim fWidth As Single = vp.Paper.GetXFrom(m_Grid.Columns(c).Width, NetPreview.lbnReport.lbePageUnit.smFont)
			For Each sText As String In Enumerable.Range(0, m_Grid.Rows.Count).Select(Function(r) m_Grid.CellFormatedText(r, c)).Concat({m_Grid.Columns(c).Text, If(m_Grid.ColumnFooters.Visible, m_Grid.ColumnFooters.Text(c), "")})
				fWidth = Math.Max(fWidth, Math.Max(vp.MeasureString(sText, oFont).Width, vp.MeasureString(New String("A"c, System.Text.Encoding.GetEncoding(936).GetByteCount(sText & "") + 2), oFont).Width))
			Next
			Return fWidth
		End Function

		''' <summary>The visible columns at their print widths.</summary>
		Public Overrides Sub OnBeforeDocs()
			m_Columns.Clear()
			For c As Integer = 0 To m_Grid.Columns.Count - 1
				If m_Grid.Columns(c).Visible Then m_Columns.Add(c)
			Next
			For Each c As Integer In m_Columns
				vp.Columns.Add(m_Grid.Columns(c).Name, m_Grid.Columns(c).Text, "<" & GetColumnWidth(c) & vp.Paper.GetUnitText(), "<1/1")
			Next
		End Sub

		Public Overrides Sub OnPrintBody(ByVal oDrawer As NetPreview.lbnReport.lbcReportDrawer)
			If m_vp Is Nothing Then Exit Sub
			Me.BoldReportRow(vp.Columns.Print(NetPreview.lbnReport.lbePrintOption.poPrintText, Nothing))
			For r As Integer = 0 To m_Grid.Rows.Count - 1
				For Each c As Integer In m_Columns
					vp.Columns(m_Grid.Columns(c).Name).Value = m_Grid.CellFormatedText(r, c)
				Next
				vp.Columns.Print()
			Next
			If m_Grid.ColumnFooters.Visible Then
				For Each c As Integer In m_Columns
					vp.Columns(m_Grid.Columns(c).Name).Value = m_Grid.ColumnFooters.Text(c)
				Next
				Me.BoldReportRow(vp.Columns.Print())
			End If
		End Sub
	End Class

	''' <summary>The purchase orders of the enquiry.</summary>
	Public Class RptPurchOrdersEnquiry : Inherits RptTablePrint
		Public Sub New(ByVal oTable As CPurchOrderHeaderTbl, ByVal oForm As frmPurchOrdersEnquiry)
			MyBase.New("采购单查询", oTable, VIPCardLibrary.Enums.lbePrinterCateg.表格打印)
		End Sub
	End Class

	''' <summary>The transfer orders of the enquiry.</summary>
	Public Class RptPurchAdjustOrdersEnquiry : Inherits RptTablePrint
		Public Sub New(ByVal oTable As CPurchOrderHeaderTbl, ByVal oForm As frmPurchAdjustOrdersEnquiry)
			MyBase.New("调拨单查询", oTable, VIPCardLibrary.Enums.lbePrinterCateg.表格打印)
		End Sub
	End Class

	''' <summary>
	''' A purchase order or return under its type's title: its header fields, its lines, and after saving the payment (refund)
	''' and the vendor's balance. bFromEnquiry: printed again from an enquiry screen.
	''' </summary>
	Public Class RptPurchOrder : Inherits RptTablePrint
		Public Sub New(ByVal oRecord As CPurchOrderHeaderTbl.CPurchOrderHeaderRecord, ByVal bFromEnquiry As Boolean)
			MyBase.New(RptPurchAdjustOrder.GetOrderTypeText(oRecord.OrderType), oRecord.PurchOrderDetailTbl, VIPCardLibrary.Enums.lbePrinterCateg.PurchasePrinter)
			AddRecordLines(oRecord)
		End Sub
		''' <summary>dVendorPayAmount: the vendor's balance before this order and payment; a return (refund) lowers it by its total less the refund, as frmRejectedPurchOrder books it.</summary>
		Public Sub New(ByVal oRecord As CPurchOrderHeaderTbl.CPurchOrderHeaderRecord, ByVal dVendorPayAmount As Double, ByVal dCurPayment As Double)
			Me.New(oRecord, False)
			Dim bReturn As Boolean = oRecord.OrderType = VIPCardLibrary.Enums.lbePurchOrderType.Returnment
			m_FooterLines.Add(If(bReturn, "本次退款：", "本次付款：") & CFormat.FormatMoney(dCurPayment))
			m_FooterLines.Add("应付余额：" & CFormat.FormatMoney(dVendorPayAmount + If(bReturn, dCurPayment - Math.Abs(oRecord.TotalDue), oRecord.TotalDue - dCurPayment)))
		End Sub
	End Class

	''' <summary>An order (a transfer order from the transfer screens, any order from the order list): its header fields and its lines under its type's title.</summary>
	Public Class RptPurchAdjustOrder : Inherits RptTablePrint
		Public Sub New(ByVal oRecord As CPurchOrderHeaderTbl.CPurchOrderHeaderRecord, ByVal bFromEnquiry As Boolean)
			MyBase.New(GetOrderTypeText(oRecord.OrderType), oRecord.PurchOrderDetailTbl, VIPCardLibrary.Enums.lbePrinterCateg.PurchasePrinter)
			AddRecordLines(oRecord)
		End Sub
		Friend Shared Function GetOrderTypeText(ByVal eOrderType As VIPCardLibrary.Enums.lbePurchOrderType) As String
			Select Case eOrderType
				Case VIPCardLibrary.Enums.lbePurchOrderType.Order
					Return "采购单"
				Case VIPCardLibrary.Enums.lbePurchOrderType.Returnment
					Return "采购退货单"
				Case Else
					Return "调拨单"
			End Select
		End Function
	End Class
End Namespace

Namespace Printing.Purch
	''' <summary>What is owed to each vendor, as the payments screen lists it.</summary>
	Public Class RptPurchPays : Inherits RptTablePrint
		Public Sub New(ByVal oTable As CVendorPayEnquiryTbl, ByVal oForm As frmPurchPays)
			MyBase.New("供应商应付款", oTable, VIPCardLibrary.Enums.lbePrinterCateg.表格打印)
		End Sub
	End Class

	''' <summary>The payments made to vendors, as the payments screen lists them.</summary>
	Public Class RptPurchPay : Inherits RptTablePrint
		Public Sub New(ByVal oTable As CPurchPayTbl, ByVal oForm As frmPurchPays)
			MyBase.New("付款记录", oTable, VIPCardLibrary.Enums.lbePrinterCateg.表格打印)
		End Sub
	End Class
End Namespace
