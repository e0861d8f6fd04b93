Imports VIPCardCam

Namespace MyDevices
    Public Class CVideoUse

        Public Sub XXXX()

            Dim oCVideo As New CVideo(Process.GetCurrentProcess.MainWindowHandle, 379, 316)
            oCVideo.StartWebCam()

            ' The grab runs after StartWebCam and before CloseWebcam, and uses the same main
            ' window handle that the camera was created with.
            oCVideo.GrabImage(Process.GetCurrentProcess.MainWindowHandle, "d:\\b.jpg")


            oCVideo.CloseWebcam()

        End Sub
    End Class
End Namespace
