Imports System.Linq
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' Editors that CtlTextEditor laid out wrongly, seen from the logged-on main
''' window (SystemJobTests.RunJob): the 60 px 提成方式 list of the mention windows and the
''' caption of ssScoreDicount's 与总店相同 box.
''' </summary>
Public Class EditorLayoutTests
    ''' <summary>wmMentionSetup, 售卡提成 window: 提成方式 is picked where its box is painted; after a rule without member grade is refused, a rule by amount is saved as such.</summary>
    <Fact>
    Public Sub SaleCardMention_MentionTypeChosenAndSavedByAmount()
        Dim aTexts As String() = {}, aRows As String() = {}
        Dim oError As Exception = SystemJobTests.RunJob(
            Sub(oApp, oMain)
                SystemJobTests.RunKey(oApp, oMain, "wmMentionSetup")
                Dim oList As Form = oMain.GetDockForm("frmEmployeeMentionList")
                CType(oList.Controls.Find("TabControl1", True)(0), TabControl).SelectedIndex = 1
                ProductGiftAndWorkerJobTests.OnWindow("frmEmployeeSaleCardMention",
                    Sub(d)
                        ProductGiftAndWorkerJobTests.Save(d)
                        Dim ed As CtlTextEditor = SystemJobTests.Editor(d, "txtMentionType")
                        ' the user clicks into the box's right end and picks from the list there
                        Dim cb As ComboBox = CType(ed.GetChildAtPoint(New Point(ed.Width - 5, ed.Height \ 2), GetChildAtPointSkip.Invisible), ComboBox)
                        cb.SelectedIndex = cb.FindStringExact("固定金额")
                        SystemJobTests.Editor(d, "txtMemberGradeID").SetEditorSelectedIndex(0)
                        SystemJobTests.Editor(d, "txtPosiID").SetEditorSelectedIndex(0)
                        SystemJobTests.Editor(d, "txtMentionValue").EditorValue = "5"
                        ProductGiftAndWorkerJobTests.Save(d)
                    End Sub,
                    Sub() SystemJobTests.ClickTool(oList, "AddNew"))
                aRows = SystemJobTests.Rows(oApp, "select MentionType, MentionValue from HR_EmployeeSaleCardMention")
            End Sub, aTexts)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal({"会员级别 不能为空！", "是否继续新增记录吗？"}, aTexts)
        Assert.Equal({"1,5"}, aRows)
    End Sub

    ''' <summary>ssScoreDicount: the part of the 与总店相同 check box that its editor shows holds the whole caption (as the box lays it out by itself).</summary>
    <Fact>
    Public Sub ScoreDiscount_InheritsFromHomeShopCaptionWhole()
        Dim sCaption As String = "", nShown As Integer, nNeeded As Integer
        Dim oError As Exception = SystemJobTests.RunJob(
            Sub(oApp, oMain)
                SystemJobTests.RunKey(oApp, oMain, "ssScoreDicount")
                Dim ed As CtlTextEditor = SystemJobTests.Editor(oMain.GetDockForm("frmShopScoreDiscount"), "txtInheritsFromHomeShop")
                Dim ck As Control = ed.EditingControl
                sCaption = ck.Text
                nShown = Math.Min(ck.Right, ed.ClientSize.Width) - ck.Left
                nNeeded = New CheckBox With {.Text = ck.Text, .Font = ck.Font, .AutoSize = True}.PreferredSize.Width
            End Sub)
        Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
        Assert.Equal("与总店相同", sCaption)
        Assert.True(nShown >= nNeeded, nShown & " < " & nNeeded)
    End Sub
End Class
