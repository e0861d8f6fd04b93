''' <summary>
''' Build flags of the program. The shared g* fields are set once at start (Sub Main, or a
''' subclass constructor as in the upgrade tool); the instance members read them for g_App.VersionInfo.
''' </summary>
Public Class TVersionInfo
    Public Shared gDatabaseType As lbeDBEngine = lbeDBEngine.Firebird
    Public Shared gRunEnvironment As lbeRunEnvironment = lbeRunEnvironment.USERProgram
    Public Shared gSupportMode As lbeSupportMode = lbeSupportMode.SingleClient
    Public Shared gSoftwareType As lbeSoftwareType = lbeSoftwareType.Server
    Public Shared gVersionStartDate As String = ""
    Public Shared gVersionNumber As Integer = 5
    Public Shared gTestingVersion As Boolean = False
    Public Shared gShowAllFuncsForTest As Boolean = False
    Public Shared gAllowFirstNavNotice As Boolean = True
    ''' <summary>Firebird account the program connects with (the same as 008's restore tool).</summary>
    Public Shared gFirebirdUser As String = "sysdba"
    Public Shared gFirebirdPwd As String = "masterkey"
    ''' <summary>Row limits of a testing version.</summary>
    Public Shared gTestVerMemberLtd As Integer = 50
    Public Shared gTestVerProductLtd As Integer = 20
    Public Shared gTestVerShopLtd As Integer = 2

    ''' <summary>A single-PC build: Firebird on this machine, no other clients.</summary>
    Public Function IsSinglePCVersion() As Boolean
        Return gSupportMode = lbeSupportMode.SingleClient
    End Function

    Public ReadOnly Property TestingVersion() As Boolean
        Get
            Return gTestingVersion
        End Get
    End Property

    Public Property ShowAllFuncsForTest() As Boolean
        Get
            Return gShowAllFuncsForTest
        End Get
        Set(ByVal value As Boolean)
            gShowAllFuncsForTest = value
        End Set
    End Property

    Public ReadOnly Property VersionNumber() As Integer
        Get
            Return gVersionNumber
        End Get
    End Property

    Public ReadOnly Property DatabaseType() As lbeDBEngine
        Get
            Return gDatabaseType
        End Get
    End Property

    Public ReadOnly Property SoftwareType() As lbeSoftwareType
        Get
            Return gSoftwareType
        End Get
    End Property
End Class
