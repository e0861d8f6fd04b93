Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnDragTree

Namespace HumanResources
    ''' <summary>Users (HR_User): WorkerNo is the account typed at logon.</summary>
    Partial Public Class CUserTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "HR_User", "用户")
            AddField("UserID", "用户编号", MyDataCategory.Identity, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("ShopID", "店铺", MyDataCategory.Integer)
            AddField("WorkerNo", "工号", MyDataCategory.General).IsUnique = True
            AddField("Name", "姓名", MyDataCategory.General)
            AddField("Password", "密码", MyDataCategory.General)
            AddField("GroupID", "用户组", MyDataCategory.Integer)
            AddField("UserType", "用户类型", MyDataCategory.Integer)
            AddField("OpShopID", "所属店铺", MyDataCategory.Integer)
            AddField("PhoneNo", "电话", MyDataCategory.General)
            AddField("MobilePhoneNo", "手机", MyDataCategory.General)
            AddField("SetShopRange", "设置店铺范围", MyDataCategory.Flag)
            AddField("StartSafeLogon", "安全登录", MyDataCategory.Flag)
            AddField("StartCountTimeProduct", "计时项目", MyDataCategory.Flag)
            AddField("GridAccessRuleID", "表格规则", MyDataCategory.Integer).ShowInGrid = False
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("State", "状态", MyDataCategory.Integer)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CUserRecord(Me)
        End Function

        Partial Public Class CUserRecord
            Inherits TVIPCardRecord
            Implements ITreeViewMgrTreeNode
            Private m_CurrentGroup As CUGroupTbl.CUGroupRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
                FieldValue("RegisterID") = VIPApp.RegisterID
                FieldValue("ShopID") = VIPApp.OpShopID
            End Sub

            ''' <summary>A node of the user and shop tree (urViewUserAndShop): the user under the shop it works for (keys "U" + ID, apart from the shops').</summary>
            Public Function GetNodeText() As String Implements ITreeViewMgrTreeNode.GetNodeText
                Return WorkerNo & " " & Name
            End Function
            Public Function GetNodeKey() As String Implements ITreeViewMgrTreeNode.GetNodeKey
                Return "U" & CStr(UserID)
            End Function
            Public Function GetParentNodeKey() As String Implements ITreeViewMgrTreeNode.GetParentNodeKey
                Return CStr(OpShopID)
            End Function
            Public Function GetNodeImageIndex() As Integer Implements ITreeViewMgrTreeNode.GetNodeImageIndex
                Return 0
            End Function

            Public Property UserID() As Integer
                Get
                    Return IntValue("UserID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("UserID") = value
                End Set
            End Property
            Public Property WorkerNo() As String
                Get
                    Return StrValue("WorkerNo")
                End Get
                Set(ByVal value As String)
                    FieldValue("WorkerNo") = value
                End Set
            End Property
            Public ReadOnly Property Name() As String
                Get
                    Return StrValue("Name")
                End Get
            End Property
            Public ReadOnly Property Password() As String
                Get
                    Return StrValue("Password")
                End Get
            End Property
            Public Property GroupID() As Integer
                Get
                    Return IntValue("GroupID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("GroupID") = value
                End Set
            End Property
            Public Property OpShopID() As Integer
                Get
                    Return IntValue("OpShopID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("OpShopID") = value
                End Set
            End Property
            Public Property State() As Integer
                Get
                    Return IntValue("State")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("State") = value
                End Set
            End Property
            Public ReadOnly Property GridAccessRuleID() As Integer
                Get
                    Return IntValue("GridAccessRuleID")
                End Get
            End Property

            ''' <summary>The user's group, read on first use.</summary>
            Public ReadOnly Property CurrentGroup() As CUGroupTbl.CUGroupRecord
                Get
                    If m_CurrentGroup Is Nothing OrElse m_CurrentGroup.GroupID <> GroupID Then
                        Dim oTbl As New CUGroupTbl(App)
                        m_CurrentGroup = CType(oTbl.NewRecord(lbeRecordState.rsModified), CUGroupTbl.CUGroupRecord)
                        m_CurrentGroup.GroupID = GroupID
                        oTbl.LoadRecordByFields(m_CurrentGroup, "GroupID")
                    End If
                    Return m_CurrentGroup
                End Get
            End Property

            ''' <summary>The FuncIDs the user may run: those of the user's group.</summary>
            Public Function GetFuncDict() As Dictionary(Of Integer, Integer)
                Return CurrentGroup.GetFuncDict()
            End Function

            Public Function CheckRight(ByVal nFuncID As Integer) As Boolean
                Return GetFuncDict().ContainsKey(nFuncID)
            End Function

            ''' <summary>The user the registration itself names (its RegWorkNo): the tenant's own administrator.</summary>
            Public Function IsRegistryUser() As Boolean
                Dim oReg As VIPServer.Registry.CRegistryTbl.CRegistryRecord = VIPApp.LoadRegistry(IntValue("RegisterID"))
                Return oReg IsNot Nothing AndAlso String.Equals(oReg.RegWorkNo, WorkerNo, StringComparison.OrdinalIgnoreCase)
            End Function

            ''' <summary>In the group of the registration's own user.</summary>
            Public ReadOnly Property BelongToRegisterGroup() As Boolean
                Get
                    Dim oReg As VIPServer.Registry.CRegistryTbl.CRegistryRecord = VIPApp.LoadRegistry(IntValue("RegisterID"))
                    If oReg Is Nothing Then Return False
                    Dim oTbl As New CUserTbl(App)
                    Dim oRegUser As CUserRecord = CType(oTbl.NewRecord(), CUserRecord)
                    oRegUser.FieldValue("RegisterID") = IntValue("RegisterID")
                    oRegUser.WorkerNo = oReg.RegWorkNo
                    Return oTbl.LoadRecordByFields(oRegUser, "RegisterID", "WorkerNo") AndAlso oRegUser.GroupID = GroupID
                End Get
            End Property

            ''' <summary>The shop the user works for.</summary>
            Public ReadOnly Property OpShopRecord() As Sales.CShopTbl.CShopRecord
                Get
                    Dim oTbl As New Sales.CShopTbl(App)
                    Dim oShop As Sales.CShopTbl.CShopRecord = CType(oTbl.NewRecord(), Sales.CShopTbl.CShopRecord)
                    oShop.ShopID = OpShopID
                    oTbl.LoadRecordByFields(oShop, "ShopID")
                    Return oShop
                End Get
            End Property

            ''' <summary>The owner of the user's shop (a user not saved yet owns none).</summary>
            Public Function IsShopOwner() As Boolean
                Return UserID <> 0 AndAlso OpShopRecord.ShopOwnerUserID = UserID
            End Function

            ''' <summary>The user's shop and every shop under it.</summary>
            Public Function GetAllLevelShops() As Sales.CShopTbl
                Return Sales.CShopTbl.LoadShopTree(App, IntValue("RegisterID"), OpShopID)
            End Function

            ''' <summary>The other users of the user's shop and of the shops under it.</summary>
            Public ReadOnly Property GetAllLevelUsers() As CUserTbl
                Get
                    Dim oShops As New List(Of Integer)
                    Dim oShopTbl As Sales.CShopTbl = GetAllLevelShops()
                    For i As Integer = 0 To oShopTbl.Rows.UBound
                        oShops.Add(CType(oShopTbl.Rows(i), Sales.CShopTbl.CShopRecord).ShopID)
                    Next
                    Dim oTbl As New CUserTbl(App)
                    Dim oRec As CUserRecord = CType(oTbl.NewRecord(), CUserRecord)
                    oRec.FieldValue("RegisterID") = IntValue("RegisterID")
                    Dim t As DataTable = oTbl.GetDataTableByFields(oRec, "RegisterID")
                    If t IsNot Nothing Then
                        For Each r As DataRow In t.Rows
                            If CInt(r("UserID")) = UserID OrElse Not oShops.Contains(CInt(r("OpShopID"))) Then Continue For
                            Dim oUser As TRecordBase = oTbl.NewRecord(lbeRecordState.rsModified)
                            oUser.GetValuesFromDataRow(r)
                            oTbl.Rows.AddObject(oUser)
                        Next
                    End If
                    Return oTbl
                End Get
            End Property
        End Class
    End Class
End Namespace
