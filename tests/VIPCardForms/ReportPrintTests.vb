Imports System.Linq
Imports beldeLio
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' The report forms' 打印 (Printing.RptGridPrint), run from the logged-on main window on the reports' data
''' (ReportJobTests); the print preview read as its text file holds it.
''' </summary>
Public Class ReportPrintTests
    ''' <summary>
    ''' frmConsumeReport's first tab (23 columns, all shops) with a long cash amount: 打印 prints the cards,
    ''' grades and amount whole, and the order numbers, wider than their 90-pixel column, whole too, on a paper as wide
    ''' as the grid's columns, and the grid's 合计 footer after the rows.
    ''' </summary>
    <Fact>
    Public Sub Print_ValuesWholeOnAWidePaper_AndTheFooter()
        Dim aLines As String() = Nothing, aOrders As String() = Nothing
        Dim fColumnsWidth, fPaperWidth As Single
        Assert.Empty(ReportJobTests.RunReport(Of VIPCardForms.frmConsumeReport)("rptConsumeReport",
            Sub(f)
                VIPCardForms.g_App.DB.ExecSql("update Sales_OrderHeader set Payment_Cash = 123456.78 where Payment_Cash = 40")
                aOrders = VIPCardForms.g_App.DB.GetDataTable("select OrderNumber from Sales_OrderHeader where OrderType = " & CInt(VIPCardLibrary.Enums.lbeSalesOrderType.Consume)).Rows.Cast(Of DataRow)().Select(Function(d) CStr(d(0))).ToArray()
                ReportJobTests.Ctl(Of CtlTextEditor)(f, "txtShopID").EditorValue = ""
                ReportJobTests.Click(f, "CtlPrintButtons0", "查询")
                Dim g As NetGrid = ReportJobTests.Ctl(Of NetGrid)(f, "grd0")
                Dim nWidth As Integer = Enumerable.Range(0, g.Columns.Count).Where(Function(c) g.Columns(c).Visible).Sum(Function(c) g.Columns(c).Width)
                SystemJobTests.WhenShown(Of VIPCardForms.frmCommonPrint)(
                    Sub(p)
                        fColumnsWidth = p.vp.Paper.GetXFrom(nWidth, NetPreview.lbnReport.lbePageUnit.smFont)
                        fPaperWidth = p.vp.Paper.BodyWidth
                        Dim sTxt As String = IO.Path.GetTempFileName()
                        p.vp.ExportTo(NetPreview.lbeFileType.ftTextFile, sTxt, False)
                        aLines = IO.File.ReadAllLines(sTxt)
                        IO.File.Delete(sTxt)
                        p.Close()
                    End Sub)
                ReportJobTests.Click(f, "CtlPrintButtons0", "打印")
            End Sub))
        Dim aWords As String() = aLines.SelectMany(Function(l) l.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)).ToArray()
        Assert.Equal(2, aWords.Count(Function(w) w = "普通会员"))
        Assert.Contains("C001", aWords)
        Assert.Contains("C002", aWords)
        Assert.Equal(2, aOrders.Length)
        Assert.All(aOrders, Sub(o) Assert.Contains(o, aWords))
        Assert.Contains("123456.78", aWords)
        Assert.Contains(aLines, Function(l) l.Contains("合计：") AndAlso l.Contains(" 123456.8 "))
        Assert.True(fPaperWidth >= fColumnsWidth, fPaperWidth & " < " & fColumnsWidth)
    End Sub
End Class
