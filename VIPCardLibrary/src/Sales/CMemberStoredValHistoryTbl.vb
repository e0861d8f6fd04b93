Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Enums

Namespace Sales
    ''' <summary>
    ''' History of a member's balance changes (Sales_MemberStoredValHistory): one row per change
    ''' with its reason (ReasonID) and the order that made it; deductions are negative. The rows
    ''' of one table belong to the member and order given to the constructor.
    ''' </summary>
    Public Class CMemberStoredValHistoryTbl
        Inherits TSalesTable

        Private ReadOnly m_MemberRecord As CMemberTbl.CMemberRecord
        Private ReadOnly m_OrderRecord As TRecordBase

        Public Sub New(ByVal oApp As TApplicationBase, ByVal oMemberRecord As CMemberTbl.CMemberRecord, ByVal oSalesOrderHeaderRecord As TRecordBase)
            MyBase.New(oApp, "Sales_MemberStoredValHistory", "储值积分历史")
            m_MemberRecord = oMemberRecord
            m_OrderRecord = oSalesOrderHeaderRecord
            AddField("HistoryID", "编号", MyDataCategory.Identity, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("ShopID", "店铺", MyDataCategory.Integer)
            AddField("MemberID", "会员", MyDataCategory.Integer).ShowInGrid = False
            AddField("OrderID", "单据", MyDataCategory.Integer).ShowInGrid = False
            AddField("ReasonID", "原因", MyDataCategory.Integer)
            AddField("StoredValueAmount", "储值", MyDataCategory.Money)
            AddField("StoredScoreQty", "积分", MyDataCategory.Numeric)
            AddField("Note", "备注", MyDataCategory.General)
            AddField("OpUserID", "操作员", MyDataCategory.Integer).ShowInGrid = False
            AddField("StoredDate", "日期", MyDataCategory.DateTime)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CMemberStoredValHistoryRecord(Me)
        End Function

        ''' <summary>The rows into the grid, shops, members and reasons by name (the lists are read when the rows are first shown).</summary>
        Public Overrides Sub FillGrid(ByVal grd As beldeLio.NetGrid, ByVal nStartRow As Integer, ByVal nEndRow As Integer)
            If Not Fields("ReasonID").HasComboBoxFillItems Then
                With Fields("ReasonID").ComboBoxFillItems
                    .AddFrom(New Order.CSalesOrderHeaderTbl(App).Fields("OrderType").ComboBoxFillItems)
                    .Add(lbeStoredValReasonID.MemberOp_AddScore, "赠送积分")
                    .Add(lbeStoredValReasonID.MemberOp_AddZeroScore, "积分清零")
                    .Add(lbeStoredValReasonID.MemberOp_AddStoredVal, "赠送储值")
                    .Add(lbeStoredValReasonID.MemberOp_AddZeroStoredVal, "储值清零")
                    .Add(lbeStoredValReasonID.MemberOp_AutoUpgrade, "会员自动升级")
                    .Add(lbeStoredValReasonID.MemberOp_SendCount, "赠送次数")
                    .Add(lbeStoredValReasonID.礼品兑换, "礼品兑换")
                End With
            End If
            If Not Fields("ShopID").HasComboBoxFillItems Then Fields("ShopID").ComboBoxFillItems = VIPApp.AllShopComboBoxFillItems
            If Not Fields("MemberID").HasComboBoxFillItems Then
                Dim oMembers As New CMemberTbl(App, False, False)
                Dim oRec As TRecordBase = oMembers.NewRecord()
                oRec.FieldValue("RegisterID") = VIPApp.RegisterID
                Dim t As DataTable = oMembers.GetDataTableByFields(oRec, "RegisterID")
                If t IsNot Nothing Then
                    For Each r As DataRow In t.Rows
                        Fields("MemberID").ComboBoxFillItems.Add(CInt(r("MemberID")), r("MemberName") & "(" & r("CardNo") & ")")
                    Next
                End If
            End If
            MyBase.FillGrid(grd, nStartRow, nEndRow)
        End Sub

        Public Class CMemberStoredValHistoryRecord
            Inherits TSalesRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public Property ReasonID() As Integer
                Get
                    Return IntValue("ReasonID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("ReasonID") = value
                End Set
            End Property
            Public Property StoredValueAmount() As Double
                Get
                    Return DblValue("StoredValueAmount")
                End Get
                Set(ByVal value As Double)
                    FieldValue("StoredValueAmount") = value
                End Set
            End Property
            Public Property StoredScoreQty() As Double
                Get
                    Return DblValue("StoredScoreQty")
                End Get
                Set(ByVal value As Double)
                    FieldValue("StoredScoreQty") = value
                End Set
            End Property
            Public Property Note() As String
                Get
                    Return StrValue("Note")
                End Get
                Set(ByVal value As String)
                    FieldValue("Note") = value
                End Set
            End Property

            ''' <summary>A new row takes the member, the order, the operator and the time.</summary>
            Public Overrides Function Submit() As Boolean
                If RecordState = lbeRecordState.rsAdded Then
                    Dim oTbl As CMemberStoredValHistoryTbl = CType(Table, CMemberStoredValHistoryTbl)
                    If oTbl.m_MemberRecord IsNot Nothing Then FieldValue("MemberID") = oTbl.m_MemberRecord.MemberID
                    If oTbl.m_OrderRecord IsNot Nothing AndAlso oTbl.m_OrderRecord.Fields.ContainsKey("OrderID") Then FieldValue("OrderID") = oTbl.m_OrderRecord.FieldValue("OrderID")
                    If VIPApp.CurrentUser IsNot Nothing Then FieldValue("OpUserID") = VIPApp.CurrentUser.UserID
                    If DateValue("StoredDate") = Date.MinValue Then FieldValue("StoredDate") = Now
                End If
                Return MyBase.Submit()
            End Function
        End Class
    End Class
End Namespace
