Imports VIPCardLibrary

''' <summary>
''' Start of VIPCardForms.exe: the build flags of the released single-client Firebird program,
''' then the login window, which stays the application's form (after logon it only hides, and
''' closing the main window closes it).
''' </summary>
Module mdlStart
    <STAThread()>
    Public Sub Main()
        TVersionInfo.gDatabaseType = lbeDBEngine.Firebird
        TVersionInfo.gRunEnvironment = lbeRunEnvironment.USERProgram
        TVersionInfo.gSupportMode = lbeSupportMode.SingleClient
        TVersionInfo.gSoftwareType = lbeSoftwareType.Server
        TVersionInfo.gTestingVersion = False

        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        If TVersionInfo.gSupportMode = lbeSupportMode.MultiClient Then
            Application.Run(New frmLoginMulti)
        Else
            Application.Run(New frmLoginSingle)
        End If
    End Sub
End Module
