' Implements the Firebird side of a database access layer around one FbConnection and at most one
' FbTransaction. Each method that runs SQL or a procedure builds an FbCommand, and that command
' joins the current transaction whenever NeedTransaction reports one is running. These methods
' usually start with ReOpenIsNeed and clear the Errors list only outside a transaction, so errors
' pile up across a transaction and CommitTransaction then rolls back instead of committing. On
' failure they record the error, then either show it or rethrow it through DoWithException,
' depending on DisplayErrorMsgBox, and they log the command through OnLogSQLCmd. The
' GenConnectString overloads build connection strings that Connect later opens; other helpers
' compress binary values with BZip2, produce Firebird SQL fragments and zip the database file for
' backup.
Option Explicit On

Imports System.Data.SqlClient
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDB
Imports lbDataAccessHelper.lbnUtilities
Imports FirebirdSql.Data.FirebirdClient

Public Class lbcDB_Firebird
    Inherits lbnDB.lbcDBBase
    ''' <summary>
    ''' Returned unchanged by GetProviderText; no other member of this class reads it.
    ''' </summary>
    Const C_SqlProvider = "MSDASQL.1"

    ''' <summary>
    ''' Binary and Image fields become FbDbType.Binary parameters named from oField.Name, and their
    ''' bytes are BZip2-compressed by Compress, with DBNull sent when the field value is Nothing.
    ''' Every other category becomes a parameter named from ParameterName with SqlParamValue, and
    ''' the provider infers its type from that value.
    ''' </summary>
    Public Overrides Function CreateParameter(ByVal oField As lbnDataAccess.TFieldBase) As Object
        Dim theParam As FbParameter = Nothing

        Select Case oField.MyDataCategory
            Case lbnDataAccess.MyDataCategory.Binary
                theParam = New FbParameter(oField.Name, FbDbType.Binary, 0)
                ' IIf evaluates both branches, so Compress runs even for a Nothing value; it
                ' returns Nothing for a Nothing array, and IIf then picks DBNull.
                theParam.Value = IIf(oField.Value Is Nothing, DBNull.Value, Compress(CType(oField.Value, Byte())))
                Return theParam
            Case lbnDataAccess.MyDataCategory.Image
                theParam = New FbParameter(oField.Name, FbDbType.Binary, 0)
                ' The Nothing test reads oField.Value, while the compressed bytes come from
                ' oField.SqlParamValue.
                theParam.Value = IIf(oField.Value Is Nothing, DBNull.Value, Compress(CType(oField.SqlParamValue, Byte())))
                Return theParam
            Case Else
                Return New FbParameter(oField.ParameterName, oField.SqlParamValue)
        End Select
    End Function

    ''' <summary>
    ''' Compresses the whole array through two MemoryStreams at bzip2 block-size level 1, the
    ''' smallest block. A Nothing input returns Nothing. Passing False keeps msOut open, so ToArray
    ''' can still read it after compression finishes.
    ''' </summary>
    Public Overrides Function Compress(ByVal arrSource() As Byte) As Byte()

        If arrSource Is Nothing Then Return Nothing

        Dim msIn As New IO.MemoryStream(arrSource)
        Dim msOut As New IO.MemoryStream

        ICSharpCode.SharpZipLib.BZip2.BZip2.Compress(msIn, msOut, False, 1)

        Compress = msOut.ToArray
        msOut.Close()
        msIn.Close()

        Return Compress
    End Function

    ''' <summary>
    ''' Reverses Compress and expects a complete BZip2 stream. There is no Catch here, so malformed
    ''' input raises to the caller. False keeps msOut open so that ToArray works afterwards.
    ''' </summary>
    Public Overrides Function Decompress(ByVal arrCompressed() As Byte) As Byte()
        If arrCompressed Is Nothing OrElse IsDBNull(arrCompressed) Then Return Nothing

        Dim msIn As New IO.MemoryStream(arrCompressed)
        Dim msOut As New IO.MemoryStream

        ICSharpCode.SharpZipLib.BZip2.BZip2.Decompress(msIn, msOut, False)

        Decompress = msOut.ToArray
        msIn.Close()
        msOut.Close()

        Return Decompress
    End Function

    ''' <summary>
    ''' Starts with no connection and no transaction; Connect or the ActiveConnection setter
    ''' supplies the connection later.
    ''' </summary>
    Public Sub New()
        MyBase.New(lbDataAccessHelper.lbnDB.lbeProviderType.FireBird)
        m_SqlConn = Nothing
        m_SqlTransaction = Nothing
    End Sub

    ''' <summary>
    ''' Never nests: if isTransacting reports a running transaction, that same FbTransaction is
    ''' returned. Otherwise it clears Errors, so that CommitTransaction judges only errors from this
    ''' transaction, and starts a transaction only on an open connection. On a missing or closed
    ''' connection it returns Nothing and m_isTransacting stays False, so later commands run outside
    ''' any transaction.
    ''' </summary>
    Public Overrides Function BeginTransaction() As Object
        Dim bRes As Boolean

        ReOpenIsNeed()
        If isTransacting() Then Return m_SqlTransaction

        Me.BeginTask()

        Errors.Clear()

        ' Resets both fields before trying, so a start that cannot happen leaves no stale
        ' transaction behind.
        m_SqlTransaction = Nothing
        m_isTransacting = False
        bRes = Not m_SqlConn Is Nothing AndAlso m_SqlConn.State = ConnectionState.Open
        If bRes Then
            m_SqlTransaction = m_SqlConn.BeginTransaction
            m_isTransacting = True

            OnDBBeginTransaction()
        End If

        Return m_SqlTransaction
    End Function

    Public Overrides Sub Clear()
        Errors.Clear()
    End Sub

    ''' <summary>
    ''' Commits only when Errors is empty; any error recorded since BeginTransaction turns the
    ''' commit into a rollback. The Finally block always clears both fields, so NeedTransaction is
    ''' False after this call. OnDBCommitTransaction is raised even when no transaction was active.
    ''' </summary>
    Public Overrides Sub CommitTransaction()
        Try
            If m_isTransacting AndAlso (Not m_SqlTransaction Is Nothing) Then
                If Errors.Count < 1 Then
                    m_SqlTransaction.Commit()
                Else
                    m_SqlTransaction.Rollback()
                End If
                m_isTransacting = False
                m_SqlTransaction.Dispose()
            End If
            MyBase.OnDBCommitTransaction()
        Catch ex As Exception
            Errors.Add(1001, "CommitTransaction", ex.Message)
            m_SqlTransaction.Rollback()
            DisplayErrorMsgIfExist()
        Finally
            m_isTransacting = False
            m_SqlTransaction = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Closes any existing open connection, then opens a new FbConnection; on success it saves the
    ''' string as the base connect string and stamps m_LastOpenTicks. On failure it records error
    ''' 1001 and either shows the message and returns False, or raises through Err.Raise, in which
    ''' case the caller gets an exception rather than False.
    ''' </summary>
    Public Overrides Function Connect(ByVal ConnectionString As String) As Boolean
        If m_isOpen Then
            If Not m_SqlConn Is Nothing Then Me.Disconnect()
        End If
        m_SqlConn = Nothing
        m_isOpen = False

        Try
            m_SqlConn = New FirebirdSql.Data.FirebirdClient.FbConnection(ConnectionString)
            m_SqlConn.Open()

            m_isOpen = True
            ' ReOpen refreshes the same timestamp whenever it reopens the connection.
            m_LastOpenTicks = Now.Ticks

            MyBase.m_ConnectString = ConnectionString

            Return True
        Catch ex As Exception
            m_isOpen = False
            Errors.Add(1001, "连接错误", "不能连接到资料库！")

            If DisplayErrorMsgBox Then
                DisplayErrorMsgIfExist()
            Else
                Err.Raise(1001, "连接错误", "不能连接到资料库！")
            End If
            Return False
        End Try
    End Function

    Public Overrides Function CreateUpdatingCmd(ByVal sUpdatingSql As String) As lbnDB.lbcCommandBase
        Return New lbnDB.lbcCommand_Sql(Me, sUpdatingSql)
    End Function

    ''' <summary>
    ''' Builds a text command without running it, joined to the current transaction when
    ''' NeedTransaction is True so its work commits or rolls back with the rest. If construction
    ''' fails while DisplayErrorMsgBox is set, the message is shown and Nothing is returned, so
    ''' callers should test for Nothing.
    ''' </summary>
    Public Overrides Function CreateCommand(ByVal sql As String) As Object
        Dim oSqlCommand As FbCommand = Nothing
        Try
            If NeedTransaction() Then
                oSqlCommand = New FbCommand(sql, m_SqlConn, m_SqlTransaction)
            Else
                oSqlCommand = New FbCommand(sql, m_SqlConn)
            End If
            oSqlCommand.CommandType = CommandType.Text
        Catch ex As Exception
            Errors.Add(11, "lbcDB.CreateSQLCommand()", ex.Message)
            If DisplayErrorMsgBox Then
                DisplayErrorMsgIfExist()
            Else
                DoWithException(ex)
            End If
        End Try

        Return oSqlCommand
    End Function

    ''' <summary>
    ''' Same as CreateCommand, but the text is a procedure name run as CommandType.StoredProcedure;
    ''' no parameters are added, so the caller must add them, for example through OnAddParamToCmd.
    ''' </summary>
    Public Overrides Function CreateProcSQLCommand(ByVal sProcName As String) As Object
        Dim oSqlCommand As FbCommand = Nothing

        Try
            If NeedTransaction() Then
                oSqlCommand = New FbCommand(sProcName, m_SqlConn, m_SqlTransaction)
            Else
                oSqlCommand = New FbCommand(sProcName, m_SqlConn)
            End If
            oSqlCommand.CommandType = CommandType.StoredProcedure
        Catch ex As Exception
            Errors.Add(11, "lbcDB.CreateProcSQLCommand()", ex.Message)
            If DisplayErrorMsgBox Then
                DisplayErrorMsgIfExist()
            Else
                DoWithException(ex)
            End If
        End Try

        Return oSqlCommand
    End Function

    ''' <summary>
    ''' Closes the connection, then empties this connection's pool and every Firebird pool in the
    ''' process, so the next open gets a new physical connection. The FbConnection object is kept,
    ''' so ReOpen can open it again. Exceptions are swallowed, and m_isOpen ends False on every
    ''' path.
    ''' </summary>
    Public Overrides Sub Disconnect()
        Try
            If Not m_SqlConn Is Nothing Then
                If m_SqlConn.State = ConnectionState.Open Then
                    m_SqlConn.Close()
                Else
                    m_SqlConn.Close()
                End If
                FbConnection.ClearPool(m_SqlConn)
                FbConnection.ClearAllPools()
            End If

            m_isOpen = False
        Catch ex As Exception
            m_isOpen = False
        End Try
    End Sub

    ''' <summary>
    ''' Works like Disconnect, but also disposes the connection and sets m_SqlConn to Nothing. Until
    ''' Connect or ActiveConnection supplies a new connection, IsOpen returns False and ReOpen does
    ''' nothing. GC.Collect(0) collects generation 0 only.
    ''' </summary>
    Public Overrides Sub ReleaseResouce()
        Try
            If Not m_SqlConn Is Nothing Then
                If m_SqlConn.State = ConnectionState.Open Then
                    m_SqlConn.Close()
                Else
                    m_SqlConn.Close()
                End If

                FbConnection.ClearAllPools()

                m_SqlConn.Dispose()
                m_SqlConn = Nothing
                GC.Collect(0)
            End If

            m_isOpen = False
        Catch ex As Exception
            m_isOpen = False
        End Try
    End Sub

    ''' <summary>
    ''' Binds values by position: DeriveParameters reads the procedure's parameter list from the
    ''' server, then value ix goes into parameter ix. The values must therefore follow the declared
    ''' order. For example, ExecProc("P", 5, "x") fills parameter 0 with 5 and parameter 1 with "x".
    ''' The result is ExecuteNonQuery's count, or 0 when execution fails.
    ''' </summary>
    Public Overrides Function ExecProc(ByVal SPName As String, ByVal ParamArray ParameterValues() As Object) As Integer
        ReOpenIsNeed()
        ' Outside a transaction, old errors are dropped; inside one they are kept so that
        ' CommitTransaction can still see them.
        If Not isTransacting() Then Errors.Clear()

        Dim iRE As Integer = 0
        Try
            Dim Cmd As FbCommand
            If NeedTransaction() Then
                Cmd = New FbCommand(SPName, m_SqlConn, m_SqlTransaction)
            Else
                Cmd = New FbCommand(SPName, m_SqlConn)
            End If
            Cmd.CommandType = CommandType.StoredProcedure

            ' Needed because the values arrive without names or types; the derived parameters
            ' supply both.
            FbCommandBuilder.DeriveParameters(Cmd)

            For ix As Integer = 0 To ParameterValues.GetUpperBound(0)
                Cmd.Parameters(ix).Value = ParameterValues(ix)
            Next

            iRE = Cmd.ExecuteNonQuery()
            Cmd.Dispose()
            Cmd = Nothing
        Catch ex As Exception
            Errors.Add(3, "lbcDB.ExecProc()", ex.Message)
            If DisplayErrorMsgBox Then
                DisplayErrorMsgIfExist()
            Else
                DoWithException(ex)
            End If
        End Try

        ' The call is logged even when it failed, e.g. "execute P (a,b)", where a and b are
        ' GetSaveValue(5) and GetSaveValue("x").
        Dim sLog As String = ""
        If Not ParameterValues Is Nothing Then
            For ix As Integer = 0 To ParameterValues.GetUpperBound(0)
                If ix = 0 Then
                    sLog = Me.GetSaveValue(ParameterValues(ix))
                Else
                    sLog &= "," & Me.GetSaveValue(ParameterValues(ix))
                End If
            Next
        End If

        MyBase.OnLogSQLCmd("execute " & SPName & " (" & sLog & ")")

        Return iRE
    End Function

    ''' <summary>
    ''' Binds values by position as ExecProc does, but fills a DataSet through FbDataAdapter. On
    ''' failure the error is recorded and the result is Nothing rather than an empty DataSet, so
    ''' callers must test for Nothing. The log line uses the "exec" prefix.
    ''' </summary>
    Public Overrides Function ExecProcReturnDataSet(ByVal SPName As String, ByVal ParamArray ParameterValues() As Object) As DataSet
        ReOpenIsNeed()
        If Not isTransacting() Then Errors.Clear()

        Dim resultDataSet As DataSet = Nothing

        Try
            resultDataSet = New DataSet
            Dim Cmd As FbCommand
            If NeedTransaction() Then
                Cmd = New FbCommand(SPName, m_SqlConn, m_SqlTransaction)
            Else
                Cmd = New FbCommand(SPName, m_SqlConn)
            End If
            Cmd.CommandType = CommandType.StoredProcedure

            FbCommandBuilder.DeriveParameters(Cmd)

            For ix As Integer = 0 To ParameterValues.GetUpperBound(0)
                Cmd.Parameters(ix).Value = ParameterValues(ix)
            Next

            Dim cmdX As FbDataAdapter
            cmdX = New FbDataAdapter(Cmd)
            cmdX.Fill(resultDataSet)
            cmdX.Dispose()
            cmdX = Nothing

            Cmd.Dispose()
            Cmd = Nothing
        Catch ex As Exception
            Errors.Add(3, "lbcDB.ExecProcReturnDataSet()", ex.Message)
            If DisplayErrorMsgBox Then
                DisplayErrorMsgIfExist()
            Else
                DoWithException(ex)
            End If

            resultDataSet = Nothing
        End Try

        Dim sLog As String = ""
        If Not ParameterValues Is Nothing Then
            For ix As Integer = 0 To ParameterValues.GetUpperBound(0)
                If ix = 0 Then
                    sLog = Me.GetSaveValue(ParameterValues(ix))
                Else
                    sLog &= "," & Me.GetSaveValue(ParameterValues(ix))
                End If
            Next
        End If
        MyBase.OnLogSQLCmd("exec " & SPName & " (" & sLog & ")")

        Return resultDataSet
    End Function

    ''' <summary>
    ''' Builds named parameters from the CProcParamList through pCreateProcPrams. After execution,
    ''' GetOutputParamValue copies Output and ReturnValue values back into the list, so callers read
    ''' results from oProcParamList, not from the return value. If execution throws, nothing is
    ''' copied back.
    ''' </summary>
    Public Overrides Function ExecProcEx(ByVal SPName As String, ByVal oProcParamList As lbnDB.CProcParamList) As Integer
        ReOpenIsNeed()
        If Not isTransacting() Then Errors.Clear()

        Dim iRE As Integer = 0
        Dim oP As lbnDB.CProcParam = Nothing
        Try
            Dim Cmd As FbCommand
            If NeedTransaction() Then
                Cmd = New FbCommand(SPName, m_SqlConn, m_SqlTransaction)
            Else
                Cmd = New FbCommand(SPName, m_SqlConn)
            End If
            Cmd.CommandType = CommandType.StoredProcedure

            pCreateProcPrams(Cmd, oProcParamList)

            iRE = Cmd.ExecuteNonQuery()

            GetOutputParamValue(Cmd, oProcParamList)

            Cmd.Dispose()
            Cmd = Nothing
        Catch ex As Exception
            Errors.Add(3, "lbcDB.ExecProc()", ex.Message)
            If DisplayErrorMsgBox Then
                DisplayErrorMsgIfExist()
            Else
                DoWithException(ex)
            End If
        End Try

        Dim sLog As String = OnGetProcParamsLog(oProcParamList)
        MyBase.OnLogSQLCmd("execute " & SPName & " (" & sLog & ")")

        Return iRE
    End Function

    ''' <summary>
    ''' Combines named list parameters with a DataSet result. Output values are copied back after
    ''' Fill has run the command. On failure the result is Nothing, and the log text comes from
    ''' OnGetProcParamsLog.
    ''' </summary>
    Public Overrides Function ExecProcReturnDataSetEx(ByVal SPName As String, ByVal oProcParamList As lbnDB.CProcParamList) As DataSet
        ReOpenIsNeed()
        If Not isTransacting() Then Errors.Clear()

        Dim resultDataSet As DataSet = Nothing
        Dim oP As lbnDB.CProcParam = Nothing

        Try
            resultDataSet = New DataSet
            Dim Cmd As FbCommand
            If NeedTransaction() Then
                Cmd = New FbCommand(SPName, m_SqlConn, m_SqlTransaction)
            Else
                Cmd = New FbCommand(SPName, m_SqlConn)
            End If
            Cmd.CommandType = CommandType.StoredProcedure

            pCreateProcPrams(Cmd, oProcParamList)

            Dim cmdX As FbDataAdapter
            cmdX = New FbDataAdapter(Cmd)
            cmdX.Fill(resultDataSet)
            GetOutputParamValue(Cmd, oProcParamList)
            cmdX.Dispose()
            cmdX = Nothing

            Cmd.Dispose()
            Cmd = Nothing
        Catch ex As Exception
            Errors.Add(3, "lbcDB.ExecProcReturnDataSet()", ex.Message)
            If DisplayErrorMsgBox Then
                DisplayErrorMsgIfExist()
            Else
                DoWithException(ex)
            End If

            resultDataSet = Nothing
        End Try

        Dim sLog As String = OnGetProcParamsLog(oProcParamList)
        MyBase.OnLogSQLCmd("exec " & SPName & " (" & sLog & ")")

        Return resultDataSet
    End Function

    ''' <summary>
    ''' Runs plain SQL text. Unlike the procedure methods, a failure skips the Errors list and goes
    ''' straight to DoWithException, which raises in this class whatever DisplayErrorMsgBox says.
    ''' The SQL is therefore logged only after a successful fill.
    ''' </summary>
    Public Overrides Function GetDataset(ByVal sql As String) As DataSet
        ReOpenIsNeed()
        If Not isTransacting() Then Errors.Clear()

        Dim resultDataSet As DataSet

        resultDataSet = New DataSet
        Try
            Dim Cmd As FbCommand
            If NeedTransaction() Then
                Cmd = New FbCommand(sql, m_SqlConn, m_SqlTransaction)
            Else
                Cmd = New FbCommand(sql, m_SqlConn)
            End If
            Cmd.CommandType = CommandType.Text

            Dim da As New FbDataAdapter(Cmd)
            da.Fill(resultDataSet)
            da.Dispose()
            da = Nothing

            Cmd.Dispose()
            Cmd = Nothing
        Catch ex As Exception
            resultDataSet = Nothing
            DoWithException(ex)
        End Try

        MyBase.OnLogSQLCmd(sql)

        Return resultDataSet
    End Function

    Public Overrides Function GetProviderText() As String
        Return C_SqlProvider
    End Function

    Public Overrides Function GetRecordSet(ByVal oSQLCmds As lbnDB.CSQLCmds) As lbnDB.CRecordSetBase
        Return New lbnDB.CRecordSet_Sql(Me, oSQLCmds)
    End Function

    Public Overrides Function GetRecordSet(ByVal sql As String) As lbnDB.CRecordSetBase
        Return New lbnDB.CRecordSet_Sql(Me, sql)
    End Function

    ''' <summary>
    ''' Requires a connection, the m_isOpen flag and a live Open state all at once, so a connection
    ''' that dropped without the flag being updated still reads as not open.
    ''' </summary>
    Public Overrides ReadOnly Property IsOpen() As Boolean
        Get
            If Not m_SqlConn Is Nothing Then
                If Not m_isOpen Then Return False

                If m_SqlConn.State = ConnectionState.Open Then Return True
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Every command builder here relies on this test; both the flag and the transaction object
    ''' must be set before a command joins the transaction.
    ''' </summary>
    Public Overrides Function NeedTransaction() As Boolean
        If m_isTransacting AndAlso (Not m_SqlTransaction Is Nothing) Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Behaves like ExecProc: parameters derived and bound by position, row count returned, 0 on
    ''' failure. It differs only in the "exec" log prefix and the error source text.
    ''' </summary>
    Public Overrides Function NonQuery(ByVal SPName As String, ByVal ParamArray ParameterValues() As Object) As Integer
        ReOpenIsNeed()
        If Not isTransacting() Then Errors.Clear()

        Dim iRE As Integer = 0
        Try
            Dim Cmd As FbCommand
            If NeedTransaction() Then
                Cmd = New FbCommand(SPName, m_SqlConn, m_SqlTransaction)
            Else
                Cmd = New FbCommand(SPName, m_SqlConn)
            End If
            Cmd.CommandType = CommandType.StoredProcedure

            FbCommandBuilder.DeriveParameters(Cmd)

            For ix As Integer = 0 To ParameterValues.GetUpperBound(0)
                Cmd.Parameters(ix).Value = ParameterValues(ix)
            Next

            iRE = Cmd.ExecuteNonQuery()

            Cmd.Dispose()
            Cmd = Nothing
        Catch ex As Exception
            Errors.Add(3, "lbcDB.NonQuery()", ex.Message)
            If DisplayErrorMsgBox Then
                DisplayErrorMsgIfExist()
            Else
                DoWithException(ex)
            End If
        End Try

        Dim sLog As String = ""
        If Not ParameterValues Is Nothing Then
            For ix As Integer = 0 To ParameterValues.GetUpperBound(0)
                If ix = 0 Then
                    sLog = Me.GetSaveValue(ParameterValues(ix))
                Else
                    sLog &= "," & Me.GetSaveValue(ParameterValues(ix))
                End If
            Next
        End If
        MyBase.OnLogSQLCmd("exec " & SPName & " (" & sLog & ")")

        Return iRE
    End Function

    ' Returns number of rows affected
    Public Overrides Function NonQuery(ByVal CommandText As String, ByVal CommandType As System.Data.CommandType, Optional ByVal Parameters() As System.Data.SqlClient.SqlParameter = Nothing) As Integer
        ' Runs text or a procedure, as CommandType selects. Only the name and value of each
        ' SqlParameter are copied into new Firebird parameters, so their type, size and direction
        ' are not passed on and no output values come back. With DisplayErrorMsgBox set, it shows
        ' the last error directly through MsgBox. The log holds CommandText without the parameter
        ' values.
        ReOpenIsNeed()
        If Not isTransacting() Then Errors.Clear()

        Dim iRE As Integer = 0
        Try
            Dim Cmd As FbCommand
            If NeedTransaction() Then
                Cmd = New FbCommand(CommandText, m_SqlConn, m_SqlTransaction)
            Else
                Cmd = New FbCommand(CommandText, m_SqlConn)
            End If
            Cmd.CommandType = CType(CommandType, System.Data.CommandType)

            If Not Parameters Is Nothing Then
                For i As Integer = 0 To Parameters.Length - 1 Step 1
                    Cmd.Parameters.AddWithValue(Parameters(i).ParameterName, Parameters(i).Value)
                Next
            End If

            iRE = Cmd.ExecuteNonQuery()

            Cmd.Dispose()
            Cmd = Nothing
        Catch ex As Exception
            Errors.Add(2, "lbcDB.NonQuery()", ex.Message)

            If DisplayErrorMsgBox Then
                MsgBox(Errors.LastError.Message, MsgBoxStyle.Critical)
            Else
                DoWithException(ex)
            End If
        End Try

        MyBase.OnLogSQLCmd(CommandText)
        Return iRE
    End Function

    ''' <summary>
    ''' Rolls back and disposes only when a transaction is active, but clears the fields and raises
    ''' OnDBRollBackTransaction on every call. If Rollback throws, the Catch clears the fields
    ''' first; DoWithException then raises, which skips the notification.
    ''' </summary>
    Public Overrides Sub RollbackTransaction()

        Try
            If m_isTransacting AndAlso (Not m_SqlTransaction Is Nothing) Then
                m_SqlTransaction.Rollback()
                m_isTransacting = False
                m_SqlTransaction.Dispose()
            End If
        Catch ex As Exception
            m_isTransacting = False
            m_SqlTransaction = Nothing
            DoWithException(ex)
        End Try

        m_isTransacting = False
        m_SqlTransaction = Nothing
        MyBase.OnDBRollBackTransaction()
    End Sub

    ''' <summary>
    ''' Setting a non-Nothing FbTransaction marks this instance as transacting, so later commands
    ''' join it. Setting Nothing leaves the flag as it was, and NeedTransaction then turns False
    ''' only because the object is missing. A value of any other type makes the CType throw.
    ''' </summary>
    Public Overrides Property Transaction() As Object
        Get
            Return m_SqlTransaction
        End Get
        Set(ByVal Value As Object)
            m_SqlTransaction = CType(Value, FbTransaction)
            If Not m_SqlTransaction Is Nothing Then
                m_isTransacting = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Declared WithEvents, so m_SqlConn_StateChange follows whichever connection is assigned here.
    ''' Connect and ActiveConnection move the handler to the new connection simply by assigning the
    ''' field.
    ''' </summary>
    Private WithEvents m_SqlConn As FbConnection
    Private m_SqlTransaction As FbTransaction


    ''' <summary>
    ''' Clears m_isOpen when the connection leaves the Open state for any reason, including a close
    ''' done outside this class. It never sets the flag to True; only Connect, ReOpen and
    ''' ActiveConnection do that.
    ''' </summary>
    Private Sub m_SqlConn_StateChange(ByVal sender As Object, ByVal e As System.Data.StateChangeEventArgs) Handles m_SqlConn.StateChange
        If e.OriginalState = ConnectionState.Open AndAlso Not e.CurrentState = ConnectionState.Open Then
            m_isOpen = False
        End If
    End Sub

    ''' <summary>
    ''' An empty InitDatabase selects the embedded overload, with ServerName as the database file;
    ''' otherwise ServerName is the server and InitDatabase the database path. A Nothing argument
    ''' leaves the connect string unchanged.
    ''' </summary>
    Public Overrides Sub GenConnectString(ByVal oConnInfo As lbnDB.CConnectInfo)
        If oConnInfo Is Nothing Then Return

        With oConnInfo
            If String.IsNullOrEmpty(.InitDatabase) Then
                GenConnectString(.ServerName, .UserID, .Pwd)
            Else
                GenConnectString(.ServerName, .UserID, .Pwd, .InitDatabase)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Builds an embedded-server string with the file as Database, dialect 3 and pooling on. It
    ''' copies the inputs into ConnectInfo with InitDatabase empty, so a later
    ''' GenConnectString(ConnectInfo) picks this overload again.
    ''' </summary>
    Public Overrides Sub GenConnectString(ByVal sAccessDBFileName As String, ByVal UserID As String, ByVal Pwd As String)
        Dim b As New FbConnectionStringBuilder()

        With b
            .UserID = UserID
            .Password = Pwd
            .ServerType = FbServerType.Embedded
            .Database = sAccessDBFileName

            .Dialect = 3
            .Pooling = True
        End With

        MyBase.m_ConnectString = b.ConnectionString
        b = Nothing

        With Me.ConnectInfo
            .ServerName = sAccessDBFileName
            .UserID = UserID
            .Pwd = Pwd
            .InitDatabase = ""
        End With
    End Sub

    Public Overrides Sub GenConnectString(ByVal ServerName As String, ByVal UserID As String, ByVal Pwd As String, ByVal InitDatabase As String)
        If ServerName = "." Then ServerName = "127.0.0.1"
        Dim b As New FbConnectionStringBuilder()

        With b
            .DataSource = ServerName
            .UserID = UserID
            .Password = Pwd
            .ServerType = FbServerType.Default
            .Database = InitDatabase

            .Dialect = 3
        End With

        MyBase.m_ConnectString = b.ConnectionString
        b = Nothing

        With Me.ConnectInfo
            .ServerName = ServerName
            .UserID = UserID
            .Pwd = Pwd
            .InitDatabase = InitDatabase
        End With
    End Sub


    ''' <summary>
    ''' Sets only DataSource, user and password, with no database path or server type. ConnectInfo
    ''' gets an empty InitDatabase, so GenConnectString(ConnectInfo) would later pass ODBCName to
    ''' the embedded overload.
    ''' </summary>
    Public Overrides Sub GenODBCConnString(ByVal ODBCName As String, ByVal UserID As String, ByVal Pwd As String)
        Dim b As New FbConnectionStringBuilder()
        b.DataSource = ODBCName
        b.UserID = UserID
        b.Password = Pwd
        MyBase.m_ConnectString = b.ConnectionString

        With Me.ConnectInfo
            .ServerName = ODBCName
            .UserID = UserID
            .Pwd = Pwd
            .InitDatabase = ""
        End With
    End Sub

    ''' <summary>
    ''' Adopting an outside connection sets m_isOpen from its current State, so an FbConnection that
    ''' is already open can be used at once. The base connect string is not updated.
    ''' </summary>
    Public Overrides Property ActiveConnection() As Object
        Get
            Return m_SqlConn
        End Get
        Set(ByVal Value As Object)
            m_SqlConn = CType(Value, FbConnection)

            m_isOpen = False
            If Not m_SqlConn Is Nothing Then
                If m_SqlConn.State = ConnectionState.Open Then
                    m_isOpen = True
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Builds a SQL string literal by doubling embedded quotes, e.g. O'Neil becomes 'O''Neil'.
    ''' </summary>
    Public Overrides Function AddNC(ByVal sText As String) As String
        Return "'" & Replace(sText, "'", "''") & "'"
    End Function

    ''' <summary>
    ''' Wraps the text for LIKE: ab becomes '%ab%'. Any % or _ inside sText is not escaped, so it
    ''' still acts as a wildcard.
    ''' </summary>
    Public Overrides Function AddNCLike(ByVal sText As String) As String
        Return AddNC("%" & sText & "%")
    End Function

    Public Overrides Function DeleteHead() As String
        Return "delete from "
    End Function

    Public Overrides Function InsertHead() As String
        Return "insert into"
    End Function

    ''' <summary>
    ''' Casts both arguments; a command or parameter from another provider raises
    ''' InvalidCastException.
    ''' </summary>
    Protected Overrides Sub OnAddParamToCmd(ByVal oCommand As Object, ByVal oParameter As Object)
        CType(oCommand, FbCommand).Parameters.Add(CType(oParameter, FbParameter))
    End Sub

    ''' <summary>
    ''' Runs a command the caller has built, with the same error handling as the query methods; the
    ''' row count is discarded.
    ''' </summary>
    Protected Overrides Sub OnExecuteNonQuery(ByVal oCommand As Object)
        ReOpenIsNeed()

        If Not isTransacting() Then Errors.Clear()
        Try
            CType(oCommand, FbCommand).ExecuteNonQuery()
        Catch ex As Exception
            Errors.Add(1001, "FireBird.OnExecuteNonQuery", ex.Message)
            If MyBase.DisplayErrorMsgBox Then
                MyBase.DisplayErrorMsgIfExist()
            Else
                MyBase.DoWithException(ex)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Firebird FIRST clause: 10 gives " first 10 ", padded on both sides so it can sit between
    ''' SELECT and the column list.
    ''' </summary>
    Public Overrides Function TopKeyWords(ByVal nTopRecordsCount As Integer) As String
        Return " first " & nTopRecordsCount & " "
    End Function

    ''' <summary>
    ''' Firebird ROWS clause, 1-based and inclusive: (11, 20) gives "rows 11 to 20", the second page
    ''' of ten rows.
    ''' </summary>
    Public Overrides Function RowsInPageKeyWords(ByVal nStartRowIndex As Integer, ByVal nEndRowIndex As Integer) As String
        Return "rows " & nStartRowIndex & " to " & nEndRowIndex
    End Function

    ''' <summary>
    ''' 重新打开数据库
    ''' </summary>
    Public Overrides Sub ReOpen()
        ' Closes an open connection and opens the same FbConnection again, then sets m_isOpen from
        ' its actual state and refreshes m_LastOpenTicks. With no connection it does nothing. On
        ' failure it closes the connection, records error 1001, and shows or raises the error.
        Try
            If Not m_SqlConn Is Nothing Then
                If m_SqlConn.State = ConnectionState.Open Then
                    m_SqlConn.Close()
                End If

                m_SqlConn.Open()
                m_isOpen = m_SqlConn.State = ConnectionState.Open

                m_LastOpenTicks = Now.Ticks
            End If
        Catch ex As Exception
            If Not m_SqlConn Is Nothing Then
                m_SqlConn.Close()
            End If
            m_isOpen = False

            Errors.Add(1001, "连接错误", "不能连接到资料库")

            If MyBase.DisplayErrorMsgBox Then
                DisplayErrorMsgIfExist()
            Else
                Err.Raise(1001, "连接错误", "不能连接到资料库")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Closes but keeps the connection object, so ReOpen can reuse it; the StateChange handler
    ''' clears m_isOpen as a side effect.
    ''' </summary>
    Protected Overrides Sub OnCloseAfterCmd()
        If Not m_SqlConn Is Nothing Then
            m_SqlConn.Close()
        End If
    End Sub

    ''' <summary>
    ''' The default is inserted as raw text: ("qty", 0) gives COALESCE(qty,0). A string default must
    ''' already be quoted, for example with AddNC.
    ''' </summary>
    Public Overrides Function AddIsNull(ByVal sField As String, ByVal vDefaultVal As Object) As String
        Return "COALESCE(" & sField & "," & vDefaultVal & ")"
    End Function

    ''' <summary>
    ''' Firebird quoted identifier with embedded double quotes doubled, e.g. My"Col becomes
    ''' "My""Col". In dialect 3, quoted names are case-sensitive.
    ''' </summary>
    Public Overrides Function AddQ(ByVal sText As String) As String
        Return """" & Replace(sText, """", """""") & """"
    End Function

    ''' <summary>
    ''' Rethrows every failure as error 1001 carrying the original message, so each DoWithException
    ''' branch above reaches the caller as an exception. The original exception type and stack are
    ''' not carried over.
    ''' </summary>
    Public Overrides Sub DoWithException(ByVal ex As System.Exception)
        Err.Raise(1001, Err.Source, ex.Message)
    End Sub

    Private Const C_ParamPrefix = "A"c
    ''' <summary>
    ''' A size is passed only when positive, so 0 leaves sizing to the provider. An Output parameter
    ''' with a Nothing value gets no Value at all; every other combination copies Value.
    ''' </summary>
    Private Function pMakeParam(ByVal ParamName As String, ByVal DbType As SqlDbType, ByVal Size As Integer, ByVal Direction As ParameterDirection, ByVal Value As Object) As FbParameter

        Dim oParam As FbParameter

        If Size > 0 Then
            oParam = New FbParameter(ParamName, DbType, Size)
        Else
            oParam = New FbParameter(ParamName, DbType)
        End If

        oParam.Direction = Direction

        If Not (Direction = ParameterDirection.Output AndAlso Value Is Nothing) Then
            oParam.Value = Value
        End If

        Return oParam
    End Function

    ''' <summary>
    ''' Adds one parameter per list entry, in index order 0 to UBound, through
    ''' OnCreateProcParameter. A Nothing list adds none, so the procedure runs without parameters.
    ''' </summary>
    Private Sub pCreateProcPrams(ByVal oSqlCmd As FbCommand, ByVal oProcParamList As CProcParamList)

        If oProcParamList Is Nothing Then Exit Sub

        Dim oP As CProcParam
        Dim spParam As FbParameter
        For ix As Integer = 0 To oProcParamList.UBound
            oP = oProcParamList.ItemByIdx(ix)
            spParam = CType(OnCreateProcParameter(oP), FbParameter)
            oSqlCmd.Parameters.Add(spParam)
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds each name with the same "@" and prefix rule and looks the parameter up by name. It
    ''' copies values back only for Output and ReturnValue entries; Input entries keep their values.
    ''' </summary>
    Private Sub GetOutputParamValue(ByVal oSqlCmd As FbCommand, ByVal oProcParamList As CProcParamList)

        Dim oP As lbnDB.CProcParam = Nothing
        Dim oParam As FbParameter = Nothing
        Dim sName As String = ""

        For ix As Integer = 0 To oProcParamList.UBound
            oP = oProcParamList.ItemByIdx(ix)
            sName = oP.Name
            If Left(sName, 1) <> "@" Then
                sName = "@" & C_ParamPrefix & sName
            End If

            oParam = oSqlCmd.Parameters.Item(sName)

            If oP.ParamDirection = ParameterDirection.Output Then
                oP.Value = oParam.Value
            ElseIf oP.ParamDirection = ParameterDirection.ReturnValue Then
                oP.Value = oParam.Value
            End If
        Next
    End Sub

    ''' <summary>
    ''' Maps the entry's data type through a fixed table, defaulting to VarChar with the entry's own
    ''' ParamSize. Cases that set no size keep ParamSize, and Long and Double double it:
    ''' lbeDataT_Long with ParamSize 10 becomes Char with size 20.
    ''' </summary>
    Protected Overrides Function OnCreateProcParameter(ByVal oProcParam As lbnDB.CProcParam) As Object
        Dim eDbType As FbDbType = FbDbType.VarChar
        Dim iSize As Integer = oProcParam.ParamSize

        Select Case oProcParam.MyDataType
            Case lbnDataAccess.MyDataTEnum.lbeDataT_Bit
                eDbType = FbDbType.SmallInt
                iSize = 2
            Case lbnDataAccess.MyDataTEnum.lbeDataT_Boolean
                eDbType = FbDbType.Binary
            Case lbnDataAccess.MyDataTEnum.lbeDataT_date
                eDbType = FbDbType.Char
            Case lbnDataAccess.MyDataTEnum.lbeDataT_DateTime
                eDbType = FbDbType.TimeStamp
                iSize = 0
            Case lbnDataAccess.MyDataTEnum.lbeDataT_DefaultVal
                eDbType = FbDbType.Decimal
                iSize = 8

            Case lbnDataAccess.MyDataTEnum.lbeDataT_LongByteArr
                eDbType = FbDbType.BigInt
                iSize = 8
            Case lbnDataAccess.MyDataTEnum.lbeDataT_NClob
                eDbType = FbDbType.Binary
            Case lbnDataAccess.MyDataTEnum.lbeDataT_NText
                eDbType = FbDbType.BigInt
                iSize = 8
            Case lbnDataAccess.MyDataTEnum.lbeDataT_short
                eDbType = FbDbType.SmallInt
                iSize = 2
            Case lbnDataAccess.MyDataTEnum.lbeDataT_ShortDesc
                eDbType = FbDbType.Integer
                iSize = 4
            Case lbnDataAccess.MyDataTEnum.lbeDataT_single
                eDbType = FbDbType.BigInt
                iSize = 8
            Case lbnDataAccess.MyDataTEnum.lbeDataT_Long
                eDbType = FbDbType.Char
                iSize *= 2
            Case lbnDataAccess.MyDataTEnum.lbeDataT_Double
                eDbType = FbDbType.VarChar
                iSize *= 2
            Case lbnDataAccess.MyDataTEnum.lbeDataT_int64
                eDbType = FbDbType.Float
                iSize = 4
            Case lbnDataAccess.MyDataTEnum.lbeDataT_StrUnicode_LongText
                eDbType = FbDbType.VarChar
        End Select

        ' A string Output parameter with no size gets 100, so the driver has room for the returned
        ' text.
        If iSize < 1 AndAlso oProcParam.ParamDirection = ParameterDirection.Output Then
            If oProcParam.IsString Then
                iSize = 100
            End If
        End If

        With oProcParam
            Dim sParamName As String = Trim(.Name)
            If Left(sParamName, 1) <> "@" Then
                sParamName = "@" & C_ParamPrefix & sParamName
            End If
            Return pMakeParam(sParamName, eDbType, iSize, .ParamDirection, .Value)
        End With
    End Function

    ''' <summary>
    ''' Zips the database file with CZipFuncs at Level6. It returns True on success, and the default
    ''' False when the source file is missing or when zipping fails, after showing an error box in
    ''' that case.
    ''' </summary>
    Public Function MakeZipBackup(ByVal sSourDBFile As String, ByVal sDestZipFile As String) As Boolean

        If System.IO.File.Exists(sSourDBFile) = False Then Exit Function
        Try
            '创建备份文件
            lbnMustCls.CZipFuncs.ZipFile(sSourDBFile, sDestZipFile, lbnMustCls.zipLevel.Level6, 1024 * 6)
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "备份错误")
        End Try

    End Function

    ''' <summary>
    ''' Does nothing unless the zip, the current database file and the target folder all exist. It
    ''' renames the live database to a random .FDB name, extracts the zip into the folder, then
    ''' deletes the renamed file.
    ''' </summary>
    Public Function RestoreZipBackup(ByVal sSourZipFile As String, ByVal sDestDBPath As String, ByVal sDestDBFile As String) As Boolean

        If System.IO.File.Exists(sSourZipFile) = False Then Exit Function
        If System.IO.File.Exists(sDestDBFile) = False Then Exit Function
        If System.IO.Directory.Exists(sDestDBPath) = False Then Exit Function

        Try
            Dim sNewDBMove As String
            Dim sNewFileName As String

            ' The "N" format gives 32 hex digits without dashes, so the temporary name is unlikely
            ' to clash with the real database file.
            sNewFileName = Guid.NewGuid.ToString("N") & ".FDB"
            sNewDBMove = SafePath(sDestDBPath) & sNewFileName
            ' 先重命名为新文件，这样原来的文件还处于活动状态
            Rename(sDestDBFile, sNewDBMove)
            '解压
            lbnMustCls.CZipFuncs.UnZip(sSourZipFile, sDestDBPath)
            Kill(sNewDBMove)  '删除原文件
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "恢复备份错误")
        End Try

    End Function

End Class
