Imports System.Linq
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' 短信模板 (MsgTemplate), run from the logged-on main window as the menu runs it (SystemJobTests.RunJob /
''' RunKey): templates picked in the tree on the left, added with the tool bar's 新增 and saved with 保存.
''' </summary>
Public Class MsgTemplateJobTests
    ''' <summary>
    ''' Inserts the templates (ID, name, related function ID; member templates), opens 短信模板 and runs oJob on
    ''' its window and tree; returns the stored templates (ID, name, content, related function) and the messages.
    ''' </summary>
    Private Shared Function RunTemplates(ByVal aTemplates As String(), ByVal oJob As Action(Of Form, TreeView), ByRef aTexts As String(), Optional ByVal eAnswer As DialogResult = DialogResult.OK) As String()
        Dim aRows As String() = {}
        Dim oError As Exception = SystemJobTests.RunJob(
            Sub(oApp, oMain)
                For Each s As String In aTemplates
                    Dim a As String() = s.Split(","c)
                    oApp.DB.ExecSql("insert into Sys_MsgTemplate (MsgTemplateID, RegisterID, TemplateName, TemplateType, TemplateContent, ReleatedFuncID) values (" & a(0) & ", 1, '" & a(1) & "', 4, '" & a(1) & "内容', " & a(2) & ")")
                Next
                SystemJobTests.RunKey(oApp, oMain, "MsgTemplate")
                Dim f As Form = oMain.GetDockForm("frmMsgTemplateList")
                oJob(f, ReportJobTests.Ctl(Of TreeView)(f, "tvLeft"))
                aRows = SystemJobTests.Rows(oApp, "select MsgTemplateID, TemplateName, TemplateContent, ReleatedFuncID from Sys_MsgTemplate order by MsgTemplateID")
            End Sub, aTexts, eAnswer)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Return aRows
    End Function

    ''' <summary>
    ''' A template typed while the window has just opened on the category 系统模板 and saved with 保存: the save
    ''' is refused with a message (closing then asks about the edits); the category keeps its name and no
    ''' template is stored.
    ''' </summary>
    <Fact>
    Public Sub Save_OnACategory_IsRefused()
        Dim aTexts As String() = {}, aRoots As String() = {}
        Dim aRows As String() = RunTemplates({},
            Sub(f, tv)
                SystemJobTests.Editor(f, "txtTemplateName").EditorValue = "到货通知"
                SystemJobTests.Editor(f, "txtTemplateContent").EditorValue = "新货到了"
                ReportJobTests.Ctl(Of Button)(f, "cmdSave").PerformClick()
                aRoots = tv.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray()
                f.Close()
            End Sub, aTexts)
        Assert.Equal({"不能保存模板类型，请选择或新增模板！", "内容已改变，要保存码？"}, aTexts)
        Assert.Equal({"系统模板", "会员模板", "普通模板"}, aRoots)
        Assert.Empty(aRows)
    End Sub

    ''' <summary>
    ''' 新增 after looking at 开卡通知 (related to 会员登记): the new template is saved without that function.
    ''' </summary>
    <Fact>
    Public Sub AddNew_AfterATemplateWithARelatedFunction_SavesNone()
        Dim aTexts As String() = {}, sShown As String = ""
        Dim aRows As String() = RunTemplates({"100,开卡通知,101"},
            Sub(f, tv)
                tv.SelectedNode = SystemJobTests.FindNode(tv.Nodes, "开卡通知")
                sShown = SystemJobTests.Editor(f, "txtRelatedFuncID").EditorValue
                SystemJobTests.ClickTool(f, "AddNew")
                SystemJobTests.Editor(f, "txtTemplateName").EditorValue = "到货通知"
                SystemJobTests.Editor(f, "txtTemplateContent").EditorValue = "新货到了"
                ReportJobTests.Ctl(Of Button)(f, "cmdSave").PerformClick()
                f.Close()
            End Sub, aTexts)
        Assert.Empty(aTexts)
        Assert.Equal("会员登记", sShown)
        Assert.Equal({"100,开卡通知,开卡通知内容,101", "101,到货通知,新货到了,0"}, aRows)
    End Sub

    ''' <summary>
    ''' 新增, nothing typed, then 生日祝福 picked in the tree: it is shown, and the content typed and saved
    ''' goes to it, not to a new template.
    ''' </summary>
    <Fact>
    Public Sub AddNew_Untouched_ThenATemplatePicked_LoadsAndSavesIt()
        Dim aTexts As String() = {}, sShown As String = ""
        Dim aRows As String() = RunTemplates({"100,开卡通知,0", "101,生日祝福,0"},
            Sub(f, tv)
                SystemJobTests.ClickTool(f, "AddNew")
                tv.SelectedNode = SystemJobTests.FindNode(tv.Nodes, "生日祝福")
                sShown = SystemJobTests.Editor(f, "txtTemplateName").EditorValue
                SystemJobTests.Editor(f, "txtTemplateContent").EditorValue = "生日快乐"
                ReportJobTests.Ctl(Of Button)(f, "cmdSave").PerformClick()
                f.Close()
            End Sub, aTexts)
        Assert.Empty(aTexts)
        Assert.Equal("生日祝福", sShown)
        Assert.Equal({"100,开卡通知,开卡通知内容,0", "101,生日祝福,生日快乐,0"}, aRows)
    End Sub

    ''' <summary>
    ''' 新增 with a name longer than its column (100): 保存 fails with the database's message, and closing
    ''' asks about the edits (answered Cancel, the window stays). With the name shortened, 保存 stores it,
    ''' and a change of its content saved next updates it.
    ''' </summary>
    <Fact>
    Public Sub AddNew_SaveFails_EditsAreKeptAndSavedLater()
        Dim aTexts As String() = {}
        Dim aRows As String() = RunTemplates({},
            Sub(f, tv)
                SystemJobTests.ClickTool(f, "AddNew")
                SystemJobTests.Editor(f, "txtTemplateName").EditorValue = New String("长"c, 101)
                SystemJobTests.Editor(f, "txtTemplateContent").EditorValue = "新货到了"
                ReportJobTests.Ctl(Of Button)(f, "cmdSave").PerformClick()
                ReportJobTests.Ctl(Of Button)(f, "cmdExit").PerformClick()
                SystemJobTests.Editor(f, "txtTemplateName").EditorValue = "到货通知"
                ReportJobTests.Ctl(Of Button)(f, "cmdSave").PerformClick()
                SystemJobTests.Editor(f, "txtTemplateContent").EditorValue = "新货已到"
                ReportJobTests.Ctl(Of Button)(f, "cmdSave").PerformClick()
                f.Close()
            End Sub, aTexts, DialogResult.Cancel)
        Assert.Equal(2, aTexts.Length)
        Assert.Contains("truncation", aTexts(0))
        Assert.Equal("内容已改变，要保存码？", aTexts(1))
        Assert.Equal({"100,到货通知,新货已到,0"}, aRows)
    End Sub
End Class
