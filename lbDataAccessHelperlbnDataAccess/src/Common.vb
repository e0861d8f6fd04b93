Namespace Global.lbDataAccessHelper.Common
    Public Enum lbeDBEngine
        Firebird = 0
        SqlServer = 1
        Mssql = 1
        ADO = 2
    End Enum
    Public Enum lbeRunEnvironment
        UserClient = 0
        rteRelease = 0
        Agent = 1
        USERProgram = 2
    End Enum
    Public Enum lbeSupportMode
        SingleClient = 0
        smSingle = 0
        SingleUser = 0
        MultiClient = 1
        SQLDMO = 2
        lbSupportBanking = 3
    End Enum
End Namespace

Namespace Global.lbDataAccessHelper
    Public Enum lbeDataBaseType
        dt_Firebird = 0
        dt_MSSql = 1
        dt_Oracle = 2
    End Enum

    ''' <summary>Application object the tables and records work in: it holds the database.</summary>
    Public Class TApplicationBase
        Private m_DB As lbnDB.lbcDBBase
        Public Overridable Property DB() As lbnDB.lbcDBBase
            Get
                Return m_DB
            End Get
            Set(ByVal value As lbnDB.lbcDBBase)
                m_DB = value
            End Set
        End Property
    End Class
End Namespace
