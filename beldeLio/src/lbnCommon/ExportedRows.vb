' Represents a selection of grid rows made of two parts: an ascending set of individual row
' indices, and an optional contiguous Start..End range. The range counts only when Start is at
' least 0 and End is not below it. Count adds both parts together, and Item walks the individual
' rows first and then the range, building a fresh ExportedRow for each position. The bulk setters,
' ClearValue, ClearError, UpdatePropertyValue and Delete all work through that Count/Item loop,
' while the property getters report only Item(0).
Imports System.Windows.Forms

Namespace lbnCommon
    Public Class ExportedRows
        Inherits ExportedBase
        Implements IExportedCollection

        'variables
        Private m_ObjList As New SortedList(Of Integer, Integer)
        ''' <summary>
        ''' Together with m_EndRowIndex, this holds the optional range. A value of -1 means no
        ''' range, and Clear resets both ends to -1 along with the individual set.
        ''' </summary>
        Private m_StartRowIndex As Integer = -1
        Private m_EndRowIndex As Integer = -1
        Friend SelectStartRowIdx As Integer = -1

        'Method
        Friend Overloads Overrides Sub Clear()
            m_ObjList.Clear()
            m_StartRowIndex = -1
            m_EndRowIndex = -1
            RefreshMe()
        End Sub
        Public Function Add(ByVal vRow As Object) As ExportedRows
            Dim nRowIndex As Integer
            ' Numeric input, including numeric strings such as "5", is taken as a row index
            ' through CInt. Any other value is handed to RowsInfo.F_GetIndex. A row already
            ' present is ignored without a refresh, and Me is returned so calls can be chained.
            If IsNumeric(vRow) Then
                nRowIndex = CInt(vRow)
            Else
                nRowIndex = m_Grid.RowsInfo.F_GetIndex(vRow)
            End If

            If Not m_ObjList.ContainsKey(nRowIndex) Then
                m_ObjList.Add(nRowIndex, nRowIndex)
                RefreshMe()
            End If
            Return Me
        End Function
        Public Function SetRange(ByVal vStartRow As Object, ByVal vEndRow As Object) As ExportedRows
            ' Unlike Add, both ends always go through F_GetIndex. The new range replaces any
            ' previous one instead of merging with it, and the individual rows are left untouched.
            m_StartRowIndex = m_Grid.RowsInfo.F_GetIndex(vStartRow)
            m_EndRowIndex = m_Grid.RowsInfo.F_GetIndex(vEndRow)
            SortAB(m_StartRowIndex, m_EndRowIndex)

            RefreshMe()
            Return Me
        End Function
        Public Function AddRange(ByVal vStartRow As Object, ByVal vEndRow As Object) As ExportedRows
            Dim nEndRowIndex As Integer
            Dim nStartRowIndex As Integer
            If IsNumeric(vStartRow) Then
                nStartRowIndex = CInt(vStartRow)
            Else
                nStartRowIndex = m_Grid.RowsInfo.F_GetIndex(vStartRow)
            End If
            If IsNumeric(vEndRow) Then
                nEndRowIndex = CInt(vEndRow)
            Else
                nEndRowIndex = m_Grid.RowsInfo.F_GetIndex(vEndRow)
            End If
            SortAB(nStartRowIndex, nEndRowIndex)

            ' Clamping keeps the loop inside the grid: AddRange(-3, 5) with a UBound of 3 adds
            ' rows 0 through 3. These rows go into the individual set, so StartRowIndex and
            ' EndRowIndex keep their earlier values.
            If nEndRowIndex > m_Grid.RowsInfo.UBound Then
                nEndRowIndex = m_Grid.RowsInfo.UBound
            End If
            If nStartRowIndex < 0 Then
                nStartRowIndex = 0
            End If

            For i As Integer = nStartRowIndex To nEndRowIndex
                Add(i)
            Next
            For j As Integer = nStartRowIndex To nEndRowIndex
                Add(j)
            Next
            Return Me
        End Function

        Public ReadOnly Property StartRowIndex() As Integer
            Get
                Return m_StartRowIndex
            End Get
        End Property
        Public ReadOnly Property EndRowIndex() As Integer
            Get
                Return m_EndRowIndex
            End Get
        End Property

        Public Overrides Sub ClearValue()
            For i As Integer = 0 To Count() - 1
                Me.Item(i).ClearValue()
            Next
        End Sub
        ''' <summary>
        ''' The column is ignored. A row matches when it is in the individual set or inside an
        ''' active range, ends included. With rows {2, 7} and range 10..12, row 11 matches and row 9
        ''' does not.
        ''' </summary>
        Public Overrides Function ContainsCell(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Boolean
            Dim bContain As Boolean = m_ObjList.ContainsKey(nRowIndex)
            If bContain Then Return bContain
            If m_EndRowIndex >= m_StartRowIndex AndAlso m_StartRowIndex > -1 Then
                If nRowIndex >= m_StartRowIndex AndAlso nRowIndex <= m_EndRowIndex Then
                    Return True
                End If
            End If
            Return False
        End Function
        Public Overrides Function ContainsCell(ByVal oCellPostion As Position) As Boolean
            Return Me.ContainsCell(oCellPostion.Row, oCellPostion.Column)
        End Function

        Friend Overrides Function SetIn_Properties() As GridPropertyCollection
            If m_ObjList.Count > 0 Then
                Return Nothing
            End If
            Return Nothing
        End Function
        Friend Overrides Function GetOut_Properties() As GridPropertyCollection
            Return Nothing
        End Function
        Friend Overrides Function DrawingProperties() As GridPropertyCollection
            Return Nothing
        End Function
        Public Overrides Function IsValid() As Boolean
            Return (Count() > 0)
        End Function

        Public Overrides Sub UpdatePropertyValue(ByVal ePropertyID As Enums.GridPropertyID,
                                                 ByVal PropertyValue As Object)
            If IsValid() Then
                For i As Integer = 0 To Count() - 1
                    Item(i).UpdatePropertyValue(ePropertyID, PropertyValue)
                Next
            End If
        End Sub

        'Constructor
        Public Sub New(ByVal p_Grid As NetGrid,
                         ByVal arrRows() As Integer)
            MyBase.New(p_Grid)
            ' BeginUpdate is entered before the first Add only when the array has an element. The
            ' Add calls for the whole array then run before the closing EndUpdate(False).
            For i As Integer = 0 To arrRows.GetUpperBound(0)
                If i = 0 Then
                    Grid.BeginUpdate()
                End If
                Add(arrRows(i))
            Next
            Grid.EndUpdate(False)
        End Sub
        Public Sub New(ByVal p_Grid As NetGrid,
                        ByVal nStartRowIndex As Integer,
                        ByVal nEndRowIndex As Integer)
            MyBase.New(p_Grid)
            ' The two indices pass through SetRange, so this form fills only the range part and
            ' leaves the individual set empty.
            SetRange(nStartRowIndex, nEndRowIndex)
        End Sub

        Public Overrides Sub ClearProperties()
            Dim iRow As RowInfo, oRows As RowInfoCollection
            If Not IsValid() Then
                Return
            End If
            Dim iNode As Integer
            oRows = m_Grid.RowsInfo
            For iNode = 0 To Count() - 1
                ' Each position is mapped back to its RowInfo. Rows without one, or without a
                ' property collection, are skipped.
                iRow = oRows.GetOut_Item(Item(iNode).RowIndex)
                If iRow Is Nothing OrElse iRow.InnerProperties Is Nothing Then Continue For
                iRow.InnerProperties.Clear()
            Next
        End Sub

        ''' <summary>
        ''' A row that is both in the individual set and inside the range is counted twice. With
        ''' rows {2, 7} and range 10..12, the count is 2 + 3 = 5.
        ''' </summary>
        Public Function Count() As Integer Implements IExportedCollection.Count
            Dim nExtra As Integer = m_ObjList.Count
            If m_EndRowIndex >= m_StartRowIndex AndAlso m_StartRowIndex > -1 Then
                nExtra += (m_EndRowIndex - m_StartRowIndex) + 1
            End If
            Return nExtra
        End Function
        Default Public ReadOnly Property Item(ByVal nIndex As Integer) As ExportedRow
            Get
                ' Positions past the individual set index into the range. With rows {2, 7} and
                ' range 10..12, Item(1) is row 7, and Item(3) gives nExtra 1 and row 11. When no
                ' range is active, these positions return Nothing.
                If nIndex > m_ObjList.Count - 1 Then
                    Dim nRowIndex As Integer
                    Dim nExtra As Integer = nIndex - m_ObjList.Count
                    nRowIndex = 0
                    If m_EndRowIndex >= m_StartRowIndex AndAlso m_StartRowIndex > -1 Then
                        nRowIndex = m_StartRowIndex + nExtra
                        Return New ExportedRow(m_Grid, nRowIndex)
                    End If
                    Return Nothing
                End If
                Dim vKey As Integer = m_ObjList.Values(nIndex)
                Return New ExportedRow(m_Grid, vKey)
            End Get
        End Property
        ''' <summary>
        ''' Returns the highest individual row, because the sorted list keeps its keys ascending and
        ''' each value equals its key. The range is ignored, and -1 means the set is empty.
        ''' </summary>
        Friend Function LastRowIndex() As Integer
            If m_ObjList.Count < 1 Then
                Return -1
            Else
                Return m_ObjList.Values(m_ObjList.Count - 1)
            End If
        End Function

        'Property
        Public Property IsOrigin() As Boolean
            Get
                ' Each getter in this section reads only Item(0), which is the lowest individual
                ' row or else the range start. On an empty selection the getters return a fixed
                ' default: False, 0, or True for Visible.
                If IsValid() Then
                    Return Item(0).IsOrigin()
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                For i As Integer = 0 To Count() - 1
                    Item(i).IsOrigin = Value
                Next
            End Set
        End Property
        Public Overridable Property Height() As Integer
            Get
                If IsValid() Then
                    Dim objItem As ExportedRow
                    objItem = Item(0)
                    Return objItem.Height()
                Else
                    Return 0
                End If
            End Get
            Set(ByVal Value As Integer)
                For i As Integer = 0 To Count() - 1
                    Item(i).Height = Value
                Next
            End Set
        End Property
        Public Property [ReadOnly]() As Boolean
            Get
                If IsValid() Then
                    Return Item(0).ReadOnly()
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                For i As Integer = 0 To Count() - 1
                    Item(i).ReadOnly = Value
                Next
            End Set
        End Property
        Public Property Visible() As Boolean
            Get
                If IsValid() Then
                    Return Item(0).Visible
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                For i As Integer = 0 To Count() - 1
                    Item(i).Visible = Value
                Next
            End Set
        End Property
        Public Property Changed() As Boolean
            Get
                If IsValid() Then
                    Return Item(0).Changed
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                For i As Integer = 0 To Count() - 1
                    Item(i).Changed = value
                Next
            End Set
        End Property

        Public Sub ClearError()
            For i As Integer = 0 To Count() - 1
                Item(i).ClearError()
            Next
        End Sub
        Public Sub Delete()
            If Not IsValid() Then
                Return
            End If
            'Delete Rows
            'Delete from bottom-most to top-most
            Dim iRow As ExportedRow, objList As New SortedList(Of Integer, ExportedRow),
                nNode As Integer
            ' The SortedList keyed by row index drops duplicate positions that Item can return for
            ' the same row. It also orders the rows, so the reverse loop deletes the highest row
            ' first, and any index shift caused by a deletion reaches only rows already deleted.
            For nNode = 0 To Count() - 1
                iRow = Item(nNode)
                If Not objList.ContainsKey(iRow.RowIndex) Then
                    objList.Add(iRow.RowIndex, iRow)
                End If
            Next nNode
            For nNode = objList.Count - 1 To 0 Step -1
                iRow = objList.Values(nNode)
                iRow.Delete()
            Next nNode
            objList.Clear()

        End Sub

        Public Overrides Sub CopyToClipboard()
            Dim sCopy As String
            sCopy = ""
            Clipboard.Clear()
            ' When either range end is below 0, only the first position's row is copied, so rows
            ' added through Add or AddRange yield just their lowest row. Otherwise every row from
            ' StartRowIndex to EndRowIndex is copied. Both cases span columns 0 through
            ' Columns.UBound.
            If StartRowIndex < 0 OrElse EndRowIndex < 0 Then
                'Copy over individual rows
                If Count() > 0 Then
                    Dim iRow As ExportedRow
                    iRow = Item(0)
                    sCopy = ExportedAll.gGetCopiedText(Grid, iRow.RowIndex, iRow.RowIndex, 0, Grid.Columns.UBound)
                End If
            Else
                sCopy = ExportedAll.gGetCopiedText(Grid, StartRowIndex, EndRowIndex, 0, m_Grid.Columns.UBound)
            End If
            Clipboard.SetText(sCopy)
        End Sub

        Friend Overrides Sub UpdateData(ByVal oInnerControl As Control, ByVal bTrue As Boolean)
            ' When bTrue is set, only the first position receives the control's data. Otherwise
            ' every position receives it.
            If bTrue Then
                If Count() > 0 Then
                    Item(0).UpdateData(oInnerControl, bTrue)
                End If
            Else
                For i As Integer = 0 To Count() - 1
                    Item(i).UpdateData(oInnerControl, bTrue)
                Next
            End If
        End Sub
    End Class
End Namespace
