' Stand-in for the camera class CVideo (VIPCardCam, a Windows capture window on a webcam) that
' 013's MyDevices.CVideoUse drives. There is no camera here: starting and closing only keep the
' state, and a grab saves a blank picture of the preview size to the given file.

Imports System.Drawing

Namespace VIPCardCam
    Public Class CVideo
        Private ReadOnly m_Width As Integer
        Private ReadOnly m_Height As Integer
        Private m_Started As Boolean
        Public Sub New(ByVal hParent As IntPtr, ByVal nWidth As Integer, ByVal nHeight As Integer)
            m_Width = nWidth
            m_Height = nHeight
        End Sub
        Public Sub StartWebCam()
            m_Started = True
        End Sub
        Public Sub GrabImage(ByVal hWnd As IntPtr, ByVal sFileName As String)
            Using oImage As New Bitmap(Math.Max(m_Width, 1), Math.Max(m_Height, 1))
                oImage.Save(sFileName)
            End Using
        End Sub
        Public Sub CloseWebcam()
            m_Started = False
        End Sub
    End Class
End Namespace
