' Provides shared cursors for the grid's cells, headers and resize zones, each built once from
' embedded resource bytes when the class is first used. LoadCursor picks a resource by name, wraps
' its byte array in a MemoryStream and builds a Cursor from it. Ordinary column and row resizing
' and the default pointer use the standard Windows Forms cursors instead of resources.
Imports System.IO
Imports System.Windows.Forms.Cursor


Friend Class CursorManager
    Public Shared CellCursor As Cursor = LoadCursor("Cell")
    Public Shared ColumnHeaderCursor As Cursor = LoadCursor("ColumnHeader")
    ''' <summary>
    ''' Uses the system SizeWE cursor rather than LoadCursor("ColumnResize"), so the ColumnResize
    ''' resource is not read for this field.
    ''' </summary>
    Public Shared ColumnResizeCursor As Cursor = System.Windows.Forms.Cursors.SizeWE
    Public Shared HiddenColumnResizeCursor As Cursor = LoadCursor("HiddenColumnResize")
    Public Shared HiddenRowResizeCursor As Cursor = LoadCursor("HiddenRowResize")
    Public Shared RowHeaderCursor As Cursor = LoadCursor("RowHeader")
    Public Shared RowResizeCursor As Cursor = System.Windows.Forms.Cursors.SizeNS
    Public Shared DefaultCursor As Cursor = System.Windows.Forms.Cursors.Default


    ''' <summary>
    ''' Maps a name to its resource; for example "Cell" yields a cursor built from ResIcons.Cell,
    ''' while an unlisted name such as "Arrow" yields Cursors.Default rather than Nothing.
    ''' </summary>
    Public Shared Function LoadCursor(ByVal ResourceName As String) As Cursor
        Try
            Select Case ResourceName
                Case "Cell"
                    Return (New Cursor(New MemoryStream(My.Resources.ResIcons.Cell)))
                Case "ColumnHeader"
                    Return (New Cursor(New MemoryStream(My.Resources.ResIcons.ColumnHeader)))
                Case "ColumnResize"
                    Return (New Cursor(New MemoryStream(My.Resources.ResIcons.ColumnResize)))
                Case "HiddenColumnResize"
                    Return (New Cursor(New MemoryStream(My.Resources.ResIcons.HiddenColumnResize)))
                Case "HiddenRowResize"
                    Return (New Cursor(New MemoryStream(My.Resources.ResIcons.HiddenRowResize)))
                Case "RowHeader"
                    Return (New Cursor(New MemoryStream(My.Resources.ResIcons.RowHeader)))
                Case "RowResize"
                    Return (New Cursor(New MemoryStream(My.Resources.ResIcons.RowResize)))
                Case Else
                    Return (System.Windows.Forms.Cursors.Default)
            End Select
        Catch ex As Exception
        End Try
        ' Reached only when building a cursor throws, because the exception is swallowed; a shared
        ' field filled this way holds Nothing, and callers must allow for that.
        Return (Nothing)
    End Function
End Class
