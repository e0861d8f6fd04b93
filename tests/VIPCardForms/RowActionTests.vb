Imports System.Data
Imports System.Linq
Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnUtilities.Security
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' The lists' row actions on ticked rows (or the current row), the product tree's
''' products under their categories, and clearing a date range with its last day; each job run from its menu
''' key in the logged-on main window.
''' </summary>
Public Class RowActionTests
    ''' <summary>memMemberList: A001 and A002 ticked and 停用; 赠送积分 (an empty amount refused) to the ticked A002; with nothing ticked, 启用 the current A001.</summary>
    <Fact>
    Public Sub MemberList_TickedRowsDisabled_ScoreGivenToTicked_CurrentRowEnabled()
        Dim aState As String() = Nothing, aScore As String() = Nothing
        Dim aTexts As List(Of String) = RunJob("memMemberList", "frmMemberList",
            Sub(oApp)
                For Each sCard As String In {"A001", "A002"}
                    Dim r As Sales.CMemberTbl.CMemberRecord = New Sales.CMemberTbl(oApp, False, False).NewRecord(lbeRecordState.rsAdded)
                    r.CardNo = sCard
                    r.MemberName = "M" & sCard
                    r.MemberGradeID = 1
                    r.SubmitExtend(False)
                    r.MemberDataRecord.SaveZeroData()
                Next
            End Sub,
            Sub(f, g, oApp)
                Tick(g, RowOf(g, "CardNo", "A001"))
                Tick(g, RowOf(g, "CardNo", "A002"))
                SystemJobTests.ClickTool(f, "Disabled")
                Tick(g, RowOf(g, "CardNo", "A001"))
                WhenShown(Of VIPCardForms.NSales.NMember.frmMemberBatchOpParam)(
                    Sub(d)
                        Click(d, "OK_Button")
                        CType(d.Controls.Find("txtSendValue", True)(0), CtlTextEditor).EditorValue = "10"
                        Click(d, "OK_Button")
                    End Sub)
                WhenShown(Of VIPCardForms.NSales.NMember.frmMemberBatchOperation)(
                    Sub(d)
                        Click(d, "OK_Button")
                        d.Close()
                    End Sub)
                SystemJobTests.ClickTool(f, "memSendScore")
                Tick(g, RowOf(g, "CardNo", "A002"))
                g.CurrentCell = g.Cells(RowOf(g, "CardNo", "A001"), 1)
                SystemJobTests.ClickTool(f, "Enabled")
                aState = Rows(oApp, "select m.CardNo, m.State, d.StoredScoreQty from Sales_Member m join Sales_MemberData d on d.MemberID = m.MemberID order by m.CardNo")
            End Sub)
        Assert.Equal({"赠送积分 不能为空！", "完成：成功 1 / 1"}, aTexts)
        Assert.Equal({"A001,0,0", "A002,2,10"}, aState)
    End Sub

    ''' <summary>memMemberList: A001 and A002 ticked and 锁定 (State 1); A002 unticked, 启用 the ticked A001 (State 0).</summary>
    <Fact>
    Public Sub MemberList_TickedRowsLocked_LockedRowEnabled()
        Dim aLocked As String() = Nothing, aState As String() = Nothing
        Dim aTexts As List(Of String) = RunJob("memMemberList", "frmMemberList",
            Sub(oApp)
                For Each sCard As String In {"A001", "A002"}
                    Dim r As Sales.CMemberTbl.CMemberRecord = New Sales.CMemberTbl(oApp, False, False).NewRecord(lbeRecordState.rsAdded)
                    r.CardNo = sCard
                    r.MemberName = "M" & sCard
                    r.MemberGradeID = 1
                    r.SubmitExtend(False)
                Next
            End Sub,
            Sub(f, g, oApp)
                Tick(g, RowOf(g, "CardNo", "A001"))
                Tick(g, RowOf(g, "CardNo", "A002"))
                SystemJobTests.ClickTool(f, "Locked")
                aLocked = Rows(oApp, "select CardNo, State from Sales_Member order by CardNo")
                Tick(g, RowOf(g, "CardNo", "A002"))
                SystemJobTests.ClickTool(f, "Enabled")
                aState = Rows(oApp, "select CardNo, State from Sales_Member order by CardNo")
            End Sub)
        Assert.Empty(aTexts)
        Assert.Equal({"A001,1", "A002,1"}, aLocked)
        Assert.Equal({"A001,0", "A002,1"}, aState)
    End Sub

    ''' <summary>urShopManage: of 总店 and 分店, the ticked 分店 is 停用.</summary>
    <Fact>
    Public Sub ShopList_TickedShopDisabled()
        Dim aState As String() = Nothing
        Dim aTexts As List(Of String) = RunJob("urShopManage", "frmShopList",
            Sub(oApp) oApp.DB.ExecSql("insert into Sales_Shop (ShopID, RegisterID, ShopName, ParentShopID, ShopOwnerUserID) values (2, 1, '分店', 1, 1)"),
            Sub(f, g, oApp)
                Tick(g, RowOf(g, "ShopName", "分店"))
                g.CurrentCell = g.Cells(RowOf(g, "ShopName", "总店"), 1)
                SystemJobTests.ClickTool(f, "Disabled")
                aState = Rows(oApp, "select ShopName, State from Sales_Shop order by ShopID")
            End Sub)
        Assert.Empty(aTexts)
        Assert.Equal({"总店,0", "分店,2"}, aState)
    End Sub

    ''' <summary>urViewUserAndShop: admin and u2 ticked and 停用: u2 stops, the registration's own admin is left as it is.</summary>
    <Fact>
    Public Sub ViewUserAndShop_TickedUserStopped_RegistryUserKept()
        Dim aState As String() = Nothing
        Dim aTexts As List(Of String) = RunJob("urViewUserAndShop", "frmViewUserAndShop",
            Sub(oApp) oApp.DB.ExecSql("insert into HR_User (UserID, RegisterID, ShopID, WorkerNo, Name, Password, GroupID, OpShopID) values (2, 1, 1, 'u2', '收银员', 'u2', 1, 1)"),
            Sub(f, g, oApp)
                Tick(g, RowOf(g, "WorkerNo", "admin"))
                Tick(g, RowOf(g, "WorkerNo", "u2"))
                SystemJobTests.ClickTool(f, "Stop")
                aState = Rows(oApp, "select WorkerNo, State from HR_User order by UserID")
            End Sub)
        Assert.Empty(aTexts)
        Assert.Equal({"admin,0", "u2,2"}, aState)
    End Sub

    ''' <summary>pdProductList: P1 and P2 ticked and 停用; with nothing ticked, 启用 the current P2.</summary>
    <Fact>
    Public Sub ProductList_TickedRowsDisabled_CurrentRowEnabled()
        Dim aState As String() = Nothing
        Dim aTexts As List(Of String) = RunJob("pdProductList", "frmProductList",
            Sub(oApp)
                oApp.DB.ExecSql("insert into Prod_Product (ProductID, RegisterID, ShopID, ProductCode, ProductName, SalePrice) values (1, 1, 1, 'P1', '可乐', 10)")
                oApp.DB.ExecSql("insert into Prod_Product (ProductID, RegisterID, ShopID, ProductCode, ProductName, SalePrice) values (2, 1, 1, 'P2', '雪碧', 5)")
            End Sub,
            Sub(f, g, oApp)
                Tick(g, RowOf(g, "ProductCode", "P1"))
                Tick(g, RowOf(g, "ProductCode", "P2"))
                SystemJobTests.ClickTool(f, "Disabled")
                Tick(g, RowOf(g, "ProductCode", "P1"))
                Tick(g, RowOf(g, "ProductCode", "P2"))
                g.CurrentCell = g.Cells(RowOf(g, "ProductCode", "P2"), 1)
                SystemJobTests.ClickTool(f, "Enabled")
                aState = Rows(oApp, "select ProductCode, State from Prod_Product order by ProductID")
            End Sub)
        Assert.Empty(aTexts)
        Assert.Equal({"P1,2", "P2,0"}, aState)
    End Sub

    ''' <summary>opMemberConsume: P001 (ID 1, as category 日用品's ID) sits under 日用品 with P002; a double click on 日用品 adds nothing, on P001 adds it.</summary>
    <Fact>
    Public Sub MemberConsume_ProductUnderItsCategory_DoubleClickAddsIt()
        Dim sParent As String = "", aChildren As String() = Nothing, aLines As String() = Nothing
        Dim aTexts As List(Of String) = RunJob("opMemberConsume", "",
            Sub(oApp)
                Dim r As Sales.CMemberTbl.CMemberRecord = New Sales.CMemberTbl(oApp, False, False).NewRecord(lbeRecordState.rsAdded)
                r.CardNo = "C01"
                r.MemberName = "MC01"
                r.MemberGradeID = 1
                r.SubmitExtend(False)
                r.MemberDataRecord.SaveZeroData()
                oApp.DB.ExecSql("insert into Prod_ProductCategory (CategoryID, RegisterID, CategoryName) values (1, 1, '日用品')")
                oApp.DB.ExecSql("insert into Prod_ProductCategory (CategoryID, RegisterID, CategoryName) values (2, 1, '饮料')")
                oApp.DB.ExecSql("insert into Prod_Product (ProductID, RegisterID, ShopID, ProductCode, ProductName, CategoryID, SalePrice) values (1, 1, 1, 'P001', '牙刷', 1, 10)")
                oApp.DB.ExecSql("insert into Prod_Product (ProductID, RegisterID, ShopID, ProductCode, ProductName, CategoryID, SalePrice) values (2, 1, 1, 'P002', '毛巾', 1, 20)")
                WhenShown(Of VIPCardForms.frmMemberConsume)(
                    Sub(f)
                        WhenShown(Of VIPCardForms.frmGetMemberRecord)(
                            Sub(d)
                                d.Controls.Find("txtCardNo", True)(0).Text = "C01"
                                Click(d, "OK_Button")
                            End Sub)
                        Click(f, "btnGetCard")
                        Dim tv As TreeView = CType(f.Controls.Find("tvLeft", True)(0), TreeView)
                        Dim oNode As TreeNode = MemberAndShopJobTests.AllNodes(tv.Nodes).First(Function(n) n.Text = "牙刷(P001)")
                        sParent = If(oNode.Parent Is Nothing, "", oNode.Parent.Text)
                        aChildren = MemberAndShopJobTests.AllNodes(tv.Nodes).First(Function(n) n.Text = "日用品").Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray()
                        For Each n As TreeNode In {oNode.Parent, oNode}
                            tv.SelectedNode = n
                            f.GetType().GetMethod("tvLeft_DoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {tv, EventArgs.Empty})
                            Application.DoEvents()
                        Next
                        Dim g As beldeLio.NetGrid = CType(f.Controls.Find("grdDetail", True)(0), beldeLio.NetGrid)
                        aLines = Enumerable.Range(0, g.Rows.Count).Select(Function(i) CStr(g.Rows(i)("ProductCode").Value)).ToArray()
                        f.Close()
                    End Sub)
            End Sub, Nothing)
        Assert.Empty(aTexts)
        Assert.Equal("日用品", sParent)
        Assert.Equal({"牙刷(P001)", "毛巾(P002)"}, aChildren)
        Assert.Equal({"P001"}, aLines)
    End Sub

    ''' <summary>
    ''' 清除过期数据, 历史销售记录 (the password mistyped first): of the default range (two years ago), the order of its
    ''' last day, 15:00, modified since, goes with its line; the order of the next day stays with its line.
    ''' </summary>
    <Fact>
    Public Sub ClearDataDetail_RangeKeepsNoRowOfItsLastDay()
        Dim aOrders As String() = Nothing, aLines As String() = Nothing
        Dim nYear As Integer = Today.Year - 2
        Dim aTexts As List(Of String) = RunJob("smClearDataDetail", "",
            Sub(oApp)
                For Each o In {New With {.ID = 1, .D = nYear & "-12-31 15:00:00", .M = Format(Today, "yyyy-MM-dd")}, New With {.ID = 2, .D = (nYear + 1) & "-01-01 00:00:00", .M = (nYear + 1) & "-01-01 00:00:00"}}
                    oApp.DB.ExecSql("insert into Sales_OrderHeader (OrderID, OrderNumber, RegisterID, ShopID, OrderType, OrderDate, TotalAmount, Payment_Cash, Modify_Date) values (" & o.ID & ", 'S" & o.ID & "', 1, 1, 1, '" & o.D & "', 10, 10, '" & o.M & "')")
                    oApp.DB.ExecSql("insert into Sales_OrderDetail (OrderID, LineNumber, RegisterID, ProductCode, QtyOrdered, Modify_Date) values (" & o.ID & ", 1, 1, 'P1', 1, '" & o.D & "')")
                Next
                WhenShown(Of VIPCardForms.frmClearDataDetail)(
                    Sub(f)
                        WhenShown(Of VIPCardForms.frmUserVerifyPwd)(
                            Sub(d)
                                CType(d.Controls.Find("txtPassword", True)(0), CtlTextEditor).EditorValue = "wrong"
                                Click(d, "OK_Button")
                                CType(d.Controls.Find("txtPassword", True)(0), CtlTextEditor).EditorValue = "admin"
                                Click(d, "OK_Button")
                            End Sub)
                        Click(f, "btnDeleteData0")
                        aOrders = Rows(oApp, "select OrderID from Sales_OrderHeader")
                        aLines = Rows(oApp, "select OrderID from Sales_OrderDetail")
                        f.Close()
                    End Sub)
            End Sub, Nothing, DialogResult.Yes)
        Assert.Equal({"要执行清除操作吗（考虑清楚)？", "用户密码不正确！", "清除完成！"}, aTexts)
        Assert.Equal({"2"}, aOrders)
        Assert.Equal({"2"}, aLines)
    End Sub

    ''' <summary>Ticks (or unticks) the row's 选择 box as a click on it does.</summary>
    Friend Shared Sub Tick(ByVal g As beldeLio.NetGrid, ByVal nRow As Integer)
        Dim rc As Drawing.Rectangle = g.Cells(nRow, g.Columns("Selected").Index).GetClipRect()
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, rc.X + rc.Width \ 2, rc.Y + rc.Height \ 2, 0)
        For Each s As String In {"OnMouseDown", "OnMouseUp"}
            GetType(Control).GetMethod(s, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {e})
        Next
        Application.DoEvents()
    End Sub

    Private Shared Function RowOf(ByVal g As beldeLio.NetGrid, ByVal sColumn As String, ByVal sValue As String) As Integer
        Return Enumerable.Range(0, g.Rows.Count).First(Function(i) CStr(g.Rows(i)(sColumn).Value) = sValue)
    End Function

    Private Shared Sub Click(ByVal f As Form, ByVal sName As String)
        CType(f.Controls.Find(sName, True)(0), Button).PerformClick()
        Application.DoEvents()
    End Sub

    Private Shared Function Rows(ByVal oApp As TVIPCardApplication, ByVal sql As String) As String()
        Return oApp.DB.GetDataTable(sql).Rows.Cast(Of DataRow)().Select(Function(r) String.Join(",", r.ItemArray.Select(Function(v) If(TypeOf v Is String, CStr(v), CStr(Val(v)))))).ToArray()
    End Function

    Private Shared s_Error As Exception

    ''' <summary>Once a window of type T shows, does oAct on it (from a timer, as a modal window blocks its caller).</summary>
    Private Shared Sub WhenShown(Of T As Form)(ByVal oAct As Action(Of T))
        Dim oTimer As New Timer With {.Interval = 200}
        AddHandler oTimer.Tick, Sub()
                                    Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                    If f Is Nothing Then Return
                                    oTimer.Dispose()
                                    Try
                                        oAct(f)
                                    Catch ex As Exception
                                        If s_Error Is Nothing Then s_Error = ex
                                        If f.Visible Then f.Close()
                                    End Try
                                End Sub
        oTimer.Start()
    End Sub

    ''' <summary>
    ''' Logs admin on, runs oBefore, the menu key, then oList on the list window sForm (its grid grd) when given;
    ''' exits. Asserts that nothing failed; returns the message boxes' texts (answered eAnswer).
    ''' </summary>
    Private Shared Function RunJob(ByVal sKey As String, ByVal sForm As String, ByVal oBefore As Action(Of TVIPCardApplication), ByVal oList As Action(Of Form, beldeLio.NetGrid, TVIPCardApplication), Optional ByVal eAnswer As DialogResult = DialogResult.OK) As List(Of String)
        s_Error = Nothing
        Using oAnswerer As New MsgBoxAnswerer(eAnswer)
            Dim oError As Exception = StartTests.RunMain(
                Sub(oLogin, oApp)
                    oLogin.Controls.Find("txtUserKey", True)(0).Text = "admin"
                    oLogin.Controls.Find("txtPassword", True)(0).Text = "admin"
                    oLogin.Logon(lbeUserType.eFreeVisitor)
                    Dim oMain As VIPCardForms.frmMainExtend = StartTests.ShowMain(oLogin, oApp)
                    oBefore(oApp)
                    oApp.UR.Funcs.Find(sKey).Execute(oMain, lbDataAccessHelper.lbnUserRight.lbeExecMethod.Normal)
                    Application.DoEvents()
                    If oList IsNot Nothing Then
                        Dim f As Form = Application.OpenForms.Cast(Of Form)().First(Function(x) x.GetType().Name = sForm)
                        oList(f, CType(f.Controls.Find("grd", True)(0), beldeLio.NetGrid), oApp)
                    End If
                    oMain.ExitApp()
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
            Assert.True(s_Error Is Nothing, If(s_Error Is Nothing, "", s_Error.ToString()))
            Return oAnswerer.Texts
        End Using
    End Function
End Class
