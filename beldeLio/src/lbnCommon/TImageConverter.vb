' Provides static image helpers: BMP byte conversion in both directions, grayscale copies, and
' copies where fully transparent pixels are replaced by a given color. Each transform casts the
' source to Bitmap and builds a new Bitmap of the same size pixel by pixel with GetPixel and
' SetPixel, so the source is left unchanged.
Imports System.IO
Imports System.Drawing.Imaging

Namespace lbnCommon
Public NotInheritable Class TImageConverter
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Encodes as BMP whatever the source format, so any alpha channel or compression may not
    ''' survive the round trip.
    ''' </summary>
    Public Shared Function imageToByteArray(ByVal imageIn As Image) As Byte()
        Dim ms As New MemoryStream()
        imageIn.Save(ms, ImageFormat.Bmp)
        Return ms.ToArray()
    End Function

    Public Shared Function byteArrayToImage(ByVal byteArrayIn As Byte()) As Image
        ' The stream is left open, which Image.FromStream needs for as long as the image is used.
        Dim ms As New MemoryStream(byteArrayIn)
        Return Image.FromStream(ms)
    End Function
#Region "Gray Image"

    Public Shared Function GrayImage(ByVal oSourImage As Image) As Image
        ' The cast throws InvalidCastException for an Image that is not a Bitmap.
        Dim bmSour As Bitmap = CType(oSourImage, Bitmap)
        Dim x, y As Integer
        Dim R, G, B As Integer

        Dim Gary As Double
        Dim nGray As Integer
        Dim GC As Color

        Dim nH As Integer = oSourImage.Height
        Dim nW As Integer = oSourImage.Width
        Dim bmNew As New Bitmap(oSourImage.Width, oSourImage.Height)

        For y = 0 To nH - 1
            For x = 0 To nW - 1

                '   获取原图像中此象素的颜色
                Dim C As System.Drawing.Color = bmSour.GetPixel(x, y)
                R = C.R : G = C.G : B = C.B
                ' Weighted sum of the channels; R=200, G=100, B=50 gives 124.18, which becomes
                ' 124. The weights add up to just under 1, so the result stays within 0..255.
                Gary = 0.2989 * R + 0.587 * G + 0.114 * B

                nGray = Convert.ToInt32(Gary)
                '   生成灰度模式的象素颜色
                GC = System.Drawing.Color.FromArgb(nGray, nGray, nGray)

                '   设置目标图像的对应象素颜色
                bmNew.SetPixel(x, y, GC)
            Next

        Next
        Return bmNew
    End Function

    Public Shared Function GrayImage(ByVal oSourImage As Image, ByVal cTransparentColor As Color) As Image
        Dim bmSour As Bitmap = CType(oSourImage, Bitmap)
        Dim x, y As Integer
        Dim R, G, B As Integer

        Dim Gary As Double
        Dim nGray As Integer
        Dim GC As Color

        Dim nH As Integer = oSourImage.Height
        Dim nW As Integer = oSourImage.Width
        Dim bmNew As New Bitmap(oSourImage.Width, oSourImage.Height)
        Dim cTransparent As Color = System.Drawing.Color.FromArgb(0, 0, 0, 0)

        For y = 0 To nH - 1
            For x = 0 To nW - 1

                '   获取原图像中此象素的颜色
                Dim C As System.Drawing.Color = bmSour.GetPixel(x, y)

                ' Only exact fully transparent black is replaced; any other partly transparent
                ' pixel becomes opaque gray.
                If Object.Equals(C, cTransparent) Then
                    GC = cTransparentColor
                Else
                    R = C.R : G = C.G : B = C.B
                    Gary = 0.2989 * R + 0.587 * G + 0.114 * B

                    nGray = Convert.ToInt32(Gary)
                    '   生成灰度模式的象素颜色
                    GC = System.Drawing.Color.FromArgb(nGray, nGray, nGray)

                End If

                '   设置目标图像的对应象素颜色
                bmNew.SetPixel(x, y, GC)
            Next

        Next
        Return bmNew
    End Function

    Public Shared Function TransparentImage(ByVal oSourImage As Image, ByVal cTransparentColor As Color) As Image
        If oSourImage Is Nothing Then
            Return Nothing
        End If

        Dim pixelColor As Color
        Dim bmSour As Bitmap = CType(oSourImage, Bitmap)
        Dim nH As Integer = oSourImage.Height
        Dim nW As Integer = oSourImage.Width
        Dim bmNew As New Bitmap(oSourImage.Width, oSourImage.Height)
        Dim cTransparent As Color = System.Drawing.Color.FromArgb(0, 0, 0, 0)
        Dim nX, nY As Integer

        For nY = 0 To nH - 1

            For nX = 0 To nW - 1

                pixelColor = bmSour.GetPixel(nX, nY)

                ' Every pixel other than exact fully transparent black is copied unchanged.
                If Object.Equals(pixelColor, cTransparent) Then
                    pixelColor = cTransparentColor
                Else
                    pixelColor = pixelColor
                End If


                bmNew.SetPixel(nX, nY, pixelColor)


            Next

        Next
        Return bmNew
    End Function
#End Region

End Class

End Namespace
