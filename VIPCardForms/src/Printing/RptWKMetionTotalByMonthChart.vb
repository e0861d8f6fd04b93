Imports System.Drawing
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDrawEngine.dorteVel
Imports lbDrawEngine.dorteVel.Shapes
Imports VIPCardLibrary
Imports VIPCardLibrary.Sys
Imports VIPCardLibrary.HumanResources

Namespace Printing
	''' <summary>
	''' 职员提成月统计图: per chosen worker the sales amount of the order lines he served and his
	''' commission on them (two columns per bar), one bar per month of the enquiry's periods, one
	''' chart per worker; a single month gives one chart with a bar per worker. Laid out as
	''' RptProdSalesTotalByMonthChart.
	''' </summary>
	Public Class RptWKMetionTotalByMonthChart : Inherits CDrawPrintBase

		Private ReadOnly m_Enquiry As CWorkerMentionTotalByMonthEnquiry
		Private m_ShopID As Integer
		Private m_DateFrom As Date = Date.MinValue
		Private m_DateTo As Date = Date.MaxValue

		Public Sub New(ByVal oApp As TVIPCardApplicationLib, ByVal oEnquiry As CWorkerMentionTotalByMonthEnquiry)
			MyBase.New(oApp, VIPCardLibrary.Enums.lbePrinterCateg.图表打印)
			m_Enquiry = oEnquiry
		End Sub

		''' <summary>The shop (0 = all) and the date range the orders are taken from.</summary>
		Public Sub SetCondition(ByVal nShopID As Integer, ByVal dtFrom As Date, ByVal dtTo As Date)
			m_ShopID = nShopID
			m_DateFrom = dtFrom
			m_DateTo = dtTo
		End Sub

		''' <summary>Sales amount and commission per worker and month of the chosen workers' lines; a return's lines count against them.</summary>
		Private Function pGetDataTable() As DataTable
			Dim oParams As New List(Of TFieldBase)
			Dim fReg As New TFieldBase("RegID", "", MyDataCategory.Integer) With {.Value = App.RegisterID}
			Dim fFrom As New TFieldBase("DateFrom", "", MyDataCategory.DateTime) With {.Value = m_DateFrom}
			Dim fTo As New TFieldBase("DateTo", "", MyDataCategory.DateTime) With {.Value = m_DateTo}
			Dim fRejected As New TFieldBase("RejectedType", "", MyDataCategory.Integer) With {.Value = CInt(lbeSalesOrderType.退货单)}
			oParams.Add(fReg) : oParams.Add(fFrom) : oParams.Add(fTo) : oParams.Add(fRejected)
			Dim sWhere As String = "a.DeleteFlag=0 and a.RegisterID=" & fReg.ParameterName & _
				" and a.OrderDate between " & fFrom.ParameterName & " and " & fTo.ParameterName & " and b.SalesWorkerID<>0"
			If m_ShopID > 0 Then
				Dim fShop As New TFieldBase("ShopID", "", MyDataCategory.Integer) With {.Value = m_ShopID}
				oParams.Add(fShop)
				sWhere &= " and a.ShopID=" & fShop.ParameterName
			End If
			If m_Enquiry.WorkerRecordList IsNot Nothing AndAlso m_Enquiry.WorkerRecordList.Count > 0 Then
				sWhere &= " and b.SalesWorkerID in (" & String.Join(",", m_Enquiry.WorkerRecordList.Keys) & ")"
			End If
			Dim sSql As String = "select b.SalesWorkerID,extract(year from a.OrderDate) as YearID,extract(month from a.OrderDate) as MonthID," & _
				"sum(case when a.OrderType=" & fRejected.ParameterName & " then -b.LineAmountDiscount else b.LineAmountDiscount end) as LineAmountDiscount," & _
				"sum(case when a.OrderType=" & fRejected.ParameterName & " then -b.MentionMoney else b.MentionMoney end) as MentionMoney" & _
				" from Sales_OrderHeader a join Sales_OrderDetail b on b.OrderID=a.OrderID where " & sWhere & _
				" group by b.SalesWorkerID,extract(year from a.OrderDate),extract(month from a.OrderDate) order by 1,2,3"
			Dim t As DataTable = App.DB.GetDataTable(sSql, oParams)
			If t Is Nothing Then t = New DataTable
			Return t
		End Function

		Private Function pWorkerName(ByVal nWorkerID As Integer) As String
			If m_Enquiry.WorkerRecordList IsNot Nothing AndAlso m_Enquiry.WorkerRecordList.ContainsKey(nWorkerID) Then
				Return m_Enquiry.WorkerRecordList(nWorkerID).WorkerName
			End If
			Return App.AllUserComboBoxFillItems.GetValue(nWorkerID)
		End Function

		Private Function pNewChart(ByVal oPage As RptPage, ByVal sName As String, ByVal sText As String, ByVal nTop As Integer, ByVal nBars As Integer, ByVal dMaxQty As Double, ByVal dMaxAmount As Double) As RptQtyAmountVBarChart
			Const nBarWidth As Integer = 70
			Dim oChart As New RptQtyAmountVBarChart(oPage, True, sName)
			Dim nWidth As Integer = CInt(CType(oPage.Paper, lbcPaper).Width - MarginLeft * 2)
			nWidth = Math.Max(nWidth, oChart.CalcMinWidth() + (nBarWidth + 12) * nBars)
			oChart.SetBounds(MarginLeft, nTop + MarginTop, nWidth, 200)
			OnFormatBarChart(oChart)
			oChart.AutoResizeBarItem = False
			oChart.BarItemWidth = nBarWidth
			oChart.UserMaxQty = dMaxQty
			oChart.UserMaxAmount = dMaxAmount
			oChart.BarItemAmountColor = App.CoreParameter.OutlineParams.金额图表柱颜色
			oChart.BarStyle.Interior.Color = App.CoreParameter.OutlineParams.数量图表柱颜色
			oChart.Style.Interior.Color = App.CoreParameter.OutlineParams.图表背景颜色
			oChart.Style.ForeColor = App.CoreParameter.OutlineParams.图表前景颜色
			oChart.Text = sText
			oPage.Add(oChart)
			Dim oPaper As lbcPaper = CType(oPage.Paper, lbcPaper)
			If oChart.Bottom + MarginTop > oPaper.Height OrElse oChart.Right + MarginLeft > oPaper.Width Then
				oPaper.SetPaper(lbePaperType.ptCustom, oPaper.PageUnit, New SizeF(Math.Max(oPaper.Width, oChart.Right + MarginLeft), Math.Max(oPaper.Height, oChart.Bottom + MarginTop)), oPaper.Orientation)
				oPage.UpdateSizeFromPaper()
			End If
			Return oChart
		End Function

		Public Overrides Sub OnPrintBody()
			Dim t As DataTable = pGetDataTable()
			Dim oPage As RptPage = ActivePage()
			oPage.ShapeList.Clear()
			oPage.Locked = True
			OnDrawConditions(oPage)
			Dim nTop As Integer = MarginTop + OnGetConditionsHeight() + MarginTop
			Dim dMaxQty As Double = 0, dMaxAmount As Double = 0
			For Each r As DataRow In t.Rows
				dMaxQty = Math.Max(dMaxQty, CDbl(r("LineAmountDiscount")))
				dMaxAmount = Math.Max(dMaxAmount, CDbl(r("MentionMoney")))
			Next
			If m_Enquiry.IsSingleMonth Then
				Dim oChart As RptQtyAmountVBarChart = pNewChart(oPage, "C0", "职员提成", nTop, t.Rows.Count, dMaxQty, dMaxAmount)
				For Each r As DataRow In t.Rows
					Dim oItem As New RptBarQtyAmountItem(pWorkerName(CInt(r("SalesWorkerID"))), CDbl(r("LineAmountDiscount")), CDbl(r("MentionMoney")))
					oItem.Key = CStr(r("SalesWorkerID"))
					oChart.Bars.AddObject(oItem)
				Next
				Return
			End If
			' One chart per worker, a bar for every period (empty where he sold nothing).
			Dim nPrevWorkerID As Integer = -1
			Dim oBars As SortedList(Of Integer, RptBarQtyAmountItem) = Nothing
			For Each r As DataRow In t.Rows
				Dim nWorkerID As Integer = CInt(r("SalesWorkerID"))
				If nWorkerID <> nPrevWorkerID Then
					nPrevWorkerID = nWorkerID
					Dim oChart As RptQtyAmountVBarChart = pNewChart(oPage, "C" & nWorkerID, pWorkerName(nWorkerID), nTop, m_Enquiry.PeriodTbl.Rows.Count, dMaxQty, dMaxAmount)
					nTop = oChart.Bottom + MarginTop
					oBars = New SortedList(Of Integer, RptBarQtyAmountItem)
					For i As Integer = 0 To m_Enquiry.PeriodTbl.Rows.UBound
						Dim nKey As Integer = DirectCast(m_Enquiry.PeriodTbl.Rows(i), CPerioTbl.CPerioRecord).Key
						If Not oBars.ContainsKey(nKey) Then oBars.Add(nKey, New RptBarQtyAmountItem(CStr(nKey)))
					Next
					For Each oItem As RptBarQtyAmountItem In oBars.Values
						oChart.Bars.AddObject(oItem)
					Next
				End If
				Dim nPerioKey As Integer = CPerioTbl.gPeriodKey(CInt(r("YearID")), CInt(r("MonthID")))
				If Not oBars.ContainsKey(nPerioKey) Then oBars.Add(nPerioKey, New RptBarQtyAmountItem(CStr(nPerioKey)))
				oBars(nPerioKey).Qty = CDbl(r("LineAmountDiscount"))
				oBars(nPerioKey).Amount = CDbl(r("MentionMoney"))
			Next
		End Sub

		Public Overrides Sub OnPrintPage(ByVal oPage As RptPage)
		End Sub
	End Class
End Namespace
