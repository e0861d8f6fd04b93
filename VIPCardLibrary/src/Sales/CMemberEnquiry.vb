Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Sales
    ''' <summary>
    ''' Members (alias a) with their balances (alias b), as the member list pages them:
    ''' UserFilterWhere and UserOrderBySegment come from the list's search and sort.
    ''' </summary>
    Public Class CMemberMainEnquiry
        Inherits TEnquiryBase

        Private ReadOnly m_MemberTbl As CMemberTbl
        Public Property UserOrderBySegment As String = ""

        Public Sub New(ByVal oMemberTbl As CMemberTbl)
            MyBase.New(oMemberTbl.App, oMemberTbl, oMemberTbl.TableText)
            m_MemberTbl = oMemberTbl
            For i As Integer = 0 To oMemberTbl.Fields.UBound
                Dim f As TField = oMemberTbl.Fields(i)
                If Not f.IsTableField Then Continue For
                CopyField(f)
            Next
            For Each sName As String In New String() {"StoredValueAmount", "StoredScoreQty", "AccTotalScoreQty", "ConsumedCount", "ConsumedAmount", "LastConsumedDate"}
                CopyField(oMemberTbl.MemberDataTbl.Fields(sName)).TableFieldType = lbeTableFieldType.None
            Next
            If oMemberTbl.HasExpandTable() Then
                For i As Integer = 0 To oMemberTbl.ExpandTbl.Fields.UBound
                    Dim f As TField = oMemberTbl.ExpandTbl.Fields(i)
                    If f.IsKey OrElse Fields.ContainsKey(f.Name) Then Continue For
                    CopyField(f).TableFieldType = lbeTableFieldType.None
                    m_ExpandColumns.Add(f.Name)
                Next
            End If
        End Sub
        Private ReadOnly m_ExpandColumns As New List(Of String)

        Private Function CopyField(ByVal f As TField) As TField
            Dim g As TField = AddField(f.Name, f.Text, f.MyDataCategory, f.IsKey)
            g.ShowInGrid = f.ShowInGrid
            g.TextFormat = f.TextFormat
            If f.HasComboBoxFillItems(True) Then g.ComboBoxFillItems = f.ComboBoxFillItems
            Return g
        End Function

        Protected Overrides Function OnGetSelectFieldsSegment(ByVal sTableAlias As String) As String
            Return MyBase.OnGetSelectFieldsSegment(sTableAlias) & ",coalesce(b.StoredValueAmount,0) as StoredValueAmount,coalesce(b.StoredScoreQty,0) as StoredScoreQty," &
                "coalesce(b.AccTotalScoreQty,0) as AccTotalScoreQty,coalesce(b.ConsumedCount,0) as ConsumedCount,coalesce(b.ConsumedAmount,0) as ConsumedAmount,b.LastConsumedDate" &
                String.Concat(m_ExpandColumns.ConvertAll(Function(n) ",c." & n))
        End Function
        ''' <summary>Members a, balances b and, when the user added fields to it, the expand table c.</summary>
        Protected Overrides Function OnGetFromSegment(ByVal sTableAlias As String) As String
            Dim s As String = m_MemberTbl.TableName & " " & sTableAlias & " left join Sales_MemberData b on b.MemberID=" & sTableAlias & ".MemberID"
            If m_MemberTbl.HasExpandTable() Then s &= " left join " & m_MemberTbl.ExpandTbl.TableName & " c on c.MemberID=" & sTableAlias & ".MemberID"
            Return s
        End Function
        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Return TSalesRecord.TenantWhere(m_MemberTbl, sTableAlias & ".DeleteFlag=0", sTableAlias)
        End Function
        Protected Overrides Function OnGetOrderBySegment(ByVal oFields As TFieldList, ByVal sTableAlias As String) As String
            If Trim(UserOrderBySegment) <> "" Then Return UserOrderBySegment
            Return sTableAlias & ".CardNo"
        End Function
        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New TVIPCardRecord(Me)
        End Function
    End Class

    ''' <summary>The balances (alias a) of the members the filter selects, with card and name.</summary>
    Public Class CMemberDataEnquiry
        Inherits TEnquiryBase

        Private ReadOnly m_MemberTbl As CMemberTbl

        Public Sub New(ByVal oMemberTbl As CMemberTbl)
            MyBase.New(oMemberTbl.App, oMemberTbl.MemberDataTbl, oMemberTbl.MemberDataTbl.TableText)
            m_MemberTbl = oMemberTbl
            With AddField("CardNo", "卡号", MyDataCategory.General)
                .TableFieldType = lbeTableFieldType.None
            End With
            With AddField("MemberName", "姓名", MyDataCategory.General)
                .TableFieldType = lbeTableFieldType.None
            End With
            Dim oData As CMemberDataTbl = oMemberTbl.MemberDataTbl
            For i As Integer = 0 To oData.Fields.UBound
                Dim f As TField = oData.Fields(i)
                If Not f.IsTableField Then Continue For
                Dim g As TField = AddField(f.Name, f.Text, f.MyDataCategory, f.IsKey)
                g.ShowInGrid = Not (f.IsKey OrElse f.Name = "RegisterID" OrElse f.Name = "Modify_Date")
            Next
            Fields("StoredValueAmount").TextFormat = "0.00"
            Fields("ConsumedAmount").TextFormat = "0.00"
        End Sub

        ''' <summary>The fields whose formats the grid takes.</summary>
        Public ReadOnly Property GetFormatTbl() As TTableBase
            Get
                Return Me
            End Get
        End Property

        ''' <summary>Every row the filter selects into the grid.</summary>
        Public Overloads Sub FillGrid(ByVal grd As beldeLio.NetGrid)
            FillGrid(grd, 1, Integer.MaxValue - 1)
        End Sub

        Protected Overrides Function OnGetSelectFieldsSegment(ByVal sTableAlias As String) As String
            Return MyBase.OnGetSelectFieldsSegment(sTableAlias) & ",m.CardNo,m.MemberName"
        End Function
        Protected Overrides Function OnGetFromSegment(ByVal sTableAlias As String) As String
            Return "Sales_MemberData " & sTableAlias & " join Sales_Member m on m.MemberID=" & sTableAlias & ".MemberID"
        End Function
        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Return TSalesRecord.TenantWhere(m_MemberTbl.MemberDataTbl, "", sTableAlias)
        End Function
        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New TVIPCardRecord(Me)
        End Function
    End Class
End Namespace
