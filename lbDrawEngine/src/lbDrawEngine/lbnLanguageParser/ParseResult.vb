' Holds what one parsed source line yielded: access keyword, member kind, name, and Starting,
' which is set while the parser waits for that member's End line. Reset clears only Starting and
' the kind.
Imports System.Windows.Forms

Namespace lbDrawEngine.lbnLanguageParser
    Public Class ParseResult
        Public VarMethodType As lbeVarMethodType = lbeVarMethodType.None
        Public MethodCateg As lbeMethodCateg = lbeMethodCateg.None
        Public Starting As Boolean = False
        Public Name As String = ""

        Public Sub New()
        End Sub

        Public Sub Reset()
            Me.Starting = False
            Me.MethodCateg = lbeMethodCateg.None
        End Sub

        Public Function IsOK() As Boolean
            Return Me.VarMethodType <> lbeVarMethodType.None AndAlso Len(Me.Name) > 0
        End Function
    End Class
End Namespace
