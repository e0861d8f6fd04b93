' Sorts a block of grid rows by reordering the grid's row index collection according to the values
' in the currently sorted column. SortRows reads the sort column, mode and type from the grid's
' column headers and stores them in fields. It then feeds each positive row index from the range
' into the inherited sorted integer array. That array orders its entries through the MyEqual,
' MyLess and MyMore overrides, which fetch each row's cell value and pass it to SortCompare. The
' result is written back over the same range of the row index collection, and the grid is redrawn.
Option Strict Off
Option Explicit On
Imports beldeLio.Enums

Namespace lbnCommon
Public Class QuickSort
    Inherits MySortedIntArrayBase

    Private m_Grid As NetGrid
    Private m_Cells As Cells
    Private m_ColumnsInfo As ColumnInfoCollection
    Private m_RowsInfo As RowInfoCollection

    ''' <summary>
    ''' Set by SortRows before any rows are added, because the comparison overrides read this column
    ''' and m_SortType on every call.
    ''' </summary>
    Private m_SortColumn As ExportedColumn = Nothing
    Private m_SortType As NetGridSortType
    Public Sub SortRows()
        ' Sorts every row from the first up to the last used row.
        Me.SortRows(0, m_RowsInfo.LastUsedRowIndex())
    End Sub

    Public Sub SortRows(ByVal StartRowIndex As Integer, ByVal EndRowIndex As Integer)
        Dim iActRowCount As Integer
        Dim oIntArray As MyIntArray
        Dim nRow As Integer
        Dim nUBound As Integer
        Dim iCount As Integer, ra() As Integer

        SortAB(StartRowIndex, EndRowIndex)

        'STEP 1. CALCULATE RANGE OF ROWS
        If EndRowIndex > m_RowsInfo.LastUsedRowIndex Then EndRowIndex = m_RowsInfo.LastUsedRowIndex()
        If StartRowIndex < 0 Then StartRowIndex = 0

        iActRowCount = EndRowIndex - StartRowIndex + 1
        'STEP 1. EXIT IF THERE IS ONLY EMPTY AREA
        If (iActRowCount < 1 OrElse m_RowsInfo.Count < 1) Then Exit Sub

        Dim nColumnSorted As Integer, nSortMode As NetGridSortMode

        nColumnSorted = m_Grid.ColumnHeadersInfo.SortedColumnIndex
        nSortMode = m_Grid.ColumnHeadersInfo.SortMode
        m_SortType = m_Grid.ColumnHeadersInfo.SortType

        ' Nothing is reordered unless a valid column is marked as sorted and the sort mode is not
        ' None.
        If nColumnSorted < 0 OrElse nColumnSorted > m_ColumnsInfo.Count - 1 OrElse nSortMode = NetGridSortMode.None Then Exit Sub

        m_SortColumn = m_Grid.Columns(nColumnSorted)

        ' When no explicit sort type is set, it is inferred from the column data type: numeric
        ' columns compare as numbers, date-time columns compare as dates, and everything else
        ' compares as strings.
        If m_SortType = NetGridSortType.SortNone Then
            Select Case m_SortColumn.DataType
                Case NetGridDataType.DTNumeric
                    m_SortType = NetGridSortType.SortNumeric
                Case NetGridDataType.DTDateTime
                    m_SortType = NetGridSortType.DateTime
                Case Else
                    m_SortType = NetGridSortType.SortString
            End Select
        End If
        If nSortMode = NetGridSortMode.Descending Then m_Ascending = False Else m_Ascending = True


        oIntArray = m_RowsInfo.RowIndexColl

        ' Entries of zero or less in the row index collection are skipped. Each positive entry is
        ' handed to the inherited Add, which works with the comparison overrides below.
        For nRow = StartRowIndex To EndRowIndex
            iCount = oIntArray(nRow)
            If iCount > 0 Then Me.Add(iCount)
        Next nRow
        nUBound = 0 ' THERE COULD BE MORE OR LESS NEW ROWS
        ra = Me.F_GetArrayForSort(nUBound, Me.UBound)
        ' RESIZE ARRAY IF THERE IS MISSING OR MORE RECORDS
        If ra.GetLength(0) <> iActRowCount Then
            ReDim Preserve ra(iActRowCount - 1)
        End If

        m_RowsInfo.RowIndexColl.F_SetArrayForSort(ra, StartRowIndex, EndRowIndex)

        m_Grid.RefreshMe()

    End Sub
    Public Sub New(ByVal p_Grid As NetGrid, ByVal bAscending As Boolean)
        MyBase.new(0, bAscending)
        Me.m_Ascending = bAscending

        ' The base's m_ExpandSize is set to the used row count; for example, a last used row index
        ' of 9 gives 10.
        Me.m_ExpandSize = p_Grid.Rows.LastUsedRowIndex + 1
        m_Grid = p_Grid
        m_Cells = p_Grid.CellsInfo
        m_ColumnsInfo = m_Grid.ColumnsInfo
        m_RowsInfo = m_Grid.RowsInfo

    End Sub
    ''' <summary>
    ''' This constructor wraps an existing integer array and sets no grid, cells, columns or sort
    ''' column.
    ''' </summary>
    Public Sub New(ByVal oSour As MyIntArray, ByVal bAscending As Boolean)
        MyBase.new(oSour, bAscending)
        Me.m_Ascending = bAscending
    End Sub

