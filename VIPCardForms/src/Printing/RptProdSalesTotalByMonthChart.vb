' Draws one vertical quantity-and-amount bar chart per product, or per product and shop when the
' enquiry's data table has a ShopID column, stacking the charts down the active page with one bar
' per period. OnPrintBody reads the enquiry's table and takes the largest quantity and amount over
' all rows as a shared scale. For each run of rows with the same product (and shop) it calls
' CreateNewChart, then pGetPerioSortedList to lay out an empty bar for every period, then fills
' those bars from the rows. Clicking a bar reads the chart's name, the bar's name and the bar's
' key to open a detail enquiry for that product, period and shop.
Imports lbDrawEngine.dorteVel

Imports System.Drawing
Imports lbDrawEngine.dorteVel.Shapes
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary
Imports VIPCardLibrary.Sys
Imports VIPCardLibrary.Products
Imports System.Collections.Generic
Imports System.Data
Imports System.Drawing.Color

Namespace Printing
	''' <summary>
	''' 打印每月销售的月销售总数
	''' </summary>
	Public Class RptProdSalesTotalByMonthChart : Inherits CDrawPrintBase

		Private m_Enqniry As CProdSalesTotalByMonthEnquiry

		Public Sub New(ByVal oApp As VIPCardLibrary.TCommonApplicationLib, ByVal oEnqniry As CProdSalesTotalByMonthEnquiry)
			MyBase.New(CType(oApp, TVIPCardApplication), VIPCardLibrary.Enums.lbePrinterCateg.图表打印)
			m_Enqniry = oEnqniry
		End Sub

		''' <summary>
		''' The bar's Name holds the period key and its Key holds the shop ID, which only the
		''' per-shop branch of OnPrintBody sets; the sender's Name is the
		''' "C&lt;product&gt;_&lt;shop&gt;" form built in CreateNewChart.
		''' </summary>
		Public Overrides Sub OnMouseClickChartBarItem(ByVal sender As Object, ByVal eItem As lbDrawEngine.dorteVel.Shapes.RptBarChartItem)
			Dim rxDetailEnqniry As CProdSalesOrderDetailEnquiry = m_Enqniry.ProdSalesOrderDetailEnquiry
			' If no period row has this key, pGetPerio returns Nothing and no date filter is
			' applied.
			Dim nPerioKey As Integer = TxtToNum(eItem.Name)
			Dim rxPerio As CPerioTbl.CPerioRecord = pGetPerio(nPerioKey)
			Dim rxVBarChart As lbDrawEngine.dorteVel.Shapes.RptQtyAmountVBarChart = DirectCast(sender, RptQtyAmountVBarChart)

			' From "C15_3", the part before the underscore is "C15", and dropping its first
			' character gives product ID 15.
			Dim szString As String = LeftString(rxVBarChart.Name, "_")
            Dim nProductID As Integer = TxtToNum(Right(szString, Len(szString) - 1))

			' Clicks on charts whose product is not in the enquiry's product list do nothing.
			If m_Enqniry.ProductRecordList.ContainsKey(nProductID) Then
                Dim rxProduct As CProductTbl.CProductRecord = m_Enqniry.ProductRecordList(nProductID)
				rxDetailEnqniry.ProductRecord = rxProduct

				Dim szWhere As String = ""
				If rxPerio IsNot Nothing Then
					szWhere = "(a.OrderDate between " & App.DB.AddC(CFormat.GetEnquiryStartDate(rxPerio.PeriodStart)) & " and " & _
						App.DB.AddC(CFormat.GetEnquiryEndDate(rxPerio.PeriodEnd)) & ")"
				End If
				' An empty key means the product-only layout, so the detail is not limited to a
				' shop; MergeWhere_And joins the shop condition to the date condition.
				If Len(eItem.Key) > 0 Then
					szWhere = m_Enqniry.MainTable.MergeWhere_And(szWhere, "a.ShopID=" & eItem.Key)
				End If

				'订单日期在指定的期间
				rxDetailEnqniry.UserFilterWhere = szWhere

                ' Each click builds a new modal form around the same shared detail enquiry, whose
                ' product and filter were just overwritten, and disposes it when closed.
                Dim rxDetailForm As New frmProdSalesDetailEnquiry(rxDetailEnqniry)
                rxDetailForm.ShowDialog()
                rxDetailForm.Dispose()
			End If
		End Sub

		''' <summary>
		''' 获得时间段集合
		''' </summary>
		Private Function pGetPerioSortedList(ByVal oChart As RptChartBase) As SortedList(Of Integer, RptBarQtyAmountItem)
			Dim rtList As New SortedList(Of Integer, RptBarQtyAmountItem)
			Dim rxPerio As CPerioTbl.CPerioRecord
			Dim rxItem As RptBarQtyAmountItem
			Dim i, nBarCount As Integer

			' Rows are read last to first and duplicate keys are skipped, but SortedList orders by
			' key, so keys 5, 3, 5 give two zero bars added as 3 then 5.
			For i = m_Enqniry.PeriodTbl.Rows.UBound To 0 Step -1
                rxPerio = DirectCast(m_Enqniry.PeriodTbl.Rows(i), CPerioTbl.CPerioRecord)
				If rtList.ContainsKey(rxPerio.Key) Then

				Else
					rxItem = New RptBarQtyAmountItem(CStr(rxPerio.Key), 0.0, 0.0)
					rtList.Add(rxPerio.Key, rxItem)
				End If
			Next

			'加入到图表中显示
			For i = 0 To rtList.Count - 1
				' The returned list holds these same item objects, so OnPrintBody's later changes
				' to them show in the chart.
				oChart.Bars.AddObject(rtList.Values(i))
			Next

			Return rtList
		End Function
		''' <summary>
		''' 获得所给时间段Key的时间段信息
		''' </summary>
		Private Function pGetPerio(ByVal nPerioKey As Integer) As CPerioTbl.CPerioRecord
			Dim rxPerio As CPerioTbl.CPerioRecord
			Dim i As Integer

			' Linear search from the last row; returns Nothing when no row has the key.
			For i = m_Enqniry.PeriodTbl.Rows.UBound To 0 Step -1
                rxPerio = DirectCast(m_Enqniry.PeriodTbl.Rows(i), CPerioTbl.CPerioRecord)
				If rxPerio.Key = nPerioKey Then
					Return rxPerio
				End If
			Next

			Return Nothing
		End Function
		''' <summary>
		''' The first row seeds both maxima; an empty table leaves the caller's values unchanged,
		''' 0.0 in OnPrintBody. The maxima span all products and shops, so every chart shares one
		''' scale.
		''' </summary>
		Private Sub pGetMaxQtyAmount(ByRef oDT As DataTable, ByRef rtMaxQty As Double, ByRef rtMaxAmount As Double)
			Dim rxRow As DataRow
			Dim i As Integer
			For i = 0 To oDT.Rows.Count - 1
				rxRow = oDT.Rows(i)
				If i = 0 Then
					rtMaxQty = CDbl(rxRow("QtyOrdered"))
					rtMaxAmount = CDbl(rxRow("LineAmountDiscount"))
				Else
					If rtMaxQty < rxRow("QtyOrdered") Then
						rtMaxQty = CDbl(rxRow("QtyOrdered"))
					End If
					If rtMaxAmount < rxRow("LineAmountDiscount") Then
						rtMaxAmount = CDbl(rxRow("LineAmountDiscount"))
					End If
				End If
			Next
		End Sub
		''' <summary>
		''' rtProductRecord is set only when the product is in the enquiry's list; otherwise it
		''' keeps the value the caller passed.
		''' </summary>
		Private Function CreateNewChart(ByVal oPage As RptPage, _
				ByVal nProductID As Integer, ByVal nShopID As Integer, _
				ByVal nPrevBottom As Integer, _
				ByVal rtMaxQty As Double, ByVal rtMaxAmount As Double, _
				ByRef rtProductRecord As CProductTbl.CProductRecord) As RptQtyAmountVBarChart

			Dim nLeft As Integer = Me.MarginLeft
			Dim nHeight As Integer = 200
			Dim nWidth As Integer = CInt(CType(oPage.Paper, lbcPaper).Width - nLeft * 2)
			Dim nBarWidth As Integer = 70

			' OnMouseClickChartBarItem parses the product ID back out of this name.
			Dim rxVBarChart As New RptQtyAmountVBarChart(oPage, True, "C" & nProductID & "_" & nShopID)

			'确定最大宽度
			Dim nMinWidth As Integer = rxVBarChart.CalcMinWidth()
			' Each period needs a 70-unit bar plus 12 units of spacing, so 12 periods add 984 to
			' CalcMinWidth, and the chart is widened past the paper width when needed.
			nMinWidth += (nBarWidth + 12) * m_Enqniry.PeriodTbl.Rows.Count
			If nWidth < nMinWidth Then
				nWidth = nMinWidth
			End If

			'两列表示一个数据，(数量)->(金额)
			rxVBarChart.SetBounds(nLeft, nPrevBottom + MarginTop, nWidth, nHeight)
			OnFormatBarChart(rxVBarChart)
			rxVBarChart.AutoResizeBarItem = False
			rxVBarChart.BarItemWidth = nBarWidth
			rxVBarChart.UserMaxQty = rtMaxQty
            rxVBarChart.UserMaxAmount = rtMaxAmount
            rxVBarChart.BarItemAmountColor = g_App.CoreParameter.OutlineParams.金额图表柱颜色
            rxVBarChart.BarStyle.Interior.Color = g_App.CoreParameter.OutlineParams.数量图表柱颜色
            rxVBarChart.Style.Interior.Color = g_App.CoreParameter.OutlineParams.图表背景颜色
            rxVBarChart.Style.ForeColor = g_App.CoreParameter.OutlineParams.图表前景颜色

			oPage.Add(rxVBarChart)

			If m_Enqniry.ProductRecordList.ContainsKey(nProductID) Then
                Dim rxProduct As CProductTbl.CProductRecord = m_Enqniry.ProductRecordList(nProductID)
				rtProductRecord = rxProduct
				' The product-only branch of OnPrintBody passes shop 0, so only per-shop charts
				' append "->" and the shop name.
				If nShopID > 0 Then
					rxVBarChart.Text = rxProduct.ProductName & "->" & Me.GetShopName(nShopID)
				Else
					rxVBarChart.Text = rxProduct.ProductName
				End If
			End If

			Return rxVBarChart
		End Function
#Region "重载"
		''' <summary>
		''' 打印
		''' </summary>
		Public Overrides Sub OnPrintBody()
			Dim rxTable As DataTable = m_Enqniry.GetDataTable()

			Dim rxPage As RptPage = Me.ActivePage
			With rxPage
				.ShapeList.Clear()
				.Locked = True
				Me.OnDrawConditions(rxPage)
			End With

			Dim rxVBarChart As RptQtyAmountVBarChart = Nothing

			'计算参数
			'计算宽度，指定高度
			Dim nLeft As Integer = Me.MarginLeft
			' The first chart starts one margin below the conditions block; each later chart
			' starts one margin below the previous chart's bottom.
			Dim nTop As Integer = MarginTop + Me.OnGetConditionsHeight + MarginTop
			Dim nHeight As Integer = 200

			Dim nWidth As Integer = CInt(CType(rxPage.Paper, lbcPaper).Width - nLeft * 2)
			Dim nBarWidth As Integer = 70

			Dim rtMaxQty As Double = 0.0
			Dim rtMaxAmount As Double = 0.0
			Dim rxProductRecord As CProductTbl.CProductRecord = Nothing

			'获得最大值
			pGetMaxQtyAmount(rxTable, rtMaxQty, rtMaxAmount)

			'创建图表并显示所有的产品或店铺的时间段销售表
			Dim rxPerioList As SortedList(Of Integer, RptBarQtyAmountItem) = Nothing
			Dim rxItem As RptBarQtyAmountItem
			Dim rxRow As DataRow
			Dim szPerioKey As String = ""
			Dim i, nPerioKey, nProductID As Integer

			Dim nPrevProductID As Integer = -1
			Dim nPrevShopID As Integer = 0
			Dim nRowProductID As Integer = 0
			' A new chart starts whenever ProductID differs from the previous row's, so rows must
			' arrive grouped by product or one product is split over several charts.
			If Not rxTable.Columns.Contains("ShopID") Then
				'产品汇总，无店铺
				For i = 0 To rxTable.Rows.Count - 1
					rxRow = rxTable.Rows(i)
					nRowProductID = CInt(rxRow("ProductID"))
                    ' nPrevProductID starts at -1, so the first row always opens a chart.
                    If nPrevProductID >= 0 AndAlso nPrevProductID = nRowProductID Then
                        '写在同一行，同一个图表中
                    Else
                        '新建一个图表
                        nPrevProductID = nRowProductID
                        '创建一个图表
                        rxVBarChart = CreateNewChart(rxPage, nRowProductID, 0, nTop, rtMaxQty, rtMaxAmount, rxProductRecord)
                        rxPerioList = pGetPerioSortedList(rxVBarChart)
                        nTop = rxVBarChart.Bottom + MarginTop

                        '要求根据所给的信息，重新调整当前页面的内容宽度，以获得平衡的右边间距
                        AdjustCurPageSize(rxVBarChart.Location, New Size(rxVBarChart.Width + nLeft, rxVBarChart.Height + MarginTop))
                    End If

					'设置新信息
					nPerioKey = GetPerioKey(rxRow)
					szPerioKey = CStr(nPerioKey)
					' A matching bar has its values overwritten, not added to, so a later row for
					' the same period replaces an earlier one. A key missing from the period table
					' gets a new bar after the sorted ones.
					If rxPerioList.ContainsKey(nPerioKey) Then
						'已经创建
						rxItem = rxPerioList(nPerioKey)
						rxItem.Name = szPerioKey
						rxItem.Qty = CDbl(rxRow("QtyOrdered"))
						rxItem.Amount = CDbl(rxRow("LineAmountDiscount"))
					Else
						'创建一个
                        rxItem = New RptBarQtyAmountItem(szPerioKey, CDbl(rxRow("QtyOrdered")), CDbl(rxRow("LineAmountDiscount")))
						rxVBarChart.Bars.AddObject(rxItem)
					End If
				Next
			Else
                Dim nPrevShopID1 As Integer = -1
				nPrevShopID = 0
				nRowProductID = 0
				For i = 0 To rxTable.Rows.Count - 1
					rxRow = rxTable.Rows(i)
					nRowProductID = CInt(rxRow("ProductID"))
					nPrevShopID = CInt(rxRow("ShopID"))
                    ' nPrevShopID1 starts at -1, so the first row opens a chart. A change in
                    ' ProductID or ShopID, or a negative ProductID, also starts one.
                    If Not (nRowProductID < 0 OrElse nPrevShopID1 < 0) AndAlso nPrevProductID = nRowProductID AndAlso nPrevShopID1 = nPrevShopID Then
                        '写在同一行，同一个图表中
                    Else
                        '新建一个图表
                        rxVBarChart = CreateNewChart(rxPage, nRowProductID, nPrevShopID, nTop, rtMaxQty, rtMaxAmount, rxProductRecord)
                        rxPerioList = pGetPerioSortedList(rxVBarChart)
                        ' Placeholder bars also get the shop ID as Key, so clicking a zero bar
                        ' still filters the detail by shop.
                        For Each rxItem In rxPerioList.Values
                            rxItem.Key = CStr(nPrevShopID)
                        Next
                        nTop = rxVBarChart.Bottom + MarginTop
                        nPrevProductID = nRowProductID
                        nPrevShopID1 = nPrevShopID

                        AdjustCurPageSize(rxVBarChart.Location, New Size(rxVBarChart.Width + nLeft, rxVBarChart.Height + MarginTop))
                    End If

					'设置新信息
					nPerioKey = GetPerioKey(rxRow)
					szPerioKey = CStr(nPerioKey)
					If rxPerioList.ContainsKey(nPerioKey) Then
						'已经创建
						rxItem = rxPerioList(nPerioKey)
						rxItem.Name = szPerioKey
						rxItem.Qty = CDbl(rxRow("QtyOrdered"))
						rxItem.Amount = CDbl(rxRow("LineAmountDiscount"))
					Else
						'创建一个
                        rxItem = New RptBarQtyAmountItem(szPerioKey, CDbl(rxRow("QtyOrdered")), CDbl(rxRow("LineAmountDiscount")))
						rxVBarChart.Bars.AddObject(rxItem)
					End If

					'设置店铺号
					rxItem.Key = CStr(nPrevShopID)
				Next
			End If

		End Sub

		''' <summary>
		''' The result is looked up among the period table's keys and becomes the bar name the click
		''' handler turns back into a period.
		''' </summary>
		Private Function GetPerioKey(ByVal oRow As DataRow) As Integer
			Return CPerioTbl.gPeriodKey(CInt(oRow("YearID")), CInt(oRow("MonthID")))
		End Function


		Public Overrides Sub OnPrintPage(ByVal oPage As RptPage)

		End Sub

#End Region

	End Class
End Namespace
