' Shared helpers that convert an Image to and from a byte array through a MemoryStream. They also
' build grayscale copies or copies with transparent pixels replaced. Each pixel routine reads the
' source with GetPixel and writes a new Bitmap of the same size with SetPixel, leaving the source
' image as it was.
Imports System.Drawing
Imports System.IO
Imports System.Drawing.Imaging


Namespace lbDrawEngine.lbnUtilities
Public NotInheritable Class TImageConverter

    ''' <summary>
    ''' The private constructor prevents instances, since every member is Shared.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' image转换成byte[]对象数组
    ''' </summary>
    ''' <param name="imageIn">待转换的image对象</param>
    ''' <returns>转换后的byte[]对象</returns>
    Public Shared Function imageToByteArray(ByVal imageIn As Image) As Byte()
        ' Always encodes as BMP, so the bytes are a BMP whatever format the source image had.
        Dim ms As New MemoryStream()
        '测试bmp格式，可以替换。
        imageIn.Save(ms, ImageFormat.Bmp)
        Return ms.ToArray()
    End Function

    ''' <summary>
    ''' byte[]转换成Image
    ''' </summary>
    ''' <param name="byteArrayIn"></param>
    ''' <returns></returns>
    Public Shared Function byteArrayToImage(ByVal byteArrayIn As Byte()) As Image
        ' The stream is not disposed. GDI+ needs the stream of an image loaded by Image.FromStream
        ' to stay open while the image is in use.
        Dim ms As New MemoryStream(byteArrayIn)
        Return Image.FromStream(ms)
    End Function

    ''' <summary>
    ''' 逐点改变图片颜色
    ''' </summary>
    ''' <param name="oSourImage"></param>
    ''' <remarks></remarks>
    Public Shared Function GrayImage(ByVal oSourImage As Image) As Image
        Dim ColorRed, ColorGreen, ColorBlue As Integer
        Dim Points, GrayPoint As Color
        Dim ColorPoint As Double
        Dim ColorBit As Integer

        ' This conversion needs the source to actually be a Bitmap. Any other Image type fails
        ' here with an invalid cast.
        Dim oRoundImage As Bitmap = oSourImage
        Dim nHeight As Integer = oSourImage.Height
        Dim nWidth As Integer = oSourImage.Width
        Dim nGrayImage As New Bitmap(oSourImage.Width, oSourImage.Height)

        '逐点改变图片的颜色
        For y = 0 To nHeight - 1
            '逐列
            For x = 0 To nWidth - 1
                Points = oRoundImage.GetPixel(x, y) '获取图片上某点的颜色值
                ColorRed = Points.R
                ColorGreen = Points.G
                ColorBlue = Points.B
                ' Weighted luminance. Example: pure red (255, 0, 0) gives 76.2, which
                ' Convert.ToInt32 rounds to 76. White gives 254.97, which rounds to 255.
                ' Color.FromArgb with three values makes the pixel opaque, so source alpha is
                ' dropped.
                ColorPoint = 0.2989 * ColorRed + 0.587 * ColorGreen + 0.114 * ColorBlue
                ColorBit = Convert.ToInt32(ColorPoint)
                GrayPoint = Color.FromArgb(ColorBit, ColorBit, ColorBit)
                nGrayImage.SetPixel(x, y, GrayPoint) '改变图片中某一点的颜色
            Next x
        Next y
        Return nGrayImage
    End Function


    Public Shared Function GrayImage(ByVal oSourImage As Image, ByVal cTransparentColor As Color) As Image
        Dim ColorRed, ColorGreen, ColorBlue As Integer
        Dim Points, GrayPoint As Color
        Dim ColorPoint As Double
        Dim ColorBit As Integer

        Dim oRoundImage As Bitmap = oSourImage
        Dim nHeight As Integer = oSourImage.Height
        Dim nWidth As Integer = oSourImage.Width
        Dim nGrayImage As New Bitmap(oSourImage.Width, oSourImage.Height)

        ' Only fully transparent black, with all four ARGB components 0, counts as transparent. A
        ' pixel with alpha 0 but nonzero RGB is grayed and becomes opaque.
        Dim cOldTransparentColor As Color = Color.FromArgb(0, 0, 0, 0)
        '逐点改变图片的颜色
        For y = 0 To nHeight - 1
            '逐列
            For x = 0 To nWidth - 1
                Points = oRoundImage.GetPixel(x, y) '获取图片上某点的颜色值
                If Color.Equals(Points, cOldTransparentColor) Then
                    ' Transparent pixels take the given color as is, including its alpha.
                    GrayPoint = cTransparentColor
                Else
                    ColorRed = Points.R
                    ColorGreen = Points.G
                    ColorBlue = Points.B
                    ColorPoint = 0.2989 * ColorRed + 0.587 * ColorGreen + 0.114 * ColorBlue
                    ColorBit = Convert.ToInt32(ColorPoint)
                    GrayPoint = Color.FromArgb(ColorBit, ColorBit, ColorBit)
                End If
                nGrayImage.SetPixel(x, y, GrayPoint) '改变图片中某一点的颜色
            Next x
        Next y
        Return nGrayImage
    End Function


    ''' <summary>
    ''' 设置透明色
    ''' </summary>
    ''' <param name="oSourImage"></param>
    ''' <param name="cTransparentColor"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function TransparentImage(ByVal oSourImage As Image, ByVal cTransparentColor As Color) As Image
        Dim Points, GrayPoint As Color

        ' A Nothing source returns Nothing here, while both GrayImage overloads have no such
        ' check.
        If oSourImage Is Nothing Then Return Nothing
        Dim oRoundImage As Bitmap = oSourImage
        Dim nHeight As Integer = oSourImage.Height
        Dim nWidth As Integer = oSourImage.Width
        Dim nGrayImage As New Bitmap(oSourImage.Width, oSourImage.Height)

        Dim cOldTransparentColor As Color = Color.FromArgb(0, 0, 0, 0)
        '逐点改变图片的颜色
        For y = 0 To nHeight - 1
            '逐列
            For x = 0 To nWidth - 1
                Points = oRoundImage.GetPixel(x, y) '获取图片上某点的颜色值
                If Color.Equals(Points, cOldTransparentColor) Then
                    GrayPoint = cTransparentColor
                Else
                    ' Every other pixel is copied unchanged, alpha included.
                    GrayPoint = Points
                End If
                nGrayImage.SetPixel(x, y, GrayPoint) '改变图片中某一点的颜色
            Next x
        Next y
        Return nGrayImage
    End Function

End Class
End Namespace
