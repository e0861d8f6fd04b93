Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Enums

Namespace Sys
    ''' <summary>Operation log (Sys_SysLog): who did what in which shop, when.</summary>
    Public Class CSysLogTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sys_SysLog", "操作日志")
            AddField("LogID", "编号", MyDataCategory.Identity, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer)
            AddField("ShopID", "店铺", MyDataCategory.Integer)
            AddField("OpUserID", "用户", MyDataCategory.Integer)
            AddField("OpType", "操作类型", MyDataCategory.Integer)
            AddField("LogDate", "时间", MyDataCategory.DateTime)
            AddField("LogMsg", "内容", MyDataCategory.General)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
        End Sub

        ''' <summary>Writes one log row for the current user, shop and tenant.</summary>
        Public Function AddSysLog(ByVal eOpType As lbeLogOpType, ByVal sNote As String) As Boolean
            Dim oRec As TRecordBase = NewRecord()
            oRec.FieldValue("LogID") = New CIDGeneratorTbl(App).GetNewID(TableName, "LogID")
            oRec.FieldValue("RegisterID") = VIPApp.RegisterID
            oRec.FieldValue("ShopID") = VIPApp.OpShopID
            If VIPApp.CurrentUser IsNot Nothing Then oRec.FieldValue("OpUserID") = VIPApp.CurrentUser.UserID
            oRec.FieldValue("OpType") = CInt(eOpType)
            oRec.FieldValue("LogDate") = Now
            oRec.FieldValue("LogMsg") = sNote
            oRec.FieldValue("Modify_Date") = Now
            Return oRec.Submit()
        End Function
    End Class
End Namespace
