' Prints the inventory enquiry table as a ten-column grid report. OnBeforeDocs defines the
' columns, and OnPrintReportHeader writes the title plus a line summarising the filters chosen on
' the enquiry form. OnPrintBody prints a bold first row, one row per record and a totals line,
' showing unit and shop IDs as names looked up in the table's own field fill lists.
Imports lbDrawEngine.dorteVel
Imports lbDrawEngine.dorteVel.Shapes
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary
Imports VIPCardLibrary.Sys
Imports VIPCardLibrary.Products

Namespace Printing
	Public Class RptProductInventoryEnquiry : Inherits CPrintBase

#Region "数据定义"
		Protected m_ProductInventoryEnquiryTbl As CProductInventoryEnquiryTbl
		''' <summary>
		''' Form whose tree and option controls are read when the report header is printed.
		''' </summary>
		Protected m_Form As frmProductInventoryEnquiry
#End Region
		Public Sub New(ByVal oPurchOrder As CProductInventoryEnquiryTbl, ByVal oForm As frmProductInventoryEnquiry)
			MyBase.New(g_App, VIPCardLibrary.Enums.lbePrinterCateg.表格打印)
			m_Form = oForm
			m_ProductInventoryEnquiryTbl = oPurchOrder
		End Sub

#Region "属性和方法"
		Public ReadOnly Property ProductInventoryEnquiryTbl() As CProductInventoryEnquiryTbl
			Get
				Return m_ProductInventoryEnquiryTbl
			End Get
		End Property
		''' <summary>
		''' Looks the ID up in the combo-box fill items of the table's ShopID field; GetUnitName
		''' does the same for UnitID.
		''' </summary>
		Private Function GetShopName(ByVal nShopID As Integer) As String
			Return m_ProductInventoryEnquiryTbl.Fields("ShopID").ComboBoxFillItems.GetValue(nShopID)
		End Function
		Private Function GetUnitName(ByVal nUnitID As Integer) As String
			Return m_ProductInventoryEnquiryTbl.Fields("UnitID").ComboBoxFillItems.GetValue(nUnitID)
		End Function
#End Region


#Region "重载"
		Public Overrides Sub OnBeforeDocs()
			With vp
                ' rxNumberCf is the only numeric format and serves the quantity, price and amount
                ' columns; the three text formats serve the remaining columns.
                Dim rxTitleCf As New NetPreview.lbnReport.lbcColumnFormat(lbePrpnDataType.仅字符集, "<0.75/12", "<1/1")
				Dim nnCf As New NetPreview.lbnReport.lbcColumnFormat(lbePrpnDataType.仅字符集, "<2/12", "<1/1")
                Dim rxCf As New NetPreview.lbnReport.lbcColumnFormat(lbePrpnDataType.仅字符集, "<1.5/12", "<1/1")
                Dim rxNumberCf As New NetPreview.lbnReport.lbcColumnFormat(lbePrpnDataType.仅数字集, ">1/12", "<1/1")

				.Columns.Add("RowID", "序号", rxTitleCf)
				.Columns.Add("ProductCode", "代码", rxCf)
				.Columns.Add("ProductName", "商品名称", nnCf)
				.Columns.Add("UnitID", "单位", rxTitleCf)
				.Columns.Add("ShopID", "店铺", nnCf)
				.Columns.Add("Quantity", "数量", rxNumberCf)
				.Columns.Add("StdCostPrice", "成本价", rxNumberCf)
				.Columns.Add("StdCostAmount", "成本金额", rxNumberCf)
				.Columns.Add("SalePrice", "销售价", rxNumberCf)
				.Columns.Add("SalePriceAmount", "销售金额", rxNumberCf)
			End With
		End Sub
		Public Overrides Sub OnPrintBody(ByVal oDrawer As NetPreview.lbnReport.lbcReportDrawer)
			' Nothing is printed when the table or the preview object is missing.
			If m_ProductInventoryEnquiryTbl Is Nothing Then
				Exit Sub
			End If
			If m_vp Is Nothing Then
				Exit Sub
			End If

			With m_ProductInventoryEnquiryTbl
				' The row returned by this first Print call is bolded before any record is
				' printed.
				Dim rxRow As NetPreview.lbnReport.Shapes.TGridRow = vp.Columns.Print(CType(2, NetPreview.lbnReport.lbePrintOption), Nothing)
				Me.BoldReportRow(rxRow)

				Dim rxRecord As CProductInventoryEnquiryTbl.CProductInventoryEnquiryRecord
				Dim i, nPageCount, nUsePageCount As Integer
				Dim rtTotalQuantity As Double = 0.0
				Dim rtTotalStdCostAmount As Double = 0.0
				Dim rtTotalSaleAmount As Double = 0.0
				For i = 0 To .Rows.UBound
					rxRecord = CType(.Rows(i), CProductInventoryEnquiryTbl.CProductInventoryEnquiryRecord)
					' Row numbers are 1-based positions in the table.
					m_vp.Columns("RowID").Value = i + 1
					m_vp.Columns("ProductCode").Value = rxRecord.ProductCode
					m_vp.Columns("ProductName").Value = rxRecord.ProductName
					m_vp.Columns("UnitID").Value = Me.GetUnitName(rxRecord.UnitID)
					m_vp.Columns("ShopID").Value = Me.GetShopName(rxRecord.ShopID)
					m_vp.Columns("Quantity").Value = rxRecord.Quantity
					' The cost price column shows PurchasePrice, formatted with FormatNumber3 like
					' the sale price; amounts use FormatNumber2.
					m_vp.Columns("StdCostPrice").Value = CFormat.FormatNumber3(rxRecord.PurchasePrice)
					m_vp.Columns("StdCostAmount").Value = CFormat.FormatNumber2(rxRecord.StdCostAmount)
					m_vp.Columns("SalePrice").Value = CFormat.FormatNumber3(rxRecord.SalePrice)
					m_vp.Columns("SalePriceAmount").Value = CFormat.FormatNumber2(rxRecord.SalePriceAmount)
					m_vp.Columns.Print()
					' Totals are summed from the unformatted record values, so rounding in the
					' printed cells does not affect them.
					rtTotalQuantity += rxRecord.Quantity
					rtTotalStdCostAmount += rxRecord.StdCostAmount
					rtTotalSaleAmount += rxRecord.SalePriceAmount
				Next
				m_vp.Drawer.NewLine()
				Dim szTotalString As String = "总数量：" & rtTotalQuantity & _
					"|成本总金额：" & CFormat.FormatNumber2(rtTotalStdCostAmount) & _
					"|销售总金额 ：" & CFormat.FormatNumber2(rtTotalSaleAmount)
				' The three "|"-separated totals fill the three cells of a one-row table.
				m_vp.Drawer.AddTable(szTotalString, "<1/3|^1/3|>1/3", "(0-2)000000")
			End With
		End Sub

		Public Overrides Sub OnPrintReportFooter(ByVal oFooter As NetPreview.lbnReport.lbcFooter)
		End Sub

		Public Overrides Sub OnPrintReportHeader(ByVal oHeader As NetPreview.lbnReport.lbcHeader)
			Dim szTitle As String = ""
			' The header is 2.2 rows tall, leaving room for the title, a half-row gap and the
			' filter line.
			oHeader.Height = CSng(oHeader.GetRowHeight * 2.2)
			With vp.Drawer
				.AddReportTitle("库存报表", "", 0)
				.CurrentY += .RowHeight / 2

				Dim rxTreeNode As System.Windows.Forms.TreeNode
				Dim szProductType As String = "全部"
				' With no tree node selected, the product type reads 全部. The stock state also
				' reads 全部 unless one of rdo2 to rdo5 is checked, and the first checked one in
				' that order wins.
				rxTreeNode = m_Form.tvLeft.SelectedNode
				If rxTreeNode IsNot Nothing Then
					szProductType = rxTreeNode.Text
				End If
				Dim szStateString As String = "全部"
				If m_Form.rdo2.Checked Then
					szStateString = m_Form.rdo2.Text
				ElseIf m_Form.rdo3.Checked Then
					szStateString = m_Form.rdo3.Text
				ElseIf m_Form.rdo4.Checked Then
					szStateString = m_Form.rdo4.Text
				ElseIf m_Form.rdo5.Checked Then
					szStateString = m_Form.rdo5.Text
				End If
				' Shop and usage state come straight from the form's editor values; the four
				' "|"-separated parts fill the four cells.
				szTitle = "店铺：" & m_Form.txtShopID.EditorValue & "|产品类型：" & szProductType & "|库存数量：" & szStateString & "|使用状况：" & m_Form.txtProductState.EditorValue

				.AddTable(szTitle, "<1/4|<1/4|<1/4|>1/4", "(0-3)000000")
			End With
		End Sub
#End Region

	End Class
End Namespace
