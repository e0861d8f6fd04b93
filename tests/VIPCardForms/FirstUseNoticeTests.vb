Imports System.Linq
Imports lbDrawEngine
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.dorteVel.Shapes

''' <summary>
''' The first-use notice, run from the logged-on main window as the menu runs it
''' (SystemJobTests.RunJob / RunKey).
''' </summary>
Public Class FirstUseNoticeTests
    ''' <summary>
    ''' 首次使用向导 with a second step (no page drawn yet): both steps are drawn as buttons in the list
    ''' on the left, and a click on a button opens that step's page.
    ''' </summary>
    <Fact>
    Public Sub FirstNavNotice_StepsDrawnAsButtonsAndAClickOpensTheirPage()
        Dim aInk As Integer() = {}, sPages As String = ""
        Dim oError As Exception = SystemJobTests.RunJob(
            Sub(oApp, oMain)
                oApp.DB.ExecSql("insert into Sys_FirstNavNotice (NavigateID, RegisterID, NavigateName, RelatedFuncID, GroupIDList) values (2, 1, '第二步', 101, '1')")
                Application.OpenForms.OfType(Of VIPCardForms.frmFirstNavNotice)().First().Close()
                SystemJobTests.RunKey(oApp, oMain, "urFirstNavNotice")
                Dim oNotice As VIPCardForms.frmFirstNavNotice = Application.OpenForms.OfType(Of VIPCardForms.frmFirstNavNotice)().Last()
                Dim oList As NetPageCtl = CType(oNotice.Controls.Find("UmlAllNavigates", True)(0), NetPageCtl)
                Dim oStep As NetPageCtl = CType(oNotice.Controls.Find("UmlEditor", True)(0), NetPageCtl)
                Dim aButtons As RptShapeBase() = Enumerable.Range(0, oList.ActivePage.ShapeList.Count).Select(Function(i) oList.ActivePage.ShapeList(i)).ToArray()
                ' The caption's ink in the middle of each button as the list draws it.
                Using bmp As New Bitmap(oList.Width, oList.Height)
                    oList.DrawToBitmap(bmp, New Rectangle(0, 0, oList.Width, oList.Height))
                    aInk = aButtons.Select(
                        Function(b)
                            Dim rc As Rectangle = CType(oList, IRoot).RectToScreen(b.GetClientRect())
                            Return Enumerable.Range(rc.Left + rc.Width \ 4, rc.Width \ 2).Sum(
                                Function(x) Enumerable.Range(rc.Top, rc.Height).Count(Function(y) bmp.GetPixel(x, y).ToArgb() <> Color.White.ToArgb()))
                        End Function).ToArray()
                End Using
                For Each b As RptShapeBase In aButtons.Reverse()
                    Dim rc As Rectangle = CType(oList, IRoot).RectToScreen(b.GetClientRect())
                    Dim e As New MouseEventArgs(MouseButtons.Left, 1, rc.X + rc.Width \ 2, rc.Y + rc.Height \ 2, 0)
                    For Each s As String In {"OnMouseMove", "OnMouseDown", "OnMouseUp"}
                        GetType(Control).GetMethod(s, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(oList, {e})
                    Next
                    Application.DoEvents()
                    sPages &= b.Text & ":" & String.Join("|", Enumerable.Range(0, oStep.ActivePage.ShapeList.Count).Select(Function(i) oStep.ActivePage.ShapeList(i).Text)) & ";"
                Next
                oNotice.Close()
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal(2, aInk.Length)
        Assert.True(aInk.All(Function(n) n > 20), String.Join(",", aInk))
        Assert.Equal("第二步:;第一步:第一步：登记第一位会员，点下面的按钮打开会员登记。|会员登记;", sPages)
    End Sub
End Class
