Imports System.Security.Cryptography
Imports System.Text

Namespace valtaTia
Public Class lbcMD5

    ''' <summary>
    ''' Encoding.Default is the machine's ANSI code page, so non-ASCII input can hash differently on
    ''' other machines.
    ''' </summary>
    Public Shared Function GetMd5Hash(ByVal input As String) As String

        ' Create a new instance of the MD5 object.
        Dim md5Hasher As MD5 = MD5.Create

        ' Convert the input string to a byte array and compute the hash.
        Dim data As Byte() = md5Hasher.ComputeHash(Encoding.Default.GetBytes(input))

        Dim sBuilder As New StringBuilder
        Dim i As Integer

        ' Each byte becomes two lowercase hex digits, e.g. 10 gives "0a"; 16 bytes give 32
        ' characters.
        For i = 0 To data.Length - 1
            sBuilder.Append(data(i).ToString("x2"))
        Next
        Return sBuilder.ToString()

    End Function 'GetMd5Hash

    Public Shared Function VerifyMd5Hash(ByVal input As String, ByVal hash As String) As [Boolean]

        Dim hashOfInput As String = GetMd5Hash(input)

        ' Create a StringComparer an compare the hashes.
        Dim comparer As StringComparer = StringComparer.OrdinalIgnoreCase

        ' Ordinal, case-insensitive comparison also accepts an uppercase hex hash.
        If 0 = comparer.Compare(hashOfInput, hash) Then
            Return True
        Else
            Return False
        End If

    End Function 'VerifyMd5Hash

End Class
End Namespace
