''' <summary>
''' Holds an image paired with its integer index and string key.
''' </summary>
Public Class CImageData
    Public Index As Integer = 0
    Public Key As String = ""
    Public Image As System.Drawing.Image = Nothing
End Class
