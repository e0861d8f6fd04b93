Imports beldeLio
Imports beldeLio.Enums

''' <summary>The common look and behaviour of the program's grids (beldeLio NetGrid).</summary>
Public Class CGridFormat
    ''' <summary>Whole-row selection, no new row at the bottom, editing only when the form starts it.</summary>
    Public Shared Sub InitNetGrid(ByVal grd As NetGrid)
        grd.AllowUserToAddRows = False
        grd.SelectionMode = NetGridSelectionMode.FullRowSelect
        grd.EditMode = NetGridEditMode.EditProgrammatically
    End Sub

    ''' <summary>Every column read-only.</summary>
    Public Shared Sub SetGridReadOnly(ByVal grd As NetGrid)
        grd.AllowUserToAddRows = False
        For i As Integer = 0 To grd.Columns.Count - 1
            grd.Columns(i).ReadOnly = True
        Next
    End Sub

    ''' <summary>Sets the check box column vColumn (index or name) of every row to bValue.</summary>
    Public Shared Sub CheckColumn(ByVal grd As NetGrid, ByVal vColumn As Object, ByVal bValue As Boolean)
        Dim nColumn As Integer = grd.Columns.IndexOf(vColumn)
        If nColumn < 0 Then Return
        For i As Integer = 0 To grd.Rows.Count - 1
            grd.Rows(i)(nColumn).Value = bValue
        Next
    End Sub
End Class
