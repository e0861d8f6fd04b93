' Holds the grid and shape cursors as shared fields that are built once, when the class is first
' used. Each field is either read from an embedded icon resource through LoadCursor or taken from
' the stock Cursors set. Callers read the fields directly. LoadCursor maps a resource key to the
' matching byte resource and wraps it in a memory stream for the Cursor constructor.
Namespace lbDrawEngine
Friend Class CursorManager
    Public Shared CellCursor As Cursor = LoadCursor("Cell")
    Public Shared ColumnHeaderCursor As Cursor = LoadCursor("ColumnHeader")
    ''' <summary>
    ''' Column and row resizing use the stock sizing arrows, even though LoadCursor also knows the
    ''' ColumnResize and RowResize resources.
    ''' </summary>
    Public Shared ColumnResizeCursor As Cursor = Cursors.SizeWE
    Public Shared HiddenColumnResizeCursor As Cursor = LoadCursor("HiddenColumnResize")
    Public Shared HiddenRowResizeCursor As Cursor = LoadCursor("HiddenRowResize")
    Public Shared RowHeaderCursor As Cursor = LoadCursor("RowHeader")
    Public Shared MoveShapeACursor As Cursor = LoadCursor("MoveShapeA")
    Public Shared MoveShapeBCursor As Cursor = LoadCursor("MoveShapeB")
    Public Shared NoMoveCursor As Cursor = LoadCursor("NoMove")
    Public Shared RowResizeCursor As Cursor = Cursors.SizeNS
    Public Shared DefaultCursor As Cursor = Cursors.Default


    ''' <summary>
    ''' An unknown key gives the default arrow. Any exception while building the cursor, for example
    ''' from unreadable resource data, is caught and yields Nothing, so a field filled from this
    ''' method may hold Nothing.
    ''' </summary>
    Public Shared Function LoadCursor(ByVal ResourceName As String) As Cursor
        Dim oResult As Cursor
        Try
            Select Case ResourceName
                Case "Cell" : oResult = New Cursor(New System.IO.MemoryStream(My.Resources.ResIcons.Cell))
                Case "ColumnHeader" : oResult = New Cursor(New System.IO.MemoryStream(My.Resources.ResIcons.ColumnHeader))
                Case "ColumnResize" : oResult = New Cursor(New System.IO.MemoryStream(My.Resources.ResIcons.ColumnResize))
                Case "HiddenColumnResize" : oResult = New Cursor(New System.IO.MemoryStream(My.Resources.ResIcons.HiddenColumnResize))
                Case "HiddenRowResize" : oResult = New Cursor(New System.IO.MemoryStream(My.Resources.ResIcons.HiddenRowResize))
                Case "RowHeader" : oResult = New Cursor(New System.IO.MemoryStream(My.Resources.ResIcons.RowHeader))
                Case "RowResize" : oResult = New Cursor(New System.IO.MemoryStream(My.Resources.ResIcons.RowResize))
                Case "MoveShapeA" : oResult = New Cursor(New System.IO.MemoryStream(My.Resources.ResIcons.MoveShapeA))
                Case "MoveShapeB" : oResult = New Cursor(New System.IO.MemoryStream(My.Resources.ResIcons.MoveShapeB))
                Case "NoMove" : oResult = New Cursor(New System.IO.MemoryStream(My.Resources.ResIcons.NoMove))
                Case Else : oResult = Cursors.Default
            End Select
        Catch
            oResult = Nothing
        End Try
        Return oResult
    End Function
End Class

End Namespace
