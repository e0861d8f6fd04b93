Imports lbDataAccessHelper.lbnDataAccess

''' <summary>Month lists, change flags of shared lists and the tenant's own settings.</summary>
Partial Public Class TObjectManager
    Private m_EnumComboItems As CEnumComboItems
    Private m_OwnerConfigRecord As Sys.COwnerConfigTbl.COwnerConfigRecord

    ''' <summary>The month keys (yyyyMM) of this month and the nCount - 1 months before it, newest first.</summary>
    Public Function GetHistoryMonths(ByVal nCount As Integer) As List(Of Integer)
        Dim l As New List(Of Integer)
        Dim d As Date = New Date(Today.Year, Today.Month, 1)
        For i As Integer = 0 To nCount - 1
            Dim m As Date = d.AddMonths(-i)
            l.Add(m.Year * 100 + m.Month)
        Next
        Return l
    End Function

    ''' <summary>The month key (yyyyMM) of today.</summary>
    Public Function GetCurMonthKey() As Integer
        Return Today.Year * 100 + Today.Month
    End Function

    Public ReadOnly Property EnumComboItems() As CEnumComboItems
        Get
            If m_EnumComboItems Is Nothing Then m_EnumComboItems = New CEnumComboItems(m_App)
            Return m_EnumComboItems
        End Get
    End Property

    ''' <summary>The tenant's own settings (IC card support), read once.</summary>
    Public ReadOnly Property OwnerConfigRecord() As Sys.COwnerConfigTbl.COwnerConfigRecord
        Get
            If m_OwnerConfigRecord Is Nothing Then m_OwnerConfigRecord = New Sys.COwnerConfigTbl(m_App).LoadConfig()
            Return m_OwnerConfigRecord
        End Get
    End Property

    ''' <summary>Flags the forms set after they changed units or product categories, and the categories of the user's shop.</summary>
    Public Class CEnumComboItems
        Private ReadOnly m_App As TVIPCardApplicationLib
        Public gUnitChanged As Boolean
        Public gProductCategChanged As Boolean

        Friend Sub New(ByVal oApp As TVIPCardApplicationLib)
            m_App = oApp
        End Sub

        ''' <summary>The product categories the user's shop carries: CategoryID → name.</summary>
        Public Function ShopProductCategoryItems() As TIntKeyValueList
            Return New Products.CProductCategoryTbl(m_App).GetShopCategoryIDItems(m_App.OpShopID())
        End Function
    End Class
End Class
