' Represents one group of data rows that share the same values in the grouping fields. The
' constructor copies those values, and the inherited list holds the rows. The values are joined
' into a string key that lbcGroupList uses to look up groups. The shared GetUniqueKey builds the
' same key from a bare value array, so a row's key can be found before any group exists.
Namespace lbnGrouping
Public Class lbcGroup

    Inherits lbcListBase(Of DataRow)

    ''' <summary>
    ''' One value per grouping field, in the order passed to the constructor.
    ''' </summary>
    Private m_arrGpFieldVal() As Object
    ReadOnly Property RowKey() As String
        Get
            RowKey = Me.UniqueKey
        End Get
    End Property

    Public Function UniqueKey() As String
        Dim i As Integer
        UniqueKey = ""
        ' Values are concatenated with no separator, so {"A", 12} gives "A12". This must match
        ' GetUniqueKey, or lookups by key will not find the group.
        For i = 0 To m_arrGpFieldVal.GetUpperBound(0)
            UniqueKey = UniqueKey & m_arrGpFieldVal(i)
        Next
    End Function
    Public Sub New(ByVal arrGpFieldVal() As Object)
        Dim i As Integer
        ' The values are copied one element at a time, so later changes to the caller's array do
        ' not alter this group's key.
        ReDim m_arrGpFieldVal(arrGpFieldVal.GetUpperBound(0))
        For i = 0 To arrGpFieldVal.GetUpperBound(0)
            m_arrGpFieldVal(i) = arrGpFieldVal(i)
        Next
    End Sub
    ReadOnly Property GroupFieldVal(ByVal nIndex As Integer) As Object
        Get
            GroupFieldVal = m_arrGpFieldVal(nIndex)
        End Get
    End Property

    Public ReadOnly Property GroupFieldValList() As String
        Get
            Dim i As Integer
            GroupFieldValList = ""
            ' Values are joined with "|", so {"A", 12} gives "A|12". An empty value array gives an
            ' empty string.
            For i = 0 To m_arrGpFieldVal.GetUpperBound(0)
                If (i = 0) Then
                    GroupFieldValList = m_arrGpFieldVal(i)
                Else
                    GroupFieldValList = GroupFieldValList & "|" & _
                            m_arrGpFieldVal(i)
                End If
            Next
        End Get

    End Property

    ''' <summary>
    ''' Uses the same concatenation as UniqueKey on a plain array, so AddDataRow can test for an
    ''' existing group without creating one.
    ''' </summary>
    Friend Shared Function GetUniqueKey(ByVal arrObj() As System.Object) As String
        Dim i As Integer
        GetUniqueKey = ""
        For i = 0 To arrObj.GetUpperBound(0)
            GetUniqueKey = GetUniqueKey & arrObj(i)
        Next
    End Function

    Public Function XMoreY(ByVal x As lbcGroup, ByVal y As lbcGroup, _
            ByVal oSortConfig As lbcSortConfig) As Boolean
        Dim Xitem As lbcSortItem
        Dim i As Integer
        For i = 0 To oSortConfig.Count - 1
            Xitem = oSortConfig.Item(i)

            If Xitem.isAsc Then
            End If
        Next
    End Function

End Class
End Namespace
