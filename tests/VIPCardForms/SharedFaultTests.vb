Imports System.Linq
Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUserRight
Imports lbDataAccessHelper.lbnUtilities.Security

''' <summary>
''' Faults shared by the forms, each through the menu keys of the
''' logged-on main window as StartTests gets there, on rows written by the library's own writers.
''' </summary>
Public Class SharedFaultTests
    ''' <summary>A member of the seed grade (普通会员), State 0, written as the member sign-up writes it.</summary>
    Private Shared Function NewMember(ByVal sCardNo As String) As Integer
        Dim oRec As Sales.CMemberTbl.CMemberRecord = New Sales.CMemberTbl(TVIPCardApplicationLib.gApp, True, False).NewRecord(lbeRecordState.rsAdded)
        oRec.CardNo = sCardNo
        oRec.MemberName = "M" & sCardNo
        oRec.MemberGradeID = 1
        TVIPCardApplicationLib.gApp.DB.BeginTransaction()
        Assert.True(oRec.SubmitExtend(False))
        oRec.MemberDataRecord.SaveZeroData()
        TVIPCardApplicationLib.gApp.DB.CommitTransaction()
        Return oRec.MemberID
    End Function

    ''' <summary>Runs the menu key; a modal window it opens is handed to oOnDialog, then closed.</summary>
    Private Shared Sub RunKey(ByVal oApp As TVIPCardApplication, ByVal oMain As Form, ByVal sKey As String, Optional ByVal vParam As Object = Nothing, Optional ByVal oOnDialog As Action(Of Form) = Nothing)
        Dim oError As Exception = Nothing
        Using oTimer As New Timer With {.Interval = 300}
            AddHandler oTimer.Tick, Sub()
                                        Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Modal AndAlso x.Visible AndAlso x.GetType().Name <> "MessageBoxForm")
                                        If f Is Nothing Then Return
                                        oTimer.Stop()
                                        Try
                                            oOnDialog(f)
                                        Catch ex As Exception
                                            oError = ex
                                        End Try
                                        f.Close()
                                    End Sub
            If oOnDialog IsNot Nothing Then oTimer.Start()
            oApp.UR.Funcs.Find(sKey).Execute(oMain, lbeExecMethod.Normal, vParam)
            Application.DoEvents()
        End Using
        If oError IsNot Nothing Then Throw New Exception(sKey, oError)
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal oParent As Control, ByVal sName As String) As T
        Return CType(oParent.Controls.Find(sName, True)(0), T)
    End Function

    ''' <summary>Runs oJob on the logged-on main window of a fresh database; message boxes answered OK and collected.</summary>
    Private Shared Function Run(ByVal oJob As Action(Of TVIPCardApplication, VIPCardForms.frmMainExtend)) As List(Of String)
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = StartTests.RunMain(
                Sub(oLogin, oApp)
                    oLogin.Controls.Find("txtUserKey", True)(0).Text = "admin"
                    oLogin.Controls.Find("txtPassword", True)(0).Text = "admin"
                    Assert.True(oLogin.Logon(lbeUserType.eFreeVisitor))
                    Dim oMain As VIPCardForms.frmMainExtend = StartTests.ShowMain(oLogin, oApp)
                    Try
                        oJob(oApp, oMain)
                    Finally
                        oMain.ExitApp()
                    End Try
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
            Return oAnswerer.Texts
        End Using
    End Function

    ''' <summary>Grades, gifts, users and shops go into the trees of their lists.</summary>
    <Fact>
    Public Sub RecordsGoIntoTheTreesOfTheirLists()
        Dim aGradeNodes As String() = Nothing, oGiftNode As TreeNode = Nothing, sUserParent As String = Nothing, sShopNode As String = Nothing, nShopRows As Integer
        Dim nGiftID As Integer
        Dim aTexts As List(Of String) = Run(
            Sub(oApp, oMain)
                Dim nMemberID As Integer = NewMember("T001")
                Dim oCateg As TRecordBase = New Products.CGiftCategoryTbl(oApp).NewRecord(lbeRecordState.rsAdded)
                oCateg.FieldValue("CategoryName") = "饮品"
                Assert.True(oCateg.Submit())
                Dim oGift As Products.CGiftTbl.CGiftRecord = New Products.CGiftTbl(oApp, False).NewRecord(lbeRecordState.rsAdded)
                oGift.GiftCategoryID = CInt(oCateg.FieldValue("GiftCategoryID"))
                oGift.FieldValue("GiftName") = "咖啡"
                oGift.FieldValue("NeedScoreQty") = 100
                Assert.True(oGift.Submit())
                nGiftID = oGift.GiftID
                RunKey(oApp, oMain, "memMemberList")
                aGradeNodes = Find(Of TreeView)(oMain, "tvLeft").Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray()
                RunKey(oApp, oMain, "opScoreExchangeGift", nMemberID, Sub(f) oGiftNode = Find(Of TreeView)(f, "tvLeft").Nodes(0).Nodes(0))
                RunKey(oApp, oMain, "urViewUserAndShop")
                Dim oShop As TreeNode = Find(Of TreeView)(oMain, "tvGroup").Nodes(0)
                sShopNode = oShop.Text
                sUserParent = If(oShop.Nodes.Count > 0, oShop.Nodes(0).Text, "")
                RunKey(oApp, oMain, "sysShopSetup")
                nShopRows = Application.OpenForms.OfType(Of VIPCardForms.frmShopManager)().First().Controls.Find("grd", True).Cast(Of beldeLio.NetGrid)().First().Rows.Count
            End Sub)
        Assert.DoesNotContain(aTexts, Function(s) s.Contains("Specified cast"))
        Assert.Equal({"全部", "普通会员"}, aGradeNodes)
        Assert.Equal(CStr(nGiftID), oGiftNode.Name)
        Assert.Equal("咖啡(100)", oGiftNode.Text)
        Assert.Equal("饮品", oGiftNode.Parent.Text)
        Assert.Equal("总店", sShopNode)
        Assert.Equal("admin 系统管理员", sUserParent)
        Assert.Equal(1, nShopRows)
    End Sub

    ''' <summary>A key column is painted once with its name, by the form's own CellFormatting.</summary>
    <Fact>
    Public Sub KeyColumnsArePaintedWithTheirNames()
        Dim aShown As Object() = Nothing
        Run(Sub(oApp, oMain)
                NewMember("T003")
                RunKey(oApp, oMain, "memMemberList")
                Dim grd As beldeLio.NetGrid = Application.OpenForms.OfType(Of VIPCardForms.frmMemberList)().First().Controls.Find("grd", True).Cast(Of beldeLio.NetGrid)().First()
                aShown = {"ShopID", "MemberGradeID"}.Select(Function(s)
                                                                   Dim e As New beldeLio.lbnCommon.NetGridCellFormattingArgs(grd.Rows(0)(s), grd.Rows(0)(s).Value)
                                                                   grd.OnCellFormatting(grd, e)
                                                                   Return e.Value
                                                               End Function).ToArray()
            End Sub)
        Assert.Equal(New Object() {"总店", "普通会员"}, aShown)
    End Sub

    ''' <summary>A normal member's info is open to edits; an enabled product is offered for sale.</summary>
    <Fact>
    Public Sub NormalMemberAndEnabledProductAreServed()
        Dim sTitle As String = Nothing, bEnabled As Boolean, aProducts As String() = Nothing
        Run(Sub(oApp, oMain)
                Dim nMemberID As Integer = NewMember("T004")
                Dim p As Products.CProductTbl.CProductRecord = New Products.CProductTbl(oApp, Products.lbeProductType.会员服务项目, False).NewRecord()
                p.ProductCode = "S1"
                p.ProductName = "洗车"
                Assert.True(p.SubmitExtend(False))
                RunKey(oApp, oMain, "memMemberInfo", nMemberID, Sub(f)
                                                                   sTitle = f.Text
                                                                   bEnabled = f.Controls.Cast(Of Control)().All(Function(c) c.Enabled)
                                                               End Sub)
                RunKey(oApp, oMain, "opStoreCount", nMemberID, Sub(f) aProducts = f.Controls.OfType(Of ComboBox)().First().Items.Cast(Of Products.CProductTbl.CProductRecord)().Select(Function(r) r.ProductName).ToArray())
            End Sub)
        Assert.DoesNotContain("挂失", sTitle)
        Assert.True(bEnabled)
        Assert.Equal({"洗车"}, aProducts)
    End Sub

    ''' <summary>The lists' tool bars hold their functions, granted to the administrators.</summary>
    <Fact>
    Public Sub ListsHaveTheirToolBarFunctions()
        Dim aMissing As New List(Of String), bProductModify As Boolean
        Run(Sub(oApp, oMain)
                Dim oCheck As Action(Of Form, String, String()) =
                    Sub(f, sBar, aKeys)
                        Dim oBar As CtlToolBar = Find(Of CtlToolBar)(f, sBar)
                        aMissing.AddRange(aKeys.Where(Function(k) oBar.FindToolStripItem(k) Is Nothing).Select(Function(k) f.Name & "." & k))
                    End Sub
                For Each k As String In {"GiftCategoryList", "wmWKType", "urUserGroupList"}
                    RunKey(oApp, oMain, k, Nothing, Sub(f) oCheck(f, "CtlToolBar1", {"AddNew", "Modify", "Delete", "ListSetup"}))
                Next
                For Each k As String In {"GiftList", "wmWorkerList", "urUserList"}
                    RunKey(oApp, oMain, k)
                Next
                For Each f As Form In Application.OpenForms.OfType(Of VIPCardForms.frmTableList)().ToArray()
                    oCheck(f, "CtlToolBar1", {"AddNew", "Modify", "Delete", "ListSetup"})
                Next
                RunKey(oApp, oMain, "sysAutoTasks")
                Dim oAuto As Form = Application.OpenForms.OfType(Of VIPCardForms.frmAutoTaskViewer)().First()
                oCheck(oAuto, "CtlToolBar1", {"AutoRuleRunTime", "AutoExecute"})
                oCheck(oAuto, "CtlToolBar2", {"Save"})
                bProductModify = oApp.UR.CheckUserRight("pdModify")
            End Sub)
        Assert.Empty(aMissing)
        Assert.True(bProductModify)
    End Sub

    ''' <summary>The ID counters made by the logon name their key column, so smIDGenerator reads the real maximum.</summary>
    <Fact>
    Public Sub IDGeneratorReadsTheLoginHistoryMaximum()
        Dim oActual As Object = Nothing
        Dim aTexts As List(Of String) = Run(
            Sub(oApp, oMain)
                RunKey(oApp, oMain, "smIDGenerator", Nothing, Sub(f)
                                                                  Dim grd As beldeLio.NetGrid = Find(Of beldeLio.NetGrid)(f, "grd")
                                                                  For i As Integer = 0 To grd.Rows.Count - 1
                                                                      If CStr(grd.Rows(i)("TableName").Value) = "Sys_LoginHistory" Then oActual = grd.Rows(i)("ActualMaxID").Value
                                                                  Next
                                                              End Sub)
            End Sub)
        Assert.Empty(aTexts)
        Assert.Equal(1, CInt(oActual))
    End Sub
End Class
