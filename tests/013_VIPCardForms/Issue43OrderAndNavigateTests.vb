Imports System.Linq
Imports beldeLio

''' <summary>
''' Issue 43 (group G5): order and navigation faults, run from the logged-on main window on the reports' data
''' (Issue15ReportTests.MakeData).
''' </summary>
Public Class Issue43OrderAndNavigateTests
    ''' <summary>frmMemberReport 过期会员 (a grid with no OrderID column): Enter on its row opens nothing and throws nothing.</summary>
    <Fact>
    Public Sub MemberReport_EnterOnAMemberRow_DoesNotThrow()
        Assert.Empty(Issue15ReportTests.RunReport(Of VIPCardForms.frmMemberReport)("rptMemberReport",
            Sub(f)
                Issue15ReportTests.Ctl(Of TabControl)(f, "TabControl1").SelectedIndex = 4
                Application.DoEvents()
                Issue15ReportTests.Ctl(Of lbDataAccessHelper.lbnDataAccess.CtlTextEditor)(f, "txtShopID4").EditorValue = ""
                Issue15ReportTests.Click(f, "CtlPrintButtons4", "查询")
                Dim g As NetGrid = Issue15ReportTests.Ctl(Of NetGrid)(f, "grd4")
                Assert.Equal(1, g.Rows.Count)
                g.OnCellPreviewKeyDown(New lbnCommon.PositionPreviewKeyDownArgs(Keys.Enter, 0, 0))
                Application.DoEvents()
                Assert.Empty(Application.OpenForms.OfType(Of VIPCardForms.frmSalesOrderDetail)())
            End Sub))
    End Sub
End Class
