''' <summary>
''' Tasks the application runs by itself (g_App.AutoTask): database backups. The zip work is the
''' program's (013's TAutoTask overrides OnMakeZipBackup / OnRestoreZipBackup).
''' </summary>
Public Class TAutoTaskBase
    Private m_App As TCommonApplicationLib

    Public Sub New(ByVal oApp As TCommonApplicationLib)
        m_App = oApp
    End Sub

    Public ReadOnly Property App() As TCommonApplicationLib
        Get
            Return m_App
        End Get
    End Property

    Public Overridable Function OnMakeZipBackup(ByVal sSourDBFile As String, ByVal sDestZipFile As String) As Boolean
        Return False
    End Function

    Public Overridable Function OnRestoreZipBackup(ByVal sSourZipFile As String, ByVal sDestDBPath As String, ByVal sDestDBFile As String) As Boolean
        Return False
    End Function

    ''' <summary>The daily backup of the timer: made once a day, when today's is not there yet.</summary>
    Public Function AutoMakeBackup() As Boolean
        Dim sFolder As String = m_App.AppPath & "Backup\"
        If IO.Directory.Exists(sFolder) AndAlso IO.Directory.GetFiles(sFolder, Format(Today, "yyyyMMdd") & "*.zip").Length > 0 Then Return False
        Return MakeBackup(False)
    End Function

    ''' <summary>
    ''' Zips the database file into the Backup folder beside the program, named by date and time;
    ''' bShowMsg reports the result in a message box.
    ''' </summary>
    Public Function MakeBackup(ByVal bShowMsg As Boolean) As Boolean
        Dim sDBFile As String = m_App.DB.ConnectInfo.InitDatabase
        Dim sFolder As String = m_App.AppPath & "Backup\"
        If Not IO.Directory.Exists(sFolder) Then IO.Directory.CreateDirectory(sFolder)
        Dim sZip As String = sFolder & Format(Now, "yyyyMMddHHmmss") & ".zip"
        Dim bOk As Boolean = OnMakeZipBackup(sDBFile, sZip) AndAlso IO.File.Exists(sZip)
        If bShowMsg Then
            MsgBox(If(bOk, "备份完成：" & sZip, "备份失败！"), If(bOk, MsgBoxStyle.Information, MsgBoxStyle.Critical), m_App.MsgBoxTitle)
        End If
        Return bOk
    End Function
End Class
