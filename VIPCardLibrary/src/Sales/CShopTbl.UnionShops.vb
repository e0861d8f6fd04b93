Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Sales
    ''' <summary>The tenant's shops for the shop forms; union shops.</summary>
    Partial Public Class CShopTbl
        ''' <summary>The tenant's shops (bForEdit: the table the shop form edits).</summary>
        Public Sub New(ByVal oApp As TApplicationBase, ByVal bForEdit As Boolean)
            Me.New(oApp)
            UserFilterWhere = "RegisterID=" & VIPApp.RegisterID
        End Sub

        ''' <summary>The shops the user works in: the user's shop and those under it.</summary>
        Public Sub New(ByVal oApp As TApplicationBase, ByVal oUser As HumanResources.CUserTbl.CUserRecord)
            Me.New(oApp, True)
            Dim s As String = ""
            Dim oShops As CShopTbl = oUser.GetAllLevelShops()
            For i As Integer = 0 To oShops.Rows.UBound
                s &= If(s = "", "", ",") & CType(oShops.Rows(i), CShopRecord).ShopID
            Next
            UserFilterWhere = MergeWhere_And(UserFilterWhere, "ShopID in (" & If(s = "", CStr(oUser.OpShopID), s) & ")")
        End Sub

        ''' <summary>How many shops the table's filter selects.</summary>
        Public Function GetEnquiryRecordCount() As Integer
            Return GetRecordCount()
        End Function

        ''' <summary>The union shops of the tenant (top shops, ParentShopID 0): ShopID → name.</summary>
        Public Function AllUnionShopFillItems() As TIntKeyValueList
            Dim l As New TIntKeyValueList
            Dim t As DataTable = GetTenantShops(VIPApp.RegisterID)
            If t Is Nothing Then Return l
            For Each r As DataRow In t.Rows
                If CInt(r("ParentShopID")) = 0 Then l.Add(CInt(r("ShopID")), CStr(r("ShopName")), CStr(r("ShopOwnerUserID")))
            Next
            Return l
        End Function

        Partial Public Class CShopRecord
            ''' <summary>A union shop stands at the top of the shop tree; the shops under it are its branches.</summary>
            Public Function IsUnionShop() As Boolean
                Return ParentShopID = 0
            End Function
            ''' <summary>The union shop the shop belongs to: itself, or the shop above it.</summary>
            Public Function GetUnionShopID() As Integer
                Return If(IsUnionShop(), ShopID, ParentShopID)
            End Function
            Public ReadOnly Property PhoneNo() As String
                Get
                    Return StrValue("PhoneNo")
                End Get
            End Property
        End Class
    End Class
End Namespace
