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
            With Fields("OpType").ComboBoxFillItems
                .Add(lbeLogOpType.Other, "其他")
                .Add(lbeLogOpType.SalesOp, "销售")
                .Add(lbeLogOpType.Consume, "消费")
                .Add(lbeLogOpType.ConsumeAndIn, "消费充值")
                .Add(lbeLogOpType.MemberStoreMoney, "会员充值")
                .Add(lbeLogOpType.MemberJiCi, "会员计次")
                .Add(lbeLogOpType.会员退货, "会员退货")
                .Add(lbeLogOpType.lotMemberSign, "会员登记")
                .Add(lbeLogOpType.QuickAddMemberScore, "快速加积分")
                .Add(lbeLogOpType.QuickUseMemberScore, "快速扣积分")
                .Add(lbeLogOpType.QuickMemberUseValue, "快速扣储值")
                .Add(lbeLogOpType.change_product_inventory, "库存调整")
                .Add(lbeLogOpType.Modify, "修改")
                .Add(lbeLogOpType.ConfigLists, "设置")
                .Add(lbeLogOpType.ExecTask, "执行任务")
            End With
        End Sub

        ''' <summary>The rows into the grid, shops and users by name (the lists are read when the rows are first shown).</summary>
        Public Overrides Sub FillGrid(ByVal grd As beldeLio.NetGrid, ByVal nStartRow As Integer, ByVal nEndRow As Integer)
            If Not Fields("ShopID").HasComboBoxFillItems Then Fields("ShopID").ComboBoxFillItems = VIPApp.AllShopComboBoxFillItems
            If Not Fields("OpUserID").HasComboBoxFillItems Then Fields("OpUserID").ComboBoxFillItems = VIPApp.AllUserComboBoxFillItems
            MyBase.FillGrid(grd, nStartRow, nEndRow)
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
