Namespace Sales
    Partial Public Class CMemberTbl
        Partial Public Class CMemberRecord
            ''' <summary>The typed password matches the member's stored hash (a member with none set passes).</summary>
            Public Function CheckPassword(ByVal sPassword As String) As Boolean
                If StrValue("PasswordHash") = "" Then Return True
                Return String.Equals(HashPassword(sPassword), StrValue("PasswordHash"), StringComparison.OrdinalIgnoreCase)
            End Function
        End Class
    End Class
End Namespace
