Namespace Cache
    ''' <summary>Progress of a cache synchronisation: Maximum (tables to copy) first, then each table.</summary>
    Public Class CSyncProgressArgs
        Inherits EventArgs
        Public Maximum As Integer
        Public Index As Integer
        Public TableName As String = ""
    End Class
End Namespace
