Imports beldeLio
Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' A 多人提成 line's 提成 is the sum of its steps, in both member checkouts (opMemberConsume opens
''' frmMemberConsume, or frmMemberConsumeEx when XF_CheckOutFormOption is 两路服务员账目明细).
''' </summary>
Public Class SplitMentionTests
    ''' <summary>
    ''' P01 at 30 with the steps 洗 10 % and 剪 5 %, P02 without steps; an unknown code refused; P01's "..." splits
    ''' 洗 → 小王 and 剪 → 小李, 确定: the line shows 提成 4.50 (3.00 + 1.50) and is booked with it.
    ''' </summary>
    <Theory>
    <InlineData(0)>  ' frmMemberConsume
    <InlineData(3)>  ' 两路服务员账目明细: frmMemberConsumeEx
    Public Sub MemberConsume_SplitLineCarriesTheSumOfItsSteps(ByVal nCheckOutFormOption As Integer)
        Dim sShown As String = "", sBooked As String = ""
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = StartTests.RunMain(
                Sub(oLogin, oApp)
                    Dim oMain As VIPCardForms.frmMainExtend = CheckoutWorkerTests.LogOnWithMultiMention(oLogin, oApp)
                    Try
                        CheckoutWorkerTests.MakeData(oApp)
                        oApp.DB.ExecSql("update Prod_Product set SalePrice=30 where ProductCode='P01'")
                        oApp.DB.ExecSql("insert into Prod_ProductMention (MentionID, ProductID, LineNumber, MentionName, MentionType, MentionValue) select 1, ProductID, 1, '洗', 0, 10 from Prod_Product where ProductCode='P01'")
                        oApp.DB.ExecSql("insert into Prod_ProductMention (MentionID, ProductID, LineNumber, MentionName, MentionType, MentionValue) select 2, ProductID, 2, '剪', 0, 5 from Prod_Product where ProductCode='P01'")
                        oApp.DB.ExecSql("update Sys_CoreParameter set ParamValue='" & nCheckOutFormOption & "' where ParamName='XF_CheckOutFormOption'")
                        oApp.CoreParameter.Refresh()
                        Dim oJob As Action(Of Form) =
                            Sub(f)
                                Dim g As NetGrid = CheckoutWorkerTests.TypeLines(f, "NONE", "P01", "P02")
                                CheckoutJobTests.WhenShown(Of VIPCardForms.frmWorkerMentionDetail)(
                                    Sub(m)
                                        Dim gm As NetGrid = CheckoutJobTests.Grid(m, "grd")
                                        CheckoutWorkerTests.ClickCell(gm, 0, "GetSalesWorkerID") : CheckoutWorkerTests.ChooseWorker("小王")
                                        CheckoutWorkerTests.ClickCell(gm, 1, "GetSalesWorkerID") : CheckoutWorkerTests.ChooseWorker("小李")
                                        CheckoutJobTests.Click(m, "btnOK")
                                    End Sub)
                                CheckoutWorkerTests.ClickCell(g, 0, "FindWorkerBtn")
                                sShown = g.CellFormatedText(0, g.Columns.IndexOf("MentionMoney"))
                                CheckoutJobTests.WhenShown(Of VIPCardForms.frmTermsPayment)(Sub(d) CType(d.AcceptButton, Button).PerformClick())
                                CheckoutJobTests.Click(f, "btnCheckOut")
                                sBooked = CheckoutWorkerTests.Booked(oApp)
                                f.Close()
                            End Sub
                        If nCheckOutFormOption = 0 Then
                            CheckoutJobTests.WhenShown(Of VIPCardForms.frmMemberConsume)(oJob)
                        Else
                            CheckoutJobTests.WhenShown(Of VIPCardForms.frmMemberConsumeEx)(oJob)
                        End If
                        SystemJobTests.RunKey(oApp, oMain, "opMemberConsume")
                    Finally
                        oMain.ExitApp()
                    End Try
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", oAnswerer.Texts))
            Assert.Equal({"产品代码不存在!"}, oAnswerer.Texts)
        End Using
        Assert.Equal("4.5", sShown)                              ' 10 % and 5 % of 30
        Assert.Equal("P01,-999,4.50;P02,0,0.00", sBooked)
    End Sub

    ''' <summary>
    ''' pdProductList, P01's pdModify, tab 多步提成设置: 洗 with 固定金额 2 and 剪 with 按比例(%) 5, each kind picked where the
    ''' 提成方式 box is painted, 添加, saved: the steps are stored with their kinds (1 and 0) and the steps' grid names them.
    ''' </summary>
    <Fact>
    Public Sub ProductWindow_StepKindPickedInTheComboIsSavedAndNamed()
        Dim aRows As String() = {}, aPainted As String() = {}
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = StartTests.RunMain(
                Sub(oLogin, oApp)
                    Dim oMain As VIPCardForms.frmMainExtend = CheckoutWorkerTests.LogOnWithMultiMention(oLogin, oApp)
                    Try
                        CheckoutJobTests.NewProduct(oApp, "P01", 30)
                        ProductGiftAndWorkerJobTests.OnWindow("frmProductList",
                            Sub(f)
                                Dim g As NetGrid = CheckoutJobTests.Grid(f, "grd")
                                g.CurrentRowIndex = g.Find("ProductCode", "P01")
                                ProductGiftAndWorkerJobTests.OnWindow("frmProduct",
                                    Sub(d)
                                        Dim tc As TabControl = CType(d.Controls.Find("TabControl1", True)(0), TabControl)
                                        tc.SelectedTab = tc.TabPages("tabPageMultiMention")
                                        Dim ed As CtlTextEditor = SystemJobTests.Editor(d, "txtMentionType")
                                        Dim cb As ComboBox = CType(ed.GetChildAtPoint(New Point(ed.Width - 5, ed.Height \ 2), GetChildAtPointSkip.Invisible), ComboBox)
                                        For Each a As String() In {New String() {"洗", "固定金额", "2"}, New String() {"剪", "按比例(%)", "5"}}
                                            SystemJobTests.Editor(d, "txtMentionName").EditorValue = a(0)
                                            cb.SelectedIndex = cb.FindStringExact(a(1))
                                            SystemJobTests.Editor(d, "txtMentionValue").EditorValue = a(2)
                                            CheckoutJobTests.Click(d, "btnAddProductMention")
                                        Next
                                        ProductGiftAndWorkerJobTests.Save(d)
                                        Dim gm As NetGrid = CheckoutJobTests.Grid(d, "grdProductMention")
                                        aPainted = Enumerable.Range(0, gm.Rows.Count).Select(Function(i) gm.CellFormatedText(i, gm.Columns.IndexOf("MentionType"))).ToArray()
                                    End Sub,
                                    Sub() MemberAndShopJobTests.ClickTool(f, "CtlToolBar1", "pdModify"))
                            End Sub,
                            Sub() SystemJobTests.RunKey(oApp, oMain, "pdProductList"))
                        aRows = SystemJobTests.Rows(oApp, "select MentionName, MentionType, MentionValue from Prod_ProductMention where DeleteFlag=0 order by LineNumber")
                    Finally
                        oMain.ExitApp()
                    End Try
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()) & String.Join("|", oAnswerer.Texts))
            Assert.Equal({"商品修改成功!"}, oAnswerer.Texts)
        End Using
        Assert.Equal({"洗,1,2", "剪,0,5"}, aRows)
        Assert.Equal({"固定金额", "按比例(%)"}, aPainted)
    End Sub
End Class
