Imports System.Data.OleDb

Namespace lbnDB
    ''' <summary>
    ''' lbcDBBase over OLE DB (Access files, ODBC): the OLE DB twin of lbcDB_Sql.
    ''' </summary>
    Public Class lbcDB_OleDB
        Inherits lbcDBBase
        ''' <summary>
        ''' Returned by GetProviderText and used as the Provider part of the file-based connection
        ''' string; the server and ODBC overloads of GenConnectString name their own providers
        ''' instead.
        ''' </summary>
        Private Const C_OleDbProvider As String = "Microsoft.Jet.OLEDB.4.0"
        ''' <summary>
        ''' Shared by every command built through NewCmd; it is set by Connect or the
        ''' ActiveConnection setter, and Disconnect closes it but keeps the reference.
        ''' </summary>
        Private m_Conn As OleDbConnection = Nothing
        Private m_Trans As OleDbTransaction = Nothing

        Public Sub New()
            MyBase.New(lbeProviderType.PT_AccessDB)
        End Sub

        ''' <summary>
        ''' Every command made here is bound to m_Conn and, while a transaction is active, enlisted
        ''' in m_Trans, because ADO.NET refuses to run a command on a connection with a pending
        ''' local transaction unless the command carries that transaction.
        ''' </summary>
        Private Function NewCmd(ByVal sText As String, ByVal eType As CommandType) As OleDbCommand
            Dim oCmd As New OleDbCommand(sText, m_Conn)
            If NeedTransaction() Then oCmd.Transaction = m_Trans
            oCmd.CommandType = eType
            Return oCmd
        End Function

        ''' <summary>
        ''' Runs f and records any exception in Errors under nErrID (1 for datasets, 2 for text
        ''' non-queries, 3 for procedures) instead of rethrowing it. On failure the default of T
        ''' comes back, so callers get 0 for a row count or Nothing for a DataSet. The SQL is logged
        ''' whether f succeeded or not.
        ''' </summary>
        Private Function Run(Of T)(ByVal sLog As String, ByVal nErrID As Integer, ByVal f As Func(Of T)) As T
            ' Inside a transaction, errors accumulate across calls so that CommitTransaction can
            ' see any earlier failure.
            If isTransacting() = False Then Errors.Clear()
            Dim oResult As T = Nothing
            Try
                oResult = f()
            Catch ex As Exception
                Errors.Add(nErrID, "lbcDB_OleDB", ex.Message)
                If DisplayErrorMsg Then MsgBox(Errors.LastError.Message, MsgBoxStyle.Critical)
            End Try
            OnLogSQLCmd(sLog)
            Return oResult
        End Function

        ''' <summary>
        ''' Parameters are named p0, p1, … in array order, and OLE DB binds procedure parameters by
        ''' position, so only the order matters; for example, values (5, "a") become p0=5 and
        ''' p1="a". An empty array has an upper bound of -1, so no parameter is added.
        ''' </summary>
        Private Function ProcCmd(ByVal SPName As String, ByVal ParameterValues() As Object) As OleDbCommand
            Dim oCmd As OleDbCommand = NewCmd(SPName, CommandType.StoredProcedure)
            For i As Integer = 0 To ParameterValues.GetUpperBound(0)
                oCmd.Parameters.AddWithValue("p" & i, ParameterValues(i))
            Next
            Return oCmd
        End Function

        ''' <summary>
        ''' The state is reset first, so on a closed connection this returns Nothing with
        ''' m_isTransacting False, and later commands run outside any transaction.
        ''' </summary>
        Public Overrides Function BeginTransaction() As Object
            Errors.Clear()
            m_Trans = Nothing
            m_isTransacting = False
            If IsOpen Then
                m_Trans = m_Conn.BeginTransaction()
                m_isTransacting = True
            End If
            Return m_Trans
        End Function

        Public Overrides Sub CommitTransaction()
            If m_isTransacting AndAlso m_Trans IsNot Nothing Then
                ' Commits only if no error was recorded since BeginTransaction; otherwise it rolls
                ' back, so one failed command undoes the whole batch.
                If Errors.Count() < 1 Then m_Trans.Commit() Else m_Trans.Rollback()
            End If
            ' The state is reset and the hook is raised even when no transaction was open.
            m_isTransacting = False
            m_Trans = Nothing
            OnDBCommitTransaction()
        End Sub

        Public Overrides Sub RollbackTransaction()
            If m_isTransacting AndAlso m_Trans IsNot Nothing Then m_Trans.Rollback()
            m_isTransacting = False
            m_Trans = Nothing
            OnDBRollBackTransaction()
        End Sub

        Public Overrides Sub Clear()
        End Sub

        ''' <summary>
        ''' Any current connection is closed first. On failure the message is shown, False is
        ''' returned and m_ConnectString keeps its previous value.
        ''' </summary>
        Public Overrides Function Connect(ByVal ConnectionString As String) As Boolean
            Disconnect()
            Try
                m_Conn = New OleDbConnection(ConnectionString)
                m_Conn.Open()
                m_isOpen = True
                m_ConnectString = ConnectionString
                Return True
            Catch ex As Exception
                m_isOpen = False
                MsgBox(ex.Message)
                Return False
            End Try
        End Function

        Public Overrides Sub Disconnect()
            If m_Conn IsNot Nothing Then m_Conn.Close()
            m_isOpen = False
        End Sub

        ''' <summary>
        ''' The command is built through CreateCommand, so it picks up the transaction that is
        ''' active when it is constructed; a command created before BeginTransaction is not enlisted
        ''' later.
        ''' </summary>
        Public Overrides Function CreateUpdatingCmd(ByVal sUpdatingSql As String) As lbcCommandBase
            Return New lbcCommand_OleDB(Me, sUpdatingSql)
        End Function

        Public Overrides Function CreateCommand(ByVal sql As String) As Object
            Return NewCmd(sql, CommandType.Text)
        End Function

        Public Overrides Function CreateProcSQLCommand(ByVal sProcName As String) As Object
            Return NewCmd(sProcName, CommandType.StoredProcedure)
        End Function

        Public Overrides Function ExecProc(ByVal SPName As String, ByVal ParamArray ParameterValues() As Object) As Integer
            ' Only "exec " and the procedure name are logged, not the parameter values.
            Return Run("exec " & SPName, 3, Function() ProcCmd(SPName, ParameterValues).ExecuteNonQuery())
        End Function

        Public Overrides Function ExecProcReturnDataSet(ByVal SPName As String, ByVal ParamArray ParameterValues() As Object) As DataSet
            Return Run("exec " & SPName, 3, Function()
                                                 Dim oDS As New DataSet
                                                 Dim oAdapter As New OleDbDataAdapter(ProcCmd(SPName, ParameterValues))
                                                 oAdapter.Fill(oDS)
                                                 Return oDS
                                             End Function)
        End Function

        Public Overrides Function GetDataset(ByVal sql As String) As DataSet
            Return Run(sql, 1, Function()
                                   Dim oDS As New DataSet
                                   Dim oAdapter As New OleDbDataAdapter(NewCmd(sql, CommandType.Text))
                                   oAdapter.Fill(oDS)
                                   Return oDS
                               End Function)
        End Function

        Public Overrides Function NonQuery(ByVal SPName As String, ByVal ParamArray ParameterValues() As Object) As Integer
            Return ExecProc(SPName, ParameterValues)
        End Function

        ''' <summary>
        ''' Only the name and value of each SqlParameter are copied; type, size and direction are
        ''' dropped, and AddWithValue infers the OLE DB type. OLE DB binds these by position, so the
        ''' array order must match the placeholders.
        ''' </summary>
        Public Overrides Function NonQuery(ByVal CommandText As String, ByVal CommandType As CommandType, Optional ByVal Parameters() As SqlClient.SqlParameter = Nothing) As Integer
            Return Run(CommandText, 2, Function()
                                           Dim oCmd As OleDbCommand = NewCmd(CommandText, CommandType)
                                           If Parameters IsNot Nothing Then
                                               For Each p As SqlClient.SqlParameter In Parameters
                                                   oCmd.Parameters.AddWithValue(p.ParameterName, p.Value)
                                               Next
                                           End If
                                           Return oCmd.ExecuteNonQuery()
                                       End Function)
        End Function

        Public Overrides Function GetProviderText() As String
            Return C_OleDbProvider
        End Function

        Public Overrides Function GetRecordSet(ByVal oSQLCmds As CSQLCmds) As CRecordSetBase
            Return New CRecordSet_OleDB(Me, oSQLCmds)
        End Function

        Public Overrides Function GetRecordSet(ByVal sql As String) As CRecordSetBase
            Return New CRecordSet_OleDB(Me, New CSQLCmds(sql))
        End Function

        ''' <summary>
        ''' Reads the live connection state rather than m_isOpen, so it also notices a connection
        ''' that was closed elsewhere.
        ''' </summary>
        Public Overrides ReadOnly Property IsOpen() As Boolean
            Get
                Return m_Conn IsNot Nothing AndAlso m_Conn.State = ConnectionState.Open
            End Get
        End Property

        ''' <summary>
        ''' True only between a successful BeginTransaction, or a non-Nothing Transaction
        ''' assignment, and the next commit or rollback.
        ''' </summary>
        Friend Overrides Function NeedTransaction() As Boolean
            Return m_isTransacting AndAlso m_Trans IsNot Nothing
        End Function

        Public Overrides Property Transaction() As Object
            Get
                Return m_Trans
            End Get
            Set(ByVal value As Object)
                ' DirectCast throws InvalidCastException for anything other than an
                ' OleDbTransaction or Nothing. Assigning Nothing leaves m_isTransacting unchanged,
                ' but NeedTransaction still returns False through its null check.
                m_Trans = DirectCast(value, OleDbTransaction)
                If m_Trans IsNot Nothing Then m_isTransacting = True
            End Set
        End Property

        Public Overrides Property ActiveConnection() As Object
            Get
                Return m_Conn
            End Get
            Set(ByVal value As Object)
                m_Conn = DirectCast(value, OleDbConnection)
                ' m_isOpen is synchronized with the state of the connection just assigned.
                m_isOpen = IsOpen
            End Set
        End Property

        ''' <summary>
        ''' A Nothing argument leaves m_ConnectString unchanged; of the CConnectInfo fields, only
        ''' the file name, user and password are used.
        ''' </summary>
        Public Overrides Sub GenConnectString(ByVal oConnInfo As CConnectInfo)
            If oConnInfo Is Nothing Then Exit Sub
            GenConnectString(oConnInfo.AccessDBFileName, oConnInfo.UserID, oConnInfo.Pwd)
        End Sub

        ''' <summary>
        ''' Only stores the text in m_ConnectString; nothing is opened until Connect is called with
        ''' it.
        ''' </summary>
        Public Overrides Sub GenConnectString(ByVal sAccessDBFileName As String, ByVal UserID As String, ByVal Pwd As String)
            m_ConnectString = "Provider=" & C_OleDbProvider & ";Data Source=" & sAccessDBFileName & ";User ID=" & UserID & ";Jet OLEDB:Database Password=" & Pwd
        End Sub

        ''' <summary>
        ''' This overload addresses a database server and catalog rather than a file.
        ''' </summary>
        Public Overrides Sub GenConnectString(ByVal ServerName As String, ByVal UserID As String, ByVal Pwd As String, ByVal InitDatabase As String)
            m_ConnectString = "Provider=SQLOLEDB;Data Source=" & ServerName & ";Initial Catalog=" & InitDatabase & ";User ID=" & UserID & ";Password=" & Pwd
        End Sub

        ''' <summary>
        ''' This overload reaches the database through a named ODBC data source.
        ''' </summary>
        Public Overrides Sub GenODBCConnString(ByVal ODBCName As String, ByVal UserID As String, ByVal Pwd As String)
            m_ConnectString = "Provider=MSDASQL;DSN=" & ODBCName & ";UID=" & UserID & ";PWD=" & Pwd
        End Sub

        ''' <summary>
        ''' For this provider AddNC gives exactly what AddC gives.
        ''' </summary>
        Public Overrides Function AddNC(ByVal sText As String) As String
            Return AddC(sText)
        End Function

        ''' <summary>
        ''' Both heads end with a space so that a table name can be appended directly.
        ''' </summary>
        Public Overrides Function DeleteHead() As String
            Return "delete "
        End Function

        Public Overrides Function InsertHead() As String
            Return "insert into "
        End Function
    End Class

    Public Class CRecordSet_OleDB
        Inherits CRecordSetBase

        Public Sub New(ByVal oDB As lbcDBBase, ByVal oSQLCmds As CSQLCmds)
            MyBase.New(oDB, oSQLCmds)
        End Sub

        ''' <summary>
        ''' The select command comes from m_DB.CreateCommand, so it shares the connection and any
        ''' active transaction; the CType throws if m_DB is not an lbcDB_OleDB.
        ''' </summary>
        Protected Overrides Function CreateDataAdapter(ByVal sSelect As String) As Common.DbDataAdapter
            Return New OleDbDataAdapter(CType(m_DB.CreateCommand(sSelect), OleDbCommand))
        End Function

        ''' <summary>
        ''' OleDbCommandBuilder derives insert, update and delete commands from the adapter's
        ''' select, which requires that select to return a key or unique column.
        ''' </summary>
        Protected Overrides Function CreateCommandBuilder(ByVal oAdapter As Common.DbDataAdapter) As Common.DbCommandBuilder
            Return New OleDbCommandBuilder(CType(oAdapter, OleDbDataAdapter))
        End Function
    End Class
End Namespace
