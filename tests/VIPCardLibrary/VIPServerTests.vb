Imports FirebirdSql.Data.FirebirdClient
Imports VIPCardLibrary
Imports VIPCardLibrary.VIPServer.Registry

''' <summary>The registry server's rules on fresh databases from the shipped script.</summary>
Public Class VIPServerTests
    Implements IDisposable

    Private ReadOnly m_SvrDB As String = TestDB.CreateFreshDB()
    Private ReadOnly m_Svr As New TVIPSystemSvrApplication

    Public Sub New()
        m_Svr.DB.ConnectInfo.InitDatabase = m_SvrDB
        Assert.True(m_Svr.ConnectToServer("127.0.0.1"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Svr.DB.ReleaseResouce()
        TestDB.DropDB(m_SvrDB)
    End Sub

    Private Shared Function Scalar(ByVal sFile As String, ByVal sql As String) As Object
        Using cn As New FbConnection(TestDB.ConnectionString(sFile))
            cn.Open()
            Using cmd As New FbCommand(sql, cn)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Function ClientApp(ByVal sFile As String) As TVIPCardApplication
        Dim o As New TVIPCardApplication
        o.DB.ConnectString = TestDB.ConnectionString(sFile)
        Assert.True(o.DB.Connect())
        Return o
    End Function

    <Fact>
    Public Sub Register_GivesTheNextIDAndAWorkerWhoLogsOnWithTheTradesParameters()
        Dim oTbl As New CRegistryTbl(m_Svr)
        Dim oRec As CRegistryTbl.CRegistryRecord = CType(oTbl.NewRecord(), CRegistryTbl.CRegistryRecord)
        oRec.RegAccountID = "T001"
        oRec.FieldValue("RegWorkNo") = "boss"
        oRec.FieldValue("RegPassword") = "pw"
        ' as frmRegistryConfirm: stored and set up in one transaction
        m_Svr.DB.BeginTransaction()
        oRec.SubmitExtend(False)
        Assert.True(m_Svr.Register(oRec))
        m_Svr.DB.CommitTransaction()

        Assert.Equal(2, oRec.RegisterID)
        Assert.True(oTbl.CheckRegAccountIDExist("T001"))
        Dim oClient As TVIPCardApplication = ClientApp(m_SvrDB)
        Assert.True(oClient.Logon(2, "boss", "pw"))
        Assert.True(oClient.CurrentUser.CheckRight(101))
        Assert.Equal(Scalar(m_SvrDB, "select count(*) from Sys_CoreParameter where RegisterID=1"), Scalar(m_SvrDB, "select count(*) from Sys_CoreParameter where RegisterID=2"))
        oClient.DB.ReleaseResouce()
    End Sub

    <Fact>
    Public Sub TemplateUpdates_AddWhatTheClientLacks_OverwriteOnlyWhereAsked()
        Dim sClientDB As String = TestDB.CreateFreshDB()
        Try
            Scalar(m_SvrDB, "insert into Sys_CoreParameter (RegisterID, ParamGroup, ParamName, ParamValue) values (1, 'Params', 'NewParam', '5')")
            Scalar(m_SvrDB, "update Sys_CoreParameter set ParamValue='1' where RegisterID=1 and ParamName='XF_CheckOutFormOption'")
            Scalar(m_SvrDB, "insert into Sys_NavigateHeader (NavigateID, RegisterID, NavigateName) values (2, 1, 'NewPage')")
            Scalar(sClientDB, "insert into Sys_NavigateHeader (NavigateID, RegisterID, NavigateName) values (2, 1, 'OldPage')")
            Dim oClient As TVIPCardApplication = ClientApp(sClientDB)
            Dim oReg As CRegistryTbl.CRegistryRecord = oClient.LoadRegistry(1)

            Assert.True(m_Svr.UpdateCoreParameter(oReg, oClient, True))
            Assert.True(m_Svr.UpdateNavigate(oReg, oClient))
            oClient.DB.ReleaseResouce()
            Assert.Equal("5", Scalar(sClientDB, "select ParamValue from Sys_CoreParameter where RegisterID=1 and ParamName='NewParam'"))
            Assert.Equal("0", Scalar(sClientDB, "select ParamValue from Sys_CoreParameter where RegisterID=1 and ParamName='XF_CheckOutFormOption'"))
            Assert.Equal("NewPage", Scalar(sClientDB, "select NavigateName from Sys_NavigateHeader where NavigateID=2"))
        Finally
            TestDB.DropDB(sClientDB)
        End Try
    End Sub
End Class
