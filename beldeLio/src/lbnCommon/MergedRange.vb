' Describes rectangular blocks of grid cells and the keyed collection that holds them. A
' MergedRange stores four inclusive indices, uses -1 for "unset", keeps its own lazily created
' property collection and a merged flag. MergedRangeCollection files each range in a sorted list
' under a string key built from those four indices, so any change to a range's indices must be
' followed by removing the old key and adding the range again. Grid row and column inserts and
' removals reach each range through the collection's After* methods and the range's shift methods.
' For drawing, F_GetRangesInVisibleArea fills a temporary list of ranges overlapping the visible
' area; F_UnionProperties and FindMerge (by default) read only that list, so it must be filled
' first.
Imports System.Linq
Imports System.Collections.Generic
Imports System.IO
Imports System.Runtime.InteropServices
Imports beldeLio.Enums

Namespace lbnCommon



	''' <summary>
	''' A block of cells with inclusive bounds; its identity inside the collection is the string
	''' from Key(), not the object reference.
	''' </summary>
	Public Class MergedRange
		Inherits ExportedBase
		Implements IExportedCollection
		Implements IReadWrite


		''' <summary>
		''' Stays Nothing until Properties or SetIn_Properties first creates it.
		''' </summary>
		Private m_Properties As GridPropertyCollection
		''' <summary>
		''' Changed only through the Merged setter, which also updates the grid's collection, or
		''' directly by Read, which does not.
		''' </summary>
		Private m_Merged As Boolean = False

		''' <summary>
		''' Reset to 0 whenever the collection picks this range up for the visible area; it is also
		''' written and read with the range.
		''' </summary>
		Friend DrawingState As Byte = 0

		''' <summary>
		''' -1 marks an unset bound; IsValid needs both starts above -1 and each end at or after its
		''' start.
		''' </summary>
		Protected m_StartRowIndex As Int32 = -1
		Protected m_EndRowIndex As Int32 = -1
		Protected m_StartColumnIndex As Int32 = -1
		Protected m_EndColumnIndex As Int32 = -1
		''' <summary>
		''' Arguments come as start row, start column, end row, end column, which differs from the
		''' order Read and Write use for the same fields.
		''' </summary>
		Public Sub New(ByVal p_Grid As NetGrid, ByVal nStartRowIndex As Int32, ByVal nStartColumnIndex As Int32, ByVal nEndRowIndex As Int32, ByVal nEndColumnIndex As Int32)
			MyBase.New(p_Grid)
			m_StartRowIndex = nStartRowIndex
			m_EndRowIndex = nEndRowIndex
			m_StartColumnIndex = nStartColumnIndex
			m_EndColumnIndex = nEndColumnIndex
			SortAB(m_StartRowIndex, m_EndRowIndex)
			SortAB(m_StartColumnIndex, m_EndColumnIndex)
		End Sub
		Public Sub New(ByVal oSour As ExportedRectRange)
			MyBase.New(oSour.Grid)
			m_StartRowIndex = oSour.StartRowIndex
			m_EndRowIndex = oSour.EndRowIndex
			m_StartColumnIndex = oSour.StartColumnIndex
			m_EndColumnIndex = oSour.EndColumnIndex
			SortAB(m_StartRowIndex, m_EndRowIndex)
			SortAB(m_StartColumnIndex, m_EndColumnIndex)
		End Sub
		''' <summary>
		''' Leaves all four indices at -1; the collection's Read uses it and then fills the range
		''' from the stream.
		''' </summary>
		Friend Sub New(ByVal oGrid As NetGrid)
			MyBase.New(oGrid)
		End Sub
		Public Function StartCell() As ExportedCell
			Return New ExportedCell(m_Grid, m_StartRowIndex, m_StartColumnIndex)
		End Function
		Public Function EndCell() As ExportedCell
			Return New ExportedCell(m_Grid, m_EndRowIndex, m_EndColumnIndex)
		End Function
		Public ReadOnly Property StartRowIndex() As Int32
			Get
				Return m_StartRowIndex
			End Get
		End Property
		Public ReadOnly Property EndRowIndex() As Int32
			Get
				Return m_EndRowIndex
			End Get
		End Property
		Public ReadOnly Property StartColumnIndex() As Int32
			Get
				Return m_StartColumnIndex
			End Get
		End Property
		Public ReadOnly Property EndColumnIndex() As Int32
			Get
				Return m_EndColumnIndex
			End Get
		End Property
		Friend Overrides Sub Clear()
			m_StartRowIndex = -1
			m_EndRowIndex = -1
			m_StartColumnIndex = -1
			m_EndColumnIndex = -1
		End Sub
		''' <summary>
		''' Reuses one ExportedCell, moving it over every cell row by row and clearing each value;
		''' an invalid range does nothing.
		''' </summary>
		Public Overrides Sub ClearValue()
			Dim RowIndex As Int32
			Dim ColumnIndex As Int32
			Dim oEditCell As ExportedCell
			If IsValid() Then
				oEditCell = New ExportedCell(m_Grid, m_Grid.Cells, m_StartRowIndex, m_EndColumnIndex)
				For RowIndex = m_StartRowIndex To m_EndRowIndex
					For ColumnIndex = m_StartColumnIndex To m_EndColumnIndex
						oEditCell.F_SetCellPosition(RowIndex, ColumnIndex)
						oEditCell.ClearValue()
					Next
				Next
			End If
		End Sub
		''' <summary>
		''' Clears the stored properties of each cell in the block, skipping positions with no cell
		''' object; the range's own property collection is left as is.
		''' </summary>
		Public Overrides Sub ClearProperties()
			Dim RowIndex As Int32
			Dim ColumnIndex As Int32
			Dim aCell As CellBase
			Dim aCtnr As Cells
			If IsValid() Then
				aCtnr = m_Grid.Cells
				For RowIndex = m_StartRowIndex To m_EndRowIndex
					For ColumnIndex = m_StartColumnIndex To m_EndColumnIndex
						aCell = aCtnr.GetOut_Item(RowIndex, ColumnIndex)
						If Not aCell Is Nothing AndAlso Not aCell.InnerProperties Is Nothing Then aCell.InnerProperties.Clear()
					Next
				Next
			End If
		End Sub
		''' <summary>
		''' Bounds are inclusive: a range over rows 2..4 contains row 4. A cleared range (all -1)
		''' matches only the position (-1, -1).
		''' </summary>
		Public Overrides Function ContainsCell(ByVal nRowIndex As Int32, ByVal nColumnIndex As Int32) As Boolean
			If nRowIndex >= m_StartRowIndex AndAlso nRowIndex <= m_EndRowIndex AndAlso nColumnIndex >= m_StartColumnIndex AndAlso nColumnIndex <= m_EndColumnIndex Then Return True
			Return False
		End Function
		Public Overrides Function ContainsCell(ByVal oCellPostion As Position) As Boolean
			Return ContainsCell(oCellPostion.Row, oCellPostion.Column)
		End Function
		Friend Overrides Function SetIn_Properties() As GridPropertyCollection
			If m_Properties Is Nothing Then m_Properties = New GridPropertyCollection
			Return m_Properties
		End Function
		Friend Overrides Function GetOut_Properties() As GridPropertyCollection
			Return Properties
		End Function
		''' <summary>
		''' Guards the merge below so an unset range yields Nothing instead of reading a start cell
		''' at -1.
		''' </summary>
		Friend Overrides Function DrawingProperties() As GridPropertyCollection
			If IsValid() Then Return GetOut_DrawingProperties()
			Return Nothing
		End Function
		''' <summary>
		''' Builds drawing properties from the start cell's drawing properties and then unions this
		''' range's own collection on top of them.
		''' </summary>
		Friend Function GetOut_DrawingProperties() As GridPropertyCollection
			Dim StartCellPro As ExportedCell, oPro As GridPropertyCollection

			StartCellPro = m_Grid.Cells(StartRowIndex, StartColumnIndex)
			oPro = StartCellPro.DrawingProperties
			oPro.Union(m_Properties)
			Return oPro
		End Function
		Public Overrides Function IsValid() As Boolean
			If m_StartRowIndex > -1 AndAlso m_EndRowIndex >= m_StartRowIndex Then
				If m_StartColumnIndex > -1 AndAlso m_EndColumnIndex >= m_StartColumnIndex Then Return True
			End If
			Return False
		End Function
		''' <summary>
		''' Same test as IsValid for loose indices; GetInterset and IsInterset use it to tell
		''' whether an overlap is empty.
		''' </summary>
		Public Shared Function RangeIsValid(ByVal StartRow As Int32, ByVal StartCol As Int32, ByVal EndRow As Int32, ByVal EndCol As Int32) As Boolean
			If StartRow > -1 AndAlso EndRow >= StartRow Then
				If StartCol > -1 AndAlso EndCol >= StartCol Then Return True
			End If
			Return False
		End Function
		''' <summary>
		''' Registers this range in the grid's collection under its current key if that key is
		''' absent, then stores the value and marks the grid changed. An invalid range ignores the
		''' call.
		''' </summary>
		Public Overrides Sub UpdatePropertyValue(ByVal ePropertyID As GridPropertyID, ByVal PropertyValue As Object)
			If IsValid() Then
				If Not m_Grid.MergedRanges.ContainsKey(Key()) Then
					m_Grid.MergedRanges.Add(Me)
				End If
				SetIn_Properties().AddOrModify(ePropertyID, PropertyValue)
				m_Grid.SetChanged()
			End If
		End Sub
		''' <summary>
		''' For example, rows 2..4 and columns 1..2 give 3 * 2 = 6 cells.
		''' </summary>
		Public Function Count() As Int32 Implements IExportedCollection.Count
			If Not IsValid() Then Return 0
			Return (m_EndRowIndex - m_StartRowIndex + 1) * (m_EndColumnIndex - m_StartColumnIndex + 1)
		End Function
		''' <summary>
		''' Maps a linear index to a cell row by row. With columns 1..2 starting at row 2, index 3
		''' gives Int(3 / 2) = 1, so row 3, and 3 Mod 2 = 1, so column 2. The index is not checked
		''' against Count.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal nIndex As Int32) As ExportedCell
			Get
				Dim RowIndex As Int32, ColumnIndex As Int32, aCell As ExportedCell, nColCount As Int32

				nColCount = m_EndColumnIndex - m_StartColumnIndex + 1
				RowIndex = Int(nIndex / nColCount) + m_StartRowIndex
				ColumnIndex = nIndex Mod nColCount + m_StartColumnIndex

				aCell = New ExportedCell(m_Grid, m_Grid.Cells, RowIndex, ColumnIndex)
				Return aCell
			End Get
		End Property
		''' <summary>
		''' The setters change indices without touching the collection key. A range already in a
		''' collection has to be removed and re-added around the change, as MoveTo does.
		''' </summary>
		Public Property StartPosition() As Position
			Get
				Dim aPos As Position
				aPos = New Position(m_StartRowIndex, m_StartColumnIndex)
				Return aPos
			End Get
			Set(ByVal Value As Position)
				m_StartRowIndex = Value.Row
				m_StartColumnIndex = Value.Column
			End Set
		End Property
		Public Property EndPosition() As Position
			Get
				Dim aPos As Position
				aPos = New Position(m_EndRowIndex, m_EndColumnIndex)
				Return aPos
			End Get
			Set(ByVal Value As Position)
				m_EndRowIndex = Value.Row
				m_EndColumnIndex = Value.Column
			End Set
		End Property
		''' <summary>
		''' The setter keeps the start column fixed and moves the end. For example, start 3 with
		''' value 2 gives end 4; zero or negative values throw.
		''' </summary>
		Public Property ColumnsCount() As Int32
			Get
				Return m_EndColumnIndex - m_StartColumnIndex + 1
			End Get
			Set(ByVal Value As Int32)
				If Value <= 0 Then Throw New NetGridException("Invalid columns count")
				m_EndColumnIndex = m_StartColumnIndex + Value - 1
			End Set
		End Property
		''' <summary>
		''' Same rule as ColumnsCount, applied to rows.
		''' </summary>
		Public Property RowsCount() As Int32
			Get
				Return m_EndRowIndex - m_StartRowIndex + 1
			End Get
			Set(ByVal Value As Int32)
				If Value <= 0 Then Throw New NetGridException("Invalid Rows count")
				m_EndRowIndex = m_StartRowIndex + Value - 1
			End Set
		End Property
		Private Sub Normalize()
			SortAB(m_StartRowIndex, m_EndRowIndex)
			SortAB(m_StartColumnIndex, m_EndColumnIndex)
		End Sub
		Public Function ContainsRow(ByVal p_Row As Int32) As Boolean
			Return (p_Row >= m_StartRowIndex AndAlso p_Row <= m_EndRowIndex)
		End Function
		Public Function ContainsColumn(ByVal p_Col As Int32) As Boolean
			Return (p_Col >= m_StartColumnIndex AndAlso p_Col <= m_EndColumnIndex)
		End Function
		''' <summary>
		''' Checks only the other range's two corners. Because both ranges are rectangles, both
		''' corners inside means the whole range is inside.
		''' </summary>
		Public Function Contains(ByVal p_RectRange As ExportedRectRange) As Boolean
			Return ((ContainsCell(p_RectRange.StartRowIndex, p_RectRange.StartColumnIndex) AndAlso ContainsCell(p_RectRange.EndRowIndex, p_RectRange.EndColumnIndex)))
		End Function


		''' <summary>
		''' MyClass forces this class's IsValid even if a subclass overrides it.
		''' </summary>
		Public Function IsEmpty() As Boolean
			Return Not MyClass.IsValid()
		End Function
		''' <summary>
		''' Equality compares only the four indices; properties and the merged flag are ignored.
		''' </summary>
		Public Shared Operator =(ByVal Left As MergedRange, ByVal Right As MergedRange) As Boolean
			Return (Left.Equals(Right))
		End Operator
		Public Shared Operator <>(ByVal Left As MergedRange, ByVal Right As MergedRange) As Boolean
			Return (Not Left.Equals(Right))
		End Operator
		Public Overloads Function Equals(ByVal p_RectRange As MergedRange) As Boolean
			If p_RectRange Is Nothing Then Return False
			Return m_StartRowIndex = p_RectRange.StartRowIndex AndAlso m_StartColumnIndex = p_RectRange.m_StartColumnIndex AndAlso m_EndRowIndex = p_RectRange.EndRowIndex AndAlso m_EndColumnIndex = p_RectRange.EndColumnIndex
		End Function
		Public Overrides Function Equals(ByVal obj As Object) As Boolean
			If TypeOf obj Is MergedRange Then Return MyClass.Equals(DirectCast(obj, MergedRange))
			Return False
		End Function

		''' <summary>
		''' An invalid argument is ignored. If this range is unset it first takes the argument's
		''' bounds, so the Min step cannot keep -1 as a start. For example, rows 2..3 with rows 5..6
		''' becomes 2..6.
		''' </summary>
		Public Overridable Sub Union(ByVal p_RectRange As ExportedRectRange)
			If Not p_RectRange.IsValid() Then Exit Sub
			If Not IsValid() Then
				m_StartRowIndex = p_RectRange.StartRowIndex
				m_StartColumnIndex = p_RectRange.StartColumnIndex
				m_EndRowIndex = p_RectRange.EndRowIndex
				m_EndColumnIndex = p_RectRange.EndColumnIndex
			End If
			With p_RectRange
				m_StartRowIndex = Math.Min(m_StartRowIndex, .StartRowIndex)
				m_StartColumnIndex = Math.Min(m_StartColumnIndex, .StartColumnIndex)
				m_EndRowIndex = Math.Max(m_EndRowIndex, .EndRowIndex)
				m_EndColumnIndex = Math.Max(m_EndColumnIndex, .EndColumnIndex)
			End With
		End Sub
		''' <summary>
		''' Has no validity check: disjoint ranges leave an end before its start, so IsValid then
		''' reports False. For example, rows 1..3 with rows 5..6 gives 5..3.
		''' </summary>
		Public Overridable Sub Interset(ByVal p_RectRange As ExportedRectRange)
			With p_RectRange
				m_StartRowIndex = Math.Max(m_StartRowIndex, .StartRowIndex)
				m_StartColumnIndex = Math.Max(m_StartColumnIndex, .StartColumnIndex)
				m_EndRowIndex = Math.Min(m_EndRowIndex, .EndRowIndex)
				m_EndColumnIndex = Math.Min(m_EndColumnIndex, .EndColumnIndex)
			End With
		End Sub
		''' <summary>
		''' Returns Nothing when the overlap is empty; otherwise a new range on A's grid.
		''' </summary>
		Public Shared Function GetInterset(ByVal A As ExportedRectRange, ByVal B As ExportedRectRange) As ExportedRectRange
			Dim StartRow As Int32, StartCol As Int32, EndRow As Int32, EndCol As Int32
			StartRow = Math.Max(A.StartRowIndex, B.StartRowIndex)
			StartCol = Math.Max(A.StartColumnIndex, B.StartColumnIndex)
			EndRow = Math.Min(A.EndRowIndex, B.EndRowIndex)
			EndCol = Math.Min(A.EndColumnIndex, B.EndColumnIndex)
			If RangeIsValid(StartRow, StartCol, EndRow, EndCol) Then
				Return New ExportedRectRange(A.Grid, StartRow, StartCol, EndRow, EndCol)
			Else
				Return Nothing
			End If
		End Function
		Public Shared Function GetUnion(ByVal A As ExportedRectRange, ByVal B As ExportedRectRange) As ExportedRectRange
			Return ExportedRectRange.GetUnion(A, B)
		End Function
		''' <summary>
		''' Same overlap arithmetic as GetInterset, but this range is not modified. The visible-area
		''' scan relies on it.
		''' </summary>
		Public Function IsInterset(ByVal StartRow As Int32, ByVal StartCol As Int32, ByVal EndRow As Int32, ByVal EndCol As Int32) As Boolean
			Dim RetStartRow As Int32, RetStartCol As Int32, RetEndRow As Int32, RetEndCol As Int32
			RetStartRow = Math.Max(m_StartRowIndex, StartRow)
			RetStartCol = Math.Max(m_StartColumnIndex, StartCol)
			RetEndRow = Math.Min(m_EndRowIndex, EndRow)
			RetEndCol = Math.Min(m_EndColumnIndex, EndCol)
			If RangeIsValid(RetStartRow, RetStartCol, RetEndRow, RetEndCol) Then
				Return True
			Else
				Return False
			End If
		End Function

		Public Function Key() As String
			Return m_StartRowIndex & "." & m_StartColumnIndex & "." & m_EndRowIndex & "." & m_EndColumnIndex
		End Function

		''' <summary>
		''' Must match the format of Key, because the collection's four-index Contains looks entries
		''' up with it.
		''' </summary>
		Public Shared Function GetKey(ByVal StartRow As Int32, ByVal StartCol As Int32, ByVal EndRow As Int32, ByVal EndCol As Int32) As String
			Return StartRow & "." & StartCol & "." & EndRow & "." & EndCol
		End Function

		Public ReadOnly Property Properties() As GridPropertyCollection
			Get
				If m_Properties Is Nothing Then m_Properties = New GridPropertyCollection
				Return m_Properties
			End Get
		End Property
		''' <summary>
		''' Same conditions as IsValid, checked in a different order.
		''' </summary>
		Public Overrides Function CanMerged() As Boolean
			If EndRowIndex >= StartRowIndex AndAlso EndColumnIndex >= StartColumnIndex Then
				If StartRowIndex > -1 AndAlso StartColumnIndex > -1 Then
					Return True
				End If
			End If
			Return False
		End Function
		''' <summary>
		''' Acts only on a real change. Turning the flag on adds this range to the grid's collection
		''' unless its key is already present; turning it off removes the entry under its key. The
		''' grid is refreshed in both cases.
		''' </summary>
		Public Overrides Property Merged() As Boolean
			Get
				Return m_Merged
			End Get
			Set(ByVal Value As Boolean)
				If Value <> m_Merged Then
					m_Merged = Value
					If Not m_Grid Is Nothing Then
						If Value Then
							If Not m_Grid.MergedRanges.ContainsKey(Key()) Then
								m_Grid.MergedRanges.Add(Me)
							End If
						Else
							m_Grid.MergedRanges.Remove(Me)
						End If
						m_Grid.RefreshMe()
					End If
				End If
			End Set
		End Property
		''' <summary>
		''' Removes the entry under the old key before the indices move, then adds it under the new
		''' key; a move to the same start is a no-op.
		''' </summary>
		Public Sub MoveTo(ByVal p_StartPosition As Position)
			If p_StartPosition.Row = m_StartRowIndex AndAlso p_StartPosition.Column = m_StartColumnIndex Then Exit Sub
			m_Grid.MergedRanges.Remove(Me)
			pMoveTo(p_StartPosition)
			m_Grid.MergedRanges.Add(Me)
		End Sub
		''' <summary>
		''' Captures the sizes before moving the start, then lets the count setters rebuild the
		''' ends. For example, rows 2..4 moved to row 6 become 6..8. An invalid range has a count of
		''' zero or less, so the setter throws.
		''' </summary>
		Private Sub pMoveTo(ByVal p_StartPosition As Position)
			Dim nColCount As Int32 = ColumnsCount, nRowCount As Int32 = RowsCount
			m_StartRowIndex = p_StartPosition.Row
			m_StartColumnIndex = p_StartPosition.Column
			RowsCount = nRowCount
			ColumnsCount = nColCount
		End Sub
		''' <summary>
		''' Each bound at or after the insert row moves down, so a range spanning the insert point
		''' grows. For example, rows 2..4 become 2..5 for an insert at 3, and 3..5 for an insert at
		''' 2. The old key is captured first so the stale entry can be removed.
		''' </summary>
		Public Sub InsertRow(ByVal nInsertAt As Int32)
			Dim OldKey As String, bChanged As Boolean
			If nInsertAt > -1 Then
				OldKey = Key()
				bChanged = False
				If m_StartRowIndex >= nInsertAt Then
					m_StartRowIndex += 1
					bChanged = True
				End If
				If m_EndRowIndex >= nInsertAt Then
					m_EndRowIndex += 1
					bChanged = True
				End If
				If bChanged AndAlso Not m_Grid Is Nothing Then
					m_Grid.MergedRanges.Remove(OldKey)
					m_Grid.MergedRanges.Add(Me)
				End If
			End If
		End Sub


		''' <summary>
		''' Same shifting as InsertRow, applied to columns.
		''' </summary>
		Public Sub InsertColumn(ByVal nInsertAt As Int32)
			Dim OldKey As String, bChanged As Boolean
			If nInsertAt > -1 Then
				OldKey = Key()
				bChanged = False
				If m_StartColumnIndex >= nInsertAt Then
					m_StartColumnIndex += 1
					bChanged = True
				End If
				If m_EndColumnIndex >= nInsertAt Then
					m_EndColumnIndex += 1
					bChanged = True
				End If
				If bChanged AndAlso Not m_Grid Is Nothing Then
					m_Grid.MergedRanges.Remove(OldKey)
					m_Grid.MergedRanges.Add(Me)
				End If
			End If
		End Sub

		''' <summary>
		''' The start shifts only when strictly after the removed column, the end when at or after
		''' it, so the range shrinks if the column was inside. For example, columns 2..4 become 2..3
		''' for a removal at 3 or 2. A single column 2..2 becomes 2..1, which is invalid and is not
		''' re-added.
		''' </summary>
		Public Sub RemoveColumn(ByVal nRemoveAt As Int32)
			Dim OldKey As String, bChanged As Boolean, nIndex As Int32
			If nRemoveAt > -1 Then
				OldKey = Key()
				bChanged = False
				nIndex = nRemoveAt
				If m_StartColumnIndex > nRemoveAt Then
					m_StartColumnIndex -= 1
					bChanged = True
				End If
				If m_EndColumnIndex >= nRemoveAt Then
					m_EndColumnIndex -= 1
					bChanged = True
				End If
				If bChanged AndAlso Not m_Grid Is Nothing Then
					m_Grid.MergedRanges.Remove(OldKey)
					If IsValid() Then
						m_Grid.MergedRanges.Add(Me)
					End If
				End If
			End If
		End Sub
		''' <summary>
		''' Same rules as RemoveColumn, applied to rows.
		''' </summary>
		Public Sub RemoveRow(ByVal nRemoveAt As Int32)
			Dim OldKey As String, bChanged As Boolean, nIndex As Int32
			If nRemoveAt > -1 Then
				OldKey = Key()
				bChanged = False
				nIndex = nRemoveAt
				If m_StartRowIndex > nRemoveAt Then
					m_StartRowIndex -= 1
					bChanged = True
				End If
				If m_EndRowIndex >= nRemoveAt Then
					m_EndRowIndex -= 1
					bChanged = True
				End If
				If bChanged AndAlso Not m_Grid Is Nothing Then
					m_Grid.MergedRanges.Remove(OldKey)
					If IsValid() Then
						m_Grid.MergedRanges.Add(Me)
					End If
				End If
			End If
		End Sub
		''' <summary>
		''' The helper takes rows before columns: start row, end row, start column, end column.
		''' </summary>
		Public Overrides Sub CopyToClipboard()
			Dim oStr As String
			oStr = ExportedAll.gGetCopiedText(Grid, StartRowIndex, EndRowIndex, StartColumnIndex, EndColumnIndex)
			Clipboard.SetText(oStr)
		End Sub
		''' <summary>
		''' Field order must match Write exactly: start row, end row, start column, end column,
		''' merged, DrawingState, then properties. Setting m_Merged directly leaves the grid's
		''' collection untouched.
		''' </summary>
		Public Sub Read(ByVal rd As BinaryReader) Implements IReadWrite.Read
			m_StartRowIndex = rd.ReadInt32
			m_EndRowIndex = rd.ReadInt32
			m_StartColumnIndex = rd.ReadInt32
			m_EndColumnIndex = rd.ReadInt32
			m_Merged = rd.ReadBoolean
			DrawingState = rd.ReadByte

			Properties.Read(rd)
		End Sub


		Public Sub Write(ByVal wt As BinaryWriter) Implements IReadWrite.Write
			wt.Write(m_StartRowIndex)
			wt.Write(m_EndRowIndex)
			wt.Write(m_StartColumnIndex)
			wt.Write(m_EndColumnIndex)
			wt.Write(m_Merged)
			wt.Write(DrawingState)
			Properties.Write(wt)
		End Sub

		''' <summary>
		''' When bTrue is set, copies state into the control's merge checkbox, which stays disabled
		''' unless CanMerged holds. Otherwise it reads the checkbox back through the Merged setter,
		''' which also updates the grid's collection.
		''' </summary>
		Friend Overrides Sub UpdateData(ByVal oInnerControl As System.Windows.Forms.Control, ByVal bTrue As Boolean)
			MyBase.UpdateData(oInnerControl, bTrue)
			Dim aCtrl As InnerCtl_Common
			If bTrue Then
				If TypeOf (oInnerControl) Is InnerCtl_Common Then
					aCtrl = CType(oInnerControl, InnerCtl_Common)
					aCtrl.chkMergeCells.Enabled = CanMerged()
					If CanMerged() Then
						aCtrl.chkMergeCells.Checked = Merged
					Else
						aCtrl.chkMergeCells.Enabled = False
					End If
					aCtrl = Nothing
				End If
			Else
				If TypeOf (oInnerControl) Is InnerCtl_Common Then
					aCtrl = CType(oInnerControl, InnerCtl_Common)
					Merged = aCtrl.chkMergeCells.Checked
					aCtrl = Nothing
				End If
			End If
		End Sub
	End Class

	Public Class MergedRangeCollection : Inherits Object
		Implements IReadWrite
		Private m_KeyList As New SortedList(Of String, MergedRange)
		''' <summary>
		''' Holds the ranges that overlapped the last scanned area. Only F_GetRangesInVisibleArea
		''' fills it and F_ClearTmp empties it; Add and Remove do not update it.
		''' </summary>
		Private m_TmpObjList As New List(Of MergedRange)
		Private m_Grid As NetGrid
		''' <summary>
		''' Returns False and keeps the existing entry when the key is already present.
		''' </summary>
		Public Function Add(ByVal oRectRange As MergedRange) As Boolean
			If m_KeyList.ContainsKey(oRectRange.Key()) Then Return False
			m_KeyList.Add(oRectRange.Key(), oRectRange)
			Return True
		End Function

		Public Function Contains(ByVal oRectRange As MergedRange) As Boolean
			Return m_KeyList.ContainsKey(oRectRange.Key)
		End Function

		Public Function Contains(ByVal nStartRowIndex As Int32, ByVal nStartColumnIndex As Int32, ByVal nEndRowIndex As Int32, ByVal nEndColumnIndex As Int32) As Boolean
			Dim sKey As String
			sKey = MergedRange.GetKey(nStartRowIndex, nStartColumnIndex, nEndRowIndex, nEndColumnIndex)
			Return m_KeyList.ContainsKey(sKey)
		End Function

		Public Function ContainsKey(ByVal sKey As String) As Boolean
			Return m_KeyList.ContainsKey(sKey)
		End Function

		Public Sub Clear()
			m_KeyList.Clear()
		End Sub

		Default Public ReadOnly Property Item(ByVal nIndex As Int32) As MergedRange
			Get
				Return m_KeyList.Values(nIndex)
			End Get
		End Property

		Public Function Count() As Int32
			Return m_KeyList.Count
		End Function

		''' <summary>
		''' A missing key throws, as SortedList's indexer does; use ContainsKey first.
		''' </summary>
		Public ReadOnly Property ItemEx(ByVal sKey As String) As MergedRange
			Get
				Return m_KeyList.Item(sKey)
			End Get
		End Property


		''' <summary>
		''' Each kept range gets DrawingState reset to 0; ranges outside the area are dropped from
		''' the temporary list.
		''' </summary>
		Friend Sub F_GetRangesInVisibleArea(ByVal StartRow As Int32, ByVal StartCol As Int32, ByVal EndRow As Int32, ByVal EndCol As Int32)
			Dim nIndex As Integer, aObj As MergedRange
			m_TmpObjList.Clear()
			For nIndex = 0 To m_KeyList.Count - 1
				aObj = Item(nIndex)
				If aObj.IsInterset(StartRow, StartCol, EndRow, EndCol) Then
					aObj.DrawingState = 0
					m_TmpObjList.Add(aObj)
				End If
			Next
		End Sub
		Friend Sub F_ResetDrawingStates()
			Dim nIndex As Integer
			For nIndex = 0 To m_TmpObjList.Count - 1
				m_TmpObjList.Item(nIndex).DrawingState = 0
			Next
		End Sub
		''' <summary>
		''' Scans using the grid's current top, left, bottom and right visible indices.
		''' </summary>
		Friend Sub F_GetRangesInVisibleArea()
			F_GetRangesInVisibleArea(m_Grid.RowsInfo.TopRowIndex, m_Grid.ColumnsInfo.LeftColumnIndex, m_Grid.RowsInfo.BottomRowIndex, m_Grid.ColumnsInfo.RightColumnIndex)
		End Sub
		''' <summary>
		''' Creates the collection if the caller passed Nothing, which ByRef hands back. It unions
		''' the properties of every listed range containing the cell, in list order; ranges outside
		''' the last scan are not consulted.
		''' </summary>
		Friend Sub F_UnionProperties(ByVal nRowIndex As Int32, ByVal nColumnIndex As Int32, ByRef oProperties As GridPropertyCollection)
			Dim nIndex As Integer, aMergeObj As MergedRange
			If oProperties Is Nothing Then oProperties = New GridPropertyCollection
			For nIndex = 0 To m_TmpObjList.Count - 1
				aMergeObj = m_TmpObjList.Item(nIndex)
				If aMergeObj.ContainsCell(nRowIndex, nColumnIndex) Then
					oProperties.Union(aMergeObj.SetIn_Properties)
				End If
			Next
		End Sub

		Friend Sub F_ClearTmp()
			m_TmpObjList.Clear()
		End Sub
		Public Sub Remove(ByVal oRectRange As MergedRange)
			Remove(oRectRange.Key)
		End Sub
		''' <summary>
		''' An absent key is ignored.
		''' </summary>
		Public Sub Remove(ByVal sKey As String)
			If Not m_KeyList.ContainsKey(sKey) Then Exit Sub
			m_KeyList.Remove(sKey)
		End Sub

		Public Sub RemoveAt(ByVal nIndex As Integer)
			Remove(Item(nIndex))
		End Sub
		Public Sub New(ByVal p_Grid As NetGrid)
			m_Grid = p_Grid
		End Sub
		Public ReadOnly Property Grid() As NetGrid
			Get
				Return m_Grid
			End Get
		End Property
		''' <summary>
		''' Returns the first range that contains the cell and is merged. By default only the
		''' temporary visible list is searched, so it must have been filled; passing False searches
		''' every range in key order. An empty collection returns Nothing at once, whatever the
		''' temporary list holds.
		''' </summary>
		Public Function FindMerge(ByVal RowIndex As Int32, ByVal ColumnIndex As Int32,Optional inTempRanges as Boolean = true) As MergedRange
			Dim nIndex As Int32, aRng As MergedRange, aObjs As List(Of MergedRange)
			If m_KeyList.Count < 1 Then Return Nothing
			if inTempRanges then
				aObjs = m_TmpObjList

				For nIndex = 0 To aObjs.Count - 1
					aRng = aObjs.Item(nIndex)
					If aRng.ContainsCell(RowIndex, ColumnIndex) AndAlso aRng.Merged Then
						Return aRng
					End If
				Next
				aObjs = Nothing
			else
				For nIndex = 0 To Count() - 1
					aRng = Item(nIndex)
					If aRng.ContainsCell(RowIndex, ColumnIndex) AndAlso aRng.Merged Then
						Return aRng
					End If
				Next
			end if
			Return Nothing
		End Function

		''' <summary>
		''' Affected ranges are gathered first because InsertRow removes and re-adds entries, which
		''' would reorder the sorted list under an index loop. The final Add pass returns False for
		''' any range InsertRow already put back.
		''' </summary>
		Public Sub AfterInsertRow(ByVal nInsertAt As Int32)
			Dim aElm As MergedRange, nIndex As Int32, aTempList As List(Of MergedRange)
			If nInsertAt > -1 Then
				aTempList = New List(Of MergedRange)
				For nIndex = 0 To Count() - 1
					aElm = Item(nIndex)
					If aElm.StartRowIndex >= nInsertAt OrElse aElm.EndRowIndex >= nInsertAt Then
						aTempList.Add(aElm)
					End If
				Next
				For nIndex = 0 To aTempList.Count - 1
					aTempList.Item(nIndex).InsertRow(nInsertAt)
				Next
				For nIndex = 0 To aTempList.Count - 1
					Add(aTempList.Item(nIndex))
				Next
				aTempList.Clear()
			End If
		End Sub

		''' <summary>
		''' Same procedure as AfterInsertRow, applied to columns.
		''' </summary>
		Public Sub AfterInsertColumn(ByVal nInsertAt As Int32)
			Dim aElm As MergedRange
			Dim nIndex As Int32
			Dim aTempList As List(Of MergedRange)
			If nInsertAt > -1 Then
				aTempList = New List(Of MergedRange)
				For nIndex = 0 To Count() - 1
					aElm = Item(nIndex)
					If aElm.StartColumnIndex >= nInsertAt OrElse aElm.EndColumnIndex >= nInsertAt Then
						aTempList.Add(aElm)
					End If
				Next
				For nIndex = 0 To aTempList.Count - 1
					aTempList.Item(nIndex).InsertColumn(nInsertAt)
				Next
				For nIndex = 0 To aTempList.Count - 1
					Add(aTempList.Item(nIndex))
				Next
				aTempList.Clear()
			End If
		End Sub

		''' <summary>
		''' Only ranges still valid after shrinking are added back, so a range whose rows were all
		''' removed disappears.
		''' </summary>
		Friend Sub AfterRemoveRow(ByVal nRemoveAt As Int32)
			Dim aElm As MergedRange, nIndex As Int32, aTempList As List(Of MergedRange)
			If nRemoveAt > -1 Then
				aTempList = New List(Of MergedRange)
				For nIndex = 0 To Count() - 1
					aElm = Item(nIndex)
					If aElm.StartRowIndex >= nRemoveAt OrElse aElm.EndRowIndex >= nRemoveAt Then
						aTempList.Add(aElm)
					End If
				Next
				For nIndex = 0 To aTempList.Count - 1
					aTempList.Item(nIndex).RemoveRow(nRemoveAt)
				Next
				For nIndex = 0 To aTempList.Count - 1
					If aTempList.Item(nIndex).IsValid() Then Add(aTempList.Item(nIndex))
				Next
				aTempList.Clear()
			End If
		End Sub

		''' <summary>
		''' Same procedure as AfterRemoveRow, applied to columns.
		''' </summary>
		Friend Sub AfterRemoveColumn(ByVal nRemoveAt As Int32)
			Dim aElm As MergedRange, nIndex As Int32, aTempList As List(Of MergedRange)
			If nRemoveAt > -1 Then
				aTempList = New List(Of MergedRange)
				For nIndex = 0 To Count() - 1
					aElm = Item(nIndex)
					If aElm.StartColumnIndex >= nRemoveAt OrElse aElm.EndColumnIndex >= nRemoveAt Then
						aTempList.Add(aElm)
					End If
				Next
				For nIndex = 0 To aTempList.Count - 1
					aTempList.Item(nIndex).RemoveColumn(nRemoveAt)
				Next
				For nIndex = 0 To aTempList.Count - 1
					If aTempList.Item(nIndex).IsValid() Then Add(aTempList.Item(nIndex))
				Next
				aTempList.Clear()
			End If
		End Sub

		''' <summary>
		''' Clears first. A count outside 1..99999 reads no ranges. Ranges whose keys repeat are
		''' dropped by Add.
		''' </summary>
		Public Sub Read(ByVal rd As BinaryReader) Implements IReadWrite.Read
			Dim nCount As Int32, nIndex As Int32, aRng As MergedRange
			Clear()
			nCount = rd.ReadInt32()
			If nCount > 0 AndAlso nCount < 100000 Then
				For nIndex = 0 To nCount - 1
					aRng = New MergedRange(Grid)
					aRng.Read(rd)
					Add(aRng)
				Next
			End If
		End Sub

		''' <summary>
		''' Writes the count, then each range in key order, matching what Read expects.
		''' </summary>
		Public Sub Write(ByVal wt As BinaryWriter) Implements IReadWrite.Write
			Dim nCount As Int32, nIndex As Int32
			nCount = Count()
			wt.Write(nCount)
			For nIndex = 0 To nCount - 1
				Item(nIndex).Write(wt)
			Next
		End Sub
	End Class
End Namespace
