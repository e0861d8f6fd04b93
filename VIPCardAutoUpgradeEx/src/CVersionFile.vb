' Wraps one version detail record so its file body can be written into the client application
' folder, after backing up the existing copy. WriteToClintAppPath and DoBackup both resolve the
' file name through GetFilenameExtend, so the backup uses the same name as the file that gets
' overwritten. WriteAll emits the record's FileBody to the given writer. All paths come from the
' shared g_UpgradeInfo and g_App settings.
Imports System.IO
Imports lbDataAccessHelper.Common
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnUtilities
Imports lbBasicFunctions_V1.lbnFuncs

Public Class CVersionFile
    Inherits CBinaryFileBase

    Private m_VersionDetailRecord As VIPCardLibrary.VIPServer.Registry.CVersionDetailTbl.CVersionDetailRecord

    Public FileName As String = ""
    Public Overrides Function GetFilename() As String
        Return m_VersionDetailRecord.GetDestFile(g_UpgradeInfo.ClientAppPath)
    End Function

    Public Overrides Function ReadAll(ByVal rd As System.IO.BinaryReader) As Boolean

    End Function

    Public Overrides Function WriteAll(ByVal wt As System.IO.BinaryWriter) As Boolean
        wt.Write(m_VersionDetailRecord.FileBody)
    End Function

    Public Sub New(ByVal oVersionDetailRecord As VIPCardLibrary.VIPServer.Registry.CVersionDetailTbl.CVersionDetailRecord)
        m_VersionDetailRecord = oVersionDetailRecord
    End Sub

    Public Sub WriteToClintAppPath()
        Dim sDestPath As String = m_VersionDetailRecord.GetDestPath(g_UpgradeInfo.ClientAppPath, True)
        Me.SaveToFile(GetFilenameExtend(sDestPath))
    End Sub

    ''' <summary>
    ''' If the record's file name, as cut by RightString at a backslash, contains VIPCardForms (any
    ''' case), the file takes the configured executable name, with .exe appended when absent; for
    ''' example, VipCardExeFileName "VIPCard" gives sDestPath plus "VIPCard.exe". Any other file
    ''' keeps the record's own destination name.
    ''' </summary>
    Public Function GetFilenameExtend(ByVal sDestPath As String) As String

        Dim sFile As String = lbcString.RightString(m_VersionDetailRecord.FileName, "\")
        If InStr(sFile, "VIPCardForms", CompareMethod.Text) > 0 Then
            Dim sPath As String = g_UpgradeInfo.VipCardExeFileName
            If InStr(sPath, ".exe", CompareMethod.Text) > 0 Then
            Else
                sPath += ".exe"
            End If
            Return SafePath(sDestPath) + sPath
        Else
            Return m_VersionDetailRecord.GetDestFile(sDestPath)
        End If
    End Function

    ''' <summary>
    ''' Copies the installed file into Bankup\BAK plus the date number, for example BAK5 for
    ''' LBackupDate 5, replacing an older backup of the same name. A missing source file still
    ''' returns True, and any exception from the delete or copy returns False.
    ''' </summary>
    Public Function DoBackup(ByVal LBackupDate As Integer) As Boolean

        Dim sDestPath As String = SafePath(GetBankupFolder()) + "BAK" & LBackupDate

        SafeCreatePath(sDestPath)

        Dim sFile As String = ""
        Dim sFile2 As String = m_VersionDetailRecord.GetDestPath(sDestPath, True)
        Dim sFileBak As String = GetFilenameExtend(sDestPath)

        Dim sFileFrom As String = GetFilenameExtend(g_UpgradeInfo.ClientAppPath)
        Try
            If IO.File.Exists(sFileBak) Then
                Kill(sFileBak)
            End If
            If IO.File.Exists(sFileFrom) Then
                FileCopy(sFileFrom, sFileBak)
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Creates the Bankup folder under the application path on first use. The returned path is
    ''' passed through SafePath before names are appended.
    ''' </summary>
    Public Function GetBankupFolder() As String
        Dim sPath As String = SafePath(g_App.AppPath) + "Bankup"
        If Directory.Exists(sPath) = False Then
            MkDir(sPath)
        End If
        Return sPath
    End Function
End Class
