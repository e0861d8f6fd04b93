' Models a selection of grid cells built from two parts: separately added positions kept in a
' sorted list, and an optional rectangle set by start and end row and column indices. The default
' Item property numbers the listed positions first and then the rectangle's cells row by row,
' building a new ExportedCell wrapper on each call. Bulk edits and property reads go through Item,
' and most of them use only the listed part. Merging and clipboard copy use only the rectangle.
' UpdateData moves values both ways between these cells and an editor control.
Namespace lbnCommon
    Public Class ExportedCells
        Inherits ExportedBase
        Implements IExportedCollection

        ''' <summary>
        ''' Keyed by UniqueKey, so a position added twice is stored once, and Values come back in
        ''' key order rather than the order they were added.
        ''' </summary>
        Private m_ObjList As New SortedList(Of String, Position)
        ''' <summary>
        ''' A value of -1 means no rectangle. The rectangle counts as active only when both starts
        ''' are above -1 and each end is at least its start.
        ''' </summary>
        Private m_StartRowIndex As Integer = -1
        Private m_EndRowIndex As Integer = -1
        Private m_StartColumnIndex As Integer = -1
        Private m_EndColumnIndex As Integer = -1
        Friend SelectStartPostion As Position = Position.Empty

        ''' <summary>
        ''' RefreshMe runs only when a new key is actually added, so repeated positions cause no
        ''' refresh.
        ''' </summary>
        Friend Sub Add(ByVal oPosition As Position)
            If Not m_ObjList.ContainsKey(oPosition.UniqueKey) Then
                m_ObjList.Add(oPosition.UniqueKey, oPosition)
                RefreshMe()
            End If
        End Sub

        ''' <summary>
        ''' Empties the listed positions and turns the rectangle off by resetting all four bounds to
        ''' -1.
        ''' </summary>
        Friend Overrides Sub Clear()
            m_ObjList.Clear()
            m_StartRowIndex = -1
            m_EndRowIndex = -1
            m_StartColumnIndex = -1
            m_EndColumnIndex = -1
            RefreshMe()
        End Sub

        Public Sub Add(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer)
            Add(New Position(RowIndex, ColumnIndex))
        End Sub

        ''' <summary>
        ''' The bounds are stored as given, then each row pair and each column pair is passed
        ''' through SortAB before the refresh.
        ''' </summary>
        Public Sub SetRange(ByVal nStartRowIndex As Integer, _
                             ByVal nStartColunnIndex As Integer, _
                             ByVal nEndRowIndex As Integer, _
                             ByVal nEndColumnIndex As Integer)
            m_StartRowIndex = nStartRowIndex
            m_EndRowIndex = nEndRowIndex
            m_StartColumnIndex = nStartColunnIndex
            m_EndColumnIndex = nEndColumnIndex

            SortAB(m_StartRowIndex, m_EndRowIndex)
            SortAB(m_StartColumnIndex, m_EndColumnIndex)
            RefreshMe()
        End Sub

        Public ReadOnly Property StartRowIndex As Integer
            Get
                Return m_StartRowIndex
            End Get
        End Property

        Public ReadOnly Property EndRowIndex As Integer
            Get
                Return m_EndRowIndex
            End Get
        End Property

        Public ReadOnly Property StartColumnIndex As Integer
            Get
                Return m_StartColumnIndex
            End Get
        End Property

        Public ReadOnly Property EndColumnIndex As Integer
            Get
                Return m_EndColumnIndex
            End Get
        End Property

        ''' <summary>
        ''' The loop runs only over indices below the listed count, so cells that come only from the
        ''' rectangle keep their values.
        ''' </summary>
        Public Overrides Sub ClearValue()
            If Me.IsValid Then
                For i As Integer = 0 To m_ObjList.Count - 1
                    Me(i).ClearValue()
                Next
            End If
        End Sub

        ''' <summary>
        ''' Looks up each listed position through GetOut_Item and skips positions that have no cell
        ''' or whose cell has no inner properties.
        ''' </summary>
        Public Overrides Sub ClearProperties()
            If Me.IsValid() Then
                With DirectCast(m_Grid.Cells, Cells)
                    For i As Integer = 0 To m_ObjList.Count - 1
                        Dim curCell As CellBase = .GetOut_Item(m_ObjList.Values(i))
                        If curCell IsNot Nothing AndAlso curCell.InnerProperties IsNot Nothing Then
                            curCell.InnerProperties.Clear()
                        End If
                    Next
                End With
            End If
        End Sub

        Public Overrides Function ContainsCell(nRowIndex As Integer, nColumnIndex As Integer) As Boolean
            Return ContainsCell(New Position(nRowIndex, nColumnIndex))
        End Function

        ''' <summary>
        ''' Checks for an exact listed key first, then for inclusive bounds on the active rectangle.
        ''' With rows 2–4 and columns 1–3, (3,3) gives True and (5,1) gives False.
        ''' </summary>
        Public Overrides Function ContainsCell(ByVal oCellPostion As Position) As Boolean
            Dim bOK As Boolean = m_ObjList.ContainsKey(oCellPostion.UniqueKey)
            If bOK Then Return bOK

            If m_EndRowIndex >= m_StartRowIndex AndAlso m_StartRowIndex > -1 Then
                If m_EndColumnIndex >= m_StartColumnIndex AndAlso m_StartColumnIndex > -1 Then
                    If oCellPostion.Row >= m_StartRowIndex AndAlso oCellPostion.Row <= m_EndRowIndex Then
                        If oCellPostion.Column >= m_StartColumnIndex AndAlso oCellPostion.Column <= m_EndColumnIndex Then
                            Return True
                        End If
                    End If
                End If
            End If

            Return False
        End Function

        ''' <summary>
        ''' Reads from Item(0) only. IsValid counts only listed positions, so a selection made from
        ''' a rectangle alone returns Nothing here.
        ''' </summary>
        Friend Overrides Function SetIn_Properties() As GridPropertyCollection
            If IsValid() Then
                Return Me.Item(0).Properties
            Else
                Return Nothing
            End If
        End Function

        Friend Overrides Function GetOut_Properties() As GridPropertyCollection
            If IsValid() Then
                Return Me.Item(0).Properties
            Else
                Return Nothing
            End If
        End Function

        Friend Overrides Function DrawingProperties() As GridPropertyCollection
            If IsValid() Then
                Return Me.Item(0).DrawingProperties()
            Else
                Return Nothing
            End If
        End Function

        Public Overrides Function IsValid() As Boolean
            Return m_ObjList.Count > 0
        End Function

        Public Overrides Sub UpdatePropertyValue(ePropertyID As Enums.GridPropertyID, PropertyValue As Object)
            If Me.IsValid Then
                For i As Integer = 0 To m_ObjList.Count - 1
                    Me(i).UpdatePropertyValue(ePropertyID, PropertyValue)
                Next
            End If
        End Sub

        ''' <summary>
        ''' BeginUpdate is called before the first Add and EndUpdate(False) after the last, so the
        ''' refresh from each Add is grouped into one update. An empty array gives an upper bound of
        ''' -1, so neither call runs.
        ''' </summary>
        Public Sub New(ByVal p_Grid As NetGrid, ByVal arrCells() As Position)
            MyBase.New(p_Grid)
            For k As Integer = 0 To arrCells.GetUpperBound(0)
                If k = 0 Then
                    Grid.BeginUpdate()
                End If

                Add(arrCells(k))
                If k = arrCells.GetUpperBound(0) Then
                    Grid.EndUpdate(False)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Depends only on the rectangle. Listed positions alone never make the selection
        ''' mergeable.
        ''' </summary>
        Public Overrides Function CanMerged() As Boolean
            If EndRowIndex >= StartRowIndex AndAlso EndColumnIndex >= StartColumnIndex _
                    AndAlso StartRowIndex > -1 AndAlso StartColumnIndex > -1 Then
                Return True
            End If
            Return False
        End Function

        Public Overrides Property Merged() As Boolean
            Get
                If CanMerged() Then
                    ' Item(0) is the first listed position if there is one, and otherwise the
                    ' rectangle's top-left cell. Only that cell's MergedRange decides the result.
                    Dim m As MergedRange = Item(0).MergedRange
                    If Not m Is Nothing Then
                        Return True
                    End If
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If CanMerged() Then
                    If value Then
                        ' Passes the top-left cell plus row and column counts. Rows 2–4 and
                        ' columns 1–3 give Merge(2, 1, 3, 3).
                        Grid.Merge(StartRowIndex, StartColumnIndex, EndRowIndex - StartRowIndex + 1, EndColumnIndex - StartColumnIndex + 1)
                    Else
                        If Count() > 0 Then
                            Dim m As MergedRange = Item(0).MergedRange
                            If Not m Is Nothing Then
                                Grid.MergedRanges.Remove(m)
                            End If
                        End If
                    End If
                End If
            End Set
        End Property

        Public Sub New(ByVal p_Grid As NetGrid, ByVal nStartRowIndex As Integer, _
                                                ByVal nStartColunnIndex As Integer, _
                                                ByVal nEndRowIndex As Integer, _
                                                ByVal nEndColumnIndex As Integer)
            MyBase.New(p_Grid)
            SetRange(nStartRowIndex, nStartColunnIndex, nEndRowIndex, nEndColumnIndex)
        End Sub

        Public Sub New(ByVal p_Grid As NetGrid, ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer)
            MyBase.New(p_Grid)
            Add(nRowIndex, nColumnIndex)
        End Sub

        ''' <summary>
        ''' Adds the listed count to the rectangle's area. For example, 2 listed positions plus rows
        ''' 2–4 by columns 1–3 give 2 + 3×3 = 11.
        ''' </summary>
        Public Function Count() As Integer Implements IExportedCollection.Count
            Dim nCount As Integer = m_ObjList.Count
            If m_EndRowIndex >= m_StartRowIndex AndAlso m_StartRowIndex > -1 Then
                If m_EndColumnIndex >= m_StartColumnIndex AndAlso m_StartColumnIndex > -1 Then
                    nCount += (m_EndColumnIndex - m_StartColumnIndex + 1) * (m_EndRowIndex - m_StartRowIndex + 1)
                End If
            End If
            Return nCount
        End Function

        ''' <summary>
        ''' Because the list is sorted by key, this returns the position with the greatest key, not
        ''' the one added most recently.
        ''' </summary>
        Friend Function LastCellPosition() As Position
            If m_ObjList.Count < 1 Then
                Return Position.Empty
            End If
            Return m_ObjList.Values(m_ObjList.Count - 1)
        End Function

        Public Overrides Sub CopyToClipboard()
            Dim strCopied As String
            ' Only the rectangle bounds are copied. With no rectangle, all four bounds passed are
            ' -1.
            strCopied = ExportedAll.gGetCopiedText(Me.Grid, StartRowIndex, EndRowIndex, StartColumnIndex, EndColumnIndex)
            System.Windows.Forms.Clipboard.SetText(strCopied)
        End Sub

        ''' <summary>
        ''' When bTrue is set, the control is filled from the first cell and the merge checkbox is
        ''' set up. Otherwise, every cell takes its values from the control and the checkbox value
        ''' is written back to Merged.
        ''' </summary>
        Friend Overrides Sub UpdateData(oInnerControl As System.Windows.Forms.Control, bTrue As Boolean)
            If bTrue Then
                If Me.Count > 0 Then
                    Me.Item(0).UpdateData(oInnerControl, bTrue)
                    If TypeOf (oInnerControl) Is InnerCtl_Common Then
                        With DirectCast(oInnerControl, InnerCtl_Common)
                            ' Enabled is set from CanMerged, and the Checked state is copied from
                            ' Merged only when the rectangle can be merged.
                            .chkMergeCells.Enabled = Me.CanMerged()
                            If Me.CanMerged Then
                                .chkMergeCells.Checked = Me.Merged
                            Else
                                .chkMergeCells.Enabled = False
                            End If
                        End With
                    End If
                End If
            Else
                For i As Integer = 0 To Me.Count - 1
                    Me.Item(i).UpdateData(oInnerControl, bTrue)
                Next
                If TypeOf (oInnerControl) Is InnerCtl_Common Then
                    'Merged
                    With DirectCast(oInnerControl, InnerCtl_Common)
                        Me.Merged = .chkMergeCells.Checked
                    End With
                End If
            End If
        End Sub

        ''' <summary>
        ''' Indices below the listed count map to listed positions. Higher indices are offset into
        ''' the rectangle row by row. With 2 listed positions and rows 2–4, columns 1–3, index 6
        ''' gives offset 4, row 2+1 and column 1+1, which is cell (3,2). It returns Nothing when the
        ''' index is past the listed part and no rectangle is active.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal nIndex As Integer) As ExportedCell
            Get
                If nIndex > m_ObjList.Count - 1 Then
                    '对于区域单元格
                    Dim nFirstIndex As Integer = nIndex - m_ObjList.Count
                    If m_EndRowIndex >= m_StartRowIndex AndAlso m_StartRowIndex > -1 Then
                        If m_EndColumnIndex >= m_StartColumnIndex AndAlso m_StartColumnIndex > -1 Then
                            Dim nXCount As Integer = m_EndColumnIndex - m_StartColumnIndex + 1
                            ' Int floors the floating-point quotient. For a non-negative offset
                            ' this matches integer division, so the offset 4 with width 3 gives
                            ' row offset 1.
                            Dim nRowDiff As Integer = CInt(Int(nFirstIndex / nXCount))
                            Dim nColumnDiff As Integer = nFirstIndex Mod nXCount
                            Dim T As New Position(m_StartRowIndex + nRowDiff, m_StartColumnIndex + nColumnDiff)
                            Return New ExportedCell(m_Grid, DirectCast(m_Grid.Cells, Cells), T.Row, T.Column)
                        End If
                    End If
                    Return Nothing
                Else
                    Dim T As Position = Me.m_ObjList.Values(nIndex)
                    Return New ExportedCell(m_Grid, DirectCast(m_Grid.Cells, Cells), T.Row, T.Column)
                End If
            End Get
        End Property
    End Class
End Namespace
