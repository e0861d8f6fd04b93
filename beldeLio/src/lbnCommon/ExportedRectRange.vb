' Represents a rectangular block of grid cells by four inclusive bounds and applies cell
' operations across it by visiting each row and column in turn. Both constructors pass each
' start/end pair through SortAB. The validity check, the containment tests, the union and
' intersection helpers, and the cell enumeration through Count and Item all read those bounds.
' Cell work is done by placing ExportedCell objects at each coordinate, so the range holds only
' its bounds and never the cells themselves. A range with a start of -1, or with an end below its
' start, is treated as empty throughout.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports beldeLio.lbnCommon.Triggers

Imports beldeLio.Enums
Namespace lbnCommon
Public Class ExportedRectRange
    Inherits ExportedBase
    Implements IExportedCollection
    ''' <summary>
    ''' The four bounds are inclusive grid indices. -1 marks an unset bound, and Clear returns all
    ''' four to that state, which IsValid rejects.
    ''' </summary>
    Protected m_StartRowIndex As Integer = -1
    Protected m_EndRowIndex As Integer = -1
    Protected m_StartColumnIndex As Integer = -1
    Protected m_EndColumnIndex As Integer = -1

    ''' <summary>
    ''' Bounds for each axis may arrive in either order. Each start/end pair is passed through
    ''' SortAB after all four are stored, the same step Normalize performs.
    ''' </summary>
    Public Sub New(ByVal p_Grid As NetGrid, ByVal nStartRowIndex As Integer, ByVal nStartColumnIndex As Integer, ByVal nEndRowIndex As Integer, ByVal nEndColumnIndex As Integer)
        MyBase.New(p_Grid)
        m_StartRowIndex = nStartRowIndex
        m_EndRowIndex = nEndRowIndex
        m_StartColumnIndex = nStartColumnIndex
        m_EndColumnIndex = nEndColumnIndex
        SortAB(m_StartRowIndex, m_EndRowIndex)
        SortAB(m_StartColumnIndex, m_EndColumnIndex)
    End Sub
    ''' <summary>
    ''' Copy constructor: it takes the grid and the four integer bounds of oSour, so later changes
    ''' to either range do not affect the other.
    ''' </summary>
    Public Sub New(ByVal oSour As ExportedRectRange)
        MyBase.New(oSour.Grid)
        m_StartRowIndex = oSour.StartRowIndex
        m_EndRowIndex = oSour.EndRowIndex
        m_StartColumnIndex = oSour.StartColumnIndex
        m_EndColumnIndex = oSour.EndColumnIndex
        SortAB(m_StartRowIndex, m_EndRowIndex)
        SortAB(m_StartColumnIndex, m_EndColumnIndex)
    End Sub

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
    ''' Sets every bound to -1. After that, IsValid, Count and the cell loops treat the range as
    ''' empty.
    ''' </summary>
    Friend Overrides Sub Clear()
        m_StartRowIndex = -1
        m_EndRowIndex = -1
        m_StartColumnIndex = -1
        m_EndColumnIndex = -1
    End Sub

    ''' <summary>
    ''' One ExportedCell is built and moved with F_SetCellPosition to each coordinate row by row, so
    ''' no cell object is created per cell. The position it is built with is replaced before its
    ''' first use. An invalid range does nothing.
    ''' </summary>
    Public Overrides Sub ClearValue()
        If Me.IsValid Then
            Dim r, c As Integer
            Dim vCell As New ExportedCell(Me.m_Grid, Me.m_Grid.Cells, m_StartRowIndex, m_EndColumnIndex)
            With Me
                With Me
                    For r = m_StartRowIndex To m_EndRowIndex
                        For c = m_StartColumnIndex To m_EndColumnIndex
                            vCell.F_SetCellPosition(r, c)
                            vCell.ClearValue()
                        Next
                    Next
                End With
            End With
        End If
    End Sub

    ''' <summary>
    ''' Each coordinate is fetched through Cells.F_NewCell, and the cell's inner property collection
    ''' is cleared where both the cell and its collection exist. Coordinates that yield Nothing are
    ''' skipped.
    ''' </summary>
    Public Overrides Sub ClearProperties()
        Dim r, c As Integer
        Dim vCell As CellBase
        Dim bTrue As Boolean
        Dim vCells As Cells

        bTrue = Me.IsValid
        If bTrue Then
            vCells = m_Grid.Cells

            With Me
                For r = m_StartRowIndex To m_EndRowIndex
                    For c = m_StartColumnIndex To m_EndColumnIndex
                        vCell = vCells.F_NewCell(r, c, 1)
                        If Not (vCell Is Nothing) AndAlso Not (vCell.InnerProperties Is Nothing) Then
                            vCell.InnerProperties.Clear()
                        End If
                    Next
                Next
            End With
        End If
    End Sub
    ''' <summary>
    ''' Inclusive test on both axes. For a cell outside the range, the function ends without a
    ''' Return and yields the Boolean default False. Example: a range of rows 2-4 and columns 1-3
    ''' contains (4,1) but not (5,1).
    ''' </summary>
    Public Overrides Function ContainsCell(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Boolean
        With Me
            If nRowIndex < m_StartRowIndex OrElse nRowIndex > m_EndRowIndex _
            OrElse nColumnIndex < m_StartColumnIndex OrElse nColumnIndex > m_EndColumnIndex Then
            Else
                Return True
            End If
        End With
    End Function

    Public Overrides Function ContainsCell(ByVal oCellPostion As Position) As Boolean
        Return ContainsCell(oCellPostion.Row, oCellPostion.Column)
    End Function


    Friend Overrides Function SetIn_Properties() As GridPropertyCollection
        If Me.IsValid Then
            Return Nothing
        End If
        Return Nothing
    End Function

    Friend Overrides Function GetOut_Properties() As GridPropertyCollection
        Return Nothing

    End Function

    ''' <summary>
    ''' The drawing properties of the first cell (index 0, the top-left corner) stand for the whole
    ''' range. An empty range returns the default Nothing.
    ''' </summary>
    Friend Overrides Function DrawingProperties() As GridPropertyCollection
        If Count() > 0 Then
            Return Me.Item(0).DrawingProperties()
        End If
    End Function

    ''' <summary>
    ''' A range is valid only when both starts are 0 or more and each end is not below its start, so
    ''' a single cell, where start equals end, is valid.
    ''' </summary>
    Public Overrides Function IsValid() As Boolean
        If m_StartRowIndex > -1 AndAlso m_EndRowIndex >= m_StartRowIndex Then
            If m_StartColumnIndex > -1 AndAlso m_EndColumnIndex >= m_StartColumnIndex Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Applies the IsValid rule to raw bounds, so the set operations can test a computed rectangle
    ''' before building it. Failing bounds fall through to False.
    ''' </summary>
    Public Shared Function RangeIsValid(ByVal StartRow As Integer, ByVal StartCol As Integer, ByVal EndRow As Integer, ByVal EndCol As Integer) As Boolean
        If StartRow > -1 AndAlso EndRow >= StartRow Then
            If StartCol > -1 AndAlso EndCol >= StartCol Then
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' The property is set on each cell separately, with a new ExportedCell per coordinate, so a 3
    ''' by 4 range makes 12 calls. An invalid range does nothing.
    ''' </summary>
    Public Overrides Sub UpdatePropertyValue(ByVal ePropertyID As Enums.GridPropertyID, ByVal PropertyValue As Object)
        Dim r, c As Integer
        Dim vCell As ExportedCell
        If IsValid() Then
            With Me
                For r = m_StartRowIndex To m_EndRowIndex
                    For c = m_StartColumnIndex To m_EndColumnIndex
                        vCell = New ExportedCell(m_Grid, m_Grid.Cells, r, c)
                        vCell.UpdatePropertyValue(ePropertyID, PropertyValue)
                    Next
                Next
            End With
        End If
    End Sub

    ''' <summary>
    ''' A range that is not valid, such as a cleared range (all -1), counts as 0 cells.
    ''' </summary>
    Public Function Count() As Integer Implements IExportedCollection.Count
        If Not IsValid() Then Return 0
        With Me
            ' Rows times columns, both inclusive: rows 2-4 and columns 5-7 give 3 x 3 = 9.
            Return (m_EndRowIndex - m_StartRowIndex + 1) * (m_EndColumnIndex - m_StartColumnIndex + 1)
        End With
    End Function

    ''' <summary>
    ''' Maps a zero-based index to a cell in row-major order: the index divided by the column width
    ''' gives the row offset, and the remainder gives the column offset. Example: rows 2-4 and
    ''' columns 5-7 (width 3) with index 4 give row Int(4/3)+2 = 3 and column 4 Mod 3 + 5 = 6.
    ''' Callers keep nIndex between 0 and Count - 1.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal nIndex As Integer) As ExportedCell
        Get
            Dim r, c, nunC As Integer
            Dim oCell As ExportedCell
            With Me
                nunC = m_EndColumnIndex - m_StartColumnIndex + 1
                r = Int(nIndex / nunC) + m_StartRowIndex
                c = (nIndex Mod nunC) + m_StartColumnIndex
                oCell = New ExportedCell(Me.m_Grid, Me.m_Grid.Cells, r, c)
                Return oCell
            End With
        End Get
    End Property

    ''' <summary>
    ''' Setting a position replaces both start bounds without calling SortAB. A start placed beyond
    ''' the end makes IsValid false until the bounds are adjusted.
    ''' </summary>
    Public Property StartPosition() As Position
        Get
            With Me
                Dim Pos As New Position(m_StartRowIndex, m_StartColumnIndex)
                Return Pos
            End With
        End Get
        Set(ByVal value As Position)
            m_StartRowIndex = value.Row
            m_StartColumnIndex = value.Column
        End Set
    End Property
    Public Property EndPosition() As Position
        Get
            With Me
                Dim Pos As New Position(m_EndRowIndex, m_EndColumnIndex)
                Return Pos
            End With
        End Get
        Set(ByVal value As Position)
            m_EndRowIndex = value.Row
            m_EndColumnIndex = value.Column
        End Set
    End Property

    ''' <summary>
    ''' Moves the range and keeps its size. Both counts are read before the start changes, then
    ''' written back through the setters, which rebuild the ends from the new start. Example: rows
    ''' 2-4 moved to start row 10 keeps 3 rows and becomes rows 10-12.
    ''' </summary>
    Public Overridable Sub MoveTo(ByVal p_StartPosition As Position)
        With Me
            Dim nColumnsCount As Integer = ColumnsCount
            Dim nRowsCount As Integer = RowsCount
            m_StartRowIndex = p_StartPosition.Row
            m_StartColumnIndex = p_StartPosition.Column

            RowsCount = nRowsCount
            ColumnsCount = nColumnsCount
        End With
    End Sub
    ''' <summary>
    ''' Derived from the bounds. Setting it keeps the start and moves the end, and a value of 0 or
    ''' less throws NetGridException.
    ''' </summary>
    Public Property ColumnsCount() As Integer
        Get
            With Me
                Return m_EndColumnIndex - m_StartColumnIndex + 1
            End With
        End Get
        Set(ByVal value As Integer)
            With Me
                If Not value > 0 Then
                    Throw New NetGridException("Invalid columns count")
                End If
                m_EndColumnIndex = m_StartColumnIndex + value - 1
            End With
        End Set
    End Property
    ''' <summary>
    ''' Same rule as ColumnsCount, applied to rows: setting keeps the start row, moves the end row,
    ''' and rejects values of 0 or less.
    ''' </summary>
    Public Property RowsCount() As Integer
        Get
            With Me
                Return m_EndRowIndex - m_StartRowIndex + 1
            End With
        End Get
        Set(ByVal value As Integer)
            With Me
                If Not value > 0 Then
                    Throw New NetGridException("Invalid Rows count")
                End If
                m_EndRowIndex = m_StartRowIndex + value - 1
            End With
        End Set
    End Property

    Private Sub Normalize()
        SortAB(m_StartRowIndex, m_EndRowIndex)
        SortAB(m_StartColumnIndex, m_EndColumnIndex)
    End Sub
    ''' <summary>
    ''' Inclusive row test that ignores columns.
    ''' </summary>
    Public Function ContainsRow(ByVal p_Row As Integer) As Boolean
        With Me
            If p_Row < m_StartRowIndex OrElse p_Row > m_EndRowIndex Then
            Else
                Return True
            End If
        End With
        Return False
    End Function

    ''' <summary>
    ''' Inclusive column test. Values outside the range fall through to the Boolean default False.
    ''' </summary>
    Public Function ContainsColumn(ByVal p_Col As Integer) As Boolean
        With Me
            If p_Col < m_StartColumnIndex OrElse p_Col > m_EndColumnIndex Then
            Else
                Return True
            End If
        End With
    End Function
    ''' <summary>
    ''' Only the two opposite corners of p_RectRange are tested. Because both rectangles are
    ''' axis-aligned, having the top-left and bottom-right corners inside places every cell inside.
    ''' Otherwise the function falls through to False.
    ''' </summary>
    Public Function Contains(ByVal p_RectRange As ExportedRectRange) As Boolean
        With Me
            If Me.ContainsCell(p_RectRange.StartRowIndex, p_RectRange.StartColumnIndex) _
            AndAlso Me.ContainsCell(p_RectRange.EndRowIndex, p_RectRange.EndColumnIndex) Then
                Return True
            End If
        End With
    End Function
    Public Function IsEmpty() As Boolean
        Return Not IsValid()
    End Function

    ''' <summary>
    ''' Both operators delegate to the typed Equals on Left.
    ''' </summary>
    Public Overloads Shared Operator =(ByVal Left As ExportedRectRange, ByVal Right As ExportedRectRange) As Boolean
        Return Left.Equals(Right)
    End Operator

    Public Overloads Shared Operator <>(ByVal Left As ExportedRectRange, ByVal Right As ExportedRectRange) As Boolean
        Return Not Left.Equals(Right)
    End Operator
    ''' <summary>
    ''' Ranges are equal only when all four bounds match. A Nothing p_RectRange gives False.
    ''' </summary>
    Public Overloads Function Equals(ByVal p_RectRange As ExportedRectRange) As Boolean
        If p_RectRange Is Nothing Then Return False
        With Me
            If m_StartRowIndex <> p_RectRange.StartRowIndex _
            OrElse m_StartColumnIndex <> p_RectRange.m_StartColumnIndex _
            OrElse m_EndRowIndex <> p_RectRange.EndRowIndex _
            OrElse m_EndColumnIndex <> p_RectRange.EndColumnIndex Then
            Else
                Return True
            End If
        End With
    End Function

    ''' <summary>
    ''' The Object overload forwards to the typed comparison through DirectCast.
    ''' </summary>
    Public Overloads Overrides Function Equals(ByVal obj As Object) As Boolean
        Return Equals(DirectCast(obj, ExportedRectRange))
    End Function

    ''' <summary>
    ''' Grows this range to the smallest rectangle that covers both ranges. An invalid argument
    ''' leaves this range unchanged. When this range is invalid, it first takes the argument's
    ''' bounds so its -1 starts cannot win the Min. Example: rows 1-3 and columns 1-2 united with
    ''' rows 2-5 and columns 4-6 give rows 1-5 and columns 1-6.
    ''' </summary>
    Public Overridable Sub Union(ByVal p_RectRange As ExportedRectRange)
        If Not p_RectRange.IsValid() Then Exit Sub
        If Not IsValid() Then
            m_StartRowIndex = p_RectRange.StartRowIndex
            m_StartColumnIndex = p_RectRange.StartColumnIndex
            m_EndRowIndex = p_RectRange.EndRowIndex
            m_EndColumnIndex = p_RectRange.EndColumnIndex
        End If
        With Me
            With p_RectRange
                m_StartRowIndex = System.Math.Min(m_StartRowIndex, .StartRowIndex)
                m_StartColumnIndex = System.Math.Min(m_StartColumnIndex, .StartColumnIndex)
                m_EndRowIndex = System.Math.Max(m_EndRowIndex, .EndRowIndex)
                m_EndColumnIndex = System.Math.Max(m_EndColumnIndex, .EndColumnIndex)
            End With
        End With
    End Sub
    ''' <summary>
    ''' Shrinks this range to the overlap by taking the larger starts and the smaller ends. No
    ''' validity check is made, so disjoint ranges leave an end below its start, and IsValid then
    ''' reports False. Example: rows 1-3 with rows 5-6 gives start 5 and end 3.
    ''' </summary>
    Public Overridable Sub Interset(ByVal p_RectRange As ExportedRectRange)
        With Me
            With p_RectRange
                m_StartRowIndex = System.Math.Max(m_StartRowIndex, .StartRowIndex)
                m_StartColumnIndex = System.Math.Max(m_StartColumnIndex, .StartColumnIndex)
                m_EndRowIndex = System.Math.Min(m_EndRowIndex, .EndRowIndex)
                m_EndColumnIndex = System.Math.Min(m_EndColumnIndex, .EndColumnIndex)
            End With
        End With
    End Sub

    ''' <summary>
    ''' Returns a new range for the overlap without changing A or B, or Nothing when they do not
    ''' overlap. Example: columns 1-4 and 3-8 overlap in 3-4, while columns 1-2 and 5-6 give start 5
    ''' above end 2, so Nothing.
    ''' </summary>
    Public Shared Function GetInterset(ByVal A As ExportedRectRange, ByVal B As ExportedRectRange) As ExportedRectRange
        With A
            Dim StartR As Integer = System.Math.Max(.StartRowIndex, B.StartRowIndex)
            Dim StartC As Integer = System.Math.Max(.StartColumnIndex, B.StartColumnIndex)
            Dim EndR As Integer = System.Math.Min(.EndRowIndex, B.EndRowIndex)
            Dim EndC As Integer = System.Math.Min(.EndColumnIndex, B.EndColumnIndex)
            If RangeIsValid(StartR, StartC, EndR, EndC) Then
                Return New ExportedRectRange(A.Grid, StartR, StartC, EndR, EndC)
            Else
                Return Nothing
            End If
        End With
    End Function

    ''' <summary>
    ''' Returns a new covering range and leaves A and B unchanged. An invalid input is ignored and a
    ''' single valid input is copied, so Nothing results only when both inputs are invalid.
    ''' </summary>
    Public Shared Function GetUnion(ByVal A As ExportedRectRange, ByVal B As ExportedRectRange) As ExportedRectRange
        If Not B.IsValid() Then
            If A.IsValid() Then Return New ExportedRectRange(A)
            Return Nothing
        End If
        If Not A.IsValid() Then Return New ExportedRectRange(B)
        With A
            Dim StartR As Integer = System.Math.Min(.StartRowIndex, B.StartRowIndex)
            Dim StartC As Integer = System.Math.Min(.StartColumnIndex, B.StartColumnIndex)
            Dim EndR As Integer = System.Math.Max(.EndRowIndex, B.EndRowIndex)
            Dim EndC As Integer = System.Math.Max(.EndColumnIndex, B.EndColumnIndex)
            If RangeIsValid(StartR, StartC, EndR, EndC) Then
                Return New ExportedRectRange(A.Grid, StartR, StartC, EndR, EndC)
            Else
                Return Nothing
            End If
        End With
    End Function

    ''' <summary>
    ''' Computes the intersection with the given bounds and checks it with RangeIsValid. When there
    ''' is no overlap, the function falls through to False.
    ''' </summary>
    Public Function IsInterset(ByVal StartRow As Integer, ByVal StartCol As Integer, ByVal EndRow As Integer, ByVal EndCol As Integer) As Boolean
        With Me
            Dim StartR As Integer = System.Math.Max(m_StartRowIndex, StartRow)
            Dim StartC As Integer = System.Math.Max(m_StartColumnIndex, StartCol)
            Dim EndR As Integer = System.Math.Min(m_EndRowIndex, EndRow)
            Dim EndC As Integer = System.Math.Min(m_EndColumnIndex, EndCol)
            If RangeIsValid(StartR, StartC, EndR, EndC) Then
                Return True
            End If
        End With
    End Function
    ''' <summary>
    ''' Builds text for the range through ExportedAll.gGetCopiedText, passing the row bounds before
    ''' the column bounds, and puts it on the Windows clipboard, replacing what was there.
    ''' </summary>
    Public Overrides Sub CopyToClipboard()
        Dim sResult As String
        sResult = ExportedAll.gGetCopiedText(Me.Grid, Me.StartRowIndex, Me.EndRowIndex, Me.StartColumnIndex, Me.EndColumnIndex)
        Clipboard.SetText(sResult)
    End Sub

    ''' <summary>
    ''' When bTrue is set, only the first cell (index 0) is updated. Otherwise every cell is updated
    ''' in row-major order. An empty range does nothing in either case.
    ''' </summary>
    Friend Sub UpdateData(ByVal oInnerControl As System.Windows.Forms.Control, ByVal bTrue As Boolean)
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
