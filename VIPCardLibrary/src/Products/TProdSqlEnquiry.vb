Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Products
    ''' <summary>
    ''' An enquiry over a select of its own (totals grouped by product, month…): the forms' filter
    ''' (UserFilterWhere, on the inner tables' aliases) goes inside that select, which is then read
    ''' as table "a" with one field per column.
    ''' </summary>
    Public Class TProdSqlEnquiry
        Inherits TEnquiryBase

        Private m_InnerWhere As String = ""

        Public Sub New(ByVal oApp As TApplicationBase, ByVal oMainTable As TTableBase, Optional ByVal sText As String = "")
            MyBase.New(oApp, oMainTable, sText)
            TableAlias = "a"
        End Sub

        Public ReadOnly Property VIPApp() As TVIPCardApplicationLib
            Get
                Return CType(App, TVIPCardApplicationLib)
            End Get
        End Property

        ''' <summary>The select (with the given where, "" for none) whose columns are the fields.</summary>
        Protected Overridable Function OnGetInnerSql(ByVal sWhere As String) As String
            Return ""
        End Function
        ''' <summary>The order of the rows (columns of the select).</summary>
        Protected Overridable Function OnGetOrderColumns() As String
            Return ""
        End Function

        ''' <summary>A field per column of the select, with the main table's lists where names match.</summary>
        Protected Function AddColumn(ByVal sName As String, ByVal sText As String, ByVal eCategory As MyDataCategory) As TField
            Dim f As TField = AddField(sName, sText, eCategory)
            Dim mf As TField = Nothing
            If MainTable IsNot Me AndAlso MainTable.Fields.TryGetValue(sName, mf) AndAlso mf.HasComboBoxFillItems Then f.ComboBoxFillItems = mf.ComboBoxFillItems
            Return f
        End Function

        ''' <summary>What UserFilterWhere holds once its filter went inside the select.</summary>
        Private Const C_Moved As String = "0=0"

        Protected Overrides Function OnGetFromSegment(ByVal sTableAlias As String) As String
            If UserFilterWhere <> C_Moved Then
                m_InnerWhere = UserFilterWhere
                UserFilterWhere = C_Moved
            End If
            Return "(" & OnGetInnerSql(m_InnerWhere) & ") " & sTableAlias
        End Function
        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Return ""
        End Function
        Protected Overrides Function OnGetOrderBySegment(ByVal oFields As TFieldList, ByVal sTableAlias As String) As String
            Dim s As String = OnGetOrderColumns()
            If s = "" Then Return ""
            Dim l As New List(Of String)
            For Each c As String In s.Split(","c)
                l.Add(If(sTableAlias = "", "", sTableAlias & ".") & Trim(c))
            Next
            Return String.Join(",", l)
        End Function
        ''' <summary>"where" plus the filter, or "" (for the inner select).</summary>
        Protected Function WhereOf(ByVal sBase As String, ByVal sWhere As String) As String
            Dim s As String = MergeWhere_And(sBase, sWhere)
            Return If(s = "", "", " where " & s)
        End Function
    End Class
End Namespace
