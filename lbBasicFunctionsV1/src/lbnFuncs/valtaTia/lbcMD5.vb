Imports System.Text
Imports System.Security.Cryptography
Namespace lbnFuncs.valtaTia
Public Class lbcMD5
    Public Shared Function GetMd5Hash(ByVal input As String) As String

        ' Create a new instance of the MD5CryptoServiceProvider object.
        Dim md5Hasher As MD5 = MD5.Create()

        ' Convert the input string to a byte array and compute the hash.
        Dim dataq As Byte()
        ' Encoding.Default is the machine's ANSI code page, so non-ASCII text can hash differently
        ' on machines with other system locales.
        dataq = md5Hasher.ComputeHash(Encoding.Default.GetBytes(input))

        ' Create a new Stringbuilder to collect the bytes
        ' and create a string.
        Dim sBuilder As New StringBuilder()

        ' Loop through each byte of the hashed data 
        ' and format each one as a hexadecimal string.
        Dim i As Integer

        ' Return the hexadecimal string.
        For i = 0 To dataq.Length - 1
            ' Two lowercase hex digits per byte: the 16-byte digest becomes 32 characters.
            sBuilder.Append(dataq(i).ToString("x2"))
        Next i

        GetMd5Hash = sBuilder.ToString()

    End Function ' GetMd5Hash

    Public Shared Function VerifyMd5Hash(ByVal input As String, ByVal hash As String) As Boolean

        ' Hash the input. 
        Dim hashOfInput As String = GetMd5Hash(input)

        ' Create a StringComparer an compare the hashes.
        Dim comparer As StringComparer = StringComparer.OrdinalIgnoreCase

        ' Case is ignored, so an uppercase hex hash also matches.
        If 0 = comparer.Compare(hashOfInput, hash) Then
            Return True
        Else
            Return False
        End If

    End Function
End Class
End Namespace
