Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace VIPServer.Registry
    ''' <summary>The registrations as the main program lists them (frmUserRegisterList): without the password and database columns.</summary>
    Public Class CRegistryClientTbl
        Inherits CRegistryTbl

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp)
            For Each s As String In New String() {"RegPassword", "RegDatabase", "PasswordConfirm"}
                Fields(s).ShowInGrid = False
                Fields(s).Hidden = True
            Next
            ' The list shows the coded columns by name and the flags under captions.
            Dim aCaptions As String() = {"MustMultiMention", "多人提成", "IsServiceProfession", "服务行业", "StopProductInventory", "不管库存", "AllowEmployeeMention", "员工提成",
                "AllowIntroducerFunc", "推荐人", "EnableMemberInvest", "投资理财", "AllowOtherJoinMe", "允许加盟", "MustUseCacheDB", "使用缓存库", "MustShareStoredValue", "共享储值", "MustShareStoredScore", "共享积分"}
            For i As Integer = 0 To aCaptions.Length - 1 Step 2
                Fields(aCaptions(i)).Text = aCaptions(i + 1)
            Next
            With Fields("DatabaseType").ComboBoxFillItems
                .Add(lbeDBEngine.Firebird, "Firebird")
                .Add(lbeDBEngine.SqlServer, "SQL Server")
                .Add(lbeDBEngine.ADO, "ADO")
            End With
            With Fields("RegState").ComboBoxFillItems
                .Add(Enums.lbeRegState.Unconfirm, "未确认")
                .Add(Enums.lbeRegState.Testing, "试用")
                .Add(Enums.lbeRegState.NormalDay, "正常")
                .Add(Enums.lbeRegState.HasRegistered, "已注册")
                .Add(Enums.lbeRegState.Stopped, "到期停用")
                .Add(Enums.lbeRegState.Obsoleted, "禁用")
            End With
            With Fields("ContactSexID").ComboBoxFillItems
                .Add(Enums.lbeSex.Male, "男")
                .Add(Enums.lbeSex.Female, "女")
            End With
            Fields("ProfessionID").ComboBoxFillItems = New CProfessionTbl(oApp).ActivedProfessionIDFillItems()
        End Sub
    End Class
End Namespace
