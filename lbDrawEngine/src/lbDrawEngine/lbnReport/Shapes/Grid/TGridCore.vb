' Stores a grid of text cells in a DataTable and serializes it in binary. The stream holds a
' CollectionObjectCheck header, then the row count and column count as Int32, then each row's
' cells column by column as length-prefixed strings. Read rebuilds the table through InitGrid
' before filling it. If the header's code or version does not match, Read stops at once and the
' current table is left in place.
Option Explicit On
Imports System
Imports System.Data
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms

Imports lbDrawEngine.lbnUtilities
Imports lbDrawEngine.Attributes
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.Enums
Imports lbDrawEngine.dorteVel
Imports lbDrawEngine.dorteVel.Shapes
Imports lbDrawEngine.lbnReport.Shapes

Namespace lbDrawEngine.lbnReport.Shapes.Grid
Public Class TGridCore
    Implements IReadWrite


    ''' <summary>
    ''' Replaced by a new table on every InitGrid, so references taken from DataTable before a Read
    ''' no longer point to the grid's data.
    ''' </summary>
    Private m_DataTable As DataTable
    Public Sub New(ByVal nRows As Integer, ByVal nColumns As Integer)
        InitGrid(nRows, nColumns)
    End Sub
    Public Sub New()
        InitGrid(0, 0)
    End Sub

    ''' <summary>
    ''' Negative counts are clamped to 0. Columns are added with default settings, which DataTable
    ''' names Column1, Column2 and so on and types as String. Each row starts with no values.
    ''' </summary>
    Private Sub InitGrid(ByVal nRows As Integer, ByVal nColumns As Integer)
        Dim tCol As DataColumn
        Dim tRow As DataRow
        Dim nColIndex As Integer
        Dim nRowIndex As Integer
        m_DataTable = New DataTable
        If nRows < 0 Then
            nRows = 0
        End If
        If nColumns < 0 Then
            nColumns = 0
        End If
        Dim nInitColumns As Integer = nColumns
        Dim nInitRows As Integer = nRows
        For nColIndex = 0 To nInitColumns - 1
            tCol = m_DataTable.Columns.Add()
        Next
        For nRowIndex = 0 To nInitRows - 1
            tRow = m_DataTable.Rows.Add(New Object() {})

        Next
    End Sub
    Public ReadOnly Property DataTable() As DataTable
        Get
            Return m_DataTable
        End Get
    End Property

#Region " IReadWrite Members "
    ''' <summary>
    ''' Marks a grid block in the stream; Read checks it together with the version number.
    ''' </summary>
    Private Const C_DefaultObjCode As Integer = 11111
    Public Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
        Dim oCheck As New lbDrawEngine.CollectionObjectCheck
        oCheck.Read(rd)
        If oCheck.ObjCode <> C_DefaultObjCode OrElse oCheck.Version <> 1 Then
            Exit Sub

        End If
        Dim nRows As Integer = rd.ReadInt32
        Dim nColumns As Integer = rd.ReadInt32
        InitGrid(nRows, nColumns)
        Dim nRowIndex As Integer
        ' The loop uses the row count from the stream, so a negative count reads no rows. InitGrid
        ' has created exactly that many rows to fill.
        For nRowIndex = 0 To nRows - 1
            ReadRow(m_DataTable.Rows(nRowIndex), rd)
        Next

    End Sub

    Public Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
        Dim oCheck As New lbDrawEngine.CollectionObjectCheck(C_DefaultObjCode, 0)
        oCheck.Write(wt)
        Dim nRows As Integer = Me.DataTable.Rows.Count
        Dim nColumns As Integer = Me.DataTable.Columns.Count
        wt.Write(nRows)
        wt.Write(nColumns)
        Dim nRowIndex As Integer
        For nRowIndex = 0 To nRows - 1
            WriteRow(m_DataTable.Rows(nRowIndex), wt)
        Next

    End Sub
    Private Sub WriteRow(ByVal oRow As DataRow, ByVal wt As System.IO.BinaryWriter)
        Dim sCell As String
        Dim nColIndex As Integer
        For nColIndex = 0 To m_DataTable.Columns.Count - 1
            ' Concatenating with "" turns an empty (DBNull) cell into an empty string, so such
            ' cells come back as "" after Read.
            sCell = CStr(oRow.Item(nColIndex) & "")
            wt.Write(sCell)
        Next
    End Sub
    ''' <summary>
    ''' Reads one string per current column, matching what WriteRow wrote per row.
    ''' </summary>
    Private Sub ReadRow(ByVal oRow As DataRow, ByVal rd As System.IO.BinaryReader)
        Dim sCell As String
        Dim nColIndex As Integer
        For nColIndex = 0 To m_DataTable.Columns.Count - 1
            sCell = rd.ReadString
            oRow.Item(nColIndex) = sCell
        Next
    End Sub
    ''' <summary>
    ''' Appends a row with no values and returns it.
    ''' </summary>
    Public Function AddDataRow() As DataRow
        Return Me.DataTable.Rows.Add(New Object() {})
    End Function
    ''' <summary>
    ''' Adds one default String column; the return value is always Nothing.
    ''' </summary>
    Public Function AddDataColumn() As DataRow
        Me.DataTable.Columns.Add()
        Return Nothing
    End Function

#End Region
End Class

End Namespace