#Region "OVERLAOADED FUNCTIONS"
    ''' <summary>
    ''' Compares two row indexes by the sort values of their cells in m_SortColumn, using the sort
    ''' type chosen by SortRows. MyLess and MyMore work the same way with a different operator.
    ''' </summary>
    Public Overloads Overrides Function MyEqual(ByVal ValueA As Integer, ByVal ValueB As Integer) As Boolean
        Dim aValue As Object, bValue As Object
        aValue = m_Cells.F_GetSortValue(ValueA, m_SortColumn)
        bValue = m_Cells.F_GetSortValue(ValueB, m_SortColumn)
        Return SortCompare(aValue, bValue, NGCompreOP.EqualTo, m_SortType)
    End Function

    Public Overloads Overrides Function MyLess(ByVal ValueA As Integer, ByVal ValueB As Integer) As Boolean
        Dim aValue As Object, bValue As Object
        aValue = m_Cells.F_GetSortValue(ValueA, m_SortColumn)
        bValue = m_Cells.F_GetSortValue(ValueB, m_SortColumn)
        Return SortCompare(aValue, bValue, NGCompreOP.LessThan, m_SortType)
    End Function

    Public Overloads Overrides Function MyMore(ByVal ValueA As Integer, ByVal ValueB As Integer) As Boolean
        Dim aValue As Object, bValue As Object
        aValue = m_Cells.F_GetSortValue(ValueA, m_SortColumn)
        bValue = m_Cells.F_GetSortValue(ValueB, m_SortColumn)
        Return SortCompare(aValue, bValue, NGCompreOP.MoreThan, m_SortType)
    End Function
#End Region

