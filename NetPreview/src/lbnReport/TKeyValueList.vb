' Defines a string key/value pair and a keyed list of such pairs; both fields start as empty
' strings rather than Nothing.
Namespace lbnReport
    Public Class TKeyValue
        Public Key As String = ""
        Public Value As String = ""
        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(ByVal sKey As String, ByVal sValue As String)
            MyBase.New()
            Key = sKey
            Value = sValue
        End Sub
    End Class

    Public Class TKeyValueList
        Inherits Utilities.MyKeyListBase(Of TKeyValue)
    End Class
End Namespace
