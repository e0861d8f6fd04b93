''' <summary>
''' The program's own log file (Log\yyyyMMdd.log beside the program): errors of background work,
''' shown on demand in a window.
''' </summary>
Public Class CFileLog
    Private m_Folder As String

    Public Sub New(ByVal sAppPath As String)
        m_Folder = sAppPath & "Log\"
    End Sub

    Public ReadOnly Property FileName() As String
        Get
            Return m_Folder & Format(Today, "yyyyMMdd") & ".log"
        End Get
    End Property

    Public Sub AddLog(ByVal sMessage As String)
        If Not IO.Directory.Exists(m_Folder) Then IO.Directory.CreateDirectory(m_Folder)
        IO.File.AppendAllText(FileName, Format(Now, "HH:mm:ss") & " " & sMessage & Environment.NewLine, Text.Encoding.UTF8)
    End Sub

    ''' <summary>Shows today's log in a read-only window.</summary>
    Public Sub DisplayLogDialog(ByVal oOwner As IWin32Window)
        Dim frm As New Form With {.Text = "系统日志", .Size = New Size(640, 420), .StartPosition = FormStartPosition.CenterParent}
        Dim txt As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill}
        If IO.File.Exists(FileName) Then txt.Text = IO.File.ReadAllText(FileName, Text.Encoding.UTF8)
        frm.Controls.Add(txt)
        frm.ShowDialog(oOwner)
        frm.Dispose()
    End Sub
End Class