#Region "SHARED FUNCTIONS"

    ''' <summary>
    ''' Nothing and DBNull both count as empty, so both kinds of blank cell sort alike.
    ''' </summary>
    Private Function ValueIsEmpty(ByVal value As Object) As Boolean
        Return value Is Nothing OrElse IsDBNull(value)
    End Function

    Enum NGCompreOP
        MoreThan
        MoreAndEqual
        LessThan
        LessAndEqual
        EqualTo
    End Enum

    'V2:1.2101

    Private Function SortCompare(ByVal oValueA As Object, ByVal oValueB As Object, ByVal eCompareOP As NGCompreOP, ByVal eSortType As NetGridSortType) As Boolean
        Dim sA As String, sB As String
        Dim iSA As Integer
        Dim dA As Double, dB As Double
        Dim dTimeA As Date, dTimeB As Date

        ' Empty values rank below every non-empty value, and two empty values are equal. For
        ' example, an empty value against "a" is LessThan True and MoreThan False, whatever the
        ' sort type.
        If ValueIsEmpty(oValueA) AndAlso ValueIsEmpty(oValueB) Then
            If eCompareOP = NGCompreOP.EqualTo Then
                Return True
            Else
                Return False
            End If
        End If
        If ValueIsEmpty(oValueA) AndAlso Not ValueIsEmpty(oValueB) Then
            Select Case eCompareOP
                Case NGCompreOP.EqualTo
                    Return False
                Case NGCompreOP.LessAndEqual
                    Return True
                Case NGCompreOP.LessThan
                    Return True
                Case NGCompreOP.MoreAndEqual
                    Return False
                Case NGCompreOP.MoreThan
                    Return False
            End Select
            Exit Function
        End If

        If Not ValueIsEmpty(oValueA) AndAlso ValueIsEmpty(oValueB) Then
            Select Case eCompareOP
                Case NGCompreOP.EqualTo
                    Return False
                Case NGCompreOP.LessAndEqual
                    Return False
                Case NGCompreOP.LessThan
                    Return False
                Case NGCompreOP.MoreAndEqual
                    Return True
                Case NGCompreOP.MoreThan
                    Return True
            End Select
            Exit Function
        End If

        Select Case eSortType

            Case NetGridSortType.SortString, NetGridSortType.SortStringNoCase
                sA = CStr(oValueA)
                sB = CStr(oValueB)

                ' SortString uses the plain VB string operators, so it follows the project's
                ' Option Compare setting.
                If eSortType = NetGridSortType.SortString Then
                    ' V2:1.2101
                    Select Case eCompareOP
                        Case NGCompreOP.EqualTo : Return sA = sB
                        Case NGCompreOP.LessAndEqual : Return sA <= sB
                        Case NGCompreOP.LessThan : Return sA < sB
                        Case NGCompreOP.MoreAndEqual : Return sA >= sB
                        Case NGCompreOP.MoreThan : Return sA > sB
                    End Select
                    Exit Function
                End If
                ' SortStringNoCase uses StrComp with text comparison, which ignores case; for
                ' example, "abc" against "ABC" gives 0, so EqualTo is True.
                iSA = StrComp(sA, sB, CompareMethod.Text)
                Select Case eCompareOP
                    Case NGCompreOP.EqualTo
                        Return iSA = 0
                    Case NGCompreOP.LessAndEqual
                        Return iSA <= 0
                    Case NGCompreOP.LessThan
                        Return iSA < 0
                    Case NGCompreOP.MoreAndEqual
                        Return iSA >= 0
                    Case NGCompreOP.MoreThan
                        Return iSA > 0
                End Select
            Case NetGridSortType.SortNumeric

                ' A value that IsNumeric rejects counts as 0. For example, "x" against 0 compares
                ' as equal, and "x" against -1 as greater.
                dA = 0.0# : dB = 0.0#
                If IsNumeric(oValueA) Then dA = CDbl(oValueA)
                If IsNumeric(oValueB) Then dB = CDbl(oValueB)
                Select Case eCompareOP
                    Case NGCompreOP.EqualTo
                        Return dA = dB
                    Case NGCompreOP.LessAndEqual
                        Return dA <= dB
                    Case NGCompreOP.LessThan
                        Return dA < dB
                    Case NGCompreOP.MoreAndEqual
                        Return dA >= dB
                    Case NGCompreOP.MoreThan
                        Return dA > dB
                End Select
            Case NetGridSortType.DateTime, NetGridSortType.SortDate, NetGridSortType.SortTime

                ' Both values are converted through NZD before DateTime.Compare orders them
                ' chronologically.
                dTimeA = NZD(oValueA)
                dTimeB = NZD(oValueB)

                Select Case eCompareOP
                    Case NGCompreOP.EqualTo
                        Return DateTime.Compare(dTimeA, dTimeB) = 0
                    Case NGCompreOP.LessAndEqual
                        Return DateTime.Compare(dTimeA, dTimeB) <= 0
                    Case NGCompreOP.LessThan
                        Return DateTime.Compare(dTimeA, dTimeB) < 0
                    Case NGCompreOP.MoreAndEqual
                        Return DateTime.Compare(dTimeA, dTimeB) >= 0
                    Case NGCompreOP.MoreThan
                        Return DateTime.Compare(dTimeA, dTimeB) > 0
                End Select

        End Select

        ' Any sort type not handled above makes every comparison False.
        Return False

    End Function


#End Region
End Class
End Namespace
