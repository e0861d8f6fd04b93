Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnDataAccess.PopupList

Namespace Cache
    ''' <summary>
    ''' Lists the forms read often, kept for the session (g_App.CacheContainer): the products of
    ''' the quick pick list, member grades and the shops' owners and parents.
    ''' </summary>
    Public Class CCacheContainer
        Private ReadOnly m_App As TVIPCardApplicationLib
        Private ReadOnly m_ProductStkListItems As New CProductStkListItems
        Private m_Grades As Dictionary(Of Integer, Sales.CMemberGradeTbl.CMemberGradeRecord)
        Private m_Shops As Dictionary(Of Integer, Sales.CShopTbl.CShopRecord)

        Public Sub New(ByVal oApp As TVIPCardApplicationLib)
            m_App = oApp
        End Sub

        Public ReadOnly Property ProductStkListItems() As CProductStkListItems
            Get
                Return m_ProductStkListItems
            End Get
        End Property

        ''' <summary>Reads the products again into the pick list.</summary>
        Public Sub LoadProducts()
            Dim oTbl As New Products.CProductMainFieldTbl(m_App)
            oTbl.LoadFromTable()
            m_ProductStkListItems.Clear()
            For i As Integer = 0 To oTbl.Rows.UBound
                m_ProductStkListItems.Add(New CProductStkListItem(CType(oTbl.Rows(i), Products.CProductMainFieldTbl.CProductMainFieldRecord)))
            Next
        End Sub

        ''' <summary>The member grade (grades read once, again after g_App.gMemberGradeChanged); a blank grade when unknown (no grade chosen).</summary>
        Public Function GetMemberGradeRecord(ByVal nMemberGradeID As Integer) As Sales.CMemberGradeTbl.CMemberGradeRecord
            If m_Grades Is Nothing OrElse m_App.gMemberGradeChanged Then
                m_Grades = New Dictionary(Of Integer, Sales.CMemberGradeTbl.CMemberGradeRecord)
                Dim oTbl As New Sales.CMemberGradeTbl(m_App)
                oTbl.LoadFromTable()
                For i As Integer = 0 To oTbl.Rows.UBound
                    Dim r As Sales.CMemberGradeTbl.CMemberGradeRecord = CType(oTbl.Rows(i), Sales.CMemberGradeTbl.CMemberGradeRecord)
                    m_Grades(r.MemberGradeID) = r
                Next
                m_App.gMemberGradeChanged = False
            End If
            Dim oRec As Sales.CMemberGradeTbl.CMemberGradeRecord = Nothing
            If Not m_Grades.TryGetValue(nMemberGradeID, oRec) Then oRec = CType(New Sales.CMemberGradeTbl(m_App).NewRecord(lbeRecordState.rsUnknown), Sales.CMemberGradeTbl.CMemberGradeRecord)
            Return oRec
        End Function

        Private Function GetShop(ByVal nShopID As Integer) As Sales.CShopTbl.CShopRecord
            If m_Shops Is Nothing OrElse m_App.gShopChanged Then
                m_Shops = New Dictionary(Of Integer, Sales.CShopTbl.CShopRecord)
                Dim oTbl As New Sales.CShopTbl(m_App)
                Dim t As DataTable = oTbl.GetTenantShops(m_App.RegisterID)
                If t IsNot Nothing Then oTbl.LoadFromDataTable(t)
                For i As Integer = 0 To oTbl.Rows.UBound
                    Dim r As Sales.CShopTbl.CShopRecord = CType(oTbl.Rows(i), Sales.CShopTbl.CShopRecord)
                    m_Shops(r.ShopID) = r
                Next
                m_App.gShopChanged = False
            End If
            Dim oRec As Sales.CShopTbl.CShopRecord = Nothing
            m_Shops.TryGetValue(nShopID, oRec)
            Return oRec
        End Function

        ''' <summary>The owner (user) of the shop; 0 when unknown.</summary>
        Public Function GetShopOwnerUserID(ByVal nShopID As Integer) As Integer
            Dim r As Sales.CShopTbl.CShopRecord = GetShop(nShopID)
            Return If(r Is Nothing, 0, r.ShopOwnerUserID)
        End Function

        ''' <summary>The shop above the shop (0: a top shop or unknown).</summary>
        Public Function GetShopParentID(ByVal nShopID As Integer) As Integer
            Dim r As Sales.CShopTbl.CShopRecord = GetShop(nShopID)
            Return If(r Is Nothing, 0, r.ParentShopID)
        End Function
    End Class

    ''' <summary>The products of the quick pick list (KPopList.Init), with the tree's images.</summary>
    Public Class CProductStkListItems
        Inherits List(Of IStkListBoxItemObject)
        Public ImageList As ImageList
        Public ReadOnly StkListBoxColumns As CStkListBoxColumns

        Public Sub New()
            StkListBoxColumns = New CStkListBoxColumns(Me)
        End Sub
    End Class

    Public Class CStkListBoxColumns
        Private ReadOnly m_Items As List(Of IStkListBoxItemObject)
        Friend Sub New(ByVal oItems As List(Of IStkListBoxItemObject))
            m_Items = oItems
        End Sub
        ''' <summary>The length of the longest item text (the list's width is measured from it).</summary>
        Public Function GetListMaxCharsCount() As Integer
            Dim n As Integer = 0
            For Each o As IStkListBoxItemObject In m_Items
                n = Math.Max(n, o.GetListText().Length)
            Next
            Return n
        End Function
    End Class

    ''' <summary>A product in the pick list: "code name price".</summary>
    Public Class CProductStkListItem
        Implements IStkListBoxItemObject
        Private ReadOnly m_Record As Products.CProductMainFieldTbl.CProductMainFieldRecord
        Public Sub New(ByVal oRecord As Products.CProductMainFieldTbl.CProductMainFieldRecord)
            m_Record = oRecord
        End Sub
        Public ReadOnly Property RelatedRecord() As Object Implements IStkListBoxItemObject.RelatedRecord
            Get
                Return m_Record
            End Get
        End Property
        Public Function GetListText() As String Implements IStkListBoxItemObject.GetListText
            Return m_Record.ProductCode & " " & m_Record.ProductName & " " & CFormat.FormatMoney(m_Record.SalePrice)
        End Function
    End Class
End Namespace
