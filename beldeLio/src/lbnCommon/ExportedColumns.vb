' Represents a selection of grid columns built from two parts: a sorted set of individually added
' column indices and an optional contiguous range between a start and an end index. Count and the
' default Item property join both parts into one index space, with listed columns first and range
' columns after. Each Item call builds a new ExportedColumn over the grid. Most property getters
' read only the first selected column and return a fixed default when nothing is selected, while
' setters push the value to every selected column in turn. Add, AddRange and SetRange return the
' same instance so calls can be chained.
Imports System.ComponentModel
Namespace lbnCommon
Public Class ExportedColumns
    Inherits ExportedBase
    Implements IExportedCollection
    ''' <summary>
    ''' Key and value are both the column index. Because the keys are sorted and unique, a column is
    ''' never listed twice, and the listed part of Item comes out in ascending column order.
    ''' </summary>
    Private m_ObjList As SortedList(Of Integer, Integer) = New SortedList(Of Integer, Integer)
    ''' <summary>
    ''' A value of -1 means no range. Count, Item and ContainsCell count the range only when the
    ''' start is at least 0 and the end is not below the start.
    ''' </summary>
    Private m_StartColumnIndex As Integer = -1
    Private m_EndColumnIndex As Integer = -1
    Friend SelectStartColumnIdx As Integer = -1

    ''' <summary>
    ''' Empties both the listed columns and the range, then refreshes.
    ''' </summary>
    Friend Overrides Sub Clear()
        m_ObjList.Clear()
        m_StartColumnIndex = -1
        m_EndColumnIndex = -1
        RefreshMe()
    End Sub

    ''' <summary>
    ''' Numeric arguments, including numeric strings because IsNumeric accepts them, are used
    ''' directly as column indices; any other argument is resolved through ColumnsInfo.F_GetIndex.
    ''' </summary>
    Public Function Add(ByVal vColumn As Object) As ExportedColumns
        Dim nColumnIndex As Integer
        Dim bIsInt As Boolean = IsNumeric(vColumn)
        If bIsInt Then
            nColumnIndex = CInt(vColumn)
        Else
            nColumnIndex = m_Grid.ColumnsInfo.F_GetIndex(vColumn)
        End If
        ' bIsInt is reused here to mean that the index is not yet listed, so adding a duplicate
        ' does nothing and skips the refresh.
        bIsInt = Not m_ObjList.ContainsKey(nColumnIndex)
        If bIsInt Then
            m_ObjList.Add(nColumnIndex, nColumnIndex)
            RefreshMe()

        End If
        Return Me

    End Function
    ''' <summary>
    ''' Replaces any earlier range instead of extending it and leaves listed columns untouched. Both
    ''' ends go through F_GetIndex even when they are numbers. A listed column that also falls
    ''' inside the range is counted twice by Count and Item.
    ''' </summary>
    Public Function SetRange(ByVal vStartColumn As Object, ByVal vEndColumn As Object) As ExportedColumns
        Dim oColInfo As ColumnInfoCollection = m_Grid.ColumnsInfo
        m_StartColumnIndex = oColInfo.F_GetIndex(vStartColumn)
        m_EndColumnIndex = oColInfo.F_GetIndex(vEndColumn)
        SortAB(m_StartColumnIndex, m_EndColumnIndex)

        RefreshMe()

        Return Me
    End Function


    ''' <summary>
    ''' Unlike SetRange, this expands the range into individual listed columns by calling Add once
    ''' per index. Each new index triggers its own refresh.
    ''' </summary>
    Public Function AddRange(ByVal vStartColumn As Object, ByVal vEndColumn As Object) As ExportedColumns
        Dim nColumnIndex1, nColumnIndex2, i As Integer
        Dim bIsInt As Boolean = IsNumeric(vStartColumn)
        If bIsInt Then
            nColumnIndex1 = CInt(vStartColumn)
        Else
            nColumnIndex1 = m_Grid.ColumnsInfo.F_GetIndex(vStartColumn)
        End If
        bIsInt = IsNumeric(vEndColumn)
        If bIsInt Then
            nColumnIndex2 = CInt(vEndColumn)
        Else
            nColumnIndex2 = m_Grid.ColumnsInfo.F_GetIndex(vEndColumn)
        End If
        SortAB(nColumnIndex1, nColumnIndex2)
        ' The span is clamped to the grid's real columns. For example, with ColumnsInfo.UBound() =
        ' 5, AddRange(-2, 9) lists columns 0 to 5. If the end is still below the start after
        ' clamping, the loop adds nothing.
        If nColumnIndex2 > m_Grid.ColumnsInfo.UBound() Then nColumnIndex2 = m_Grid.ColumnsInfo.UBound()
        If nColumnIndex1 < 0 Then nColumnIndex1 = 0

        For i = nColumnIndex1 To nColumnIndex2
            Add(i)
        Next
        Return Me
    End Function
    Public ReadOnly Property StartColumnIndex() As Integer
        Get
            Return m_StartColumnIndex
        End Get
    End Property
    Public ReadOnly Property EndColumnIndex() As Integer
        Get
            Return m_EndColumnIndex
        End Get
    End Property

    ''' <summary>
    ''' Runs over Count, so range columns are cleared as well as listed ones.
    ''' </summary>
    Public Overrides Sub ClearValue()
        For i As Integer = 0 To Count() - 1
            Me.Item(i).ClearValue()
        Next
    End Sub
    ''' <summary>
    ''' The row index is ignored: any cell in a selected column matches.
    ''' </summary>
    Public Overrides Function ContainsCell(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Boolean
        Dim bResult As Boolean = m_ObjList.ContainsKey(nColumnIndex)
        If bResult Then Return bResult
        ' A column outside the list still matches when it lies inside a valid range, for example
        ' column 8 with a range of 7 to 9.
        If m_EndColumnIndex >= m_StartColumnIndex AndAlso m_StartColumnIndex > -1 AndAlso nColumnIndex >= m_StartColumnIndex AndAlso nColumnIndex <= m_EndColumnIndex Then Return True

        Return False
    End Function

    Public Overrides Function ContainsCell(ByVal oCellPostion As Position) As Boolean
        Return ContainsCell(oCellPostion.Row, oCellPostion.Column)
    End Function


    Friend Overrides Function SetIn_Properties() As GridPropertyCollection
        Dim InProps As GridPropertyCollection = Nothing
        If m_ObjList.Count > 0 Then

        End If

        Return InProps
    End Function

    ''' <summary>
    ''' Only the first selected column's properties are returned, not a merge across all selected
    ''' columns.
    ''' </summary>
    Friend Overrides Function GetOut_Properties() As GridPropertyCollection
        Dim InProps As GridPropertyCollection = Nothing
        If Me.Count() > 0 Then
            InProps = Me.Item(0).GetOut_Properties()
        End If
        Return InProps
    End Function
    Friend Overrides Function DrawingProperties() As GridPropertyCollection
        Dim InProps As GridPropertyCollection = Nothing
        If Me.Count() > 0 Then
            InProps = Me.Item(0).DrawingProperties()
        End If
        Return InProps
    End Function

    ''' <summary>
    ''' A selection is valid when either part contributes at least one column.
    ''' </summary>
    Public Overrides Function IsValid() As Boolean
        Return Count() > 0
    End Function

    ''' <summary>
    ''' BeginUpdate is called once, before the first Add, so the refreshes from each Add happen
    ''' inside a single update block that ends with EndUpdate(False).
    ''' </summary>
    Public Sub New(ByVal p_Grid As NetGrid, ByVal arrColumns() As Integer)
        MyBase.New(p_Grid)
        Dim nx As Integer
        For nx = 0 To arrColumns.GetUpperBound(0)
            If nx = 0 Then Grid.BeginUpdate()
            Me.Add(arrColumns(nx))
        Next
        Grid.EndUpdate(False)
    End Sub
    Public Sub New(ByVal p_Grid As NetGrid, ByVal nStartColumnIndex As Integer, ByVal nEndColumnIndex As Integer)
        MyBase.New(p_Grid)
        Me.SetRange(nStartColumnIndex, nEndColumnIndex)
    End Sub
    ''' <summary>
    ''' Loops over m_ObjList.Count, so only listed columns are updated. The indices still go through
    ''' Me(i), which maps them to listed columns first.
    ''' </summary>
    Public Overrides Sub UpdatePropertyValue(ByVal ePropertyID As Enums.GridPropertyID, ByVal PropertyValue As Object)
        If IsValid() Then
            For i As Integer = 0 To m_ObjList.Count - 1
                Me(i).UpdatePropertyValue(ePropertyID, PropertyValue)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Like UpdatePropertyValue, this touches only listed columns. It clears each column's
    ''' InnerProperties and skips columns whose info or properties are Nothing.
    ''' </summary>
    Public Overrides Sub ClearProperties()

        If IsValid() Then

            Dim ColInfo As ColumnInfo
            Dim oColInfoList As ColumnInfoCollection = m_Grid.ColumnsInfo
            For i As Integer = 0 To m_ObjList.Count - 1
                ' The stored value is a grid column index, not a position in this selection.
                ColInfo = oColInfoList.GetOut_Item(m_ObjList.Values(i))
                If ColInfo IsNot Nothing AndAlso ColInfo.InnerProperties IsNot Nothing Then
                    ColInfo.InnerProperties.Clear()
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' For example, listed columns {2, 5} with a range of 7 to 9 give 2 + (9 - 7 + 1) = 5.
    ''' </summary>
    Public Function Count() As Integer Implements IExportedCollection.Count
        Count = m_ObjList.Count

        If m_EndColumnIndex >= m_StartColumnIndex AndAlso m_StartColumnIndex > -1 Then
            Count = Count + (m_EndColumnIndex - m_StartColumnIndex + 1)
        End If
    End Function

    ''' <summary>
    ''' Positions below the list count map to listed columns. Higher positions are offsets into the
    ''' range. For example, with listed {2, 5} and a range of 7 to 9, Item(1) is column 5 and
    ''' Item(3) is 7 + (3 - 2) = column 8. Item returns Nothing when the position is past the list
    ''' and no valid range exists.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal nIndex As Integer) As ExportedColumn
        Get
            If nIndex > m_ObjList.Count - 1 Then
                Dim rIdx As Integer = nIndex - m_ObjList.Count
                Dim nColumnIndex As Integer = 0
                If m_EndColumnIndex >= m_StartColumnIndex AndAlso m_StartColumnIndex > -1 Then
                    nColumnIndex = m_StartColumnIndex + rIdx
                    Return New ExportedColumn(m_Grid, nColumnIndex)
                Else
                    Return Nothing
                End If
            Else
                Dim p_ColumnIndex As Integer = m_ObjList.Values(nIndex)
                Return New ExportedColumn(m_Grid, p_ColumnIndex)
            End If
        End Get

    End Property

    ''' <summary>
    ''' Returns the highest listed column index, because the list is sorted. The range is ignored,
    ''' and -1 is returned when nothing is listed.
    ''' </summary>
    Friend Function LastColumnIndex() As Integer
        If m_ObjList.Count < 1 Then Return -1
        Return m_ObjList.Values(m_ObjList.Count - 1)
    End Function

    ''' <summary>
    ''' The properties from here on share one pattern: the getter reads Item(0) or returns a fixed
    ''' default when the selection is empty, and the setter writes to every position up to Count.
    ''' </summary>
    Public Property IsPrimaryKey() As Boolean
        Get
            If IsValid() Then
                Return Item(0).IsPrimaryKey()
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Since the loop runs up to Count, a column that is both listed and inside the range
            ' receives the value twice.
            For i As Integer = 0 To Count() - 1
                Item(i).IsPrimaryKey = Value
            Next
        End Set
    End Property
    Public Property Text() As String
        Get
            If IsValid() Then
                Return Item(0).Text()
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            For i As Integer = 0 To Count() - 1
                Item(i).Text = Value
            Next
        End Set
    End Property
    ''' <summary>
    ''' When the selection is empty this returns True, as Visible does. Most other getters fall back
    ''' to False, zero, an empty string or Nothing.
    ''' </summary>
    Public Property AllowNull() As Boolean
        Get
            If IsValid() Then
                Return Item(0).AllowNull()
            Else
                Return True
            End If

        End Get
        Set(ByVal Value As Boolean)
            For i As Integer = 0 To Count() - 1
                Item(i).AllowNull = Value
            Next
        End Set
    End Property
    Public Overridable Property Width() As Int32
        Get
            If IsValid() Then
                Return Item(0).Width()
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Int32)
            For i As Integer = 0 To Count() - 1
                Item(i).Width = Value
            Next
        End Set
    End Property
    Public Property EditorType() As Enums.NetGridEditorType
        Get
            If IsValid() Then
                Return Item(0).EditorType()
            Else
                Return Enums.NetGridEditorType.TextBox
            End If
        End Get
        Set(ByVal Value As Enums.NetGridEditorType)
            For i As Integer = 0 To Count() - 1
                Item(i).EditorType = Value
            Next
        End Set
    End Property
    Public Property ColumnType() As Enums.NetGridColumnType
        Get
            If IsValid() Then
                Return Item(0).ColumnType()
            Else
                Return Enums.NetGridColumnType.Normal
            End If
        End Get
        Set(ByVal Value As Enums.NetGridColumnType)
            For i As Integer = 0 To Count() - 1
                Item(i).ColumnType = Value
            Next
        End Set
    End Property

    Public Property [ReadOnly]() As Boolean
        Get
            If IsValid() Then
                Return Item(0).[ReadOnly]()
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            For i As Integer = 0 To Count() - 1
                Item(i).[ReadOnly] = Value
            Next
        End Set
    End Property

    Public Property HeaderImage() As Object
        Get
            If IsValid() Then
                Return Item(0).HeaderImage()
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal Value As Object)
            For i As Integer = 0 To Count() - 1
                Item(i).HeaderImage = Value
            Next
        End Set
    End Property
    Public Property Visible() As Boolean
        Get
            If IsValid() Then
                Return Item(0).Visible()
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
    Public Property TextFormat() As String
        Get
            If IsValid() Then
                Return Item(0).TextFormat()
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            For i As Integer = 0 To Count() - 1
                Item(i).TextFormat = Value
            Next
        End Set
    End Property

    Public Property DataType() As Enums.NetGridDataType
        Get
            If IsValid() Then
                Return Item(0).DataType()
            Else
                Return Enums.NetGridDataType.DTString
            End If
        End Get
        Set(ByVal Value As Enums.NetGridDataType)
            For i As Integer = 0 To Count() - 1
                Item(i).DataType() = Value
            Next
        End Set
    End Property

    ''' <summary>
    ''' A column can appear twice across the list and the range, so distinct column indices are
    ''' collected first and each column is deleted only once. For example, listed {3} with a range
    ''' of 2 to 4 yields 3, 2, 3, 4, which reduces to {2, 3, 4}.
    ''' </summary>
    Public Sub Delete()
        If IsValid() Then
            Dim ColInfo As ExportedColumn
            Dim sLIst As New SortedList(Of Integer, ExportedColumn)
            For i As Integer = 0 To Count() - 1
                ColInfo = Item(i)
                If Not sLIst.ContainsKey(ColInfo.ColumnIndex) Then sLIst.Add(ColInfo.ColumnIndex, ColInfo)
            Next
            ' Deletes from the highest column index down. If deleting a column shifts later
            ' columns left, the lower indices still waiting to be processed keep their positions.
            For i As Integer = sLIst.Count - 1 To 0 Step -1
                ColInfo = sLIst.Values(i)
                ColInfo.Delete()
            Next
            sLIst.Clear()
        End If
    End Sub

    Public Property SysDataType() As System.Type
        Get
            If IsValid() Then
                Return Item(0).SysDataType()
            Else
                Return GetType(System.String)
            End If
        End Get
        Set(ByVal Value As System.Type)
            For i As Integer = 0 To Count() - 1
                Item(i).SysDataType() = Value
            Next
        End Set
    End Property
    Public Property MaxLength() As Integer
        Get
            If IsValid() Then
                Return Item(0).MaxLength()
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Integer)
            For i As Integer = 0 To Count() - 1
                Item(i).MaxLength() = Value
            Next
        End Set
    End Property

    Public Property LimitedText() As String
        Get
            If IsValid() Then
                Return Item(0).LimitedText()
            Else
                Return ""
            End If
        End Get

        Set(ByVal Value As String)
            For i As Integer = 0 To Count() - 1
                Item(i).LimitedText() = Value
            Next
        End Set
    End Property

    Public Property CharState() As Enums.NetGridCharState
        Get
            If IsValid() Then
                Return Item(0).CharState()
            Else
                Return Enums.NetGridCharState.Normal
            End If
        End Get

        Set(ByVal Value As Enums.NetGridCharState)
            For i As Integer = 0 To Count() - 1
                Item(i).CharState() = Value
            Next
        End Set
    End Property


    Public Property MinValue() As Object
        Get
            If IsValid() Then
                Return Item(0).MinValue()
            Else
                Return Nothing
            End If
        End Get

        Set(ByVal Value As Object)
            For i As Integer = 0 To Count() - 1
                Item(i).MinValue() = Value
            Next
        End Set
    End Property


    Public Property MaxValue() As Object
        Get
            If IsValid() Then
                Return Item(0).MaxValue()
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal Value As Object)
            For i As Integer = 0 To Count() - 1
                Item(i).MaxValue() = Value
            Next
        End Set
    End Property


    Public Property MustValue() As Object
        Get
            If IsValid() Then
                Return Item(0).MustValue()
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal Value As Object)
            For i As Integer = 0 To Count() - 1
                Item(i).MustValue() = Value
            Next
        End Set
    End Property

    Public Property ValueIsImageCount() As Boolean
        Get
            If IsValid() Then
                Return Item(0).ValueIsImageCount()
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            For i As Integer = 0 To Count() - 1
                Item(i).ValueIsImageCount() = Value
            Next
        End Set
    End Property


    ''' <summary>
    ''' Clears the error state on every selected column, including range columns.
    ''' </summary>
    Public Sub ClearError()
        For i As Integer = 0 To Count() - 1
            Me.Item(i).ClearError()
        Next
    End Sub

    Public Property NumberScale() As Byte
        Get
            If IsValid() Then
                Return Item(0).NumberScale()
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Byte)
            For i As Integer = 0 To Count() - 1
                Item(i).NumberScale() = Value
            Next
        End Set
    End Property

    ''' <summary>
    ''' Copies every grid row. With a valid range, the text covers the columns from StartColumnIndex
    ''' to EndColumnIndex and the listed columns are not included. Otherwise, only the first listed
    ''' column is copied.
    ''' </summary>
    Public Overrides Sub CopyToClipboard()
        Dim strTemp As String = ""
        If StartColumnIndex < 0 OrElse EndColumnIndex < 0 Then
            If Me.Count() > 0 Then
                Dim ExpCol As ExportedColumn = Me.Item(0)
                strTemp = ExportedAll.gGetCopiedText(Grid, 0, Grid.Rows.UBound(), ExpCol.ColumnIndex, ExpCol.ColumnIndex)
            End If
        Else
            strTemp = ExportedAll.gGetCopiedText(Grid, 0, Grid.Rows.UBound(), StartColumnIndex, EndColumnIndex)
        End If
        ' Clipboard.SetText rejects an empty string, so nothing is placed on the clipboard when
        ' there is no text.
        If strTemp <> "" Then Clipboard.SetText(strTemp)
    End Sub
    ''' <summary>
    ''' When bTrue is set, only the first selected column receives the data. Otherwise every
    ''' selected column is updated from the same control.
    ''' </summary>
    Friend Overrides Sub UpdateData(ByVal oInnerControl As Windows.Forms.Control, ByVal bTrue As Boolean)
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
