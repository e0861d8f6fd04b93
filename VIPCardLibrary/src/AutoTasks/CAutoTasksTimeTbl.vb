Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace AutoTasks
    ''' <summary>
    ''' When the automatic tasks run (AutoTasks_Time, one row per registration): rule top-ups and
    ''' service plans daily at a time, the management fee monthly at a day and time; each with its
    ''' on/off switch.
    ''' </summary>
    Public Class CAutoTasksTimeTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "AutoTasks_Time", "自动任务时间")
            AddField("RegisterID", "注册号", MyDataCategory.Integer, True)
            AddField("RuleStoreValTime", "规则充值时间", MyDataCategory.DateTime)
            AddField("AutoStoreVal", "自动规则充值", MyDataCategory.Flag)
            AddField("ServicePlanTime", "服务计划时间", MyDataCategory.DateTime)
            AddField("AutoServicePlan", "自动服务计划", MyDataCategory.Flag)
            AddField("ManageFeeTime", "管理费时间", MyDataCategory.DateTime)
            AddField("AutoManageFee", "自动扣管理费", MyDataCategory.Flag)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CAutoTasksTimeRecord(Me)
        End Function

        Public Function LoadSetting() As CAutoTasksTimeRecord
            Dim oRec As CAutoTasksTimeRecord = CType(NewRecord(), CAutoTasksTimeRecord)
            LoadRecordByFields(oRec, "RegisterID")
            Return oRec
        End Function

        Public Class CAutoTasksTimeRecord
            Inherits TVIPCardRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
                FieldValue("RegisterID") = VIPApp.RegisterID
                FieldValue("RuleStoreValTime") = Today.AddHours(8)
                FieldValue("AutoStoreVal") = 0
                FieldValue("ServicePlanTime") = Today.AddHours(8)
                FieldValue("AutoServicePlan") = 0
                FieldValue("ManageFeeTime") = New Date(Today.Year, Today.Month, 1).AddHours(8)
                FieldValue("AutoManageFee") = 0
            End Sub

            Public ReadOnly Property RuleStoreValTime() As Date
                Get
                    Return CDate(FieldValue("RuleStoreValTime"))
                End Get
            End Property
            Public ReadOnly Property AutoStoreVal() As Integer
                Get
                    Return IntValue("AutoStoreVal")
                End Get
            End Property

            Public Overrides Function Submit() As Boolean
                FieldValue("Modify_Date") = Now
                Return MyBase.Submit()
            End Function
        End Class
    End Class
End Namespace
