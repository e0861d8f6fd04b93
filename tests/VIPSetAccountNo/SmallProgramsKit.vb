Imports System.Collections.Generic
Imports System.IO

''' <summary>What the tests of the small programs share: their startup folder, runs under Mono, waits, message boxes.</summary>
Public Module SmallProgramsKit
    ''' <summary>Application.StartupPath of this test run (the runner's folder), where the forms look for their files.</summary>
    Public Function StartupDir() As String
        Return Application.StartupPath
    End Function

    ''' <summary>Folder of Tests.dll, where the programs under test are copied.</summary>
    Public Function BinDir() As String
        Return Path.GetDirectoryName(GetType(SmallProgramsKit).Assembly.Location)
    End Function

    Public Function NewTempDir() As String
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "vip-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sDir)
        Return sDir
    End Function

    ''' <summary>Writes an executable shell script.</summary>
    Public Sub WriteScript(ByVal sFile As String, ByVal sBody As String)
        File.WriteAllText(sFile, "#!/bin/sh" & vbLf & sBody & vbLf)
        Process.Start("/bin/chmod", "+x """ & sFile & """").WaitForExit()
    End Sub

    ''' <summary>Runs a program under Mono (MONO_IOMAP=all) in the given folder and search path; returns its exit code.</summary>
    Public Function RunMono(ByVal sExe As String, ByVal sWorkDir As String, ByVal sSearchPath As String) As Integer
        Dim oInfo As New ProcessStartInfo("/usr/bin/mono", """" & sExe & """")
        oInfo.UseShellExecute = False
        oInfo.WorkingDirectory = sWorkDir
        oInfo.EnvironmentVariables("MONO_IOMAP") = "all"
        oInfo.EnvironmentVariables("PATH") = sSearchPath
        Using p As Process = Process.Start(oInfo)
            If Not p.WaitForExit(60000) Then p.Kill()
            Return p.ExitCode
        End Using
    End Function

    ''' <summary>Waits up to the given seconds, keeping window messages flowing, until the condition holds.</summary>
    Public Function WaitFor(ByVal fCondition As Func(Of Boolean), ByVal nSeconds As Integer) As Boolean
        Dim tEnd As Date = Now.AddSeconds(nSeconds)
        Do
            If fCondition() Then Return True
            Application.DoEvents()
            Threading.Thread.Sleep(100)
        Loop While Now < tEnd
        Return fCondition()
    End Function

    ''' <summary>
    ''' Closes each message box shown while it lives with the given answer and keeps its text.
    ''' Mono shows MsgBox as its own MessageBoxForm, whose text sits in the field msgbox_text.
    ''' </summary>
    Public Class MsgBoxAnswerer
        Implements IDisposable
        Public ReadOnly Texts As New List(Of String)
        Private ReadOnly m_Answer As DialogResult
        Private WithEvents m_Timer As New Timer With {.Interval = 200}

        Public Sub New(ByVal nAnswer As DialogResult)
            m_Answer = nAnswer
            m_Timer.Start()
        End Sub

        Private Sub m_Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_Timer.Tick
            For Each f As Form In Application.OpenForms
                If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                    Texts.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                    f.DialogResult = m_Answer
                    Exit For
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            m_Timer.Dispose()
        End Sub
    End Class
End Module
