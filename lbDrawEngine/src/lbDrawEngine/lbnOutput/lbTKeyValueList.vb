' A plain key and value string pair, both defaulting to empty, plus a list type of these pairs
' keyed by string through MyKeyListBase.
Namespace lbDrawEngine.lbnOutput
    Public Class TKeyValue
        Public Key As String = ""
        Public Value As String = ""

        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(ByVal sKey As String, ByVal sValue As String)
            MyBase.New()
            Me.Key = sKey
            Me.Value = sValue
        End Sub
    End Class
    Public Class TKeyValueList
        Inherits lbDrawEngine.lbnUtilities.MyKeyListBase(Of String, TKeyValue)
    End Class

End Namespace
