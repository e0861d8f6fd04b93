Imports System.Linq
Imports VIPCardLibrary

''' <summary>
''' The jobs of products, gifts, employees and messages run from the logged-on main window by
''' their menu keys, with two products on the fresh database; the forms' own buttons and methods.
''' </summary>
Public Class ProductGiftAndWorkerJobTests
    ''' <summary>Logs on, adds two products (P1 10.00, P2 5.50 in category 1), runs the menu key and, once its window of type sForm shows, oAct on it; returns the exception met.</summary>
    Private Shared Function RunJob(ByVal sKey As String, ByVal sForm As String, ByVal oAct As Action(Of Form, TVIPCardApplication), Optional ByVal oBefore As Action(Of TVIPCardApplication) = Nothing) As Exception
        Return StartTests.RunMain(
            Sub(oLogin, oApp)
                oLogin.Controls.Find("txtUserKey", True)(0).Text = "admin"
                oLogin.Controls.Find("txtPassword", True)(0).Text = "admin"
                oLogin.Logon(lbDataAccessHelper.lbnUtilities.Security.lbeUserType.eFreeVisitor)
                ' the rows go in before the main window starts its background work on the same connection
                Sql(oApp, "insert into Prod_ProductCategory (CategoryID, RegisterID, CategoryName) values (1, 1, '饮料')")
                Sql(oApp, "insert into Prod_Product (ProductID, RegisterID, ShopID, ProductCode, ProductName, CategoryID, SalePrice, SafetyStockLevel) values (1, 1, 1, 'P1', '可乐', 1, 10, 5)")
                Sql(oApp, "insert into Prod_Product (ProductID, RegisterID, ShopID, ProductCode, ProductName, CategoryID, SalePrice, SafetyStockLevel) values (2, 1, 1, 'P2', '雪碧', 1, 5.5, 0)")
                If oBefore IsNot Nothing Then oBefore(oApp)
                Dim oMain As VIPCardForms.frmMainExtend = StartTests.ShowMain(oLogin, oApp)
                Try
                    OnWindow(sForm, Sub(f) oAct(f, oApp), Sub() oApp.UR.Funcs.Find(sKey).Execute(oMain, lbDataAccessHelper.lbnUserRight.lbeExecMethod.Normal))
                Finally
                    oMain.ExitApp()
                End Try
            End Sub)
    End Function

    ''' <summary>Runs oOpen (which may show the window modally) and, once a window of type sForm shows, oAct on it, then closes it.</summary>
    Friend Shared Sub OnWindow(ByVal sForm As String, ByVal oAct As Action(Of Form), ByVal oOpen As Action)
        Dim oError As Exception = Nothing, bDone As Boolean = False
        Using oTimer As New Timer With {.Interval = 300}
            AddHandler oTimer.Tick,
                Sub()
                    Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.GetType().Name = sForm AndAlso x.Visible)
                    If f Is Nothing Then Return
                    oTimer.Stop()
                    Try
                        oAct(f)
                    Catch ex As Exception
                        oError = ex
                    End Try
                    If Not f.IsDisposed AndAlso f.Visible Then f.Close()
                    bDone = True
                End Sub
            oTimer.Start()
            oOpen()
            WaitFor(Function() bDone, 30)
        End Using
        If oError IsNot Nothing Then Throw New Exception(sForm, oError)
        If Not bDone Then Throw New Exception("no " & sForm)
    End Sub

    Private Shared Sub Sql(ByVal oApp As TVIPCardApplication, ByVal s As String)
        oApp.DB.ExecSql(s)
    End Sub
    Private Shared Function Rows(ByVal oApp As TVIPCardApplication, ByVal s As String) As DataTable
        Return oApp.DB.GetDataTable(s)
    End Function

    ''' <summary>Clicks the tool bar button of the function key (the form's CtlToolBar of that name).</summary>
    Private Shared Sub ClickTool(ByVal f As Form, ByVal sToolBar As String, ByVal sKey As String)
        Dim oBar As CtlToolBar = CType(f.Controls.Find(sToolBar, True)(0), CtlToolBar)
        Dim oItem As ToolStripItem = oBar.FindToolStripItem(sKey)
        Assert.True(oItem IsNot Nothing, sToolBar & " has no " & sKey)
        oItem.PerformClick()
        Application.DoEvents()
    End Sub
    ''' <summary>Types the value into the grid's cell and leaves it, as its editor does.</summary>
    Private Shared Sub TypeCell(ByVal g As beldeLio.NetGrid, ByVal nRow As Integer, ByVal sColumn As String, ByVal sValue As String)
        Dim nCol As Integer = g.Columns(sColumn).ColumnIndex
        g.OnCellValidating(New beldeLio.lbnCommon.ValidatingCellEventArgs(g, nRow, nCol, sValue))
        g.OnCellValidated(New beldeLio.lbnCommon.CellEventArgs(g, nRow, nCol))
    End Sub
    ''' <summary>The edit form's save button (its DataAction AC).</summary>
    Friend Shared Sub Save(ByVal d As Form)
        CType(d.Controls.Find("AC", True)(0), lbDataAccessHelper.lbnDataAccess.DataAction).ExecAction(lbDataAccessHelper.lbnDataAccess.lbeButtonType.btSave)
    End Sub
    Friend Shared Function Editor(ByVal f As Form, ByVal sName As String) As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Return CType(f.Controls.Find(sName, True)(0), lbDataAccessHelper.lbnDataAccess.CtlTextEditor)
    End Function

    ''' <summary>pdSetList: a set of P1 and P2 (an unknown code refused) is saved with its products and amounts, its price their total, its shortcut the typed name's initials, and listed.</summary>
    <Fact>
    Public Sub pdSetList_SetOfTwoProductsSavedAndListed()
        Dim tSet As DataTable = Nothing, tItems As DataTable = Nothing, nListed As Integer, sShown As String = ""
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = RunJob("pdSetList", "frmProductSet",
                Sub(f, oApp)
                    Dim g As beldeLio.NetGrid = CType(f.Controls.Find("grdDetail", True)(0), beldeLio.NetGrid)
                    Editor(f, "txtProductCode").EditorValue = "S1"
                    ' A key pressed in the name, as a user types it, lets the name make the shortcut (its initials).
                    GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Editor(f, "txtProductName").Controls.OfType(Of TextBox)().First(), {New KeyPressEventArgs("双"c)})
                    Editor(f, "txtProductName").EditorValue = "双饮套餐"
                    TypeCell(g, 0, "ProductCode", "PX")
                    TypeCell(g, 0, "ProductCode", "P1")
                    TypeCell(g, 1, "ProductCode", "P2")
                    ClickTool(f, "CtlToolBar1", "Save")
                    tSet = Rows(oApp, "select ProductID, SalePrice, ShortCut from Prod_Product where ProductCode='S1'")
                    tItems = Rows(oApp, "select ProductID, Qty, SalesAmount from Prod_ProductSetProduct order by ProductID")
                    Dim gHeader As beldeLio.NetGrid = CType(f.Controls.Find("grdHeader", True)(0), beldeLio.NetGrid)
                    nListed = gHeader.Rows.Count
                    CType(f, VIPCardForms.frmProductSet).StartModify(gHeader.Rows(0))
                    sShown = g.Rows(0)("ProductName").Text & "," & g.Rows(1)("ProductName").Text & "," & g.Rows(1)("SalesAmount").Text
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
            Assert.Equal({"产品编号：PX 不存在！"}, oAnswerer.Texts)
        End Using
        Assert.Equal(1, tSet.Rows.Count)
        Assert.Equal(15.5D, CDec(tSet.Rows(0)("SalePrice")))
        Assert.Equal("SYTC", CStr(tSet.Rows(0)("ShortCut")))
        Assert.Equal({"1:1:10", "2:1:5.5"}, tItems.Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0)) & ":" & CDec(r(1)).ToString("0.##") & ":" & CDec(r(2)).ToString("0.##")).ToArray())
        Assert.Equal(1, nListed)
        Assert.Equal("可乐,雪碧,5.5", sShown)
    End Sub
    ''' <summary>Types the text into a search box and leaves it (its Validating runs).</summary>
    Private Shared Sub TypeSearch(ByVal f As Form, ByVal sName As String, ByVal sText As String)
        f.Controls.Find(sName, True)(0).Text = sText
        f.ValidateChildren()
    End Sub

    ''' <summary>wmMentionSetup: a commission rule for P1 (a rule without product refused) is saved with the product's category, listed, and gives its commission to P2 of the same category.</summary>
    <Fact>
    Public Sub wmMentionSetup_RuleSavedWithItsCategoryAndListed()
        Dim tRule As DataTable = Nothing, sListed As String = "", dMention As Double
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = RunJob("wmMentionSetup", "frmEmployeeMentionList",
                Sub(f, oApp)
                    OnWindow("frmEmployeeConsumeMention",
                        Sub(d)
                            Save(d)
                            TypeSearch(d, "txtProductCode", "P1")
                            Editor(d, "txtMemberGradeID").SetEditorSelectedIndex(0)
                            Editor(d, "txtPosiID").SetEditorSelectedIndex(0)
                            Editor(d, "txtCashMentionType").SetEditorSelectedIndex(0)
                            Editor(d, "txtCashMentionValue").EditorValue = "10"
                            Editor(d, "txtApplyToSameCategoryProduct").EditorValue = 1
                            Save(d)
                        End Sub,
                        Sub() ClickTool(f, "CtlToolBar0", "AddNew"))
                    tRule = Rows(oApp, "select ProductID, ProductCode, CategoryID, MemberGradeID, CashMentionValue, ApplyToSameCategoryProduct from HR_EmployeeConsumeMention")
                    Dim g As beldeLio.NetGrid = CType(f.Controls.Find("grd0", True)(0), beldeLio.NetGrid)
                    ' the key columns as the form paints them (its CellFormatting)
                    Dim aShown As String() = {"CategoryID", "MemberGradeID"}.Select(Function(c)
                                                                                        Dim e As New beldeLio.lbnCommon.NetGridCellFormattingArgs(g.Rows(0)(c), g.Rows(0)(c).Value)
                                                                                        g.OnCellFormatting(g, e)
                                                                                        Return CStr(e.Value)
                                                                                    End Function).ToArray()
                    sListed = g.Rows.Count & ":" & g.Rows(0)("ProductName").Text & ":" & String.Join(":", aShown)
                    ' the rule (10%, 同类产品) in a consumption of 2 × P2 (same category) sold by a worker
                    Dim oOrders As New Sales.Order.CSalesOrderHeaderTbl(oApp, Enums.lbeSalesOrderType.Consume)
                    Dim h As Sales.Order.CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = oOrders.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsAdded)
                    oOrders.CurRecord = h
                    Dim oMember As Sales.CMemberTbl.CMemberRecord = New Sales.CMemberTbl(oApp, False, False).NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsAdded)
                    oMember.MemberGradeID = 1
                    Dim oProduct As Products.CProductTbl.CProductRecord = New Products.CProductTbl(oApp).NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsModified)
                    oProduct.ProductID = 2
                    oProduct.GetDetail()
                    Dim sdr As Sales.Order.CSalesOrderDetailTbl.CSalesOrderDetailRecord = h.OrderDetailTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsAdded)
                    h.OrderDetailTbl.Rows.AddObject(sdr, -1)
                    sdr.CopyDataFromProduct(oProduct)
                    sdr.QtyOrdered = 2
                    sdr.SalesWorkerID = 1
                    Dim oLine As Formulas.COrderDetailFormulaBase = New Formulas.CSalesOrderHeaderFormula(h, oMember).Add(sdr, oProduct)
                    oLine.CalculateFts()
                    dMention = sdr.MentionMoney
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
            Assert.Equal({"产品代码：不能为空！", "是否继续新增记录吗？"}, oAnswerer.Texts)
        End Using
        Assert.Equal("1,P1,1,1,10,1", String.Join(",", tRule.Rows(0).ItemArray))
        Assert.Equal("1:可乐:饮料:普通会员", sListed)
        Assert.Equal(1.1, dMention)
    End Sub
    ''' <summary>MsgSetting: 启用短信 offers its choices; switched on and saved, SMS is on in the database and for the program.</summary>
    <Fact>
    Public Sub MsgSetting_SmsSwitchedOnFromTheWindow()
        Dim sChoices As String = "", tSetting As DataTable = Nothing, bEnabled As Boolean
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = RunJob("MsgSetting", "frmMsgSetting",
                Sub(f, oApp)
                    Dim cb As ComboBox = f.Controls.Find("txtEnabled", True)(0).Controls.OfType(Of ComboBox)().First()
                    sChoices = String.Join(",", cb.Items.Cast(Of Object)())
                    Editor(f, "txtEnabled").EditorValue = "是"
                    CType(f.Controls.Find("TabControl1", True)(0), TabControl).SelectedIndex = 1
                    CType(f.Controls.Find("btnSave", True)(0), Button).PerformClick()
                    tSetting = Rows(oApp, "select Enabled from Sys_MsgSetting where RegisterID=1")
                    bEnabled = oApp.ObjectManager.MsgSettingRecord.Enabled
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
            Assert.Equal({"保存成功"}, oAnswerer.Texts)
        End Using
        Assert.Equal("否,是", sChoices)
        Assert.Equal(1, CInt(tSetting.Rows(0)(0)))
        Assert.True(bEnabled)
    End Sub
    ''' <summary>txProductWarning: the reminder opens on the stock tab listing P1 (2 in stock, level 5), not P2 (level 0).</summary>
    <Fact>
    Public Sub txProductWarning_ProductBelowItsLevelListed()
        Dim sListed As String = ""
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = RunJob("txProductWarning", "frmWarning",
                Sub(f, oApp)
                    Dim g As beldeLio.NetGrid = CType(f.Controls.Find("grd1", True)(0), beldeLio.NetGrid)
                    sListed = CType(f.Controls.Find("TabControl1", True)(0), TabControl).SelectedIndex & ":" & g.Rows.Count
                    If g.Rows.Count > 0 Then sListed &= ":" & g.Rows(0)("ProductCode").Text & ":" & g.Rows(0)("Quantity").Text
                End Sub,
                Sub(oApp)
                    Sql(oApp, "insert into Prod_ProductInventory (ProductID, ShopID, RegisterID, Quantity) values (1, 1, 1, 2)")
                    Sql(oApp, "insert into Prod_ProductInventory (ProductID, ShopID, RegisterID, Quantity) values (2, 1, 1, 1)")
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
            Assert.Empty(oAnswerer.Texts)
        End Using
        Assert.Equal("1:1:P1:2", sListed)
    End Sub
    ''' <summary>pdProductList: the list shows the two products when it opens; P1 is edited (an empty name refused) and saved.</summary>
    <Fact>
    Public Sub pdProductList_ListedOnOpen_ProductEditedAndSaved()
        Dim nListed As Integer, tProduct As DataTable = Nothing
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = RunJob("pdProductList", "frmProductList",
                Sub(f, oApp)
                    Dim g As beldeLio.NetGrid = CType(f.Controls.Find("grd", True)(0), beldeLio.NetGrid)
                    nListed = g.Rows.Count
                    g.CurrentRowIndex = g.Find("ProductCode", "P1")
                    OnWindow("frmProduct",
                        Sub(d)
                            Editor(d, "txtProductName").EditorValue = ""
                            Save(d)
                            Editor(d, "txtProductName").EditorValue = "可口可乐"
                            Editor(d, "txtSalePrice").EditorValue = "12"
                            Save(d)
                        End Sub,
                        Sub() ClickTool(f, "CtlToolBar1", "pdModify"))
                    tProduct = Rows(oApp, "select ProductName, SalePrice, CategoryID from Prod_Product where ProductID=1")
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
            Assert.Equal({"产品名称不能为空！", "商品修改成功!"}, oAnswerer.Texts.Take(2))
        End Using
        Assert.Equal(2, nListed)
        Assert.Equal("可口可乐,12,1", String.Join(",", tProduct.Rows(0).ItemArray))
    End Sub
    ''' <summary>pdProductParamList: a discount/score setting of P1 (one without member grade refused) is saved and listed.</summary>
    <Fact>
    Public Sub pdProductParamList_SettingSavedAndListed()
        Dim tParam As DataTable = Nothing, nListed As Integer
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = RunJob("pdProductParamList", "frmProductParamList",
                Sub(f, oApp)
                    OnWindow("frmProductParam",
                        Sub(d)
                            TypeSearch(d, "txtProductCode", "P1")
                            Editor(d, "txtDiscountFactor").EditorValue = "90"
                            Editor(d, "txtScoreFactorExtend").EditorValue = "2"
                            Save(d)
                            CType(d.Controls.Find("txtMemberGradeIDList", True)(0), lbDataAccessHelper.lbnDataAccess.CtlMultiSelectList).EditorValue = "1"
                            Save(d)
                        End Sub,
                        Sub() ClickTool(f, "CtlToolBar1", "AddNew"))
                    tParam = Rows(oApp, "select ProductID, DiscountFactor, ScoreFactor, MemberGradeIDList from Prod_ProductParam")
                    nListed = CType(f.Controls.Find("grd", True)(0), beldeLio.NetGrid).Rows.Count
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
            Assert.Equal({"至少选择一种会员级别！", "是否继续新增记录吗？"}, oAnswerer.Texts)
        End Using
        Assert.Equal("1,90,2,1", String.Join(",", tParam.Rows(0).ItemArray))
        Assert.Equal(1, nListed)
    End Sub

    ''' <summary>Answers each message box as a user would: Yes to a delete question (by its button), OK or No to the others; keeps the texts.</summary>
    Private Class YesToDelete
        Implements IDisposable
        Public ReadOnly Texts As New List(Of String)
        Private WithEvents m_Timer As New Timer With {.Interval = 200}
        Public Sub New()
            m_Timer.Start()
        End Sub
        Private Sub m_Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_Timer.Tick
            Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.GetType().Name = "MessageBoxForm" AndAlso x.Visible)
            If f Is Nothing Then Return
            Dim s As String = CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
            Texts.Add(s)
            Dim oYes As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Contains("Yes"))
            If s.StartsWith("你确定要删除") AndAlso oYes IsNot Nothing Then oYes.PerformClick() Else f.DialogResult = DialogResult.OK
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            m_Timer.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' A list job of frmTableList: from its tool bar adds two rows (oFill(edit form, n) fills row n =
    ''' 1, 2; a first save of row 1 may be refused by the form), changes the first (n = 3) and deletes
    ''' the second (rows nFirst, nFirst + 1 of the list); returns sSql's rows joined by "|" and the messages; sListed: the rows listed (sSql's first column).
    ''' </summary>
    Private Shared Function ListJob(ByVal sKey As String, ByVal sList As String, ByVal sEdit As String, ByVal sSql As String, ByVal oFill As Action(Of Form, Integer), ByRef sListed As String, Optional ByVal sSetup As String = "", Optional ByVal nFirst As Integer = 0) As String()
        Dim sRows As String = "", sShown As String = ""
        Using oAnswerer As New YesToDelete
            Dim oError As Exception = RunJob(sKey, sList,
                Sub(f, oApp)
                    Dim g As beldeLio.NetGrid = CType(f.Controls.Find("grd", True)(0), beldeLio.NetGrid)
                    For n As Integer = 1 To 3
                        Dim k As Integer = n
                        If n = 3 Then g.CurrentCell = g.Cells(nFirst, 0)
                        OnWindow(sEdit,
                            Sub(d)
                                oFill(d, k)
                                Save(d)
                            End Sub,
                            Sub() ClickTool(f, "CtlToolBar1", If(k = 3, "Modify", "AddNew")))
                    Next
                    g.CurrentCell = g.Cells(nFirst + 1, 0)
                    ClickTool(f, "CtlToolBar1", "Delete")
                    Dim t As DataTable = Rows(oApp, sSql)
                    sRows = String.Join("|", t.Rows.Cast(Of DataRow)().Select(Function(r) String.Join(",", r.ItemArray)))
                    sShown = g.Rows.Count & ":" & String.Join(",", Enumerable.Range(0, g.Rows.Count).Select(Function(i) g.Rows(i)(t.Columns(0).ColumnName).Text))
                End Sub,
                Sub(oApp)
                    If sSetup <> "" Then Sql(oApp, sSetup)
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
            sListed = sShown
            Return {sRows, String.Join("|", oAnswerer.Texts)}
        End Using
    End Function

    ''' <summary>GiftCategoryList: two categories added, the first renamed, the second deleted, from the tool bar.</summary>
    <Fact>
    Public Sub GiftCategoryList_AddEditDeleteFromTheToolBar()
        Dim sListed As String = ""
        Dim s As String() = ListJob("GiftCategoryList", "frmGiftCategoryList", "frmGiftCategory", "select CategoryName, DeleteFlag from Prod_GiftCategory order by GiftCategoryID",
            Sub(d, n)
                Editor(d, "txtCategoryName").EditorValue = If(n = 3, "日用品", "食品" & n)
            End Sub, sListed)
        Assert.Equal("日用品,0|食品2,1", s(0))
        Assert.Equal("礼品类别修改成功!|你确定要删除此礼品类别吗？", s(1))
        Assert.Equal("1:日用品", sListed)
    End Sub

    ''' <summary>GiftList: two gifts added, the first changed, the second deleted, from the tool bar.</summary>
    <Fact>
    Public Sub GiftList_AddEditDeleteFromTheToolBar()
        Dim sListed As String = ""
        Dim s As String() = ListJob("GiftList", "frmGiftList", "frmGift", "select GiftName, ShopID, GiftCategoryID, NeedScoreQty, DeleteFlag from Prod_Gift order by GiftID",
            Sub(d, n)
                Editor(d, "txtGiftName").EditorValue = If(n = 3, "保温杯", "雨伞" & n)
                Editor(d, "txtGiftCategoryID").SetEditorSelectedIndex(0)
                Editor(d, "txtNeedScoreQty").EditorValue = CStr(n * 100)
            End Sub, sListed, "insert into Prod_GiftCategory (GiftCategoryID, RegisterID, CategoryName) values (1, 1, '日用品')")
        Assert.Equal("保温杯,1,1,300,0|雨伞2,1,1,200,1", s(0))
        Assert.Equal("是否继续新增记录吗？|是否继续新增记录吗？|礼品信息修改成功!|你确定要删除此礼品吗？", s(1))
        Assert.Equal("1:保温杯", sListed)
    End Sub
    ''' <summary>wmWorkerList: two workers added, the first renamed, the second deleted, from the tool bar.</summary>
    <Fact>
    Public Sub wmWorkerList_AddEditDeleteFromTheToolBar()
        Dim sListed As String = ""
        Dim s As String() = ListJob("wmWorkerList", "frmWorkerList", "frmWorker", "select WorkerName, WorkerNo, ShopID, PosiID, DeleteFlag from HR_Worker order by WorkerID",
            Sub(d, n)
                If n < 3 Then Editor(d, "txtWorkerNo").EditorValue = "W" & n
                Editor(d, "txtWorkerName").EditorValue = If(n = 3, "张三丰", "张" & n)
                Editor(d, "txtShopID").SetEditorSelectedIndex(0)
                Editor(d, "txtPosiID").SetEditorSelectedIndex(1)
            End Sub, sListed)
        Assert.Equal("张三丰,W1,1,2,0|张2,W2,1,2,1", s(0))
        Assert.Equal("职员修改成功!|你确定要删除此职员吗？", s(1))
        Assert.Equal("1:张三丰", sListed)
    End Sub

    ''' <summary>wmWKType (and wkWkType, the same list): two positions added, the first renamed, the second deleted, from the tool bar.</summary>
    <Fact>
    Public Sub wmWKType_AddEditDeleteFromTheToolBar()
        Dim sListed As String = ""
        Dim s As String() = ListJob("wkWkType", "frmWKTypeList", "frmTableEdit", "select PosiName, DeleteFlag from HR_WKType where PosiID>3 order by PosiID",
            Sub(d, n)
                Editor(d, "txtPosiName").EditorValue = If(n = 3, "技师", "学徒" & n)
            End Sub, sListed, nFirst:=3)
        Assert.Equal("技师,0|学徒2,1", s(0))
        Assert.Equal("职位修改成功!|你确定要删除此职位吗？", s(1))
        Assert.Equal("4:店长,收银员,服务员,技师", sListed)
    End Sub
End Class
