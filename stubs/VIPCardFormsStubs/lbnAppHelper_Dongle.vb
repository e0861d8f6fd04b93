' Stand-in for the USB dongle API that 013's login windows call (CUDiskAccess, lbnAppHelper).
' The dongle and its licence file cannot be had here: CheckRight always answers "no dongle", so
' the licence check of the login windows stays in force and refuses.

Namespace lbnAppHelper
    ''' <summary>Answers of CUDiskAccess.CheckRight (frmLoginMulti tests the same numbers 1 to 3).</summary>
    Public Enum FileAuthoriseRes
        eOK = 0
        eNoUDisk = 1
        eNoAuthoriseFile = 2
        eInvaliandate = 3
    End Enum
End Namespace

''' <summary>The USB dongle holding the licence.</summary>
Public Class CUDiskAccess
    ''' <summary>Looks for the dongle: there is none.</summary>
    Public Function CheckRight() As Integer
        Return lbnAppHelper.FileAuthoriseRes.eNoUDisk
    End Function

    ''' <summary>The user type the dongle's licence grants; without a dongle there is none to read.</summary>
    Public Function GetUserType(ByVal sUserKey As String, ByVal sPassword As String) As Integer
        Throw New InvalidOperationException("加密狗不存在！")
    End Function
End Class
