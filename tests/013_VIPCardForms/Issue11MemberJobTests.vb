Imports System.Linq
Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnUtilities.Security
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>Issue #11: the members' and shops' jobs, each run from its menu key in the logged-on main window.</summary>
Public Class Issue11MemberJobTests
    ''' <summary>memAddMember on a grade with starting balances: saved with its card-sale order, 继续登记, a taken card refused, a second member saved.</summary>
    <Fact>
    Public Sub AddMember_SavesWithGradeBalances_ContinuesAndRefusesTakenCard()
        Dim bValid As Boolean = True, t As DataTable = Nothing
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = RunJob("memAddMember",
                Sub(oApp)
                    oApp.DB.ExecSql("update Sales_MemberGrade set InitStoredValueAmount = 20, InitStoredScoreQty = 5")
                    WhenShown(Of VIPCardForms.frmMemberSign)(
                        Sub(f)
                            Editor(f, "txtCardNo").EditorValue = "A001"
                            Editor(f, "txtMemberName").EditorValue = "张三"
                            Editor(f, "txtMemberGradeID").SetComboxEditorKey(1)
                            WhenShown(Of VIPCardForms.frmMemberSignOption)(Sub(o) Click(o, "OK_Button"))
                            Click(f, "btnSave")
                            Editor(f, "txtCardNo").EditorValue = "A001"
                            bValid = f.ValidateChildren()
                            Editor(f, "txtCardNo").EditorValue = "A002"
                            Editor(f, "txtMemberName").EditorValue = "李四"
                            Editor(f, "txtMemberGradeID").SetComboxEditorKey(1)
                            WhenShown(Of VIPCardForms.frmMemberSignOption)(Sub(o) Click(o, "Cancel_Button"))
                            Click(f, "btnSave")
                        End Sub)
                End Sub,
                Sub(oApp) t = oApp.DB.GetDataTable("select m.CardNo, m.MemberName, m.MemberGradeID, d.StoredValueAmount, d.StoredScoreQty, (select count(*) from Sales_OrderHeader o where o.MemberID = m.MemberID), (select count(*) from Sales_MemberStoredValHistory h where h.MemberID = m.MemberID) from Sales_Member m join Sales_MemberData d on d.MemberID = m.MemberID order by m.CardNo"))
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
            Assert.Equal({"卡号已经存在"}, oAnswerer.Texts)
        End Using
        Assert.False(bValid)
        Assert.Equal({"A001|张三|1|20|5|1|1", "A002|李四|1|20|5|1|1"}, t.Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray.Select(Function(v) If(TypeOf v Is String, CStr(v), CStr(Val(v)))))).ToArray())
    End Sub

    ''' <summary>memMemberData: the member picked by card shows the same stored value in its boxes and in the grid.</summary>
    <Fact>
    Public Sub MemberData_GridShowsTheStoredValue()
        Dim sBox As String = "", sGrid As String = ""
        Using oAnswerer As New MsgBoxAnswerer(DialogResult.OK)
            Dim oError As Exception = RunJob("memMemberData",
                Sub(oApp)
                    AddMembers(oApp)
                    PickMember("A002")
                    WhenShown(Of VIPCardForms.frmMemberData)(
                        Sub(f)
                            Dim g As beldeLio.NetGrid = CType(f.Controls.Find("grd", True)(0), beldeLio.NetGrid)
                            sBox = Editor(f, "txtStoredValueAmount").EditorValue.ToString()
                            sGrid = g(0, g.Columns("StoredValueAmount").Index)
                            f.Close()
                        End Sub)
                End Sub)
            Assert.True(oError Is Nothing, If(oError Is Nothing, "", oError.ToString()))
            Assert.Empty(oAnswerer.Texts)
        End Using
        Assert.Equal("20", sBox)
        Assert.Equal("20.00", sGrid)
    End Sub

    ''' <summary>Two members as the sign-up saves them: A001, and A002 born today, introduced by A001, with 20 stored.</summary>
    Private Shared Sub AddMembers(ByVal oApp As TVIPCardApplication)
        Dim oTbl As New Sales.CMemberTbl(oApp, False, False), nFirst As Integer = 0
        For Each sCard As String In {"A001", "A002"}
            Dim r As Sales.CMemberTbl.CMemberRecord = CType(oTbl.NewRecord(lbeRecordState.rsAdded), Sales.CMemberTbl.CMemberRecord)
            r.CardNo = sCard
            r.FieldValue("MemberName") = If(nFirst = 0, "张三", "李四")
            r.MemberGradeID = 1
            r.IntroducerID = nFirst
            If nFirst > 0 Then r.FieldValue("Birthday") = Today.AddYears(-30)
            r.GenerateValuesForNewRecord()
            r.SubmitExtend(False)
            r.MemberDataRecord.SaveZeroData()
            nFirst = r.MemberID
        Next
        oApp.DB.ExecSql("update Sales_MemberData set StoredValueAmount = 20 where MemberID = " & nFirst)
    End Sub

    ''' <summary>Picks the member in the member-picking dialog once it shows.</summary>
    Private Shared Sub PickMember(ByVal sCard As String)
        WhenShown(Of VIPCardForms.frmGetMemberRecord)(
            Sub(o)
                o.Controls.Find("txtCardNo", True)(0).Text = sCard
                Click(o, "OK_Button")
            End Sub)
    End Sub

    Private Shared Function Editor(ByVal f As Form, ByVal sName As String) As CtlTextEditor
        Return CType(f.Controls.Find(sName, True)(0), CtlTextEditor)
    End Function

    Private Shared Sub Click(ByVal f As Form, ByVal sName As String)
        CType(f.Controls.Find(sName, True)(0), Button).PerformClick()
    End Sub

    Private Shared s_Error As Exception

    ''' <summary>Once a window of type T shows, does oAct on it (from a timer, as a modal window blocks its caller).</summary>
    Private Shared Sub WhenShown(Of T As Form)(ByVal oAct As Action(Of T))
        Dim oTimer As New Timer With {.Interval = 200}
        AddHandler oTimer.Tick, Sub()
                                    Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                    If f Is Nothing Then Return
                                    oTimer.Dispose()
                                    Try
                                        IO.File.AppendAllText("/tmp/i11/trace.txt", "act " & f.Name & vbLf)
                                        oAct(f)
                                        IO.File.AppendAllText("/tmp/i11/trace.txt", "done " & f.Name & vbLf)
                                    Catch ex As Exception
                                        IO.File.AppendAllText("/tmp/i11/trace.txt", "err " & ex.ToString() & vbLf)
                                        If s_Error Is Nothing Then s_Error = ex
                                        f.Close()
                                        If f.Visible Then f.Dispose()
                                    End Try
                                End Sub
        oTimer.Start()
    End Sub

    ''' <summary>Logs on, runs oBefore (which queues what the job's windows get), runs the menu key, then exits.</summary>
    Private Shared Function RunJob(ByVal sKey As String, ByVal oBefore As Action(Of TVIPCardApplication), Optional ByVal oAfter As Action(Of TVIPCardApplication) = Nothing) As Exception
        s_Error = Nothing
        Dim oError As Exception = StartTests.RunMain(
            Sub(oLogin, oApp)
                oLogin.Controls.Find("txtUserKey", True)(0).Text = "admin"
                oLogin.Controls.Find("txtPassword", True)(0).Text = "admin"
                oLogin.Logon(lbeUserType.eFreeVisitor)
                Dim oMain As VIPCardForms.frmMainExtend = StartTests.ShowMain(oLogin, oApp)
                oBefore(oApp)
                Dim oTr As New Timer With {.Interval = 1000}
                AddHandler oTr.Tick, Sub() IO.File.AppendAllText("/tmp/i11/trace.txt", String.Join(",", Application.OpenForms.Cast(Of Form)().Select(Function(x) x.GetType().Name & ":" & x.Visible & ":" & x.Text)) & vbLf)
                oTr.Start()
                oApp.UR.Funcs.Find(sKey).Execute(oMain, lbDataAccessHelper.lbnUserRight.lbeExecMethod.Normal)
                Application.DoEvents()
                If oAfter IsNot Nothing Then oAfter(oApp)
                oMain.ExitApp()
            End Sub)
        Return If(s_Error, oError)
    End Function
End Class
