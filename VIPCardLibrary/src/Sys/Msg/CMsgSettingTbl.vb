Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Sys.Msg
    ''' <summary>The tenant's SMS settings (Sys_MsgSetting, one row per registration): on/off, supplier, account, price.</summary>
    Public Class CMsgSettingTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sys_MsgSetting", "短信设置")
            AddField("RegisterID", "注册号", MyDataCategory.Integer, True)
            AddField("Enabled", "启用短信", MyDataCategory.Flag)
            Fields("Enabled").ComboBoxFillItems.Add(0, "否")
            Fields("Enabled").ComboBoxFillItems.Add(1, "是")
            AddField("MsgSupplierID", "短信供应商", MyDataCategory.Integer)
            AddField("MsgAccountNo", "短信帐号", MyDataCategory.General)
            AddField("MsgAccountPwd", "短信密码", MyDataCategory.General)
            AddField("MsgUnitPrice", "单价", MyDataCategory.Money)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CMsgSettingRecord(Me)
        End Function

        ''' <summary>The tenant's settings; a new (added) record with SMS off when none is stored yet.</summary>
        Public Function LoadSetting() As CMsgSettingRecord
            Dim oRec As CMsgSettingRecord = CType(NewRecord(), CMsgSettingRecord)
            LoadRecordByFields(oRec, "RegisterID")
            Return oRec
        End Function

        Public Class CMsgSettingRecord
            Inherits TVIPCardRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
                FieldValue("RegisterID") = VIPApp.RegisterID
                FieldValue("Enabled") = 0
                FieldValue("MsgSupplierID") = 0
                FieldValue("MsgUnitPrice") = 0.1
            End Sub

            Public ReadOnly Property Enabled() As Boolean
                Get
                    Return IntValue("Enabled") <> 0
                End Get
            End Property
            Public ReadOnly Property MsgSupplierID() As Integer
                Get
                    Return IntValue("MsgSupplierID")
                End Get
            End Property
            Public ReadOnly Property MsgAccountNo() As String
                Get
                    Return StrValue("MsgAccountNo")
                End Get
            End Property
            Public ReadOnly Property MsgAccountPwd() As String
                Get
                    Return StrValue("MsgAccountPwd")
                End Get
            End Property
            Public Function GetMsgUnitPrice() As Double
                Return Val(FieldValue("MsgUnitPrice"))
            End Function

            Public Overrides Function Submit() As Boolean
                FieldValue("Modify_Date") = Now
                Return MyBase.Submit()
            End Function
        End Class
    End Class

    ''' <summary>Purchases of message credit (Sys_MsgCost): date, count, amount.</summary>
    Public Class CMsgCostTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sys_MsgCost", "短信费用")
            AddField("CostID", "编号", MyDataCategory.Identity, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("BuyDate", "日期", MyDataCategory.Date)
            AddField("MsgQty", "条数", MyDataCategory.Integer)
            AddField("Amount", "金额", MyDataCategory.Money)
            AddField("Note", "备注", MyDataCategory.General)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
            UserFilterWhere = "RegisterID=" & VIPApp.RegisterID
        End Sub
    End Class

    ''' <summary>The messages sent (Sys_MsgSendHeader: one row per text sent; lines in Sys_MsgSendDetail per receiver).</summary>
    Public Class CMsgSendHeaderTbl
        Inherits TVIPCardTable
        Private m_MsgSendDetailTbl As CMsgSendDetailTbl

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sys_MsgSendHeader", "短信发送记录")
            AddField("SendID", "编号", MyDataCategory.Identity, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("ShopID", "店铺", MyDataCategory.Integer)
            AddField("UserID", "用户", MyDataCategory.Integer)
            AddField("FuncKey", "功能", MyDataCategory.General)
            AddField("MsgContent", "内容", MyDataCategory.General)
            AddField("ReceiverCount", "接收人数", MyDataCategory.Integer)
            AddField("Modify_Date", "发送时间", MyDataCategory.DateTime)
        End Sub

        ''' <summary>The rows into the grid, shops and users by name (the lists are read when the rows are first shown).</summary>
        Public Overrides Sub FillGrid(ByVal grd As beldeLio.NetGrid, ByVal nStartRow As Integer, ByVal nEndRow As Integer)
            If Not Fields("ShopID").HasComboBoxFillItems Then Fields("ShopID").ComboBoxFillItems = VIPApp.AllShopComboBoxFillItems
            If Not Fields("UserID").HasComboBoxFillItems Then Fields("UserID").ComboBoxFillItems = VIPApp.AllUserComboBoxFillItems
            MyBase.FillGrid(grd, nStartRow, nEndRow)
        End Sub

        Public ReadOnly Property MsgSendDetailTbl() As CMsgSendDetailTbl
            Get
                If m_MsgSendDetailTbl Is Nothing Then m_MsgSendDetailTbl = New CMsgSendDetailTbl(App)
                Return m_MsgSendDetailTbl
            End Get
        End Property
    End Class

    Public Class CMsgSendDetailTbl
        Inherits TDetailTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sys_MsgSendDetail", "短信发送明细")
            AddField("SendID", "发送", MyDataCategory.Integer, True)
            AddField("LineNumber", "行号", MyDataCategory.Integer, True)
            AddField("PhoneNo", "手机号码", MyDataCategory.General)
            AddField("ReturnValue", "返回值", MyDataCategory.General)
            AddField("Modify_Date", "发送时间", MyDataCategory.DateTime)
        End Sub
    End Class
End Namespace
