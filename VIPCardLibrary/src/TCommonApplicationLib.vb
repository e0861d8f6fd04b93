Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDB
Imports lbDataAccessHelper.lbnUserRight

''' <summary>IDs of the errors the application object records (g_App.Errors(i).ID).</summary>
Public Enum ClassErrorID
    errNone = 0
    errWrongUserKey = 101
    errWrongPassword = 102
    errUserDisabled = 103
    errNoRegistry = 110
    errRegistryExpired = 111
    errRegistryStopped = 112
    errConnectFailed = 120
    errNoDBProvider = 121
End Enum

''' <summary>The errors of the application object: collected, shown on demand.</summary>
Public Class CAppErrors
    Inherits lbcErrors

    Public Function Add(ByVal eID As ClassErrorID, ByVal sSource As String, ByVal sMessage As String) As lbcError
        Return MyBase.Add(CInt(eID), sSource, sMessage)
    End Function

    Public Sub DisplayErrorMsgIfExist()
        If Count() = 0 Then Return
        Dim s As New Text.StringBuilder
        For i As Integer = 0 To Count() - 1
            s.AppendLine(Item(i).Message)
        Next
        MsgBox(s.ToString().TrimEnd(), MsgBoxStyle.Critical)
    End Sub
End Class

''' <summary>
''' The application object shared by the programs: database (DB), errors, the function list and
''' rights (UR), the user who logged on, build flags and files.
''' </summary>
Public Class TCommonApplicationLib
    Inherits TApplicationBase

    Public MsgBoxTitle As String = ""
    ''' <summary>The main window (frmMainExtend); its members are reached late-bound.</summary>
    Public MainForm As Object
    Protected m_Errors As New CAppErrors
    Protected m_UR As New CRightManager
    Protected m_VersionInfo As New TVersionInfo
    Protected m_FileManager As New CFileManager(Application.StartupPath)
    Protected m_CurrentUser As HumanResources.CUserTbl.CUserRecord
    Protected m_RegisterID As Integer = -1

    Public ReadOnly Property Errors() As CAppErrors
        Get
            Return m_Errors
        End Get
    End Property

    Public ReadOnly Property UR() As CRightManager
        Get
            Return m_UR
        End Get
    End Property

    Public ReadOnly Property VersionInfo() As TVersionInfo
        Get
            Return m_VersionInfo
        End Get
    End Property

    Public ReadOnly Property FileManager() As CFileManager
        Get
            Return m_FileManager
        End Get
    End Property

    ''' <summary>The user who logged on; Nothing before logon.</summary>
    Public ReadOnly Property CurrentUser() As HumanResources.CUserTbl.CUserRecord
        Get
            Return m_CurrentUser
        End Get
    End Property

    ''' <summary>The tenant (registration) of the session; -1 before logon.</summary>
    Public ReadOnly Property RegisterID() As Integer
        Get
            Return m_RegisterID
        End Get
    End Property

    Public ReadOnly Property AppPath() As String
        Get
            Return m_FileManager.AppPath
        End Get
    End Property

    ''' <summary>
    ''' Creates an object of a class the program holds (e.g. 013's lbcDB_Firebird or TAppService),
    ''' found by its name among the loaded assemblies; Nothing when no such class is loaded.
    ''' </summary>
    Public Shared Function CreateProgramObject(ByVal sClassName As String, ByVal ParamArray aArgs() As Object) As Object
        For Each oAsm As Reflection.Assembly In AppDomain.CurrentDomain.GetAssemblies()
            If oAsm.IsDynamic Then Continue For
            Dim aTypes() As Type
            Try
                aTypes = oAsm.GetTypes()
            Catch ex As Reflection.ReflectionTypeLoadException
                aTypes = ex.Types
            End Try
            For Each t As Type In aTypes
                If t IsNot Nothing AndAlso t.Name = sClassName AndAlso Not t.IsAbstract Then
                    Return Activator.CreateInstance(t, aArgs)
                End If
            Next
        Next
        Return Nothing
    End Function

    Protected m_ObjectManager As TObjectManager
    ''' <summary>The tenant's settings objects, one for the session (the forms' change flags live on it).</summary>
    Public ReadOnly Property ObjectManager() As TObjectManager
        Get
            If m_ObjectManager Is Nothing Then m_ObjectManager = New TObjectManager(CType(Me, TVIPCardApplicationLib))
            Return m_ObjectManager
        End Get
    End Property
    ''' <summary>The accounting period of today for the tenant.</summary>
    Public ReadOnly Property CurPerio() As Sys.CPerioTbl.CPerioRecord
        Get
            Return New Sys.CPerioTbl(Me).GetPeriodOf(RegisterID, Today)
        End Get
    End Property
End Class
