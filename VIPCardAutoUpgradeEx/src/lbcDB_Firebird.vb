' Adapts the shared data-access base to Firebird through the FirebirdClient provider: it builds
' connection strings, opens and tracks one FbConnection, and runs text commands and stored
' procedures against it. Every command builder consults NeedTransaction, so once BeginTransaction
' succeeds, later commands join m_SqlTransaction until CommitTransaction or RollbackTransaction
' clears it. Outside a transaction each call clears Errors first; inside one, errors pile up so
' the commit step can roll back instead. Binary and image parameters are BZip2-compressed on the
' way in and must be read back through Decompress. A second class adds the same compression to the
' SQL Server variant.
Imports lbDataAccessHelper.lbnDB
Imports FirebirdSql.Data.FirebirdClient

Public Class lbcDB_Firebird
    Inherits lbcDBBase

    Const C_SqlProvider = "MSDASQL.1"

    ''' <summary>
    ''' WithEvents lets m_SqlConn_StateChange follow whatever connection is assigned here, including
    ''' one supplied through ActiveConnection.
    ''' </summary>
    Private WithEvents m_SqlConn As FbConnection
    ''' <summary>
    ''' Only meaningful while m_isTransacting is True; NeedTransaction requires both before commands
    ''' are bound to it.
    ''' </summary>
    Dim m_SqlTransaction As FbTransaction
    ''' <summary>
    ''' Binary and Image fields become compressed FbDbType.Binary parameters; every other category
    ''' passes ParameterName and SqlParamValue straight to the provider. IIf evaluates both
    ''' branches, so Compress runs even when Value is Nothing; it returns Nothing then, so no
    ''' exception follows.
    ''' </summary>
    Public Overrides Function CreateParameter(ByVal oField As lbDataAccessHelper.lbnDataAccess.TFieldBase) As Object
        Dim oRet As FbParameter = Nothing
        Select Case oField.MyDataCategory
            Case lbDataAccessHelper.lbnDataAccess.MyDataCategory.Binary
                oRet = New FbParameter(oField.Name, FbDbType.Binary, 0)
                oRet.Value = IIf(oField.Value Is Nothing, DBNull.Value, Compress(oField.Value))
                Return oRet
            Case lbDataAccessHelper.lbnDataAccess.MyDataCategory.Image
                oRet = New FbParameter(oField.Name, FbDbType.Binary, 0)
                oRet.Value = IIf(oField.Value Is Nothing, DBNull.Value, Compress(oField.SqlParamValue))
                Return oRet
            Case Else
                Return New FbParameter(oField.ParameterName, oField.SqlParamValue)
        End Select
    End Function
    ''' <summary>
    ''' Wraps the source bytes in a stream and BZip2-compresses them into a new array. False keeps
    ''' both streams open for the library, so they are closed here; level 1 picks the smallest block
    ''' size. A Nothing input yields Nothing, which CreateParameter turns into DBNull.
    ''' </summary>
    Public Overrides Function Compress(ByVal arrSource() As Byte) As Byte()
        If arrSource Is Nothing Then Return Nothing

        Dim ms As System.IO.MemoryStream
        Dim mTemp As System.IO.MemoryStream

        mTemp = New System.IO.MemoryStream(arrSource)
        ms = New System.IO.MemoryStream()
        ICSharpCode.SharpZipLib.BZip2.BZip2.Compress(mTemp, ms, False, 1)

        Dim arrRet() As Byte

        arrRet = ms.ToArray()

        ms.Close()
        mTemp.Close()
        Return arrRet
    End Function
    ''' <summary>
    ''' Reverses Compress. Data written through CreateParameter's binary or image paths must come
    ''' back through here, or callers will see the compressed bytes.
    ''' </summary>
    Public Overrides Function Decompress(ByVal arrCompressed() As Byte) As Byte()
        If arrCompressed Is Nothing OrElse IsDBNull(arrCompressed) Then Return Nothing

        Dim ms As System.IO.MemoryStream = New System.IO.MemoryStream(arrCompressed)
        Dim mTemp As System.IO.MemoryStream = New System.IO.MemoryStream()

        ICSharpCode.SharpZipLib.BZip2.BZip2.Decompress(ms, mTemp, False)

        Dim arrRet() As Byte = mTemp.ToArray

        ms.Close()
        mTemp.Close()
        Return arrRet
    End Function
    Public Sub New()
        MyBase.New(lbeProviderType.P_FireBird)
        m_SqlConn = Nothing
        m_SqlTransaction = Nothing
    End Sub

    ''' <summary>
    ''' Never nests: if a transaction is already running, the same object is returned. When the
    ''' connection is missing or not open, Nothing is returned and m_isTransacting stays False, so
    ''' later commands run without a transaction.
    ''' </summary>
    Public Overrides Function BeginTransaction() As Object
        If isTransacting() Then Return m_SqlTransaction
        If AllowLogSqlCmd Then
            OnLogSQLCmd("--BeginTransaction on " & Format(Now, "MM/dd/yyyy HH:mm"))
            OnLogSQLCmd("begin transaction")
        End If
        ' Clearing here starts the transaction's error tally from zero; the command methods skip
        ' their own clearing while transacting, so CommitTransaction sees every failure since this
        ' point.
        Errors.Clear()
        m_SqlTransaction = Nothing
        m_isTransacting = False
        If m_SqlConn IsNot Nothing AndAlso m_SqlConn.State = ConnectionState.Open Then
            m_SqlTransaction = m_SqlConn.BeginTransaction()
            m_isTransacting = True
        End If

        Return m_SqlTransaction
    End Function

    Public Overrides Sub Clear()
    End Sub

    ''' <summary>
    ''' Decides between commit and rollback by the accumulated Errors: a single recorded error
    ''' inside the transaction turns the commit into a rollback.
    ''' </summary>
    Public Overrides Sub CommitTransaction()
        Try
            If m_isTransacting AndAlso m_SqlTransaction IsNot Nothing Then
                If Errors.Count < 1 Then
                    m_SqlTransaction.Commit()
                Else
                    m_SqlTransaction.Rollback()
                End If
                m_isTransacting = False
                m_SqlTransaction.Dispose()
            End If

            ' Raised even when no transaction was open or when it was rolled back. Exceptions
            ' from commit, rollback or the event are passed on to the caller.
            OnDBCommitTransaction()
        Catch ex As Exception
            Throw
        Finally
            ' Runs even if Commit or Rollback throws, so the instance is never left pointing at a
            ' finished transaction.
            m_isTransacting = False
            m_SqlTransaction = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Any open connection is closed first, then a fresh one is opened. On failure the exception
    ''' text is shown in a message box and False is returned; m_ConnectString is updated only on
    ''' success.
    ''' </summary>
    Public Overrides Function Connect(ByVal ConnectionString As String) As Boolean
        If m_isOpen Then
            If m_SqlConn IsNot Nothing Then Disconnect()
        End If
        m_SqlConn = Nothing
        m_isOpen = False
        Try
            m_SqlConn = New FbConnection(ConnectionString)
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

    Public Overrides Function CreateUpdatingCmd(ByVal sUpdatingSql As String) As lbcCommandBase
        Return New lbcCommand_Sql(Me, sUpdatingSql)
    End Function

    ''' <summary>
    ''' Returns Nothing if construction fails, with the message recorded under code 11; callers must
    ''' check before use. The command is enlisted in the current transaction when one is active.
    ''' </summary>
    Public Overrides Function CreateCommand(ByVal sql As String) As Object
        Dim cmd As FbCommand = Nothing

        Try
            If NeedTransaction() Then
                cmd = New FbCommand(sql, m_SqlConn, m_SqlTransaction)
            Else
                cmd = New FbCommand(sql, m_SqlConn)
            End If
            cmd.CommandType = CommandType.Text
        Catch ex As Exception
            Errors.Add(11, "lbcDB.CreateSQLCommand()", ex.Message)
        End Try

        Return cmd
    End Function
    ''' <summary>
    ''' Same as CreateCommand, but the text is treated as a stored procedure name.
    ''' </summary>
    Public Overrides Function CreateProcSQLCommand(ByVal sProcName As String) As Object
        Dim cmd As FbCommand = Nothing

        Try
            If NeedTransaction() Then
                cmd = New FbCommand(sProcName, m_SqlConn, m_SqlTransaction)
            Else
                cmd = New FbCommand(sProcName, m_SqlConn)
            End If
            cmd.CommandType = CommandType.StoredProcedure
        Catch ex As Exception
            Errors.Add(11, "lbcDB.CreateProcSQLCommand()", ex.Message)
        End Try

        Return cmd
    End Function

    ''' <summary>
    ''' Calls Close whatever the current state, and resets m_isOpen even when Close throws; the
    ''' FbConnection object is kept, so ReOpen can use it again.
    ''' </summary>
    Public Overrides Sub Disconnect()
        Try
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

    ''' <summary>
    ''' Besides closing, this clears the provider's pool for this connection and then every pool in
    ''' the process, which also drops pooled connections of other instances. The connection is
    ''' disposed and set to Nothing, so Connect must run before further use.
    ''' </summary>
    Public Overrides Sub ReleaseResouce()
        Try
            If m_SqlConn IsNot Nothing Then
                If m_SqlConn.State = ConnectionState.Open Then
                    m_SqlConn.Close()
                Else
                    m_SqlConn.Close()
                End If

                FbConnection.ClearPool(m_SqlConn)
                FbConnection.ClearAllPools()
                m_SqlConn.Dispose()
                m_SqlConn = Nothing
            End If
            m_isOpen = False
        Catch exp As Exception
            m_isOpen = False
        End Try
    End Sub

    ''' <summary>
    ''' DeriveParameters asks the server for the procedure's parameter list, and values are assigned
    ''' by position. For example, two values go to Parameters(0) and Parameters(1); passing more
    ''' values than the procedure declares throws, which is recorded under code 3 and leaves the
    ''' result at 0.
    ''' </summary>
    Public Overrides Function ExecProc(ByVal SPName As String, ByVal ParamArray ParameterValues() As Object) As Integer
        If Not isTransacting() Then Errors.Clear()

        Dim nRowsAffected As Integer = 0

        Try
            Dim myCommand As FbCommand

            If NeedTransaction() Then
                myCommand = New FbCommand(SPName, m_SqlConn, m_SqlTransaction)
            Else
                myCommand = New FbCommand(SPName, m_SqlConn)
            End If

            myCommand.CommandType = CommandType.StoredProcedure
            FbCommandBuilder.DeriveParameters(myCommand)

            ' With no values the ParamArray is empty, GetUpperBound(0) is -1 and the loop is
            ' skipped.
            For i As Integer = 0 To ParameterValues.GetUpperBound(0)
                myCommand.Parameters(i).Value = ParameterValues(i)
            Next

            nRowsAffected = myCommand.ExecuteNonQuery()
            myCommand.Dispose()
        Catch exLoadSource As Exception
            Errors.Add(3, "lbcDB.ExecProc()", exLoadSource.Message)
            If DisplayErrorMsgBox Then
                MsgBox(Errors.LastError.Message, MsgBoxStyle.Critical)
            End If
        End Try

        ' The call is logged with its values even when execution failed, so the SQL log alone does
        ' not show success.
        Dim sSaveValue As String = ""
        If Not ParameterValues Is Nothing Then
            For i As Integer = 0 To ParameterValues.GetUpperBound(0)
                If i = 0 Then
                    sSaveValue = GetSaveValue(ParameterValues(i))
                Else
                    sSaveValue = sSaveValue & "," & GetSaveValue(ParameterValues(i))
                End If
            Next
        End If
        OnLogSQLCmd("exec " & SPName & " (" & sSaveValue & ")")

        Return nRowsAffected
    End Function

    ''' <summary>
    ''' Works like ExecProc, but fills a DataSet through an adapter. On any failure Nothing is
    ''' returned rather than a partial DataSet.
    ''' </summary>
    Public Overrides Function ExecProcReturnDataSet(ByVal SPName As String, ByVal ParamArray ParameterValues() As Object) As System.Data.DataSet
        If Not isTransacting() Then Errors.Clear()

        Dim selectDS As DataSet = Nothing
        Try
            selectDS = New DataSet()

            Dim myCommand As FbCommand
            If NeedTransaction() Then
                myCommand = New FbCommand(SPName, m_SqlConn, m_SqlTransaction)
            Else
                myCommand = New FbCommand(SPName, m_SqlConn)
            End If

            myCommand.CommandType = CommandType.StoredProcedure
            FbCommandBuilder.DeriveParameters(myCommand)


            For i As Integer = 0 To ParameterValues.GetUpperBound(0)
                myCommand.Parameters(i).Value = ParameterValues(i)
            Next
            Dim selectDA As FbDataAdapter = New FbDataAdapter(myCommand)

            selectDA.Fill(selectDS)

        Catch exLoadSource As Exception
            Errors.Add(3, "lbcDB.ExecProcReturnDataSet()", exLoadSource.Message)
            If DisplayErrorMsgBox Then
                MsgBox(Errors.LastError.Message, MsgBoxStyle.Critical)
            End If
            selectDS = Nothing
        End Try

        Dim sSaveValue As String = ""
        If Not ParameterValues Is Nothing Then
            For i As Integer = 0 To ParameterValues.GetUpperBound(0)
                If i = 0 Then
                    sSaveValue = GetSaveValue(ParameterValues(i))
                Else
                    sSaveValue = sSaveValue & "," & GetSaveValue(ParameterValues(i))
                End If
            Next
        End If
        OnLogSQLCmd("exec " & SPName & " (" & sSaveValue & ")")

        Return selectDS
    End Function
    ''' <summary>
    ''' The SQL is logged after the attempt whether or not it succeeded. Callers must test for
    ''' Nothing, which signals an error recorded under code 1.
    ''' </summary>
    Public Overrides Function GetDataset(ByVal sql As String) As System.Data.DataSet
        If Not isTransacting() Then Errors.Clear()

        Dim selectDS As DataSet = New DataSet()

        Try
            Dim myCommand As FbCommand
            If NeedTransaction() Then
                myCommand = New FbCommand(sql, m_SqlConn, m_SqlTransaction)
            Else
                myCommand = New FbCommand(sql, m_SqlConn)
            End If
            myCommand.CommandType = CommandType.Text
            Dim selectDA As FbDataAdapter = New FbDataAdapter(myCommand)

            selectDA.Fill(selectDS)
            selectDA.Dispose()
            myCommand.Dispose()
        Catch exLoadSource As Exception
            selectDS = Nothing
            Errors.Add(1, "lbcDB.GetDataset()", exLoadSource.Message)
            If DisplayErrorMsgBox Then
                MsgBox(Errors.LastError.Message, MsgBoxStyle.Critical)
            End If
        End Try

        OnLogSQLCmd(sql)

        Return selectDS
    End Function

    ''' <summary>
    ''' Returns the fixed text of C_SqlProvider, whatever connection string is in use.
    ''' </summary>
    Public Overrides Function GetProviderText() As String
        Return C_SqlProvider
    End Function

    Public Overrides Function GetRecordSet(ByVal oSQLCmds As CSQLCmds) As CRecordSetBase
        Return New CRecordSet_Sql(Me, oSQLCmds)
    End Function

    Public Overrides Function GetRecordSet(ByVal sql As String) As CRecordSetBase
        Return New CRecordSet_Sql(Me, sql)
    End Function

    ''' <summary>
    ''' Reads the live connection state instead of m_isOpen, so it reflects closes made outside this
    ''' class.
    ''' </summary>
    Public Overrides ReadOnly Property IsOpen() As Boolean
        Get
            If m_SqlConn IsNot Nothing Then
                If m_SqlConn.State = ConnectionState.Open Then Return True
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Both the flag and the object are required; setting Transaction to Nothing leaves the flag
    ''' set, but commands then run outside any transaction.
    ''' </summary>
    Public Overrides Function NeedTransaction() As Boolean
        If m_isTransacting AndAlso m_SqlTransaction IsNot Nothing Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Same positional-parameter flow as ExecProc, with failures recorded under the method name
    ''' NonQuery.
    ''' </summary>
    Public Overrides Function NonQuery(ByVal SPName As String, ByVal ParamArray ParameterValues() As Object) As Integer
        If Not isTransacting() Then Errors.Clear()

        Dim nRowsAffected As Integer = 0
        Try
            Dim myCommand As FbCommand

            If NeedTransaction() Then
                myCommand = New FbCommand(SPName, m_SqlConn, m_SqlTransaction)
            Else
                myCommand = New FbCommand(SPName, m_SqlConn)
            End If

            myCommand.CommandType = CommandType.StoredProcedure
            FbCommandBuilder.DeriveParameters(myCommand)

            For i As Integer = 0 To ParameterValues.GetUpperBound(0)
                myCommand.Parameters(i).Value = ParameterValues(i)
            Next

            nRowsAffected = myCommand.ExecuteNonQuery()
            myCommand.Dispose()
        Catch exLoadSource As Exception
            Errors.Add(3, "lbcDB.NonQuery()", exLoadSource.Message)
            If DisplayErrorMsgBox Then
                MsgBox(Errors.LastError.Message, MsgBoxStyle.Critical)
            End If
        End Try

        Dim sSaveValue As String = ""
        If Not ParameterValues Is Nothing Then
            For i As Integer = 0 To ParameterValues.GetUpperBound(0)
                If i = 0 Then
                    sSaveValue = GetSaveValue(ParameterValues(i))
                Else
                    sSaveValue = sSaveValue & "," & GetSaveValue(ParameterValues(i))
                End If
            Next
        End If
        OnLogSQLCmd("exec " & SPName & " (" & sSaveValue & ")")

        Return nRowsAffected
    End Function

    ''' <summary>
    ''' Accepts SqlClient parameters, but only ParameterName and Value are copied into new Firebird
    ''' parameters; their declared type, size and direction are not carried over.
    ''' </summary>
    Public Overrides Function NonQuery(ByVal CommandText As String, ByVal CommandType As System.Data.CommandType, Optional ByVal Parameters() As System.Data.SqlClient.SqlParameter = Nothing) As Integer

        If Not isTransacting() Then Errors.Clear()

        Dim nRowsAffected As Integer = 0
        Try
            Dim myCommand As FbCommand

            If NeedTransaction() Then
                myCommand = New FbCommand(CommandText, m_SqlConn, m_SqlTransaction)
            Else
                myCommand = New FbCommand(CommandText, m_SqlConn)
            End If

            myCommand.CommandType = CommandType

            If Not Parameters Is Nothing Then
                For i As Integer = 0 To Parameters.Length - 1
                    myCommand.Parameters.AddWithValue(Parameters(i).ParameterName, Parameters(i).Value)
                Next
            End If

            nRowsAffected = myCommand.ExecuteNonQuery()
            myCommand.Dispose()
        Catch exLoadSource As Exception
            Errors.Add(2, "lbcDB.NonQuery()", exLoadSource.Message)
            If DisplayErrorMsgBox Then
                MsgBox(Errors.LastError.Message, MsgBoxStyle.Critical)
            End If
        End Try

        ' Only the command text is logged here; parameter values are not.
        OnLogSQLCmd(CommandText)
        Return nRowsAffected
    End Function

    ''' <summary>
    ''' Rolls back only an active transaction, but clears state and raises the rollback event in
    ''' every case.
    ''' </summary>
    Public Overrides Sub RollbackTransaction()
        If m_isTransacting AndAlso m_SqlTransaction IsNot Nothing Then
            m_SqlTransaction.Rollback()
            m_isTransacting = False
            m_SqlTransaction.Dispose()
        End If
        m_isTransacting = False
        m_SqlTransaction = Nothing
        OnDBRollBackTransaction()
    End Sub

    ''' <summary>
    ''' Lets an externally created transaction be adopted. A non-Nothing value marks the instance as
    ''' transacting, so subsequent commands enlist in it.
    ''' </summary>
    Public Overrides Property Transaction() As Object
        Get
            Return m_SqlTransaction
        End Get
        Set(ByVal value As Object)
            m_SqlTransaction = value
            If m_SqlTransaction IsNot Nothing Then m_isTransacting = True
        End Set
    End Property
    ''' <summary>
    ''' Keeps m_isOpen in step when the connection leaves the Open state by any route, for example
    ''' Close called from OnCloseAfterCmd.
    ''' </summary>
    Private Sub m_SqlConn_StateChange(ByVal sender As Object, ByVal e As System.Data.StateChangeEventArgs) Handles m_SqlConn.StateChange
        If e.OriginalState = ConnectionState.Open AndAlso Not e.CurrentState = ConnectionState.Open Then
            m_isOpen = False
        End If
    End Sub
    ''' <summary>
    ''' An empty InitDatabase selects the embedded form, where ServerName holds the database file
    ''' path; otherwise the server form is used with InitDatabase as the database.
    ''' </summary>
    Public Overrides Sub GenConnectString(ByVal oConnInfo As CConnectInfo)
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
    ''' Builds an embedded-server string with dialect 3. The file path is stored as
    ''' ConnectInfo.ServerName with an empty InitDatabase, so passing ConnectInfo back to the
    ''' CConnectInfo overload lands here again.
    ''' </summary>
    Public Overrides Sub GenConnectString(ByVal sAccessDBFileName As String, ByVal UserID As String, ByVal Pwd As String)
        Dim k As FbConnectionStringBuilder = New FbConnectionStringBuilder
        With k
            .UserID = UserID
            .Password = Pwd
            .ServerType = FbServerType.Embedded
            .Database = sAccessDBFileName
            .Dialect = 3
            m_ConnectString = .ConnectionString
        End With

        With ConnectInfo
            .ServerName = sAccessDBFileName
            .UserID = UserID
            .Pwd = Pwd
            .InitDatabase = ""
        End With
    End Sub

    Public Overrides Sub GenConnectString(ByVal ServerName As String, ByVal UserID As String, ByVal Pwd As String, ByVal InitDatabase As String)
        If ServerName = "." Then ServerName = "127.0.0.1"
        Dim k As FbConnectionStringBuilder = New FbConnectionStringBuilder
        With k
            .DataSource = ServerName
            .UserID = UserID
            .Password = Pwd
            .ServerType = FbServerType.Default
            .Database = InitDatabase

            .Dialect = 3
            m_ConnectString = .ConnectionString
        End With

        With ConnectInfo
            .ServerName = ServerName
            .UserID = UserID
            .Pwd = Pwd
            .InitDatabase = InitDatabase
        End With
    End Sub

    ''' <summary>
    ''' Only data source and credentials are set; no database or dialect is given, unlike the other
    ''' GenConnectString overloads.
    ''' </summary>
    Public Overrides Sub GenODBCConnString(ByVal ODBCName As String, ByVal UserID As String, ByVal Pwd As String)
        ' The connection string is built through FbConnectionStringBuilder, which quotes
        ' the values.
        Dim k As FbConnectionStringBuilder = New FbConnectionStringBuilder
        k.DataSource = ODBCName
        k.UserID = UserID
        k.Password = Pwd
        m_ConnectString = k.ConnectionString
        With ConnectInfo
            .ServerName = ODBCName
            .UserID = UserID
            .Pwd = Pwd
            .InitDatabase = ""
        End With
    End Sub
    ''' <summary>
    ''' Setting adopts an existing connection and moves the StateChange handler to it. m_isOpen
    ''' follows that connection's current state.
    ''' </summary>
    Public Overrides Property ActiveConnection() As Object
        Get
            Return m_SqlConn
        End Get
        Set(ByVal value As Object)
            m_SqlConn = value
            m_isOpen = False
            If m_SqlConn IsNot Nothing Then
                If m_SqlConn.State = ConnectionState.Open Then m_isOpen = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Doubles embedded single quotes and wraps the text in quotes, so it's becomes 'it''s'.
    ''' </summary>
    Public Overrides Function AddNC(ByVal sText As String) As String
        Return "'" & Replace(sText, "'", "''") & "'"
    End Function
    ''' <summary>
    ''' Adds the wildcards before quoting, so ab becomes '%ab%'. Any % or _ already in sText keeps
    ''' its wildcard meaning.
    ''' </summary>
    Public Overrides Function AddNCLike(ByVal sText As String) As String
        Return AddNC("%" & sText & "%")
    End Function
    Public Overrides Function DeleteHead() As String
        Return "delete from "
    End Function

    ''' <summary>
    ''' Unlike DeleteHead, the result has no trailing space, so callers must supply the separator
    ''' before the table name.
    ''' </summary>
    Public Overrides Function InsertHead() As String
        Return "insert into"
    End Function

    Public Function GetDataTable1(ByVal sSQL As String) As System.Data.DataTable
        Return Me.GetDataTable(sSQL)
    End Function
    Public Function IsConnected1() As Boolean
        Return IsConnected
    End Function

    Protected Overrides Sub OnAddParamToCmd(ByVal oCommand As Object, ByVal oParameter As Object)
        CType(oCommand, FbCommand).Parameters.Add(CType(oParameter, FbParameter))
    End Sub
    ''' <summary>
    ''' ReOpenIsNeed is called before executing. Failures are recorded under code 1001 and not
    ''' rethrown, so callers must inspect Errors to detect them.
    ''' </summary>
    Protected Overrides Sub OnExecuteNonQuery(ByVal oCommand As Object)
        If Not isTransacting() Then
            Errors.Clear()
        End If
        Try
            Me.ReOpenIsNeed()
            CType(oCommand, FbCommand).ExecuteNonQuery()
        Catch ex As Exception
            Errors.Add(1001, "FireBird.OnExecuteNonQuery", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Firebird places FIRST right after SELECT; for example, 10 gives "first 10".
    ''' </summary>
    Public Overrides Function TopKeyWords(ByVal nTopRecordsCount As Integer) As String
        Return "first " & nTopRecordsCount
    End Function


    ''' <summary>
    ''' Firebird's ROWS clause is 1-based and inclusive at both ends, so 11 and 20 give "rows 11 to
    ''' 20", the second page of ten.
    ''' </summary>
    Public Overrides Function RowsInPageKeyWords(ByVal nStartRowIndex As Integer, ByVal nEndRowIndex As Integer) As String
        Return "rows " & nStartRowIndex & " to " & nEndRowIndex
    End Function

    ''' <summary>
    ''' An open connection is closed and reopened; a closed one is simply opened. Nothing happens
    ''' when no connection exists.
    ''' </summary>
    Public Overrides Sub ReOpen()
        If m_SqlConn IsNot Nothing Then
            If m_SqlConn.State = ConnectionState.Open Then
                m_SqlConn.Close()
            End If
            m_SqlConn.Open()
        End If
    End Sub

    Protected Overrides Sub OnCloseAfterCmd()
        If m_SqlConn IsNot Nothing Then
            m_SqlConn.Close()
        End If
    End Sub

    ''' <summary>
    ''' The default value is concatenated as is, so string defaults must already be quoted, for
    ''' example through AddNC; ("qty", 0) gives "COALESCE(qty,0)".
    ''' </summary>
    Public Overrides Function AddIsNull(ByVal sField As String, ByVal vDefaultVal As Object) As String
        Return "COALESCE(" & sField & "," & vDefaultVal & ")"
    End Function

    ''' <summary>
    ''' Converts the exception into a Visual Basic error numbered 1001 carrying only its source and
    ''' message, so the original exception type and stack are not passed on.
    ''' </summary>
    Public Overrides Sub DoWithException(ByVal ex As System.Exception)
        Err.Raise(1001, ex.Source, ex.Message)
    End Sub

    Public Overrides Function ExecProcEx(ByVal SPName As String, ByVal oProcParamList As CProcParamList) As Integer
        Return 0
    End Function

    Public Overrides Function ExecProcReturnDataSetEx(ByVal SPName As String, ByVal oProcParamList As CProcParamList) As System.Data.DataSet
        Return Nothing
    End Function

    Protected Overrides Function OnCreateProcParameter(ByVal oProcParam As CProcParam) As Object
        Return Nothing
    End Function
