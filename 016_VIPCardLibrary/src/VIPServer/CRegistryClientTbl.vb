Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace VIPServer.Registry
    ''' <summary>The registrations as the main program lists them (frmUserRegisterList): without the password and database columns.</summary>
    Public Class CRegistryClientTbl
        Inherits CRegistryTbl

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp)
            For Each s As String In New String() {"RegPassword", "RegDatabase", "PasswordConfirm"}
                Fields(s).ShowInGrid = False
                Fields(s).Hidden = True
            Next
        End Sub
    End Class
End Namespace
