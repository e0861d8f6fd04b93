' Declares the provider-neutral base for the database classes: it holds connection, transaction
' and error state and builds the shared helpers on top of abstract members that each provider
' subclass supplies. Callers set or generate a connection string, call Connect, run queries
' through the data methods, and read failures from Errors instead of catching exceptions. The
' transaction events and LogSQLCmd are raised from derived code through the protected On… methods.
' Errors, ConnectInfo and SQLParser are created lazily on first access.
Namespace lbnDB
Public MustInherit Class lbcDBBase
    Event DBRollBackTransaction()
    Event DBCommitTransaction()

    ''' <summary>
    ''' The timestamp is taken with Now at the moment OnLogSQLCmd runs, so it marks when the command
    ''' was logged, not when it started.
    ''' </summary>
    Public Event LogSQLCmd(sSQLCmd As String, tTime As DateTime)
    Public Sub OnLogSQLCmd(sSQLCmd As String)
        RaiseEvent LogSQLCmd(sSQLCmd, Now)
    End Sub
    Friend Structure lbtExpression                 ''lbuValue [<>=] lbuValue
        Public Text As String
        Public LeftText As String
        Public RightText As String
    End Structure
    Public ReadOnly Property ProviderType As lbeProviderType
        Get
            Return m_ProviderType
        End Get
    End Property
    Public ReadOnly Property Errors As lbcErrors
        Get
            ' Created on first read, so callers never get Nothing and derived classes can call
            ' Errors.Clear or Errors.Add without their own null check.
            If m_Errors Is Nothing Then m_Errors = New lbcErrors
            Return m_Errors
        End Get
    End Property
    ''' <summary>
    ''' Shows only the first collected error, even when several were recorded during a transaction.
    ''' </summary>
    Public Sub DisplayErrorMsgIfExist()
        If Errors.Count > 0 Then
            MsgBox(Errors(0).Message, MsgBoxStyle.Critical, "Error In DB")
        End If
    End Sub
    Protected Sub OnDBCommitTransaction()

        ' Raised by the derived CommitTransaction after either a commit or an error-driven
        ' rollback, so listeners cannot assume the data was saved.
        RaiseEvent DBCommitTransaction()
    End Sub
    Protected Sub OnDBRollBackTransaction()
        RaiseEvent DBRollBackTransaction()
    End Sub
    ''' <summary>
    ''' Each statement head ends with a space so a table or column list can be appended directly.
    ''' </summary>
    Public Overridable Function SelectHead() As String
        Return "select "
    End Function
    Public Overridable Function UpdateHead() As String
        Return "update "
    End Function
    Public MustOverride Function InsertHead() As String
    Public MustOverride Function DeleteHead() As String

    Public MustOverride Function GetProviderText() As String
    Public MustOverride Function CreateUpdatingCmd(sUpdatingSql As String) As lbcCommandBase
    Public MustOverride Function CreateCommand(sql As String) As Object
    Public MustOverride Function CreateProcSQLCommand(sProcName As String) As Object

    Public Sub JoinTransaction(oTransaction As Object)
        ' Goes through the abstract Transaction property. In the SQL Server subclass a non-Nothing
        ' value marks the object as transacting, so later commands enlist in that transaction.
        Transaction = oTransaction
    End Sub
    Public MustOverride Function BeginTransaction() As Object
    Public MustOverride Sub CommitTransaction()
    Public MustOverride Sub RollbackTransaction()

    Public MustOverride Sub GenConnectString(oConnInfo As CConnectInfo)
    Public MustOverride Sub GenConnectString(ServerName As String, UserID As String, Pwd As String, InitDatabase As String)
    Public MustOverride Sub GenConnectString(sAccessDBFileName As String, UserID As String, Pwd As String)
    Public MustOverride Sub GenODBCConnString(ODBCName As String, UserID As String, Pwd As String)

    Public MustOverride Function Connect(ConnectionString As String) As Boolean
    Public MustOverride Sub Clear()
    Public MustOverride Sub Disconnect()

    Public MustOverride Function NonQuery(CommandText As String, CommandType As CommandType, Optional Parameters() As SqlClient.SqlParameter = Nothing) As Integer
    Public MustOverride Function NonQuery(SPName As String, ParamArray ParameterValues() As Object) As Integer

    Public MustOverride Function ExecProc(SPName As String, ParamArray ParameterValues() As Object) As Integer
    Friend MustOverride Function NeedTransaction() As Boolean
    Public MustOverride Function GetDataset(sql As String) As DataSet
    Public MustOverride Function GetRecordSet(sql As String) As CRecordSetBase
    Public MustOverride Function GetRecordSet(oSQLCmds As CSQLCmds) As CRecordSetBase
    Public MustOverride Property ActiveConnection As Object
    Public MustOverride Property Transaction As Object
    Public MustOverride ReadOnly Property IsOpen As Boolean
    Public MustOverride Function ExecProcReturnDataSet(SPName As String, ParamArray ParameterValues() As Object) As DataSet

    ''' <summary>
    ''' Set by BeginTransaction and cleared by commit or rollback. While it is True, the data
    ''' methods keep earlier errors so the commit step can see them.
    ''' </summary>
    Protected m_isTransacting As Boolean = False
    Protected m_ConnectString As String = ""
    Protected m_isOpen As Boolean = False
    Protected m_SQLParser As lbcSQLParser
    Protected m_ConnectInfo As CConnectInfo
    Protected m_Errors As lbcErrors
    Public DisplayErrorMsg As Boolean = False
    Protected m_ProviderType As lbeProviderType = lbeProviderType.PT_MSSQL

    Public Const C_ParamChar As String = "@"                    ''Param of command

    Public Sub New(eProviderType As lbeProviderType)
        m_ProviderType = eProviderType
    End Sub
    Public ReadOnly Property ConnectInfo As CConnectInfo
        Get
            If m_ConnectInfo Is Nothing Then m_ConnectInfo = New CConnectInfo
            Return m_ConnectInfo
        End Get
    End Property
    Public ReadOnly Property SQLParser As lbcSQLParser
        Get
            ' The parser is given this object so it can read ProviderType, for example when
            ' lbcKeyword picks a keyword alias.
            If m_SQLParser Is Nothing Then m_SQLParser = New lbcSQLParser(Me)
            Return m_SQLParser
        End Get
    End Property

    Public Property ConnectString As String
        Get
            Return m_ConnectString
        End Get
        Set(ByVal value As String)
            m_ConnectString = value
        End Set
    End Property
    ''' <summary>
    ''' An empty stored string returns False without trying to open anything. In the SQL Server
    ''' subclass that includes the Access overload of GenConnectString, which blanks the string.
    ''' </summary>
    Public Function Connect() As Boolean
        If Len(m_ConnectString) < 1 Then
            Return False
        Else
            Return Connect(m_ConnectString)
        End If
    End Function
    Public ReadOnly Property IsConnected As Boolean
        Get
            Return IsOpen
        End Get
    End Property
    Public Function ExecProcReturnDT(SPName As String, ParamArray ParameterValues() As Object) As DataTable
        ' Derived code returns Nothing from ExecProcReturnDataSet on failure, and that case comes
        ' back here as Nothing. Otherwise the first result table is returned.
        Dim oDS As DataSet = ExecProcReturnDataSet(SPName, ParameterValues)
        If oDS IsNot Nothing Then
            Return oDS.Tables(0)
        Else
            Return Nothing
        End If
    End Function

    Public Function GetDataTable(sql As String) As DataTable
        Dim oDataSet As DataSet = GetDataset(sql)
        If oDataSet Is Nothing Then
            Return Nothing
        Else
            Return oDataSet.Tables(0)
        End If
    End Function
    ''' <summary>
    ''' False is returned both for zero rows and for a failed query, so a caller must check Errors
    ''' to tell the two apart.
    ''' </summary>
    Public Function CheckExist(sql As String) As Boolean
        Dim oDataTable As DataTable = GetDataTable(sql)
        If oDataTable Is Nothing Then
            Return False
        Else
            Return (oDataTable.Rows.Count > 0)
        End If
    End Function
    ''' <summary>
    ''' Used to format parameter values for the logged text. A string goes through the provider's
    ''' AddNC, so for SQL Server O'Neil becomes N'O''Neil'. A number such as 5 is turned into text
    ''' by CStr.
    ''' </summary>
    Protected Function GetSaveValue(tValue As Object) As String
        If TypeOf (tValue) Is String Then
            Return AddNC(CStr(tValue))
        Else
            Return CStr(tValue)
        End If
    End Function
    Public Function GenParamName(sFieldName As String) As String
        If Mid(sFieldName, 1, 1) = C_ParamChar Then
            Return sFieldName
        Else
            Return (C_ParamChar & sFieldName)
        End If
    End Function

    Private Function GetParamRight(sLeft As String, sRight As String) As String
        If sRight = C_ParamChar Or sRight = "" Then
            Return (C_ParamChar & sLeft)
        Else
            If Left(sRight, 1) = C_ParamChar Then
                Return sRight
            Else
                Return C_ParamChar & sRight
            End If
        End If
    End Function

    Public Function isTransacting() As Boolean
        Return m_isTransacting
    End Function

    Public Sub Close()
        Disconnect()
    End Sub

    Public Overridable Function AddC(sText As String) As String
        ' Each quote is doubled before the text is wrapped in quotes, so it's becomes 'it''s'.
        Return ("'" & Replace(sText, "'", "''") & "'")
    End Function
    Public MustOverride Function AddNC(sText As String) As String ''N'sText'

End Class
End Namespace
