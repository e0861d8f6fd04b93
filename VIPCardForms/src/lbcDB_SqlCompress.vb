' Gives the SQL database class BZip2 compression and decompression of byte arrays through
' in-memory streams.
Imports lbDataAccessHelper.lbnDB

Public Class lbcDB_SqlCompress
    Inherits lbcDB_Sql

    ''' <summary>
    ''' Nothing in gives Nothing out; an empty array still runs through BZip2.
    ''' </summary>
    Public Overrides Function Compress(ByVal arrSource() As Byte) As Byte()
        If (arrSource Is Nothing) Then Return Nothing

        Dim oMemStreamSour As IO.MemoryStream
        Dim oMemStreamComp As IO.MemoryStream
        Dim arrRet() As Byte

        oMemStreamSour = New IO.MemoryStream(arrSource)
        oMemStreamComp = New IO.MemoryStream

        Try
            ' False leaves both streams open for the method to close; block size 1 is BZip2's
            ' smallest, 100k block.
            ICSharpCode.SharpZipLib.BZip2.BZip2.Compress(oMemStreamSour, oMemStreamComp, False, 1)
        Catch ex As Exception

        End Try

        ' If BZip2 throws, the bytes written before the failure are returned, possibly an empty
        ' array, never Nothing.
        arrRet = oMemStreamComp.ToArray
        oMemStreamComp.Close()
        oMemStreamSour.Close()
        Return arrRet

    End Function

    Public Overrides Function Decompress(ByVal arrCompressed() As Byte) As Byte()
        ' A DBNull database value is treated like Nothing.
        If (arrCompressed Is Nothing OrElse IsDBNull(arrCompressed)) Then Return Nothing

        Dim oMemStreamSour As IO.MemoryStream
        Dim oMemStreamComp As IO.MemoryStream
        Dim arrRet() As Byte

        oMemStreamSour = New IO.MemoryStream(arrCompressed)
        oMemStreamComp = New IO.MemoryStream

        Try
            ICSharpCode.SharpZipLib.BZip2.BZip2.Decompress(oMemStreamSour, oMemStreamComp, False)
        Catch ex As Exception

        End Try

        arrRet = oMemStreamComp.ToArray
        oMemStreamSour.Close()
        oMemStreamComp.Close()
        Return arrRet

    End Function
End Class
