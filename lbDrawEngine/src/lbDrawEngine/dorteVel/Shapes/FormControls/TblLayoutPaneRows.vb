' Keeps a table layout panel's rows, each either a fixed pixel height or a percentage of the
' height left after all fixed rows, and turns them into pixel heights and y positions.
' GetRowHeight is the core used by hit tests, positions and resizing, and it relies on the
' fixed-height total that GetAbsRowsHeight caches in m_AbsRowsHeight. Any change to a fixed height
' must be followed by Reset, which the adjusting methods call before and after their edits. Read
' and Write store the list as a checked header followed by each row in order.
Imports lbDrawEngine.lbnDrawEngine
Imports System.IO
Imports lbDrawEngine.lbnUtilities
Imports lbDrawEngine.Enums
Imports lbDrawEngine.dorteVel.Shapes.FormControls

Namespace lbDrawEngine.dorteVel.Shapes.FormControls
Public Class TblLayoutPaneRows
    Inherits MyListBase(Of TblLayoutPanelRow)
    Implements IReadWrite

    ''' <summary>
    ''' Panel whose Height is divided among the rows; it is also handed to every row this collection
    ''' creates.
    ''' </summary>
    Protected m_Parent As RptTblLayoutPanel

    ''' <summary>
    ''' Code written into the stream header so that Read can reject data that is not a row list.
    ''' </summary>
    Protected Const C_ObjCode As Integer = 11012

    Public Event RemoveRow(ByVal nRowIndex As Integer)

    ''' <summary>
    ''' Cached sum of fixed row heights; -1 means it has to be recomputed.
    ''' </summary>
    Dim m_AbsRowsHeight As Integer = -1

    Public Sub Reset()
        m_AbsRowsHeight = -1
    End Sub

    Public ReadOnly Property Parent() As RptTblLayoutPanel
        Get
            Return (m_Parent)
        End Get
    End Property

    ''' <summary>
    ''' Listeners receive the index of a row that has already been removed.
    ''' </summary>
    Public Overrides Sub RemoveAt(ByVal nIndex As Integer)
        MyBase.RemoveAt(nIndex)
        RaiseEvent RemoveRow(nIndex)
    End Sub

    Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
        Dim nVar As Integer, objCheck As New CollectionObjectCheck
        ' On a wrong code or a version other than 1 nothing more is read, so the list stays empty
        ' after this Clear.
        Clear()

        objCheck.Read(rd)
        If objCheck.ObjCode <> C_ObjCode OrElse objCheck.Version <> 1 Then
        Else
            Dim col As TblLayoutPanelRow
            For nVar = 0 To objCheck.ObjectCount - 1
                col = New TblLayoutPanelRow(Parent)
                col.Read(rd)
                AddObject(col)
            Next
            ' Shows a message box if the number of rows added differs from the count in the
            ' header.
            If Count <> objCheck.ObjectCount Then
                MsgBox("读文件错误，检验错误: 实际读对象数 <> objCheck.ObjectCount ")
            End If
        End If

    End Sub

    Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
        ' Read loops over the count stored in this header, so the rows must be written in list
        ' order straight after it.
        Dim objCheck As New CollectionObjectCheck(C_ObjCode, Count), nIndex As Integer, col As TblLayoutPanelRow
        objCheck.Write(wt)
        For nIndex = 0 To UBound
            col = Me.item(nIndex)
            col.Write(wt)
        Next
    End Sub

    ''' <summary>
    ''' A row covers Y from just past its top edge down to and including its bottom edge: heights 25
    ''' and 40 map Y 1 to 25 to row 0 and 26 to 65 to row 1, anything else to -1.
    ''' </summary>
    Public Function YToRowIndex(ByVal Y As Integer) As Integer
        Dim nPreValue As Integer = 0, nHeight As Integer
        For nIndex = 0 To UBound
            nHeight = Me.GetRowHeight(nIndex)
            If Y > nPreValue AndAlso Y <= nPreValue + nHeight Then
                Return (nIndex)
            Else
                nPreValue = nPreValue + nHeight
            End If
        Next
        Return (-1)
    End Function

    ''' <summary>
    ''' Expresses a pixel height as a 0 to 100 percentage of the height left after fixed rows:
    ''' parent 200, fixed 80 and nHeight 30 give 25. Returns 0 when no height is left over.
    ''' </summary>
    Public Function CalcPercent(ByVal nHeight As Integer) As Single
        Dim fHeight As Single = (m_Parent.Height - GetAbsRowsHeight())
        If fHeight = 0 Then
            Return (0)
        Else
            Return (nHeight / fHeight * 100)
        End If
    End Function

    ''' <summary>
    ''' Moves the border between a row and the row below it, keeping their combined height; the last
    ''' row has no row below and is ignored.
    ''' </summary>
    Public Sub AdjustRowHeight(ByVal nRowIndex As Integer, ByVal nNewHeight As Integer)
        If nRowIndex < Me.UBound Then
            Me.Reset()
            Dim nMinHeight As Integer = 10
            If nNewHeight < nMinHeight Then nNewHeight = nMinHeight

            Dim nPreHeight As Integer = Me.GetRowHeight(nRowIndex), nInvolveHeight As Integer = Me.GetRowHeight(nRowIndex + 1)
            If nPreHeight = nNewHeight Then Exit Sub

            ' Each of the pair keeps at least 10 pixels: heights 50 and 30 with a request of 75
            ' give 70 and 10.
            If nNewHeight > nPreHeight + nInvolveHeight - nMinHeight Then
                nNewHeight = nPreHeight + nInvolveHeight - nMinHeight
            End If

            If nPreHeight = nNewHeight Then Exit Sub

            Dim preRow As TblLayoutPanelRow = Me(nRowIndex)
            Dim involveRow As TblLayoutPanelRow = Me(nRowIndex + 1)
            Dim nNewInvolveHeight As Integer = nPreHeight + nInvolveHeight - nNewHeight

            If nNewInvolveHeight < 10 Then
                nNewInvolveHeight = 10
            End If
            ' Fixed heights are updated and the cache reset before the percent rows are
            ' recomputed, since CalcPercent depends on the fixed-height total.
            If preRow.CalcValOption = NetRptCalcValOption.Normal Then
                preRow.Height = nNewHeight
                Me.Reset()
            End If
            If involveRow.CalcValOption = NetRptCalcValOption.Normal Then
                involveRow.Height = nNewInvolveHeight
                Me.Reset()
            End If

            If preRow.CalcValOption = NetRptCalcValOption.Percent Then
                preRow.Percent = Me.CalcPercent(nNewHeight)
            End If
            If involveRow.CalcValOption = NetRptCalcValOption.Percent Then
                involveRow.Percent = Me.CalcPercent(nNewInvolveHeight)
            End If

            ' The event carries the new height of the requested row only.
            Dim args As New TblRowHeightChangedArgs(Me.Parent, nRowIndex, nNewHeight)
            m_Parent.OnTableRowHeightChanged(args)
        End If
    End Sub

    ''' <summary>
    ''' Height from the top of the last row to the bottom of the parent, e.g. parent 200 with the
    ''' earlier rows summing to 150 gives 50.
    ''' </summary>
    Public Function CalcLastExpandRowHeight() As Integer
        Return (m_Parent.Height - RowIndexToY(UBound))
    End Function

    Public ReadOnly Property Root() As IRoot
        Get
            Return (Parent.Root)
        End Get
    End Property

    ''' <summary>
    ''' Finds the border below a row within 2 pixels, never the bottom of the last row. It returns
    ''' -1 as soon as Y lies above a border it did not hit.
    ''' </summary>
    Friend Function FindResizeSignRow(ByVal Y As Integer) As Integer
        Dim nPreValue As Integer = 0
        Dim nCurrentHeight As Integer
        For nIndex = 0 To Me.UBound - 1
            nCurrentHeight = Me.GetRowHeight(nIndex)
            nPreValue = nPreValue + nCurrentHeight
            If Math.Abs(Y - nPreValue) < 3 Then
                Return (nIndex)
            ElseIf Y < nPreValue Then
                Return (-1)
            End If
        Next
        Return (-1)
    End Function

    ''' <summary>
    ''' Sums the heights of the rows above the index, so row 0 starts at 0.
    ''' </summary>
    Public Function RowIndexToY(ByVal nRowIndex As Integer) As Integer
        Dim nValue As Integer = 0
        For nVar = 0 To nRowIndex - 1
            nValue = nValue + GetRowHeight(nVar)
        Next
        Return (nValue)
    End Function

    ''' <summary>
    ''' Fixed rows return Height; percent rows take Percent per hundred of the height left after
    ''' fixed rows. With parent 200 and fixed total 80, 120 remain and Percent 25 gives 30. Here
    ''' Percent is always divided by 100, so 0.5 means half a percent. The result is converted to
    ''' Integer.
    ''' </summary>
    Public Function GetRowHeight(ByVal nIndex As Integer) As Integer
        Dim row As TblLayoutPanelRow = Me(nIndex)
        If row.CalcValOption = NetRptCalcValOption.Normal Then
            Return (row.Height)
        Else
            Dim nAbsRowsHeight As Integer, nParentHeight As Integer, nLeftHeight As Integer
            nAbsRowsHeight = GetAbsRowsHeight()
            nParentHeight = Me.m_Parent.Height
            nLeftHeight = nParentHeight - nAbsRowsHeight
            Return ((nLeftHeight * row.Percent / 100))
        End If
    End Function

    ''' <summary>
    ''' Only the full sum is cached; a call with nExceptIndex skips that row and recomputes without
    ''' touching the cache.
    ''' </summary>
    Friend Function GetAbsRowsHeight(Optional ByVal nExceptIndex As Integer = -1) As Integer
        If m_AbsRowsHeight > -1 AndAlso nExceptIndex < 0 Then Return (m_AbsRowsHeight)
        Dim nHeight As Integer = 0, row As TblLayoutPanelRow
        For nIndex = 0 To UBound
            row = Me(nIndex)
            If row.CalcValOption = NetRptCalcValOption.Normal AndAlso nIndex <> nExceptIndex Then
                nHeight = nHeight + row.Height
            End If
        Next
        If nExceptIndex < 0 Then m_AbsRowsHeight = nHeight
        Return (nHeight)
    End Function

    ''' <summary>
    ''' Totals the Percent of rows whose option compares greater than Normal, except nExceptIndex.
    ''' </summary>
    Friend Function GetAllPercents(Optional ByVal nExceptIndex As Integer = -1) As Single
        Dim fAllPercents As Single = 0, row As TblLayoutPanelRow
        For nVar = 0 To UBound
            row = Me(nVar)
            If row.CalcValOption > NetRptCalcValOption.Normal AndAlso nVar <> nExceptIndex Then
                fAllPercents = fAllPercents + row.Percent
            End If
        Next
        Return (fAllPercents)
    End Function

    ''' <summary>
    ''' Starts with nRowsCount rows sharing 100 percent equally, e.g. 4 rows at 25 each; a count of
    ''' 0 adds none.
    ''' </summary>
    Public Sub New(ByVal oParent As RptTblLayoutPanel, Optional ByVal nRowsCount As Integer = 2)
        MyBase.New()
        m_Parent = oParent
        Dim fPercent As Single = (1 / nRowsCount * 100)
        For nVar = 0 To nRowsCount - 1
            Dim row As New TblLayoutPanelRow(oParent)
            row.SetData(NetRptCalcValOption.Percent, fPercent)
            AddObject(row)
        Next
    End Sub

    Public ReadOnly Property DefaultRowHeight() As Integer
        Get
            Return (25)
        End Get
    End Property

    ''' <summary>
    ''' Rescales percent rows only when their total exceeds 100, e.g. 80 and 40 become 66.67 and
    ''' 33.33.
    ''' </summary>
    Public Sub AdjustRowsPercent()
        Me.Reset()
        Dim fAllPercent As Single = Me.GetAllPercents()
        If fAllPercent > 100 Then
            Dim row As TblLayoutPanelRow
            For nVar = 0 To Me.UBound
                row = Me(nVar)
                If row.CalcValOption = NetRptCalcValOption.Percent Then
                    row.Percent = row.Percent / fAllPercent * 100
                End If
            Next
        End If
        Me.Reset()
    End Sub

    ''' <summary>
    ''' Despite its name, this scales fixed row heights: after reserving 10 pixels per percent row,
    ''' fixed rows that no longer fit are shrunk proportionally. Parent 200 with one percent row
    ''' leaves 190, so a fixed total of 380 halves every fixed height.
    ''' </summary>
    Public Sub AdjustRowsWidth()
        Me.Reset()
        Dim nAbsRowsHeight As Single = Me.GetAbsRowsHeight(), nParentHeight As Integer = m_Parent.Height
        Dim nPercentCount As Integer = Me.GetCountOf(NetRptCalcValOption.Percent), nPercentRowsWidth As Integer
        nPercentRowsWidth = nPercentCount * 10  '百分比行的其它行的最小宽度
        nParentHeight = nParentHeight - nPercentRowsWidth
        If nAbsRowsHeight > nParentHeight Then
            Dim row As TblLayoutPanelRow
            For nVar = 0 To Me.UBound
                row = Me(nVar)
                If row.CalcValOption = NetRptCalcValOption.Normal Then
                    row.Height = row.Height * (nParentHeight / nAbsRowsHeight)
                End If
            Next
        End If
        Me.Reset()
    End Sub

    ''' <summary>
    ''' Counts the rows whose option equals the given one.
    ''' </summary>
    Friend Function GetCountOf(ByVal e As NetRptCalcValOption)
        Dim nCount As Integer = 0
        For nVar = 0 To UBound
            If item(nVar).CalcValOption = e Then
                nCount = nCount + 1
            End If
        Next
        Return (nCount)
    End Function

End Class
End Namespace
