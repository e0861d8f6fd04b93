' Keeps a table layout panel's columns, each either a fixed pixel width or a percentage of the
' width left after all fixed columns, and turns them into pixel widths and x positions.
' GetColumnWidth is the core: hit tests, positions and resizing all go through it, and it relies
' on the fixed-width total that GetAbsColumnsWidth caches. That cache lives in m_AbsColumnsWidth
' and has to be cleared with Reset whenever a fixed width changes, which the adjusting methods do
' before and after their edits. Read and Write store the list as a checked header followed by each
' column in order.
Imports lbDrawEngine.lbnDrawEngine
Imports System.IO
Imports lbDrawEngine.lbnUtilities
Imports lbDrawEngine.Enums
Imports lbDrawEngine.dorteVel.Shapes.FormControls

Namespace lbDrawEngine.dorteVel.Shapes.FormControls
Public Class TblLayoutPaneColumns
    Inherits MyListBase(Of TblLayoutPanelColumn)
    Implements IReadWrite

    ''' <summary>
    ''' Panel whose Width is divided among the columns; it is also handed to every column this
    ''' collection creates.
    ''' </summary>
    Protected m_Parent As RptTblLayoutPanel

    ''' <summary>
    ''' Code written into the stream header so that Read can reject data that is not a column list.
    ''' </summary>
    Protected Const C_ObjCode As Integer = 11011

    Public Event RemoveColumn(ByVal nColumnIndex As Integer)

    ''' <summary>
    ''' Cached sum of fixed column widths; -1 means it has not been computed since the last Reset.
    ''' </summary>
    Dim m_AbsColumnsWidth As Integer = -1

    Public Sub Reset()
        m_AbsColumnsWidth = -1
    End Sub

    Public ReadOnly Property Parent() As RptTblLayoutPanel
        Get
            Return (m_Parent)
        End Get
    End Property

    ''' <summary>
    ''' The event carries the index the column had, raised after the column is already gone from the
    ''' list.
    ''' </summary>
    Public Overrides Sub RemoveAt(ByVal nIndex As Integer)
        MyBase.RemoveAt(nIndex)
        RaiseEvent RemoveColumn(nIndex)
    End Sub

    Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
        Dim nVar As Integer, objCheck As New CollectionObjectCheck
        ' Clearing first means that a header with the wrong code or a version other than 1 leaves
        ' the list empty.
        Clear()

        objCheck.Read(rd)
        If objCheck.ObjCode <> C_ObjCode OrElse objCheck.Version <> 1 Then
        Else
            Dim col As TblLayoutPanelColumn
            For nVar = 0 To objCheck.ObjectCount - 1
                col = New TblLayoutPanelColumn(Parent)
                col.Read(rd)
                AddObject(col)
            Next
            ' Shows a message box when the number of columns in the list differs from the count
            ' the header announced.
            If Count <> objCheck.ObjectCount Then
                MsgBox("读文件错误，检验错误: 实际读对象数 <> objCheck.ObjectCount ")
            End If
        End If

    End Sub

    Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
        ' The header records the current Count, which Read uses as its loop bound, so the columns
        ' must follow it in list order.
        Dim objCheck As New CollectionObjectCheck(C_ObjCode, Count), nIndex As Integer, col As TblLayoutPanelColumn
        objCheck.Write(wt)
        For nIndex = 0 To UBound
            col = Me.item(nIndex)
            col.Write(wt)
        Next
    End Sub

    ''' <summary>
    ''' Fixed columns return Width directly. Percent columns share what is left of the parent width:
    ''' with parent 300 and fixed total 100, 200 remain, so Percent 50 gives 100. A Percent of 1 or
    ''' less is taken as a fraction, so 0.5 also gives 100. The result is converted to Integer.
    ''' </summary>
    Function GetColumnWidth(ByVal nIndex As Integer) As Integer
        Dim column As TblLayoutPanelColumn = Me(nIndex)
        If column.CalcValOption = NetRptCalcValOption.Normal Then
            Return (column.Width)
        Else
            Dim nAbsColumnsWidth As Integer, nParentWidth As Integer, nLeftWidth As Integer
            nAbsColumnsWidth = GetAbsColumnsWidth()
            nParentWidth = Me.m_Parent.Width
            nLeftWidth = nParentWidth - nAbsColumnsWidth
            If column.Percent > 1 Then
                Return ((nLeftWidth * column.Percent / 100))
            Else
                Return ((nLeftWidth * column.Percent))
            End If
        End If
    End Function

    ''' <summary>
    ''' Width from the last column's left edge to the parent's right edge, e.g. parent 300 with the
    ''' earlier columns summing to 220 gives 80.
    ''' </summary>
    Function CalcLastExpandColumnWidth() As Integer
        Return (m_Parent.Width - ColumnIndexToX(UBound))
    End Function

    ''' <summary>
    ''' Passing nExceptIndex skips that column and bypasses the cache, neither reading nor storing
    ''' it; only the full sum is ever cached.
    ''' </summary>
    Friend Function GetAbsColumnsWidth(Optional ByVal nExceptIndex As Integer = -1) As Integer
        If m_AbsColumnsWidth > -1 AndAlso nExceptIndex < 0 Then Return (m_AbsColumnsWidth)
        Dim nWidth As Integer = 0, column As TblLayoutPanelColumn
        For nIndex = 0 To UBound
            column = Me(nIndex)
            If column.CalcValOption = NetRptCalcValOption.Normal AndAlso nIndex <> nExceptIndex Then
                nWidth = nWidth + column.Width
            End If
        Next
        If nExceptIndex < 0 Then m_AbsColumnsWidth = nWidth
        Return (nWidth)
    End Function

    ''' <summary>
    ''' Each column owns the range from just past its left edge up to and including its right edge:
    ''' widths 50 and 80 map X 1 to 50 to column 0 and 51 to 130 to column 1, while X of 0 or past
    ''' 130 gives -1.
    ''' </summary>
    Function XToColumnIndex(ByVal X As Integer) As Integer
        Dim nPreValue As Integer = 0, nWidth As Integer
        For nIndex = 0 To UBound
            nWidth = Me.GetColumnWidth(nIndex)
            If X > nPreValue AndAlso X <= nPreValue + nWidth Then
                Return (nIndex)
            Else
                nPreValue = nPreValue + nWidth
            End If
        Next
        Return (-1)
    End Function

    ''' <summary>
    ''' Finds a border between a column and the next within 2 pixels; the right edge of the last
    ''' column is never checked. Widths 50, 80 and 70 put borders at 50 and 130: X 128 returns 1,
    ''' and X 100 returns -1 at the second border because it lies left of it.
    ''' </summary>
    Friend Function FindResizeSignColumn(ByVal X As Integer) As Integer
        Dim nPreValue As Integer = 0
        For nIndex = 0 To UBound - 1
            nPreValue = nPreValue + GetColumnWidth(nIndex)
            If Math.Abs(X - nPreValue) < 3 Then
                Return (nIndex)
            ElseIf X < nPreValue Then
                Return (-1)
            End If
        Next
        Return (-1)
    End Function

    ''' <summary>
    ''' Converts a pixel width into a percentage on a 0 to 100 scale of the width left after fixed
    ''' columns: parent 300, fixed 100 and nWidth 50 give 25. Returns 0 when nothing is left, so it
    ''' never divides by zero.
    ''' </summary>
    Public Function CalcPercent(ByVal nWidth As Integer) As Single
        Dim fWidth As Single = (m_Parent.Width - GetAbsColumnsWidth())
        If fWidth = 0 Then
            Return (0)
        Else
            Return (nWidth / fWidth * 100)
        End If
    End Function

    ''' <summary>
    ''' Moves the border between a column and its right neighbour so that the pair keeps its
    ''' combined width; a request for the last column does nothing because it has no neighbour.
    ''' </summary>
    Public Sub AdjustColumnWidth(ByVal nColumnIndex As Integer, ByVal nNewWidth As Integer)
        If nColumnIndex < Me.UBound Then
            Me.Reset()
            Dim nMinWidth As Integer = 20
            If nNewWidth < nMinWidth Then nNewWidth = nMinWidth

            Dim nPreWidth As Integer = Me.GetColumnWidth(nColumnIndex), nInvolveWidth As Integer = Me.GetColumnWidth(nColumnIndex + 1)
            If nPreWidth = nNewWidth Then Exit Sub

            ' Each of the pair keeps at least 20 pixels: with widths 100 and 60 a request of 150
            ' is cut to 140, leaving 20 for the neighbour.
            If nNewWidth > nPreWidth + nInvolveWidth - nMinWidth Then
                nNewWidth = nPreWidth + nInvolveWidth - nMinWidth
            End If

            If nPreWidth = nNewWidth Then Exit Sub

            Dim preColumn As TblLayoutPanelColumn = Me(nColumnIndex)
            Dim involveColumn As TblLayoutPanelColumn = Me(nColumnIndex + 1)
            Dim nNewInvolveWidth As Integer = nPreWidth + nInvolveWidth - nNewWidth

            If nNewInvolveWidth < 20 Then
                nNewInvolveWidth = 20
            End If
            ' Fixed widths are written first and the cache reset, because CalcPercent below
            ' divides by the space left after fixed columns and has to see the new total.
            If preColumn.CalcValOption = NetRptCalcValOption.Normal Then
                preColumn.Width = nNewWidth
                Me.Reset()
            End If
            If involveColumn.CalcValOption = NetRptCalcValOption.Normal Then
                involveColumn.Width = nNewInvolveWidth
                Me.Reset()
            End If

            If preColumn.CalcValOption = NetRptCalcValOption.Percent Then
                preColumn.Percent = Me.CalcPercent(nNewWidth)
            End If
            If involveColumn.CalcValOption = NetRptCalcValOption.Percent Then
                involveColumn.Percent = Me.CalcPercent(nNewInvolveWidth)
            End If

            ' The event reports the requested column's new width, not the neighbour's.
            Dim args As New TblColumnWidthChangedArgs(Me.Parent, nColumnIndex, nNewWidth)
            m_Parent.OnTableColumnWidthChanged(args)
        End If
    End Sub

    Public ReadOnly Property Root() As IRoot
        Get
            Return (Parent.Root)
        End Get
    End Property

    ''' <summary>
    ''' Sums the widths of all columns before the index, so column 0 starts at 0.
    ''' </summary>
    Public Function ColumnIndexToX(ByVal nColumnIndex As Integer) As Integer
        Dim nValue As Integer = 0
        For nVar = 0 To nColumnIndex - 1
            nValue = nValue + GetColumnWidth(nVar)
        Next
        Return (nValue)
    End Function

    ''' <summary>
    ''' Adds the Percent of every column whose option compares greater than Normal, leaving out
    ''' nExceptIndex.
    ''' </summary>
    Friend Function GetAllPercents(Optional ByVal nExceptIndex As Integer = -1) As Single
        Dim fAllPercents As Single = 0, column As TblLayoutPanelColumn
        For nVar = 0 To UBound
            column = Me(nVar)
            If column.CalcValOption > NetRptCalcValOption.Normal AndAlso nVar <> nExceptIndex Then
                fAllPercents = fAllPercents + column.Percent
            End If
        Next
        Return (fAllPercents)
    End Function

    ''' <summary>
    ''' Starts with nColumnsCount columns sharing 100 percent evenly, e.g. 3 columns at 33.33 each;
    ''' a count of 0 adds none.
    ''' </summary>
    Public Sub New(ByVal oParent As RptTblLayoutPanel, Optional ByVal nColumnsCount As Integer = 2)
        MyBase.New()
        m_Parent = oParent
        Dim fPercent As Single = (1 / nColumnsCount * 100)
        For nVar = 0 To nColumnsCount - 1
            Dim column As New TblLayoutPanelColumn(oParent)
            column.SetData(NetRptCalcValOption.Percent, fPercent)
            AddObject(column)
        Next
    End Sub

    Public ReadOnly Property DefaultColumnWidth() As Integer
        Get
            Return (35)
        End Get
    End Property

    ''' <summary>
    ''' When the percentages add up to more than 100 they are scaled to sum to 100, e.g. 60 and 60
    ''' become 50 and 50; totals up to 100 are left unchanged.
    ''' </summary>
    Public Sub AdjustColumnsPercent()
        Me.Reset()
        Dim fAllPercent As Single = Me.GetAllPercents()
        If fAllPercent > 100 Then
            Dim column As TblLayoutPanelColumn
            For nVar = 0 To Me.UBound
                column = Me(nVar)
                If column.CalcValOption = NetRptCalcValOption.Percent Then
                    column.Percent = column.Percent / fAllPercent * 100
                End If
            Next
        End If
        Me.Reset()
    End Sub

    ''' <summary>
    ''' Shrinks fixed columns proportionally when they do not fit after reserving 20 pixels per
    ''' percent column: parent 300 with two percent columns leaves 260, so with a fixed total of 400
    ''' every fixed width is multiplied by 0.65 and 200 becomes 130. The Single total keeps that
    ''' ratio fractional.
    ''' </summary>
    Public Sub AdjustColumnsNormalWidth()
        Me.Reset()
        Dim nAbsColumnsWidth As Single = m_Parent.Columns.GetAbsColumnsWidth(), nParentWidth As Integer = m_Parent.Width
        Dim nPercentCount As Integer = Me.GetCountOf(NetRptCalcValOption.Percent), nPercentColumnsWidth As Integer
        nPercentColumnsWidth = nPercentCount * 20  '百分比列的其它列的最小宽度
        nParentWidth = nParentWidth - nPercentColumnsWidth
        If nAbsColumnsWidth > nParentWidth Then
            Dim column As TblLayoutPanelColumn
            For nVar = 0 To m_Parent.Columns.UBound
                column = m_Parent.Columns(nVar)
                If column.CalcValOption = NetRptCalcValOption.Normal Then
                    column.Width = column.Width * (nParentWidth / nAbsColumnsWidth)
                End If
            Next
        End If
        Me.Reset()
    End Sub

    ''' <summary>
    ''' Counts the columns whose option equals the given one.
    ''' </summary>
    Friend Function GetCountOf(ByVal eCalcValOption As NetRptCalcValOption)
        Dim nCount As Integer = 0
        For nVar = 0 To UBound
            If item(nVar).CalcValOption = eCalcValOption Then
                nCount = nCount + 1
            End If
        Next
        Return (nCount)
    End Function

End Class
End Namespace
