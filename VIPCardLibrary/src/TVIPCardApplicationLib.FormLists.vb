Imports lbDataAccessHelper.lbnDataAccess

''' <summary>Lists and helpers of the application object the forms read.</summary>
Partial Public Class TVIPCardApplicationLib
    Private m_CacheContainer As Cache.CCacheContainer

    Public ReadOnly Property CacheContainer() As Cache.CCacheContainer
        Get
            If m_CacheContainer Is Nothing Then m_CacheContainer = New Cache.CCacheContainer(Me)
            Return m_CacheContainer
        End Get
    End Property

    Public ReadOnly Property GridOP() As TGridOP
        Get
            Return New TGridOP
        End Get
    End Property

    ''' <summary>The union shops of the tenant (the top shops, ParentShopID 0): ShopID → name.</summary>
    Public Function UnionShopFillItems() As TIntKeyValueList
        Return New Sales.CShopTbl(Me).AllUnionShopFillItems()
    End Function

    ''' <summary>The shops owned by the owner of the user's shop: ShopID → name.</summary>
    Public Function CurShopOwnerShopItems() As TIntKeyValueList
        Dim l As New TIntKeyValueList
        Dim t As DataTable = New Sales.CShopTbl(Me).GetTenantShops(RegisterID)
        If t Is Nothing Then Return l
        For Each r As DataRow In t.Rows
            If CInt(r("ShopOwnerUserID")) = ShopOwnerUserID() Then l.Add(CInt(r("ShopID")), CStr(r("ShopName")))
        Next
        Return l
    End Function

    Public Function GradeIDComboBoxFillItems() As TIntKeyValueList
        Return New Sales.CMemberGradeTbl(Me).GradeIDComboBoxFillItems()
    End Function

    ''' <summary>Every worker of the tenant: WorkerID → name.</summary>
    Public Function AllWorkerComboBoxFillItems() As TIntKeyValueList
        Dim l As New TIntKeyValueList
        Dim oTbl As New HumanResources.CWorkerTbl(Me, True, Nothing, False)
        Dim t As DataTable = oTbl.GetDataTable()
        If t IsNot Nothing Then
            For Each r As DataRow In t.Rows
                l.Add(CInt(r("WorkerID")), CStr(r("WorkerName") & ""))
            Next
        End If
        Return l
    End Function
End Class
