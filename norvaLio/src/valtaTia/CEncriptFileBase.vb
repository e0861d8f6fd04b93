Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace valtaTia
''' <summary>
''' A record kept in its own file, encrypted: the file holds a random AES IV, then what WriteAll
''' writes, encrypted. LoadFromFile reads back what SaveToFile wrote.
''' </summary>
Public MustInherit Class CEncriptFileBase
    Implements IReadWrite
    Private Const C_FileKey As String = "norvaLio.valtaTia.CEncriptFileBase"
    Public UserID As String = ""

    Public MustOverride Function GetFilename() As String
    Public MustOverride Function ReadAll(ByVal rd As BinaryReader) As Boolean Implements IReadWrite.ReadAll
    Public MustOverride Function WriteAll(ByVal wt As BinaryWriter) As Boolean Implements IReadWrite.WriteAll

    Private Shared Function CreateAes() As Aes
        Dim oAes As Aes = Aes.Create
        oAes.Key = MD5.Create.ComputeHash(Encoding.UTF8.GetBytes(C_FileKey))
        Return oAes
    End Function

    Public Function SaveToFile() As Boolean
        Using oAes As Aes = CreateAes(), fs As New FileStream(GetFilename(), FileMode.Create)
            fs.Write(oAes.IV, 0, oAes.IV.Length)
            Using wt As New BinaryWriter(New CryptoStream(fs, oAes.CreateEncryptor, CryptoStreamMode.Write))
                WriteAll(wt)
            End Using
        End Using
        Return True
    End Function

    Public Function LoadFromFile() As Boolean
        Using oAes As Aes = CreateAes(), fs As New FileStream(GetFilename(), FileMode.Open, FileAccess.Read)
            Dim arrIV(oAes.IV.Length - 1) As Byte
            fs.Read(arrIV, 0, arrIV.Length)
            oAes.IV = arrIV
            Using rd As New BinaryReader(New CryptoStream(fs, oAes.CreateDecryptor, CryptoStreamMode.Read))
                ReadAll(rd)
            End Using
        End Using
        Return True
    End Function
End Class
End Namespace
