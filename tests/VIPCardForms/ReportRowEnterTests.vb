Imports System.Linq
Imports beldeLio

''' <summary>
''' Navigation from a report's rows, run from the logged-on main window on the reports' data
''' (ReportJobTests.MakeData).
''' </summary>
Public Class ReportRowEnterTests
    ''' <summary>frmMemberReport 过期会员 (a grid with no OrderID column): Enter on its row opens nothing and throws nothing.</summary>
    <Fact>
    Public Sub MemberReport_EnterOnAMemberRow_DoesNotThrow()
        Assert.Empty(ReportJobTests.RunReport(Of VIPCardForms.frmMemberReport)("rptMemberReport",
            Sub(f)
                ReportJobTests.Ctl(Of TabControl)(f, "TabControl1").SelectedIndex = 4
                Application.DoEvents()
                ReportJobTests.Ctl(Of lbDataAccessHelper.lbnDataAccess.CtlTextEditor)(f, "txtShopID4").EditorValue = ""
                ReportJobTests.Click(f, "CtlPrintButtons4", "查询")
                Dim g As NetGrid = ReportJobTests.Ctl(Of NetGrid)(f, "grd4")
                Assert.Equal(1, g.Rows.Count)
                g.OnCellPreviewKeyDown(New lbnCommon.PositionPreviewKeyDownArgs(Keys.Enter, 0, 0))
                Application.DoEvents()
                Assert.Empty(Application.OpenForms.OfType(Of VIPCardForms.frmSalesOrderDetail)())
            End Sub))
    End Sub
End Class
