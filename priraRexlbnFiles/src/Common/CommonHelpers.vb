Imports System.IO

Namespace Common
    ''' <summary>
    ''' Dates as yyyyMMdd and times as HHmmss (HHmm for the short form) in one Integer.
    ''' </summary>
    Public Class CDateConvert
        Public Shared Function DateToLong(ByVal tDate As DateTime) As Integer
            Return tDate.Year * 10000 + tDate.Month * 100 + tDate.Day
        End Function
        Public Shared Function TimeToLong(ByVal tTime As DateTime) As Integer
            Return tTime.Hour * 10000 + tTime.Minute * 100 + tTime.Second
        End Function
        Public Shared Function ShortTimeToLong(ByVal tTime As DateTime) As Integer
            Return tTime.Hour * 100 + tTime.Minute
        End Function
    End Class

    ''' <summary>
    ''' An index held in a class, so NameToIndex can shift it while enumerating.
    ''' </summary>
    Friend Class CIndex
        Public Property Index As Integer
        Sub New(ByVal nIndex As Integer)
            Index = nIndex
        End Sub
    End Class

    Public Class CFileOp
        Public Shared Function FileToByteArray(ByVal fileName As String) As Byte()
            If File.Exists(fileName) = False Then Return Nothing
            Return File.ReadAllBytes(fileName)
        End Function
        Public Shared Sub ByteArrayToFile(ByVal ByteArray As Byte(), ByVal filename As String)
            File.WriteAllBytes(filename, ByteArray)
        End Sub
        Public Shared Function ImageToByteArray(ByVal oImage As System.Drawing.Image, Optional ByVal eImgFormat As lbeImageFormat = lbeImageFormat.Bmp) As Byte()
            If oImage Is Nothing Then Return Nothing
            Dim ms As New MemoryStream
            oImage.Save(ms, GetImageFormat(eImgFormat))
            Return ms.ToArray
        End Function
        Public Shared Function ByteArrayToImage(ByVal ByteArray As Byte()) As System.Drawing.Image
            Return System.Drawing.Image.FromStream(New MemoryStream(ByteArray))
        End Function
        Public Shared Function GetImageFormat(ByVal eMyFormat As lbeImageFormat) As System.Drawing.Imaging.ImageFormat
            Select Case eMyFormat
                Case lbeImageFormat.Emf : Return Imaging.ImageFormat.Emf
                Case lbeImageFormat.Icon : Return Imaging.ImageFormat.Icon
                Case lbeImageFormat.Jpeg : Return Imaging.ImageFormat.Jpeg
                Case lbeImageFormat.Gif : Return Imaging.ImageFormat.Gif
                Case lbeImageFormat.MemoryBmp : Return Imaging.ImageFormat.MemoryBmp
                Case lbeImageFormat.Png : Return Imaging.ImageFormat.Png
                Case lbeImageFormat.Tiff : Return Imaging.ImageFormat.Tiff
                Case lbeImageFormat.Wmf : Return Imaging.ImageFormat.Wmf
                Case Else : Return Imaging.ImageFormat.Bmp
            End Select
        End Function
    End Class
End Namespace
