Imports System.IO

Namespace lbnDB
' **********************************************************************/
' Class     : CFile
' 
' Purpose:   
'  1, To read image from sql server and save as file, and write to field data (binary)
'  2, To write image file to field on sql server (binary)
'     write filename into ImageFile field
'  3, to read image file (*.bmp) to byte[] array and save
'  4, to write byte[] to image file in disk, the file name will be saved in filename
' **********************************************************************/
Public Class CFile
    Public Shared Function ReadFileToByteArray(ByVal fileName As String) As Byte()
        If File.Exists(fileName) = False Then Return Nothing
        Return File.ReadAllBytes(fileName)
    End Function
    Public Shared Sub ByteArrayToFile(ByVal ByteArray As Byte(), ByVal filename As String)
        Dim fs As FileStream = File.Open(filename, FileMode.Create, FileAccess.Write)
        Dim w As New BinaryWriter(fs)
        Try
            w.Write(ByteArray)
        Catch ex As System.IO.EndOfStreamException
        Finally
            w.Close()
        End Try
    End Sub
    Public Shared Function ImageToByteArray _
     (ByVal oImage As System.Drawing.Image, Optional ByVal eImgFormat As lbeImageFormat = lbeImageFormat.Bmp) As Byte()
        If oImage Is Nothing Then Return Nothing
        Dim ms As New MemoryStream
        Dim wt As New BinaryWriter(ms)
        oImage.Save(ms, GetImageFormat(eImgFormat))
        Return ms.ToArray
    End Function
    Public Shared Function ByteArrayToImage(ByVal ByteArray As Byte()) As System.Drawing.Image
        Dim ms As New MemoryStream(ByteArray)
        Return System.Drawing.Image.FromStream(ms)
    End Function
    Public Shared Sub ImageToFile _
     (ByVal oImage As System.Drawing.Image, ByVal sFile As String, Optional ByVal eMyFormat As lbeImageFormat = lbeImageFormat.Bmp)
        oImage.Save(sFile, GetImageFormat(eMyFormat))
    End Sub
    Public Shared Function FileToImage(ByVal sFile As String) As System.Drawing.Image
        Return System.Drawing.Image.FromFile(sFile)
    End Function

    Public Shared Function GetImageFormat(ByVal eMyFormat As lbeImageFormat) As System.Drawing.Imaging.ImageFormat
        Select Case eMyFormat
            Case lbeImageFormat.Bmp : Return Imaging.ImageFormat.Bmp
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
Public Class CImage
#Region " read / write file to/from byte[] array "
    Public Shared Function ReadBitmapToByteArray(ByVal fileName As String) As Byte()
        ' Specify a valid picture file on your machine
        ' file extension can be JPEG, GIF, BMP, TIFF, PNG, etc
        Dim orgBitmap As Bitmap = New Bitmap(fileName)
        Dim ms As MemoryStream = New MemoryStream
        orgBitmap.Save(ms, System.Drawing.Imaging.ImageFormat.Bmp)
        orgBitmap.Dispose() : orgBitmap = Nothing
        Return ms.ToArray()
    End Function
    Public Shared Function ReadBitmapToByteArray(ByVal Image As Image) As Byte()
        Dim ms As MemoryStream = New MemoryStream
        Image.Save(ms, System.Drawing.Imaging.ImageFormat.Bmp)
        Return ms.ToArray()
    End Function
    Public Shared Function ByteArrayToImage(ByVal byteArray As Byte()) As Image
        Dim ms As MemoryStream = New MemoryStream(byteArray)
        Return New Bitmap(ms)
    End Function
    Public Shared Sub ByteArrayToImageFile(ByVal byteArray As Byte(), ByVal sImageFile As String)
        Using ms As MemoryStream = New MemoryStream(byteArray)
            Using orgBitmap As Image = New Bitmap(ms)
                orgBitmap.Save(sImageFile)
            End Using
        End Using
    End Sub
#End Region
End Class

End Namespace