End Class

''' <summary>
''' Reuses the SQL Server data class but stores binary data with the same BZip2 scheme as the
''' Firebird class, so compressed payloads are read back the same way on either provider.
''' </summary>
Public Class lbcDB_SqlCompress
    Inherits lbDataAccessHelper.lbnDB.lbcDB_Sql

    Public Overrides Function Compress(ByVal arrSource() As Byte) As Byte()
        If arrSource Is Nothing Then Return Nothing

        Dim ms As System.IO.MemoryStream
        Dim mTemp As System.IO.MemoryStream

        mTemp = New System.IO.MemoryStream(arrSource)
        ms = New System.IO.MemoryStream()

        ' An exception from BZip2 is caught and ignored, so the returned array holds whatever
        ' bytes reached ms before the failure, possibly none.
        Try
            ICSharpCode.SharpZipLib.BZip2.BZip2.Compress(mTemp, ms, False, 1)
        Catch ex As Exception

        End Try

        Dim arrRet() As Byte

        arrRet = ms.ToArray()

        ms.Close()
        mTemp.Close()
        Return arrRet
    End Function
    Public Overrides Function Decompress(ByVal arrCompressed() As Byte) As Byte()
        If arrCompressed Is Nothing OrElse IsDBNull(arrCompressed) Then Return Nothing

        Dim ms As System.IO.MemoryStream = New System.IO.MemoryStream(arrCompressed)
        Dim mTemp As System.IO.MemoryStream = New System.IO.MemoryStream()

        ' As in Compress, decompression exceptions are swallowed, and the bytes produced so far
        ' are returned.
        Try
            ICSharpCode.SharpZipLib.BZip2.BZip2.Decompress(ms, mTemp, False)
        Catch ex As Exception

        End Try

        Dim arrRet() As Byte = mTemp.ToArray

        ms.Close()
        mTemp.Close()
        Return arrRet
    End Function
End Class
