''' <summary>The screen and the machine the program runs on.</summary>
Public Module PCInfo
    ''' <summary>The working area of the primary screen (without the task bar).</summary>
    Public Function GetScreenBounds() As Rectangle
        Return Screen.PrimaryScreen.WorkingArea
    End Function

    Public Function GetScreenSize() As Size
        Return Screen.PrimaryScreen.WorkingArea.Size
    End Function

    ''' <summary>The computer's network name.</summary>
    Public Function GetHostHame() As String
        Return Environment.MachineName
    End Function

    ''' <summary>
    ''' Sizes a form for the screen: at most the working area, and centred on it. nWidth / nHeight
    ''' 0 keep the form's own size.
    ''' </summary>
    Public Sub AdjustFormSize(ByVal oForm As Form, ByVal eSizeType As Enums.lbeFormSizeType, ByVal nWidth As Integer, ByVal nHeight As Integer)
        Dim rc As Rectangle = GetScreenBounds()
        Dim w As Integer = If(nWidth > 0, nWidth, oForm.Width)
        Dim h As Integer = If(nHeight > 0, nHeight, oForm.Height)
        oForm.Size = New Size(Math.Min(w, rc.Width), Math.Min(h, rc.Height))
        oForm.StartPosition = FormStartPosition.Manual
        oForm.Location = New Point(rc.Left + (rc.Width - oForm.Width) \ 2, rc.Top + (rc.Height - oForm.Height) \ 2)
    End Sub
End Module
