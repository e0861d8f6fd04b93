' Stand-in for the video-capture device class `webcam` (a Windows capture window on a camera)
' that frmVedioDemo drives. There is no camera here: Start/Stop and recording only keep their
' state, and a grabbed frame is a blank bitmap of the preview size, saved to GrabImagePath.
Namespace lbnDevices.WinVideo
Public Class webcam
    Public Width As Integer
    Public Height As Integer
    Public GrabImagePath As String = ""
    Private m_Started As Boolean
    Private m_Recording As Boolean
    Public Sub New(ByVal hParent As IntPtr, ByVal nLeft As Integer, ByVal nTop As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer)
        Width = nWidth
        Height = nHeight
    End Sub
    Public Sub Start()
        m_Started = True
    End Sub
    Public Sub [Stop]()
        m_Started = False
    End Sub
    Public Function IsStart() As Boolean
        Return m_Started
    End Function
    Public Sub StartKinescope()
        m_Recording = True
    End Sub
    Public Sub StopKinescope()
        m_Recording = False
    End Sub
    Public Function GrabImage() As Image
        Dim oImage As New Bitmap(Math.Max(Width, 1), Math.Max(Height, 1))
        If GrabImagePath <> "" Then oImage.Save(GrabImagePath)
        Return oImage
    End Function
    Public Function CreateImageCopy(ByVal oImage As Image, ByVal oSize As Size) As Image
        Return New Bitmap(oImage, oSize)
    End Function
End Class
End Namespace
