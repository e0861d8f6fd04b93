Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace HumanResources
    ''' <summary>User groups (HR_UGroup); a group holds the rights (HR_UGroupRight) of its users.</summary>
    Partial Public Class CUGroupTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "HR_UGroup", "用户组")
            AddField("GroupID", "组编号", MyDataCategory.Identity, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("ShopID", "店铺", MyDataCategory.Integer)
            AddField("GroupName", "组名称", MyDataCategory.General)
            AddField("GroupNote", "备注", MyDataCategory.General)
            AddField("GroupType", "组类型", MyDataCategory.Integer)
            AddField("MemberAccessRight", "会员访问权限", MyDataCategory.Integer)
            AddField("NavigateIDList", "导航", MyDataCategory.General)
            AddField("MinDiscountRate", "最低折扣", MyDataCategory.Numeric)
            AddField("EnableOrderLineDiscount", "允许单项打折", MyDataCategory.Flag)
            AddField("EnableWholeOrderDiscount", "允许整单打折", MyDataCategory.Flag)
            AddField("EnableOrderZeroAmount", "允许抹零", MyDataCategory.Flag)
            AddField("ZeroMoneyAmount", "抹零金额", MyDataCategory.Money)
            AddField("EnablePresentFunc", "允许赠送", MyDataCategory.Flag)
            AddField("AllowModifySalesPerson", "允许修改销售员", MyDataCategory.Flag)
            AddField("StopInputCardNoManually", "禁止手工输入卡号", MyDataCategory.Flag)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("State", "状态", MyDataCategory.Integer)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
            With Fields("GroupType").ComboBoxFillItems
                .Add(Enums.lbeUserGroupType.lbgrInsideSuperAdministrator, "超级管理员")
                .Add(Enums.lbeUserGroupType.SystemAdministrator, "系统管理员")
                .Add(Enums.lbeUserGroupType.lbgrBranchAdministrator, "分店管理员")
                .Add(Enums.lbeUserGroupType.ShopOwner, "店主")
                .Add(Enums.lbeUserGroupType.ugtAssetManager, "资产管理员")
                .Add(Enums.lbeUserGroupType.ugtSuperStock, "库存管理员")
            End With
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CUGroupRecord(Me)
        End Function

        Partial Public Class CUGroupRecord
            Inherits TVIPCardRecord
            Private m_FuncDict As Dictionary(Of Integer, Integer)

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
                FieldValue("RegisterID") = VIPApp.RegisterID
                FieldValue("ShopID") = VIPApp.OpShopID
            End Sub

            Public Property GroupID() As Integer
                Get
                    Return IntValue("GroupID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("GroupID") = value
                    m_FuncDict = Nothing
                End Set
            End Property
            Public ReadOnly Property GroupName() As String
                Get
                    Return StrValue("GroupName")
                End Get
            End Property
            Public ReadOnly Property GroupType() As Enums.lbeUserGroupType
                Get
                    Return CType(IntValue("GroupType"), Enums.lbeUserGroupType)
                End Get
            End Property

            ''' <summary>The navigation pages the group sees (NavigateIDList "1,2,5"; key and value = NavigateID).</summary>
            Public Function GetNavIDDict() As Dictionary(Of Integer, Integer)
                Dim d As New Dictionary(Of Integer, Integer)
                For Each s As String In StrValue("NavigateIDList").Split(","c)
                    If Trim(s) <> "" Then d(CInt(Val(s))) = CInt(Val(s))
                Next
                Return d
            End Function

            ''' <summary>The FuncIDs the group may run (key and value = FuncID), read once from HR_UGroupRight.</summary>
            Public Function GetFuncDict() As Dictionary(Of Integer, Integer)
                If m_FuncDict IsNot Nothing Then Return m_FuncDict
                Dim oRights As New CUGroupRightTbl(App)
                Dim oRec As TRecordBase = oRights.NewRecord()
                oRec.FieldValue("GroupID") = GroupID
                Dim t As DataTable = oRights.GetDataTableByFields(oRec, "GroupID")
                Dim d As New Dictionary(Of Integer, Integer)
                If t IsNot Nothing Then
                    For Each r As DataRow In t.Rows
                        d(CInt(r("FuncID"))) = CInt(r("FuncID"))
                    Next
                End If
                m_FuncDict = d
                Return d
            End Function
        End Class
    End Class

    ''' <summary>Rights of the groups (HR_UGroupRight): one row per group and function.</summary>
    Public Class CUGroupRightTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "HR_UGroupRight", "组权限")
            AddField("GroupID", "组编号", MyDataCategory.Integer, True)
            AddField("FuncID", "功能", MyDataCategory.Integer, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
        End Sub
    End Class
End Namespace
