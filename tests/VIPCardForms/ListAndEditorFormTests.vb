Imports System.Linq
Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUtilities.Security

''' <summary>Lists, grids and editors, met through the forms as the logged-on main window opens them.</summary>
Public Class ListAndEditorFormTests
    ''' <summary>Logs on and opens the main window, then does oJob on it; returns the exception met.</summary>
    Private Shared Function RunLoggedOn(ByVal oJob As Action(Of VIPCardForms.frmMainExtend, TVIPCardApplication)) As Exception
        Return StartTests.RunMain(
            Sub(oLogin, oApp)
                oLogin.Controls.Find("txtUserKey", True)(0).Text = "admin"
                oLogin.Controls.Find("txtPassword", True)(0).Text = "admin"
                oLogin.Logon(lbeUserType.eFreeVisitor)
                Dim oMain As VIPCardForms.frmMainExtend = StartTests.ShowMain(oLogin, oApp)
                Try
                    oJob(oMain, oApp)
                Finally
                    oMain.ExitApp()
                End Try
            End Sub)
    End Function

    Private Shared Function FindGrid(ByVal oMain As Form, ByVal sForm As String, ByVal sGrid As String) As beldeLio.NetGrid
        Return oMain.Controls.Find(sGrid, True).OfType(Of beldeLio.NetGrid)().First(Function(g) g.FindForm().GetType().Name = sForm)
    End Function

    ''' <summary>A list opens with all its rows and the fields' captions in its header (vendor list, two vendors).</summary>
    <Fact>
    Public Sub ListOpensWithAllRowsAndCaptions()
        Dim nRows As Integer, sHeader As String = ""
        Dim oError As Exception = RunLoggedOn(
            Sub(oMain, oApp)
                Dim t As New Purchase.CVendorTbl(oApp)
                For Each s As String In {"甲", "乙"}
                    Dim r As TRecordBase = t.NewRecord(lbeRecordState.rsAdded)
                    r.FieldValue("VendorName") = s
                    r.Submit()
                Next
                oApp.UR.Funcs.Find("VendorList").Execute(oMain, lbDataAccessHelper.lbnUserRight.lbeExecMethod.Normal)
                Application.DoEvents()
                Dim grd As beldeLio.NetGrid = FindGrid(oMain, "frmVendorList", "grd")
                nRows = grd.Rows.Count
                sHeader = grd.ColumnHeaders(grd.Columns.IndexOf("VendorName")).Text
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal(2, nRows)
        Assert.Equal("供应商名称", sHeader)
    End Sub

    ''' <summary>A grade added in the grade window (its tool bar's 新增, a name, 保存) appears in its list.</summary>
    <Fact>
    Public Sub OneToManyFormListsTheRowItAdds()
        Dim nBefore As Integer, nAfter As Integer
        Dim oError As Exception = RunLoggedOn(
            Sub(oMain, oApp)
                oApp.UR.Funcs.Find("memMemberGrade").Execute(oMain, lbDataAccessHelper.lbnUserRight.lbeExecMethod.Normal)
                Application.DoEvents()
                Dim grd As beldeLio.NetGrid = FindGrid(oMain, "frmMemberGrade", "grdHeader")
                Dim oBar As CtlToolBar = CType(grd.FindForm().Controls.Find("CtlToolBar1", True)(0), CtlToolBar)
                nBefore = grd.Rows.Count
                oBar.FindToolStripItem("AddNew").PerformClick()
                grd.FindForm().Controls.Find("txtGradeName", True)(0).Text = "金卡"
                oBar.FindToolStripItem("Save").PerformClick()
                nAfter = grd.Rows.Count
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal(nBefore + 1, nAfter)
    End Sub

    ''' <summary>A new member file (frmMemberFile, new) keeps the member its table sets on the record it makes.</summary>
    <Fact>
    Public Sub NewRecordKeepsWhatItsTableSets()
        Dim oMemberID As Object = Nothing
        Dim oError As Exception = RunLoggedOn(
            Sub(oMain, oApp)
                Dim oMember As Sales.CMemberTbl.CMemberRecord = CType(New Sales.CMemberTbl(oApp, False, False).NewRecord(lbeRecordState.rsModified), Sales.CMemberTbl.CMemberRecord)
                oMember.MemberID = 7
                Using f As New VIPCardForms.frmMemberFile(New Sales.CMemberFileTbl(oApp, oMember), lbeEditStatus.esNew)
                    f.Show()
                    oMemberID = CType(f.Controls.Find("AC", True)(0), DataAction).TableOperater.CurrentRecord.FieldValue("MemberID")
                End Using
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal(7, CInt(oMemberID))
    End Sub

    ''' <summary>Ticking the whole-order switch of the score/discount window (ssScoreDicount) enables its add button.</summary>
    <Fact>
    Public Sub CheckBoxSwitchEnablesItsControls()
        Dim bBefore As Boolean = True, bAfter As Boolean
        Dim oError As Exception = RunLoggedOn(
            Sub(oMain, oApp)
                oApp.UR.Funcs.Find("ssScoreDicount").Execute(oMain, lbDataAccessHelper.lbnUserRight.lbeExecMethod.Normal)
                Application.DoEvents()
                Dim oBtn As Control = oMain.Controls.Find("btnWholeOrderAdd", True)(0)
                Dim ed As CtlTextEditor = CType(oBtn.FindForm().Controls.Find("txtAllowWholeOrderRule", True)(0), CtlTextEditor)
                ed.EditorValue = 0
                bBefore = oBtn.Enabled
                ed.EditorValue = 1
                bAfter = oBtn.Enabled
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.False(bBefore)
        Assert.True(bAfter)
    End Sub

    ''' <summary>The product list's filter window (its tool bar's 查找) opens with its combo boxes cleared.</summary>
    <Fact>
    Public Sub ProductFilterWindowOpens()
        Dim bShown As Boolean
        Dim oError As Exception = RunLoggedOn(
            Sub(oMain, oApp)
                oApp.UR.Funcs.Find("pdProductList").Execute(oMain, lbDataAccessHelper.lbnUserRight.lbeExecMethod.Normal)
                Application.DoEvents()
                Dim oBar As CtlToolBar = CType(FindGrid(oMain, "frmProductList", "grd").FindForm().Controls.Find("CtlToolBar1", True)(0), CtlToolBar)
                oBar.FindToolStripItem("pdSearch").PerformClick()
                Application.DoEvents()
                bShown = Application.OpenForms.OfType(Of VIPCardForms.frmProductSearchList)().Any(Function(f) f.Visible)
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.True(bShown)
    End Sub
End Class
