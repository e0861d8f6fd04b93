Module Module1

    Sub Main()
        Dim p, s, str As String
        p = "YOUR_DB_PASSWORD"
        ' gsec takes the logon from ISC_USER/ISC_PASSWORD and the command from its input, so no
        ' password stands on its command line.
        s = "C:\Program Files\Firebird\Firebird_2_5\bin\gsec.exe"
        str = "mo sysdba -pw " & p
        Dim psi As New ProcessStartInfo(s)
        psi.UseShellExecute = False
        psi.RedirectStandardInput = True
        psi.WindowStyle = ProcessWindowStyle.Minimized
        psi.EnvironmentVariables("ISC_USER") = "sysdba"
        psi.EnvironmentVariables("ISC_PASSWORD") = "masterkey"
        ' Does not wait for completion.
        Using oGsec As Process = Process.Start(psi)
            oGsec.StandardInput.WriteLine(str)
            oGsec.StandardInput.WriteLine("quit")
            oGsec.StandardInput.Close()
        End Using
    End Sub

End Module
