Imports System.Linq
Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' 导入 of memMemberList and pdProductList, run from the logged-on main window: 下载Excel模板 saves the
''' shipped template, the sheet is filled as a user fills it and imported; the database, the list after 刷新 and the
''' failed rows read.
''' </summary>
Public Class ImportTests
    ''' <summary>
    ''' Two new rows each (grade / category and unit by name) are stored with their keys and listed by name; a card number
    ''' or code stored already (A001, P1) and a name no item has (钻石卡, 乳品) are not imported and show among the failed rows.
    ''' </summary>
    <Fact>
    Public Sub Import_FromDownloadedTemplate_NamesStoredAsKeys_DuplicateAndUnknownNameFail()
        Dim aMembers As String() = {}, aMemberList As String() = {}, aMemberFailed As String() = {}
        Dim aProducts As String() = {}, aProductList As String() = {}, aProductFailed As String() = {}, aTexts As String() = {}
        ' The templates ship beside the program (built into the tests' folder); the program's folder is the runner's.
        Dim sTemplates As String = IO.Path.Combine(StartupDir(), "TemplateFiles")
        IO.Directory.CreateDirectory(sTemplates)
        For Each s As String In IO.Directory.GetFiles(IO.Path.Combine(BinDir(), "TemplateFiles"))
            IO.File.Copy(s, IO.Path.Combine(sTemplates, IO.Path.GetFileName(s)), True)
        Next
        Dim oError As Exception = SystemJobTests.RunJob(
            Sub(oApp, oMain)
                oApp.DB.ExecSql("insert into Sales_MemberGrade (MemberGradeID, RegisterID, GradeName, DiccountFactor, ScoreFactor) values (2, 1, '金卡', 90, 100)")
                oApp.DB.ExecSql("insert into Prod_ProductCategory (CategoryID, RegisterID, CategoryName) values (1, 1, '饮料')")
                oApp.DB.ExecSql("insert into Prod_Unit (UnitID, RegisterID, UnitName) values (1, 1, '瓶')")
                oApp.DB.ExecSql("insert into Prod_Unit (UnitID, RegisterID, UnitName) values (2, 1, '听')")
                Dim m As Sales.CMemberTbl.CMemberRecord = New Sales.CMemberTbl(oApp, False, False).NewRecord(lbeRecordState.rsAdded)
                m.CardNo = "A001" : m.MemberName = "甲" : m.MemberGradeID = 1
                m.SubmitExtend(False)
                Dim p As Products.CProductTbl.CProductRecord = New Products.CProductTbl(oApp).NewRecord(lbeRecordState.rsAdded)
                p.ProductCode = "P1" : p.ProductName = "可乐" : p.CategoryID = 1 : p.FieldValue("UnitID") = 1
                p.SubmitExtend(False)
                aMemberFailed = Import(oApp, oMain, "memMemberList", "frmMemberList", "memRefresh", {"卡号", "姓名", "会员级别"},
                                       {"A002,乙,金卡", "A003,丙,普通会员", "A001,丁,金卡", "A004,戊,钻石卡"}, aMemberList)
                aMembers = SystemJobTests.Rows(oApp, "select CardNo, MemberName, MemberGradeID from Sales_Member order by CardNo")
                aProductFailed = Import(oApp, oMain, "pdProductList", "frmProductList", "pdRefresh", {"商品代码", "商品名称", "类别", "单位"},
                                        {"P2,雪碧,饮料,瓶", "P3,芬达,饮料,听", "P1,百事,饮料,瓶", "P4,牛奶,乳品,瓶"}, aProductList)
                aProducts = SystemJobTests.Rows(oApp, "select ProductCode, ProductName, CategoryID, UnitID from Prod_Product order by ProductCode")
            End Sub, aTexts)
        IO.Directory.Delete(sTemplates, True)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal({"导入完成！", "导入完成！"}, aTexts)
        Assert.Equal({"A001,甲,1", "A002,乙,2", "A003,丙,1"}, aMembers)
        Assert.Equal({"A001,甲,普通会员", "A002,乙,金卡", "A003,丙,普通会员"}, aMemberList)
        Assert.Equal({"第6行,卡号 A001 已存在！", "第7行,会员级别 钻石卡 不存在！"}, aMemberFailed)
        Assert.Equal({"P1,可乐,1,1", "P2,雪碧,1,1", "P3,芬达,1,2"}, aProducts)
        Assert.Equal({"P1,可乐,饮料,瓶", "P2,雪碧,饮料,瓶", "P3,芬达,饮料,听"}, aProductList)
        Assert.Equal({"第6行,商品代码 P1 已存在！", "第7行,类别 乳品 不存在！"}, aProductFailed)
    End Sub

    ''' <summary>
    ''' In the list sForm of menu key sKey: 导入, 下载Excel模板 saved as a new file (the file box then names it), the sheet's
    ''' rows from the 4th filled with aRows (cells under the captions aHead), 确定; returns the failed rows shown. Then 刷新 (sRefresh): aList gets the
    ''' list's rows in the aHead columns, as painted, in code order.
    ''' </summary>
    Private Shared Function Import(ByVal oApp As TVIPCardApplication, ByVal oMain As Form, ByVal sKey As String, ByVal sForm As String, ByVal sRefresh As String,
                                   ByVal aHead As String(), ByVal aRows As String(), ByRef aList As String()) As String()
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "i29_" & Guid.NewGuid().ToString("N") & ".xls")
        Dim aFailed As String() = {}, aShown As String() = {}
        ProductGiftAndWorkerJobTests.OnWindow(sForm,
            Sub(l)
                ProductGiftAndWorkerJobTests.OnWindow("frmCommonImport",
                    Sub(d)
                        ProductGiftAndWorkerJobTests.OnWindow("DialogForm",
                            Sub(s)     ' the save dialog: the file's name, then Save
                                s.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = sFile
                                s.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
                            End Sub,
                            Sub()
                                Dim k As LinkLabel = CType(d.Controls.Find("lblDownLoad", True)(0), LinkLabel)
                                GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k, {New LinkLabelLinkClickedEventArgs(k.Links(0))})
                            End Sub)
                        Fill(sFile, aHead, aRows)
                        ProductGiftAndWorkerJobTests.OnWindow("frmCommonImportFailed",
                            Sub(e)
                                Dim g As beldeLio.NetGrid = CheckoutJobTests.Grid(e, "grd")
                                aFailed = Enumerable.Range(0, g.Rows.Count).Select(Function(i) g.CellFormatedText(i, 0)).ToArray()
                            End Sub,
                            Sub() CheckoutJobTests.Click(d, "OK_Button"))
                    End Sub,
                    Sub() MemberAndShopJobTests.ClickTool(l, "CtlToolBar1", "Import"))
                MemberAndShopJobTests.ClickTool(l, "CtlToolBar1", sRefresh)
                Dim grd As beldeLio.NetGrid = CheckoutJobTests.Grid(l, "grd")
                Dim aCols As Integer() = aHead.Select(Function(h) Enumerable.Range(0, grd.Columns.Count).First(Function(c) grd.Columns(c).Text = h)).ToArray()
                aShown = Enumerable.Range(0, grd.Rows.Count).Select(Function(r) String.Join(",", aCols.Select(Function(c) grd.CellFormatedText(r, c)))).OrderBy(Function(x) x).ToArray()
            End Sub,
            Sub() SystemJobTests.RunKey(oApp, oMain, sKey))
        IO.File.Delete(sFile)
        aList = aShown
        Return aFailed
    End Function

    ''' <summary>Fills the sheet's rows from the 4th with aRows, each cell under its caption in the header row (of the first three).</summary>
    Private Shared Sub Fill(ByVal sFile As String, ByVal aHead As String(), ByVal aRows As String())
        Dim wb As NPOI.HSSF.UserModel.HSSFWorkbook
        Using fs As New IO.FileStream(sFile, IO.FileMode.Open, IO.FileAccess.Read)
            wb = New NPOI.HSSF.UserModel.HSSFWorkbook(fs)
        End Using
        Dim sh As NPOI.SS.UserModel.ISheet = wb.GetSheetAt(0)
        Dim oHead As NPOI.SS.UserModel.IRow = Enumerable.Range(0, 3).Select(Function(i) sh.GetRow(i)).First(Function(r) r IsNot Nothing AndAlso r.Cells.Any(Function(c) c.StringCellValue = aHead(0)))
        For i As Integer = 0 To aRows.Length - 1
            Dim oRow As NPOI.SS.UserModel.IRow = sh.CreateRow(3 + i), aCells As String() = aRows(i).Split(","c)
            For j As Integer = 0 To aHead.Length - 1
                oRow.CreateCell(oHead.Cells.First(Function(c) c.StringCellValue = aHead(j)).ColumnIndex).SetCellValue(aCells(j))
            Next
        Next
        Using fs As New IO.FileStream(sFile, IO.FileMode.Create)
            wb.Write(fs)
        End Using
    End Sub
End Class
