' Works out the Windows fonts folder from the system directory and reports the logged-on user
' name. The constructor replaces the fixed default font path with the computed one.
Namespace Utilities

    ''' <summary>
    ''' Summary description for CSysInfo.
    ''' </summary>
    Public Class CSysInfo
        Const C_SysFontPath As String = "c:\windows\fonts\"
        Dim m_SysFontPath As String = C_SysFontPath

        Public Sub New()
            MyBase.New()
            m_SysFontPath = GetFontsPath()

        End Sub

        ''' <summary>
        ''' Cuts the system path at its last backslash and appends "fonts\", so
        ''' "C:\Windows\System32" becomes "C:\Windows\fonts\". A path with no backslash is kept
        ''' whole and gets "\fonts\" added.
        ''' </summary>
        Public Function GetFontsPath() As String
            Dim s As String
            Dim sWinPath As String
            sWinPath = GetSystemPath()
            s = sWinPath
            For i As Integer = Len(sWinPath) To 1 Step -1
                If Mid(sWinPath, i, 1) = "\" Then
                    s = Left(sWinPath, i)
                    Exit For
                End If
            Next

            If Right(s, 1) = "\" Then
                Return s & "fonts\"
            Else
                Return s & "\fonts\"
            End If

        End Function


        ''' <summary>
        ''' Reads the user name through the Windows Forms SystemInformation class.
        ''' </summary>
        Public Function CurrentLogonUser() As String
            Return SystemInformation.UserName.ToString
        End Function

        Public Shared Function GetSystemPath() As String
            Return System.Environment.SystemDirectory
        End Function

    End Class


End Namespace
