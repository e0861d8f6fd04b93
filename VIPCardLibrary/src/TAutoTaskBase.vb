''' <summary>
''' Tasks the application runs by itself (g_App.AutoTask): database backups. The zip work is the
''' program's (013's TAutoTask overrides OnMakeZipBackup / OnRestoreZipBackup).
''' </summary>
Partial Public Class TAutoTaskBase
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

    ''' <summary>The file the group rights are backed up to (Backup\SysRights.txt: GroupID, FuncID per line).</summary>
    Public ReadOnly Property SysRightsFile() As String
        Get
            Return m_App.AppPath & "Backup\SysRights.txt"
        End Get
    End Property

    ''' <summary>Writes the tenant's group rights to SysRightsFile.</summary>
    Public Sub BackupSysRights()
        Dim oTbl As New HumanResources.CUGroupRightTbl(m_App)
        Dim oRec As lbDataAccessHelper.lbnDataAccess.TRecordBase = oTbl.NewRecord()
        oRec.FieldValue("RegisterID") = m_App.RegisterID
        Dim t As DataTable = oTbl.GetDataTableByFields(oRec, "RegisterID")
        If t Is Nothing Then Return
        Dim l As New List(Of String)
        For Each r As DataRow In t.Rows
            l.Add(CStr(r("GroupID")) & vbTab & CStr(r("FuncID")))
        Next
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(SysRightsFile))
        IO.File.WriteAllLines(SysRightsFile, l.ToArray())
    End Sub

    ''' <summary>Replaces the tenant's group rights with those of SysRightsFile, in one transaction.</summary>
    Public Sub RestoreSysRights()
        If Not IO.File.Exists(SysRightsFile) Then Return
        Dim oTbl As New HumanResources.CUGroupRightTbl(m_App)
        oTbl.UserFilterWhere = "RegisterID=" & m_App.RegisterID
        m_App.DB.BeginTransaction()
        oTbl.EmptyByOwner()
        For Each sLine As String In IO.File.ReadAllLines(SysRightsFile)
            Dim a() As String = sLine.Split(ControlChars.Tab)
            If a.Length < 2 Then Continue For
            Dim oRec As lbDataAccessHelper.lbnDataAccess.TRecordBase = oTbl.NewRecord()
            oRec.FieldValue("RegisterID") = m_App.RegisterID
            oRec.FieldValue("GroupID") = CInt(a(0))
            oRec.FieldValue("FuncID") = CInt(a(1))
            oRec.FieldValue("Modify_Date") = Now
            oRec.Submit()
        Next
        If m_App.DB.HasError() Then m_App.DB.RollbackTransaction() Else m_App.DB.CommitTransaction()
    End Sub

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
