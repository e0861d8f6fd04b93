Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace HumanResources
    ''' <summary>The group form's members of the user groups.</summary>
    Partial Public Class CUGroupTbl

        ''' <summary>bForEdit: the table of the group forms and list (the tenant's groups only; shops, states and navigation pages by name).</summary>
        Public Sub New(ByVal oApp As TApplicationBase, ByVal bForEdit As Boolean)
            Me.New(oApp)
            UserFilterWhere = "RegisterID=" & VIPApp.RegisterID
            Fields("ShopID").ComboBoxFillItems = VIPApp.AllShopComboBoxFillItems
            Fields("State").ComboBoxFillItems = VIPApp.GetSysFillItems("State")
            Fields("NavigateIDList").ComboBoxFillItems = New Sys.CNavigateHeaderTbl(oApp).NavigateComboBoxFillItems
        End Sub

        ''' <summary>The tenant's groups for a combo (key GroupID, text GroupName).</summary>
        Public ReadOnly Property GroupComboBoxFillItems() As TIntKeyValueList
            Get
                Return TenantComboBoxFillItems("GroupID", "GroupName")
            End Get
        End Property

        Partial Public Class CUGroupRecord
            Private m_NewRights As Dictionary(Of Integer, Integer)

            Private Property FlagValue(ByVal sName As String) As Boolean
                Get
                    Return IntValue(sName) <> 0
                End Get
                Set(ByVal value As Boolean)
                    FieldValue(sName) = If(value, 1, 0)
                End Set
            End Property
            Public Property EnableOrderLineDiscount() As Boolean
                Get
                    Return FlagValue("EnableOrderLineDiscount")
                End Get
                Set(ByVal value As Boolean)
                    FlagValue("EnableOrderLineDiscount") = value
                End Set
            End Property
            Public Property EnableWholeOrderDiscount() As Boolean
                Get
                    Return FlagValue("EnableWholeOrderDiscount")
                End Get
                Set(ByVal value As Boolean)
                    FlagValue("EnableWholeOrderDiscount") = value
                End Set
            End Property
            Public Property EnableOrderZeroAmount() As Boolean
                Get
                    Return FlagValue("EnableOrderZeroAmount")
                End Get
                Set(ByVal value As Boolean)
                    FlagValue("EnableOrderZeroAmount") = value
                End Set
            End Property
            Public Property EnablePresentFunc() As Boolean
                Get
                    Return FlagValue("EnablePresentFunc")
                End Get
                Set(ByVal value As Boolean)
                    FlagValue("EnablePresentFunc") = value
                End Set
            End Property
            Public Property AllowModifySalesPerson() As Boolean
                Get
                    Return FlagValue("AllowModifySalesPerson")
                End Get
                Set(ByVal value As Boolean)
                    FlagValue("AllowModifySalesPerson") = value
                End Set
            End Property
            Public Property StopInputCardNoManually() As Boolean
                Get
                    Return FlagValue("StopInputCardNoManually")
                End Get
                Set(ByVal value As Boolean)
                    FlagValue("StopInputCardNoManually") = value
                End Set
            End Property
            ''' <summary>The lowest discount factor the group may give (0.8 = 80%).</summary>
            Public ReadOnly Property MinDiscountRate() As Double
                Get
                    Return Val(FieldValue("MinDiscountRate"))
                End Get
            End Property
            ''' <summary>The largest sum the group may round off an order.</summary>
            Public ReadOnly Property ZeroMoneyAmount() As Double
                Get
                    Return Val(FieldValue("ZeroMoneyAmount"))
                End Get
            End Property

            ''' <summary>The group's new rights (FuncIDs), written with the group by SubmitExtend.</summary>
            Public Sub SetRights(ByVal oFuncDict As Dictionary(Of Integer, Integer))
                m_NewRights = oFuncDict
            End Sub

            ''' <summary>Reads the group and its rights again.</summary>
            Public Sub Refresh()
                m_FuncDict = Nothing
                GetDetail()
            End Sub

            ''' <summary>Submits the group and, after SetRights, replaces its rights; one transaction.</summary>
            Public Overrides Function SubmitExtend(Optional ByVal bShowErrMsg As Boolean = True) As Boolean
                Dim bOwn As Boolean = Not DB.isTransacting
                If bOwn Then DB.BeginTransaction()
                FieldValue("Modify_Date") = Now
                Dim b As Boolean = Submit()
                If b AndAlso m_NewRights IsNot Nothing Then
                    Dim oRights As New CUGroupRightTbl(App)
                    oRights.UserFilterWhere = "GroupID=" & GroupID
                    b = oRights.EmptyByOwner()
                    For Each nFuncID As Integer In m_NewRights.Keys
                        If Not b Then Exit For
                        Dim oRight As TRecordBase = oRights.NewRecord()
                        oRight.FieldValue("GroupID") = GroupID
                        oRight.FieldValue("FuncID") = nFuncID
                        oRight.FieldValue("RegisterID") = IntValue("RegisterID")
                        oRight.FieldValue("Modify_Date") = Now
                        b = oRight.Submit()
                    Next
                End If
                If bOwn Then
                    If b Then DB.CommitTransaction() Else DB.RollbackTransaction()
                End If
                If b AndAlso m_NewRights IsNot Nothing Then
                    m_FuncDict = Nothing
                    m_NewRights = Nothing
                End If
                If Not b AndAlso bShowErrMsg Then DB.DisplayErrorMsgIfExist()
                Return b
            End Function
        End Class
    End Class
End Namespace
