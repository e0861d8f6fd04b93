Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Enums

Namespace VIPServer.Registry
    ''' <summary>
    ''' Registrations (Sys_Registry): one row per tenant account, with its state, cut-off date and
    ''' the switches of its licence (g_App.RegistryInfo).
    ''' </summary>
    Partial Public Class CRegistryTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sys_Registry", "注册信息")
            AddField("RegisterID", "注册号", MyDataCategory.Integer, True)
            AddField("RegAccountID", "注册帐号", MyDataCategory.General).IsUnique = True
            AddField("RegWorkNo", "注册工号", MyDataCategory.General)
            AddField("RegPassword", "注册密码", MyDataCategory.General)
            AddField("RegDatabase", "数据库", MyDataCategory.General)
            AddField("DatabaseType", "数据库类型", MyDataCategory.Integer)
            AddField("ProfessionID", "行业", MyDataCategory.Integer)
            AddField("IsTesting", "试用", MyDataCategory.Flag)
            AddField("RegState", "注册状态", MyDataCategory.Integer)
            AddField("Cut_Off_Date", "截止日期", MyDataCategory.DateTime)
            AddField("MaxShopCount", "最多店铺数", MyDataCategory.Integer)
            AddField("MaxConnectionCount", "最多连接数", MyDataCategory.Integer)
            AddField("ContactPhoneNo", "联系电话", MyDataCategory.General)
            AddApplicantFields()
            For Each s As String In New String() {"MustMultiMention", "IsServiceProfession", "StopProductInventory", "AllowEmployeeMention", "AllowIntroducerFunc", "EnableMemberInvest", "AllowOtherJoinMe", "MustUseCacheDB", "MustShareStoredValue", "MustShareStoredScore"}
                AddField(s, s, MyDataCategory.Flag)
            Next
            AddField("TotalMaxJoinedCount", "最多加盟数", MyDataCategory.Integer)
            AddField("MaxJoinedMeCount", "最多加盟我的数", MyDataCategory.Integer)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag)
            AddField("State", "状态", MyDataCategory.Integer)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CRegistryRecord(Me)
        End Function

        ''' <summary>Every registration: RegisterID → account.</summary>
        Public Function RegisterComboBoxFillItems() As TIntKeyValueList
            Dim l As New TIntKeyValueList
            Dim t As DataTable = DB.GetDataTable("select RegisterID, RegAccountID from " & TableName & " where DeleteFlag=0 order by RegAccountID")
            If t IsNot Nothing Then
                For Each r As DataRow In t.Rows
                    l.Add(CInt(r("RegisterID")), CStr(r("RegAccountID")))
                Next
            End If
            Return l
        End Function

        Partial Public Class CRegistryRecord
            Inherits TVIPCardRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Private Function Flag(ByVal sName As String) As Boolean
                Return IntValue(sName) <> 0
            End Function

            Public Property RegisterID() As Integer
                Get
                    Return IntValue("RegisterID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("RegisterID") = value
                End Set
            End Property
            Public Property RegAccountID() As String
                Get
                    Return StrValue("RegAccountID")
                End Get
                Set(ByVal value As String)
                    FieldValue("RegAccountID") = value
                End Set
            End Property
            Public Property RegState() As lbeRegState
                Get
                    Return CType(IntValue("RegState"), lbeRegState)
                End Get
                Set(ByVal value As lbeRegState)
                    FieldValue("RegState") = CInt(value)
                End Set
            End Property
            Public ReadOnly Property RegWorkNo() As String
                Get
                    Return StrValue("RegWorkNo")
                End Get
            End Property
            Public ReadOnly Property RegPassword() As String
                Get
                    Return StrValue("RegPassword")
                End Get
            End Property
            ''' <summary>The last day the registration may be used; without one it never ends (Date.MaxValue).</summary>
            Public ReadOnly Property Cut_Off_Date() As Date
                Get
                    Dim v As Object = FieldValue("Cut_Off_Date")
                    If v Is Nothing OrElse IsDBNull(v) Then Return Date.MaxValue.Date
                    Return CDate(v).Date
                End Get
            End Property
            ''' <summary>Above 0: a trial registration.</summary>
            Public Property IsTesting() As Integer
                Get
                    Return IntValue("IsTesting")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("IsTesting") = value
                End Set
            End Property
            Public ReadOnly Property ProfessionID() As Integer
                Get
                    Return IntValue("ProfessionID")
                End Get
            End Property
            Public ReadOnly Property MustMultiMention() As Boolean
                Get
                    Return Flag("MustMultiMention")
                End Get
            End Property
            Public ReadOnly Property IsServiceProfession() As Boolean
                Get
                    Return Flag("IsServiceProfession")
                End Get
            End Property
            ''' <summary>Above zero the product stock is kept (the forms show and update it).</summary>
            Public ReadOnly Property StopProductInventory() As Integer
                Get
                    Return IntValue("StopProductInventory")
                End Get
            End Property
            ''' <summary>1 or more: the workers' commission (the checkouts' 服务员 column) is on.</summary>
            Public ReadOnly Property AllowEmployeeMention() As Integer
                Get
                    Return IntValue("AllowEmployeeMention")
                End Get
            End Property
            Public ReadOnly Property AllowIntroducerFunc() As Boolean
                Get
                    Return Flag("AllowIntroducerFunc")
                End Get
            End Property
            Public ReadOnly Property EnableMemberInvest() As Boolean
                Get
                    Return Flag("EnableMemberInvest")
                End Get
            End Property
            Public ReadOnly Property AllowOtherJoinMe() As Boolean
                Get
                    Return Flag("AllowOtherJoinMe")
                End Get
            End Property
            Public ReadOnly Property MustUseCacheDB() As Boolean
                Get
                    Return Flag("MustUseCacheDB")
                End Get
            End Property
            Public ReadOnly Property MustShareStoredValue() As Boolean
                Get
                    Return Flag("MustShareStoredValue")
                End Get
            End Property
            Public ReadOnly Property MustShareStoredScore() As Boolean
                Get
                    Return Flag("MustShareStoredScore")
                End Get
            End Property
            Public ReadOnly Property TotalMaxJoinedCount() As Integer
                Get
                    Return IntValue("TotalMaxJoinedCount")
                End Get
            End Property
            Public ReadOnly Property MaxJoinedMeCount() As Integer
                Get
                    Return IntValue("MaxJoinedMeCount")
                End Get
            End Property
            Public ReadOnly Property MaxConnectionCount() As Integer
                Get
                    Return IntValue("MaxConnectionCount")
                End Get
            End Property
            ''' <summary>Shops of several owners share members: others may join this registration.</summary>
            Public Function IsShopUnion() As Boolean
                Return AllowOtherJoinMe OrElse TotalMaxJoinedCount > 0
            End Function
        End Class
    End Class
End Namespace
