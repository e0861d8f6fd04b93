Imports System.Linq
Imports beldeLio
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' Coded columns of the reports: run from the logged-on main window on the reports' data (ReportJobTests:
''' shops 总店 / 分店, members 甲 C001 / 乙 C002 / 丙 C003, orders, points, two purchase orders); the cells read as
''' the grid paints them, the Excel file and the print preview as written.
''' </summary>
Public Class ReportCodedColumnTests
    ''' <summary>The column's cells as the grid paints them.</summary>
    Private Shared Function Col(ByVal f As Form, ByVal sGrid As String, ByVal sColumn As String) As String()
        Dim g As NetGrid = ReportJobTests.Ctl(Of NetGrid)(f, sGrid)
        Return Enumerable.Range(0, g.Rows.Count).Select(Function(i) g.CellFormatedText(i, g.Columns.IndexOf(sColumn))).ToArray()
    End Function
    ''' <summary>Runs oClick and, once the window of type sFormType shows, hands it to oOnShown and closes it.</summary>
    Private Shared Sub WhenShown(ByVal sFormType As String, ByVal oOnShown As Action(Of Form), ByVal oClick As Action)
        Dim bDone As Boolean = False
        Using oTimer As New Timer With {.Interval = 300}
            AddHandler oTimer.Tick, Sub()
                                        Dim p As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso x.GetType().Name.Contains(sFormType))
                                        If p Is Nothing Then Return
                                        oTimer.Stop()
                                        Try
                                            oOnShown(p)
                                        Finally
                                            bDone = True
                                        End Try
                                    End Sub
            oTimer.Start()
            oClick()
        End Using
        Assert.True(bDone, sFormType & " not shown")
    End Sub

    ''' <summary>
    ''' frmMemberReport's 积分变动统计: its handler finds no list (the form's order table has none), the grid shows
    ''' the shops, members and reasons by name; a card that no member holds lists nothing.
    ''' </summary>
    <Fact>
    Public Sub ReportTab_ShopsAndMembersByName_WhereTheFormsHandlerFindsNoList()
        Assert.Empty(ReportJobTests.RunReport(Of VIPCardForms.frmMemberReport)("rptMemberReport",
            Sub(f)
                ReportJobTests.Ctl(Of TabControl)(f, "TabControl1").SelectedIndex = 5
                Application.DoEvents()
                ReportJobTests.Ctl(Of CtlTextEditor)(f, "txtShopID5").EditorValue = ""
                ReportJobTests.Ctl(Of CtlTextEditor)(f, "txtCardNo5").EditorValue = "C009"
                ReportJobTests.Click(f, "CtlPrintButtons5", "查询")
                Assert.Empty(Col(f, "grd5", "ShopID"))
                ReportJobTests.Ctl(Of CtlTextEditor)(f, "txtCardNo5").EditorValue = ""
                ' ReasonID holds an order type (an order's change) or a member operation's reason.
                VIPCardForms.g_App.DB.ExecSql("update Sales_MemberStoredValHistory set ReasonID = case when ShopID = 2 then " & CInt(VIPCardLibrary.Enums.lbeStoredValReasonID.MemberOp_AddScore) & " else " & CInt(VIPCardLibrary.Enums.lbeSalesOrderType.Consume) & " end")
                ReportJobTests.Click(f, "CtlPrintButtons5", "查询")
                Assert.Equal({"总店", "分店", "总店"}, Col(f, "grd5", "ShopID"))
                Assert.Equal({"甲(C001)", "乙(C002)", "甲(C001)"}, Col(f, "grd5", "MemberID"))
                Assert.Equal({"消费", "赠送积分", "消费"}, Col(f, "grd5", "ReasonID"))
            End Sub))
    End Sub

    ''' <summary>frmMemberTeamReport has no CellFormatting handler: grade, shop and sex show by name.</summary>
    <Fact>
    Public Sub ListWithoutHandler_GradeShopAndSexByName()
        Assert.Empty(ReportJobTests.RunReport(Of VIPCardForms.frmMemberTeamReport)("rptMemberTeamReport",
            Sub(f)
                Assert.Equal({"C001", "C002", "C003"}, Col(f, "grdMemberTeam", "CardNo"))
                Assert.Equal({"普通会员", "普通会员", "普通会员"}, Col(f, "grdMemberTeam", "MemberGradeID"))
                Assert.Equal({"总店", "分店", "分店"}, Col(f, "grdMemberTeam", "ShopID"))
                Assert.Equal({"男", "男", "男"}, Col(f, "grdMemberTeam", "Sex"))
            End Sub))
    End Sub

    ''' <summary>frmMemberRejectReport 导出Excel: the file holds the return's type, shop and user by name, as the grid shows them.</summary>
    <Fact>
    Public Sub ExcelExport_HoldsTheNamesTheGridShows()
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "i19_" & Guid.NewGuid().ToString("N") & ".xls")
        Dim aTexts As List(Of String) = ReportJobTests.RunReport(Of VIPCardForms.frmMemberRejectReport)("rptMemberRejected",
            Sub(f)
                ReportJobTests.Ctl(Of CtlTextEditor)(f, "txtShopID").EditorValue = ""
                ReportJobTests.Click(f, "CtlPrintButtons0", "查询")
                WhenShown("DialogForm", Sub(d)     ' the save dialog: the file's name, then Save
                                            d.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = sFile
                                            d.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
                                        End Sub,
                          Sub() ReportJobTests.Click(f, "CtlPrintButtons0", "导出Excel"))
            End Sub)
        Dim oHead, oRow As NPOI.SS.UserModel.IRow
        Using fs As New IO.FileStream(sFile, IO.FileMode.Open, IO.FileAccess.Read)
            Dim sh As NPOI.SS.UserModel.ISheet = New NPOI.HSSF.UserModel.HSSFWorkbook(fs).GetSheetAt(0)
            oHead = sh.GetRow(0) : oRow = sh.GetRow(1)
            Assert.Null(sh.GetRow(2))
        End Using
        IO.File.Delete(sFile)
        Dim aHead As List(Of String) = oHead.Cells.Select(Function(c) c.StringCellValue).ToList()
        Assert.Equal("退货", oRow.GetCell(aHead.IndexOf("单据类型")).StringCellValue)
        Assert.Equal("分店", oRow.GetCell(aHead.IndexOf("店铺")).StringCellValue)
        Assert.Equal("C002", oRow.GetCell(aHead.IndexOf("卡号")).StringCellValue)
        Assert.Equal({"文件已保存：" & sFile}, aTexts)
    End Sub

    ''' <summary>frmPurchReport 打印: the current tab's rows (进货流水) in the print preview, type and shop by name.</summary>
    <Fact>
    Public Sub Print_ShowsTheTabsRowsWithNames()
        Dim aLines As String() = Nothing
        Assert.Empty(ReportJobTests.RunReport(Of VIPCardForms.frmPurchReport)("rptPurchReport",
            Sub(f)
                ReportJobTests.Ctl(Of TabControl)(f, "TabControl1").SelectedIndex = 1
                Application.DoEvents()
                ReportJobTests.Ctl(Of CtlTextEditor)(f, "txtShopID1").EditorValue = ""
                ReportJobTests.Click(f, "CtlPrintButtons1", "查询")
                WhenShown("frmCommonPrint", Sub(p)
                                                Dim sTxt As String = IO.Path.GetTempFileName()
                                                CType(p, VIPCardForms.frmCommonPrint).vp.ExportTo(NetPreview.lbeFileType.ftTextFile, sTxt, False)
                                                aLines = IO.File.ReadAllLines(sTxt).Where(Function(l) l.Contains("采购单") OrElse l.Contains("进货流水")).ToArray()
                                                IO.File.Delete(sTxt)
                                                p.Close()
                                            End Sub,
                          Sub() ReportJobTests.Click(f, "CtlPrintButtons1", "打印"))
            End Sub))
        Assert.Contains("进货流水", aLines(0))
        Assert.Equal(2, aLines.Length - 1)
        Assert.All(aLines.Skip(1), Sub(l) Assert.Contains("总店", l))
    End Sub
End Class
