' Implements the database base class for SQL Server through SqlClient on one SqlConnection and at
' most one SqlTransaction. Every command-building and data method attaches the current transaction
' when NeedTransaction says one is active, records failures in Errors instead of throwing, and
' logs the command text through OnLogSQLCmd even after a failure. Outside a transaction each data
' method clears Errors first. Inside one, errors build up until CommitTransaction reads them to
' choose between commit and rollback, so BeginTransaction must come before the data calls and
' commit or rollback after them.
Option Strict On
Imports System.Data.SqlClient
Namespace lbnDB
Public Class lbcDB_Sql
    ''Note:C_SqlProvider="MSDASQL.1"  ''use OLEDB。
    Inherits lbcDBBase
    Private Const C_SqlProvider As String = "MSDASQL.1"
    ''' <summary>
    ''' Declared WithEvents so that m_SqlConn_StateChange follows whichever connection is assigned
    ''' here, including one set through ActiveConnection.
    ''' </summary>
    Private WithEvents m_SqlConn As System.Data.SqlClient.SqlConnection = Nothing
    Dim m_SqlTransaction As SqlTransaction = Nothing

    Public Sub New()
        MyBase.New(lbeProviderType.PT_MSSQL)
    End Sub

    Public Overrides Function BeginTransaction() As Object
        ' Errors collected before the transaction are cleared here so they cannot force a rollback
        ' at commit time.
        Errors.Clear()
        m_SqlTransaction = Nothing
        m_isTransacting = False
        ' If the connection is not open, no transaction is started, Nothing is returned and
        ' m_isTransacting stays False, so later commands run without a transaction.
        If (m_SqlConn IsNot Nothing) AndAlso (m_SqlConn.State = ConnectionState.Open) Then
            m_SqlTransaction = m_SqlConn.BeginTransaction()
            m_isTransacting = True
        End If
        Return m_SqlTransaction
    End Function

    Public Overrides Sub Clear()
    End Sub

    ''' <summary>
    ''' Commits only if no error was collected since BeginTransaction, otherwise rolls back. The
    ''' data methods skip Errors.Clear while transacting, so an earlier failure still counts here.
    ''' If Commit or Rollback throws, the exception goes on to the caller, the event is not raised, and the
    ''' state is still reset in Finally.
    ''' </summary>
    Public Overrides Sub CommitTransaction()
        Try
            If (m_isTransacting) AndAlso (m_SqlTransaction IsNot Nothing) Then
                If Errors.Count() < 1 Then
                    m_SqlTransaction.Commit()
                Else
                    m_SqlTransaction.Rollback()
                End If
                m_isTransacting = False
                m_SqlTransaction.Dispose()
            End If
            ' Also reached when no transaction was active, so the event can fire without any
            ' commit taking place.
            OnDBCommitTransaction()
        Catch ex As Exception
            Throw
        Finally
            m_isTransacting = False
            m_SqlTransaction = Nothing
        End Try
    End Sub

    Public Overrides Function Connect(ConnectionString As String) As Boolean
        ' An already open connection is closed before the new one replaces it.
        If m_isOpen Then
            If m_SqlConn IsNot Nothing Then Disconnect()
        End If
        m_SqlConn = Nothing
        m_isOpen = False
        Try
            m_SqlConn = New System.Data.SqlClient.SqlConnection(ConnectionString)
            ' If Open throws, the user sees a message box, False is returned and m_ConnectString
            ' keeps its previous value. m_SqlConn then holds the unopened connection object.
            m_SqlConn.Open()
            m_isOpen = True
            m_ConnectString = ConnectionString
            Return True
        Catch ex As Exception
            m_isOpen = False
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Overrides Function CreateUpdatingCmd(sUpdatingSql As String) As lbcCommandBase
        Return New lbcCommand_Sql(Me, sUpdatingSql)
    End Function

    Public Overloads Overrides Function CreateCommand(sql As String) As Object
        Dim oCmd As SqlCommand = Nothing
        Try
            ' The transaction is attached only when both the flag and the transaction object are
            ' set, as decided by NeedTransaction.
            If NeedTransaction() Then
                oCmd = New SqlCommand(sql, Me.m_SqlConn, m_SqlTransaction)
            Else
                oCmd = New SqlCommand(sql, Me.m_SqlConn)
            End If
            oCmd.CommandType = CommandType.Text
        Catch ex As Exception
            ' On failure the error is recorded with ID 11 and Nothing is returned. Errors is not
            ' cleared here, so earlier entries remain.
            Errors.Add(11, "lbcDB.CreateSQLCommand()", ex.Message)
        End Try
        Return oCmd
    End Function

    Public Overloads Overrides Function CreateProcSQLCommand(sProcName As String) As Object
        Dim oCmd As SqlCommand = Nothing
        Try
            If NeedTransaction() Then
                oCmd = New SqlCommand(sProcName, Me.m_SqlConn, m_SqlTransaction)
            Else
                oCmd = New SqlCommand(sProcName, Me.m_SqlConn)
            End If
            oCmd.CommandType = CommandType.StoredProcedure
        Catch ex As Exception
            Errors.Add(11, "lbcDB.CreateProcSQLCommand()", ex.Message)
        End Try
        Return oCmd
    End Function

    Public Overrides Sub Disconnect()
        Try
            ' Close is called whether or not the connection is open. Any exception is swallowed,
            ' and m_isOpen ends up False in both paths.
            If m_SqlConn IsNot Nothing Then
                If m_SqlConn.State = ConnectionState.Open Then
                    m_SqlConn.Close()
                Else
                    m_SqlConn.Close()
                End If
            End If
            m_isOpen = False
        Catch ex As Exception
            m_isOpen = False
        End Try
    End Sub

    Public Overloads Overrides Function ExecProc(SPName As String, ParamArray ParameterValues() As Object) As Integer
        ' Inside a transaction, earlier errors are kept so CommitTransaction can turn any failure
        ' into a rollback.
        If isTransacting() = False Then Errors.Clear()
        Dim sParams As String
        Dim oCmd As SqlCommand
        Dim lResult As Integer = 0

        Try
            If NeedTransaction() Then
                oCmd = New SqlCommand(SPName, Me.m_SqlConn, m_SqlTransaction)
            Else
                oCmd = New SqlCommand(SPName, Me.m_SqlConn)
            End If

            oCmd.CommandType = CommandType.StoredProcedure
            ' DeriveParameters asks the server for the procedure's parameter list. The first entry
            ' is the return value, which is why values are written from index 1. For a procedure
            ' with @a and @b, ExecProc("p", 5, "x") sets @a to 5 and @b to "x".
            SqlCommandBuilder.DeriveParameters(oCmd)
            For i = 0 To ParameterValues.GetUpperBound(0)
                oCmd.Parameters(i + 1).Value = ParameterValues(i)
            Next
            ' Returns the affected row count reported by ExecuteNonQuery. After a failure it
            ' returns 0, the initial value of lResult.
            lResult = oCmd.ExecuteNonQuery()
        Catch ex As Exception
            Errors.Add(3, "lbcDB.ExecProc()", ex.Message)
            If DisplayErrorMsg Then MsgBox(Errors.LastError.Message, MsgBoxStyle.Critical)
        End Try

        ' Logging runs after both success and failure. For the example above it raises "exec p
        ' (5,N'x')".
        sParams = ""
        If ParameterValues IsNot Nothing Then
            For i = 0 To ParameterValues.GetUpperBound(0)
                If i = 0 Then
                    sParams = GetSaveValue(ParameterValues(i))
                Else
                    sParams = sParams & "," & GetSaveValue(ParameterValues(i))
                End If
            Next
        End If
        OnLogSQLCmd("exec " & SPName & " (" & sParams & ")")
        Return lResult
    End Function

    Public Overloads Overrides Function ExecProcReturnDataSet(SPName As String, ParamArray ParameterValues() As Object) As DataSet
        If isTransacting() = False Then Errors.Clear()
        Dim sParams As String
        Dim oCmd As SqlCommand
        Dim oDataSet As DataSet = Nothing

        Try
            ' The DataSet is created before the command, so a failure anywhere in the Try sets it
            ' back to Nothing and Nothing is returned.
            oDataSet = New DataSet
            If NeedTransaction() Then
                oCmd = New SqlCommand(SPName, Me.m_SqlConn, m_SqlTransaction)
            Else
                oCmd = New SqlCommand(SPName, Me.m_SqlConn)
            End If
            oCmd.CommandType = CommandType.StoredProcedure
            SqlCommandBuilder.DeriveParameters(oCmd)
            For i = 0 To ParameterValues.GetUpperBound(0)
                oCmd.Parameters(i + 1).Value = ParameterValues(i)
            Next
            Dim oDataAdapter As New SqlDataAdapter(oCmd)
            ' Fill adds one table for each result set the procedure returns, and ExecProcReturnDT
            ' reads the first of them.
            oDataAdapter.Fill(oDataSet)
        Catch ex As Exception
            Errors.Add(3, "lbcDB.ExecProcReturnDataSet()", ex.Message)
            If DisplayErrorMsg Then MsgBox(Errors.LastError.Message, MsgBoxStyle.Critical)
            oDataSet = Nothing
        End Try

        sParams = ""
        If ParameterValues IsNot Nothing Then
            For i = 0 To ParameterValues.GetUpperBound(0)
                If i = 0 Then
                    sParams = GetSaveValue(ParameterValues(i))
                Else
                    sParams = sParams & "," & GetSaveValue(ParameterValues(i))
                End If
            Next
        End If
        OnLogSQLCmd("exec " & SPName & " (" & sParams & ")")
        Return oDataSet
    End Function

    Public Overloads Overrides Function GetDataset(sql As String) As DataSet
        If isTransacting() = False Then Errors.Clear()
        Dim oDataSet As DataSet = New DataSet
        Dim oCmd As SqlCommand

        Try
            If NeedTransaction() Then
                oCmd = New SqlCommand(sql, Me.m_SqlConn, m_SqlTransaction)
            Else
                oCmd = New SqlCommand(sql, Me.m_SqlConn)
            End If
            oCmd.CommandType = CommandType.Text

            Dim oDataAdapter As New SqlDataAdapter(oCmd)
            ' Fill opens and closes the connection itself only if it was closed, so an open
            ' connection is left open.
            oDataAdapter.Fill(oDataSet)
        Catch ex As Exception
            ' A failed query returns Nothing and records error ID 1. GetDataTable and CheckExist
            ' in the base class rely on that Nothing.
            oDataSet = Nothing
            Errors.Add(1, "lbcDB.GetDataset()", ex.Message)
            If DisplayErrorMsg Then MsgBox(Errors.LastError.Message, MsgBoxStyle.Critical)
        End Try

        OnLogSQLCmd(sql)
        Return oDataSet
    End Function

    Public Overrides Function GetProviderText() As String
        Return C_SqlProvider
    End Function

    Public Overloads Overrides Function GetRecordSet(oSQLCmds As CSQLCmds) As CRecordSetBase
        Return New CRecordSet_Sql(Me, oSQLCmds)
    End Function
    Public Overloads Overrides Function GetRecordSet(sql As String) As CRecordSetBase
        Return New CRecordSet_Sql(Me, sql)
    End Function

    Public Overrides ReadOnly Property IsOpen As Boolean
        Get
            ' Reads the live connection state, unlike m_isOpen, which is only updated by Connect,
            ' Disconnect, ActiveConnection and the StateChange handler.
            If m_SqlConn IsNot Nothing Then
                If m_SqlConn.State = ConnectionState.Open Then Return True
            End If
            Return False
        End Get
    End Property

    Friend Overrides Function NeedTransaction() As Boolean
        ' Both conditions are required. A transaction assigned through the Transaction property
        ' sets the flag, while BeginTransaction sets the flag only when it actually obtained a
        ' transaction.
        If (m_isTransacting) AndAlso (m_SqlTransaction IsNot Nothing) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Follows the same derive-and-assign flow as ExecProc, from index 1, but records failures
    ''' under the NonQuery source name.
    ''' </summary>
    Public Overloads Overrides Function NonQuery(SPName As String, ParamArray ParameterValues() As Object) As Integer
        If isTransacting() = False Then Errors.Clear()
        Dim sParams As String
        Dim oCmd As SqlCommand
        Dim lResult As Integer = 0

        Try
            If NeedTransaction() Then
                oCmd = New SqlCommand(SPName, Me.m_SqlConn, m_SqlTransaction)
            Else
                oCmd = New SqlCommand(SPName, Me.m_SqlConn)
            End If

            oCmd.CommandType = CommandType.StoredProcedure
            SqlCommandBuilder.DeriveParameters(oCmd)
            For i = 0 To ParameterValues.GetUpperBound(0)
                oCmd.Parameters(i + 1).Value = ParameterValues(i)
            Next
            lResult = oCmd.ExecuteNonQuery()
        Catch ex As Exception
            Errors.Add(3, "lbcDB.NonQuery()", ex.Message)
            If DisplayErrorMsg Then MsgBox(Errors.LastError.Message, MsgBoxStyle.Critical)
        End Try

        sParams = ""
        If ParameterValues IsNot Nothing Then
            For i = 0 To ParameterValues.GetUpperBound(0)
                If i = 0 Then
                    sParams = GetSaveValue(ParameterValues(i))
                Else
                    sParams = sParams & "," & GetSaveValue(ParameterValues(i))
                End If
            Next
        End If
        OnLogSQLCmd("exec " & SPName & " (" & sParams & ")")
        Return lResult
    End Function
    Public Overloads Overrides Function NonQuery(CommandText As String, CommandType As CommandType, Optional Parameters() As SqlClient.SqlParameter = Nothing) As Integer
        If isTransacting() = False Then Errors.Clear()
        Dim oCmd As SqlCommand
        Dim lResult As Integer = 0
        Try
            If NeedTransaction() Then
                oCmd = New SqlCommand(CommandText, Me.m_SqlConn, m_SqlTransaction)
            Else
                oCmd = New SqlCommand(CommandText, Me.m_SqlConn)
            End If

            ' The parameter name shadows the CommandType enum, so the caller's value is what gets
            ' assigned here.
            oCmd.CommandType = CommandType

            ' The caller's SqlParameter objects are added as given, in order. Their names must
            ' match the placeholders in CommandText.
            If Parameters IsNot Nothing Then
                For i = 0 To Parameters.Length - 1
                    oCmd.Parameters.Add(Parameters(i))
                Next
            End If

            lResult = oCmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Failures record error ID 2 and return 0. Only CommandText is logged, without
            ' parameter values.
            Errors.Add(2, "lbcDB.NonQuery()", ex.Message)
            If DisplayErrorMsg Then MsgBox(Errors.LastError.Message, MsgBoxStyle.Critical)
        End Try
        OnLogSQLCmd(CommandText)
        Return lResult
    End Function

    Public Overrides Sub RollbackTransaction()
        If (m_isTransacting) AndAlso (m_SqlTransaction IsNot Nothing) Then
            m_SqlTransaction.Rollback()
            m_isTransacting = False
            m_SqlTransaction.Dispose()
        End If

        ' The state is reset and the event raised even when no transaction was active.
        m_isTransacting = False
        m_SqlTransaction = Nothing

        OnDBRollBackTransaction()
    End Sub

    Public Overrides Property Transaction As Object
        Get
            Return m_SqlTransaction
        End Get
        Set(value As Object)
            ' DirectCast accepts only a SqlTransaction or Nothing. Assigning Nothing does not
            ' clear m_isTransacting, but NeedTransaction still returns False because it also
            ' requires the object.
            m_SqlTransaction = DirectCast(value, SqlTransaction)
            If m_SqlTransaction IsNot Nothing Then m_isTransacting = True
        End Set
    End Property
    Private Sub m_SqlConn_StateChange(sender As Object, e As System.Data.StateChangeEventArgs) Handles m_SqlConn.StateChange
        ' Clears the flag only when the connection leaves the Open state, for example after Close
        ' or a broken connection.
        If (e.OriginalState = ConnectionState.Open) AndAlso (e.CurrentState <> ConnectionState.Open) Then m_isOpen = False
    End Sub
    
    Public Overloads Overrides Sub GenConnectString(oConnInfo As CConnectInfo)
        ' A Nothing argument leaves the current connection string unchanged.
        If oConnInfo Is Nothing Then Exit Sub
        With oConnInfo
            GenConnectString(.ServerName, .UserID, .Pwd, .InitDatabase)
        End With
    End Sub
    Public Overloads Overrides Sub GenConnectString(sAccessDBFileName As String, UserID As String, Pwd As String)
        ' This provider does not use a file path, so the string is blanked and a later
        ' parameterless Connect returns False.
        m_ConnectString = ""
    End Sub
    Public Overloads Overrides Sub GenConnectString(ServerName As String, UserID As String, Pwd As String, InitDatabase As String)
        ' Values are inserted as given. For example, ("srv", "u", "p", "db") gives "Data
        ' Source=srv;Initial Catalog=db;User ID=u;Password=p".
        m_ConnectString = ("Data Source=" & ServerName & ";Initial Catalog=" & InitDatabase & ";User ID=" & UserID & ";Password=" & Pwd)
    End Sub
    Public Overrides Sub GenODBCConnString(ODBCName As String, UserID As String, Pwd As String)
        m_ConnectString = "Data Source=" & ODBCName & ";User ID=" & UserID & ";Password=" & Pwd
    End Sub

    Public Overrides Property ActiveConnection As Object
        Get
            Return m_SqlConn
        End Get
        Set(value As Object)
            m_SqlConn = DirectCast(value, System.Data.SqlClient.SqlConnection)
            ' m_isOpen is taken from the assigned connection's current state, so an unopened
            ' connection leaves IsConnected False.
            m_isOpen = False
            If m_SqlConn IsNot Nothing Then
                If m_SqlConn.State = ConnectionState.Open Then m_isOpen = True
            End If
        End Set
    End Property

    Public Overrides Function AddNC(sText As String) As String
        ' Produces a Unicode literal: O'Neil becomes N'O''Neil'.
        Return ("N'" & Replace(sText, "'", "''") & "'")
    End Function

    Public Overrides Function DeleteHead() As String
        Return "delete "
    End Function

    Public Overrides Function InsertHead() As String
        Return "insert "
    End Function
End Class
End Namespace
