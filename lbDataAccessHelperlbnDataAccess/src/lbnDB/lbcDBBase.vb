Imports lbDataAccessHelper.lbnDataAccess

Namespace Global.lbDataAccessHelper.lbnDB

    Public Enum lbeProviderType As Byte
        PT_MSSQL = 0
        MSSQLOLEDB = 0
        PT_AccessDB = 1
        Firebird = 2
        ptFirebird = 2
        lbePTFirebird = 2
        P_FireBird = 2
    End Enum

    ''' <summary>
    ''' Base of the provider classes (013/012 lbcDB_Firebird, lbcDB_Sql). It holds the connection
    ''' string, the transaction flag and the error list; errors are collected, not thrown.
    ''' </summary>
    Public MustInherit Class lbcDBBase
        Public Event DBRollBackTransaction()
        Public Event DBBeginTransaction()
        Public Event DBCommitTransaction()
        Public Event LogSQLCmd(ByVal sSQLCmd As String, ByVal tTime As DateTime)

        Protected m_isTransacting As Boolean = False
        Protected m_ConnectString As String = ""
        Protected m_isOpen As Boolean = False
        Protected m_LastOpenTicks As Long = 0
        Protected m_ConnectInfo As CConnectInfo
        Protected m_Errors As lbcErrors
        Protected m_ProviderType As lbeProviderType = lbeProviderType.PT_MSSQL
        Public DisplayErrorMsgBox As Boolean = False
        Public AllowLogSqlCmd As Boolean = False
        Private m_TaskLevel As Integer = 0
        Private m_ShutDownSeconds As Integer = 0

        Public Const C_ParamChar As String = "@"

        Public Sub New(ByVal eProviderType As lbeProviderType)
            m_ProviderType = eProviderType
        End Sub

        Public Sub OnLogSQLCmd(ByVal sSQLCmd As String)
            If AllowLogSqlCmd Then RaiseEvent LogSQLCmd(sSQLCmd, Now)
        End Sub
        Public ReadOnly Property ProviderType() As lbeProviderType
            Get
                Return m_ProviderType
            End Get
        End Property
        Public ReadOnly Property Errors() As lbcErrors
            Get
                If m_Errors Is Nothing Then m_Errors = New lbcErrors
                Return m_Errors
            End Get
        End Property
        Public Function HasError() As Boolean
            Return Errors.Count > 0
        End Function
        ''' <summary>Shows the first error collected.</summary>
        Public Sub DisplayErrorMsgIfExist()
            If Errors.Count > 0 Then
                MsgBox(Errors(0).Message, MsgBoxStyle.Critical, "Error In DB")
            End If
        End Sub
        Protected Sub OnDBBeginTransaction()
            RaiseEvent DBBeginTransaction()
        End Sub
        Protected Sub OnDBCommitTransaction()
            RaiseEvent DBCommitTransaction()
        End Sub
        Protected Sub OnDBRollBackTransaction()
            RaiseEvent DBRollBackTransaction()
        End Sub

        Public Overridable Function SelectHead() As String
            Return "select "
        End Function
        Public Overridable Function UpdateHead() As String
            Return "update "
        End Function
        Public MustOverride Function InsertHead() As String
        Public MustOverride Function DeleteHead() As String
        Public MustOverride Function GetProviderText() As String
        Public MustOverride Function CreateUpdatingCmd(ByVal sUpdatingSql As String) As lbcCommandBase
        Public MustOverride Function CreateCommand(ByVal sql As String) As Object
        Public MustOverride Function CreateProcSQLCommand(ByVal sProcName As String) As Object
        Public MustOverride Function CreateParameter(ByVal oField As TFieldBase) As Object
        Public MustOverride Function Compress(ByVal arrSource() As Byte) As Byte()
        Public MustOverride Function Decompress(ByVal arrCompressed() As Byte) As Byte()

        Public MustOverride Function BeginTransaction() As Object
        Public MustOverride Sub CommitTransaction()
        Public MustOverride Sub RollbackTransaction()

        Public MustOverride Sub GenConnectString(ByVal oConnInfo As CConnectInfo)
        Public MustOverride Sub GenConnectString(ByVal ServerName As String, ByVal UserID As String, ByVal Pwd As String, ByVal InitDatabase As String)
        Public MustOverride Sub GenConnectString(ByVal sAccessDBFileName As String, ByVal UserID As String, ByVal Pwd As String)
        Public MustOverride Sub GenODBCConnString(ByVal ODBCName As String, ByVal UserID As String, ByVal Pwd As String)

        Public MustOverride Function Connect(ByVal ConnectionString As String) As Boolean
        Public MustOverride Sub Clear()
        Public MustOverride Sub Disconnect()
        Public MustOverride Sub ReleaseResouce()
        Public MustOverride Sub ReOpen()

        Public MustOverride Function NonQuery(ByVal CommandText As String, ByVal CommandType As CommandType, Optional ByVal Parameters() As SqlClient.SqlParameter = Nothing) As Integer
        Public MustOverride Function NonQuery(ByVal SPName As String, ByVal ParamArray ParameterValues() As Object) As Integer
        Public MustOverride Function ExecProc(ByVal SPName As String, ByVal ParamArray ParameterValues() As Object) As Integer
        Public MustOverride Function ExecProcReturnDataSet(ByVal SPName As String, ByVal ParamArray ParameterValues() As Object) As DataSet
        Public MustOverride Function ExecProcEx(ByVal SPName As String, ByVal oProcParamList As CProcParamList) As Integer
        Public MustOverride Function ExecProcReturnDataSetEx(ByVal SPName As String, ByVal oProcParamList As CProcParamList) As DataSet
        Public MustOverride Function NeedTransaction() As Boolean
        Public MustOverride Function GetDataset(ByVal sql As String) As DataSet
        Public MustOverride Function GetRecordSet(ByVal sql As String) As CRecordSetBase
        Public MustOverride Function GetRecordSet(ByVal oSQLCmds As CSQLCmds) As CRecordSetBase
        Public MustOverride Property ActiveConnection() As Object
        Public MustOverride Property Transaction() As Object
        Public MustOverride ReadOnly Property IsOpen() As Boolean
        Public MustOverride Function AddNC(ByVal sText As String) As String
        Public MustOverride Function AddNCLike(ByVal sText As String) As String
        Public MustOverride Function TopKeyWords(ByVal nTopRecordsCount As Integer) As String
        Public MustOverride Function RowsInPageKeyWords(ByVal nStartRowIndex As Integer, ByVal nEndRowIndex As Integer) As String
        Public MustOverride Function AddIsNull(ByVal sField As String, ByVal vDefaultVal As Object) As String

        Protected MustOverride Sub OnAddParamToCmd(ByVal oCommand As Object, ByVal oParameter As Object)
        Protected MustOverride Sub OnExecuteNonQuery(ByVal oCommand As Object)
        Protected MustOverride Sub OnCloseAfterCmd()
        Protected MustOverride Function OnCreateProcParameter(ByVal oProcParam As CProcParam) As Object

        ''' <summary>Reports an exception the provider could not record; raises it as VB error 1001.</summary>
        Public Overridable Sub DoWithException(ByVal ex As System.Exception)
            Err.Raise(1001, ex.Source, ex.Message)
        End Sub
        Public Overridable Function AddQ(ByVal sText As String) As String
            Return """" & Replace(sText, """", """""") & """"
        End Function
        Public Overridable Function AddC(ByVal sText As String) As String
            Return "'" & Replace(sText, "'", "''") & "'"
        End Function
        Public Overridable Function AddCLike(ByVal sText As String) As String
            Return AddC("%" & sText & "%")
        End Function

        ' --- helpers the command objects of this assembly call
        Friend Sub AddParamToCmd(ByVal oCommand As Object, ByVal oParameter As Object)
            OnAddParamToCmd(oCommand, oParameter)
        End Sub
        Friend Sub ExecuteNonQueryCmd(ByVal oCommand As Object)
            OnExecuteNonQuery(oCommand)
        End Sub

        Public ReadOnly Property ConnectInfo() As CConnectInfo
            Get
                If m_ConnectInfo Is Nothing Then m_ConnectInfo = New CConnectInfo
                Return m_ConnectInfo
            End Get
        End Property
        Public Property ConnectString() As String
            Get
                Return m_ConnectString
            End Get
            Set(ByVal value As String)
                m_ConnectString = value
            End Set
        End Property
        Public Function Connect() As Boolean
            If Len(m_ConnectString) < 1 Then Return False
            Dim b As Boolean = Connect(m_ConnectString)
            If b Then m_LastOpenTicks = Now.Ticks
            Return b
        End Function
        Public ReadOnly Property IsConnected() As Boolean
            Get
                Return IsOpen
            End Get
        End Property

        ''' <summary>Reopens the connection when it was closed (by AutoShutDownConntion or the server).</summary>
        Public Sub ReOpenIsNeed()
            If Not IsOpen AndAlso Len(m_ConnectString) > 0 Then
                If ActiveConnection Is Nothing Then
                    Connect(m_ConnectString)
                Else
                    ReOpen()
                End If
                m_LastOpenTicks = Now.Ticks
            End If
        End Sub

        ''' <summary>
        ''' A task groups the commands of one user action: the connection is (re)opened at the start
        ''' and, when AutoShutDownConntion is set, closed again when the outermost task ends.
        ''' </summary>
        Public Sub BeginTask()
            m_TaskLevel += 1
            ReOpenIsNeed()
        End Sub
        Public Sub EndTask()
            If m_TaskLevel > 0 Then m_TaskLevel -= 1
            If m_TaskLevel = 0 AndAlso m_ShutDownSeconds > 0 AndAlso Not isTransacting() AndAlso IsOpen Then
                If (Now.Ticks - m_LastOpenTicks) \ TimeSpan.TicksPerSecond >= m_ShutDownSeconds Then
                    OnCloseAfterCmd()
                End If
            End If
        End Sub
        ''' <summary>Connections open longer than nSeconds are closed at the end of a task.</summary>
        Public Sub AutoShutDownConntion(ByVal nSeconds As Integer)
            m_ShutDownSeconds = nSeconds
        End Sub

        Public Function ExecProcReturnDT(ByVal SPName As String, ByVal ParamArray ParameterValues() As Object) As DataTable
            Dim oDS As DataSet = ExecProcReturnDataSet(SPName, ParameterValues)
            If oDS IsNot Nothing AndAlso oDS.Tables.Count > 0 Then Return oDS.Tables(0)
            Return Nothing
        End Function
        Public Function GetDataTable(ByVal sql As String) As DataTable
            ReOpenIsNeed()
            Dim oDataSet As DataSet = GetDataset(sql)
            If oDataSet Is Nothing OrElse oDataSet.Tables.Count = 0 Then Return Nothing
            Return oDataSet.Tables(0)
        End Function
        ''' <summary>A select whose values come as parameters (the fields' ParameterName); errors go to Errors.</summary>
        Public Function GetDataTable(ByVal sql As String, ByVal oParams As IEnumerable(Of TFieldBase)) As DataTable
            ReOpenIsNeed()
            If Not isTransacting() Then Errors.Clear()
            Try
                Dim cmd As IDbCommand = CType(CreateCommand(sql), IDbCommand)
                If cmd Is Nothing Then Return Nothing
                For Each f As TFieldBase In oParams
                    OnAddParamToCmd(cmd, CreateParameter(f))
                Next
                Dim t As New DataTable
                Using rd As IDataReader = cmd.ExecuteReader()
                    t.Load(rd)
                End Using
                OnLogSQLCmd(sql)
                Return t
            Catch ex As Exception
                Errors.Add(1, "lbcDB.GetDataTable()", ex.Message)
                Return Nothing
            End Try
        End Function
        ''' <summary>Runs one SQL statement; the number of rows affected, errors go to Errors.</summary>
        Public Function ExecSql(ByVal sql As String) As Integer
            ReOpenIsNeed()
            Return NonQuery(sql, CommandType.Text, Nothing)
        End Function
        Public Function CheckExist(ByVal sql As String) As Boolean
            Dim oDataTable As DataTable = GetDataTable(sql)
            If oDataTable Is Nothing Then Return False
            Return (oDataTable.Rows.Count > 0)
        End Function
        Protected Function GetSaveValue(ByVal tValue As Object) As String
            If TypeOf (tValue) Is String Then
                Return AddNC(CStr(tValue))
            ElseIf tValue Is Nothing OrElse IsDBNull(tValue) Then
                Return "null"
            Else
                Return CStr(tValue)
            End If
        End Function
        Protected Function OnGetProcParamsLog(ByVal oProcParamList As CProcParamList) As String
            Dim s As String = ""
            If oProcParamList Is Nothing Then Return s
            For i As Integer = 0 To oProcParamList.UBound
                If i > 0 Then s &= ","
                s &= GetSaveValue(oProcParamList.ItemByIdx(i).Value)
            Next
            Return s
        End Function
        Public Function GenParamName(ByVal sFieldName As String) As String
            If Mid(sFieldName, 1, 1) = C_ParamChar Then Return sFieldName
            Return C_ParamChar & sFieldName
        End Function
        Public Function isTransacting() As Boolean
            Return m_isTransacting
        End Function
        Public Sub Close()
            Disconnect()
        End Sub
    End Class

    Public Class lbcError
        Public ID As Integer
        Public Source As String
        Public Message As String
        Public Sub New(ByVal nID As Integer, ByVal sSource As String, ByVal sMessage As String)
            ID = nID : Source = sSource : Message = sMessage
        End Sub
    End Class

    ''' <summary>Errors in the order added; LastError is the newest or Nothing.</summary>
    Public Class lbcErrors
        Private m_ObjList As New List(Of lbcError)
        Public Function Count() As Integer
            Return m_ObjList.Count
        End Function
        Default Public ReadOnly Property Item(ByVal nIndex As Integer) As lbcError
            Get
                Return m_ObjList(nIndex)
            End Get
        End Property
        Public Sub Clear()
            m_ObjList.Clear()
        End Sub
        Public Function Add(ByVal nID As Integer, ByVal sSource As String, ByVal sMessage As String) As lbcError
            Dim oError As New lbcError(nID, sSource, sMessage)
            m_ObjList.Add(oError)
            Return oError
        End Function
        Public ReadOnly Property LastError() As lbcError
            Get
                If m_ObjList.Count > 0 Then Return m_ObjList(m_ObjList.Count - 1)
                Return Nothing
            End Get
        End Property
    End Class

    Public Class CConnectInfo
        Public ServerName As String = ""
        Public UserID As String = ""
        Public Pwd As String = ""
        Public InitDatabase As String = ""
    End Class

    Public Class CFile
        Public Shared Function ReadFileToByteArray(ByVal sFileName As String) As Byte()
            Return System.IO.File.ReadAllBytes(sFileName)
        End Function
        Public Shared Sub ByteArrayToFile(ByVal arrBytes() As Byte, ByVal sFileName As String)
            System.IO.File.WriteAllBytes(sFileName, If(arrBytes, New Byte() {}))
        End Sub
    End Class

    ''' <summary>Message log kept in memory and written to a text file.</summary>
    Public Class CLogs
        Private m_Lines As New List(Of String)
        Public Sub AddLog(ByVal sMsg As String, ByVal nLevel As Integer)
            m_Lines.Add(Format(Now, "yyyy-MM-dd HH:mm:ss") & vbTab & nLevel & vbTab & sMsg)
        End Sub
        Public Sub SaveTo(ByVal sFileName As String)
            System.IO.File.WriteAllLines(sFileName, m_Lines.ToArray, System.Text.Encoding.UTF8)
        End Sub
    End Class

    Public Class CProcParam
        Public Name As String = ""
        Public Value As Object
        Public ParamDirection As ParameterDirection = ParameterDirection.Input
        Public ParamSize As Integer = 0
        Public MyDataType As MyDataTEnum = MyDataTEnum.lbeDataT_StrUnicode_LongText
        Public Sub New(ByVal sName As String, ByVal vValue As Object, Optional ByVal eDataType As MyDataTEnum = MyDataTEnum.lbeDataT_StrUnicode_LongText, Optional ByVal eDirection As ParameterDirection = ParameterDirection.Input, Optional ByVal nSize As Integer = 0)
            Name = sName : Value = vValue : MyDataType = eDataType : ParamDirection = eDirection : ParamSize = nSize
        End Sub
        Public Function IsString() As Boolean
            Return MyDataType = MyDataTEnum.lbeDataT_Long OrElse MyDataType = MyDataTEnum.lbeDataT_Double OrElse MyDataType = MyDataTEnum.lbeDataT_StrUnicode_LongText OrElse MyDataType = MyDataTEnum.lbeDataT_date
        End Function
    End Class

    Public Class CProcParamList
        Private m_List As New List(Of CProcParam)
        Public Function Add(ByVal oParam As CProcParam) As CProcParam
            m_List.Add(oParam)
            Return oParam
        End Function
        Public Function ItemByIdx(ByVal nIndex As Integer) As CProcParam
            Return m_List(nIndex)
        End Function
        Public Function UBound() As Integer
            Return m_List.Count - 1
        End Function
    End Class

    ''' <summary>A list of SQL statements run together.</summary>
    Public Class CSQLCmds
        Inherits List(Of String)
    End Class

    ''' <summary>Rows read by one or more select statements.</summary>
    Public MustInherit Class CRecordSetBase
        Protected m_DB As lbcDBBase
        Protected m_Tables As New List(Of DataTable)
        Public Sub New(ByVal oDB As lbcDBBase)
            m_DB = oDB
        End Sub
        Public Function TableCount() As Integer
            Return m_Tables.Count
        End Function
        Public Function GetTable(ByVal nIndex As Integer) As DataTable
            Return m_Tables(nIndex)
        End Function
    End Class

    Public Class CRecordSet_Sql
        Inherits CRecordSetBase
        Public Sub New(ByVal oDB As lbcDBBase, ByVal sql As String)
            MyBase.New(oDB)
            Dim t As DataTable = oDB.GetDataTable(sql)
            If t IsNot Nothing Then m_Tables.Add(t)
        End Sub
        Public Sub New(ByVal oDB As lbcDBBase, ByVal oSQLCmds As CSQLCmds)
            MyBase.New(oDB)
            For Each s As String In oSQLCmds
                Dim t As DataTable = oDB.GetDataTable(s)
                If t IsNot Nothing Then m_Tables.Add(t)
            Next
        End Sub
    End Class

    ''' <summary>One updating statement with named parameters, run through the provider.</summary>
    Public MustInherit Class lbcCommandBase
        Protected m_DB As lbcDBBase
        Protected m_Sql As String
        Public Sub New(ByVal oDB As lbcDBBase, ByVal sUpdatingSQL As String)
            m_DB = oDB
            m_Sql = sUpdatingSQL
        End Sub
        Public ReadOnly Property DB() As lbcDBBase
            Get
                Return m_DB
            End Get
        End Property
        Public MustOverride Sub AddParameter(ByVal oField As TFieldBase)
        Public MustOverride Sub Execute()
    End Class

    Public Class lbcCommand_Sql
        Inherits lbcCommandBase
        Private m_Command As Object
        Public Sub New(ByVal oDB As lbcDBBase, ByVal sUpdatingSQL As String)
            MyBase.New(oDB, sUpdatingSQL)
            m_Command = oDB.CreateCommand(sUpdatingSQL)
        End Sub
        Public Overrides Sub AddParameter(ByVal oField As TFieldBase)
            m_DB.AddParamToCmd(m_Command, m_DB.CreateParameter(oField))
        End Sub
        Public Overrides Sub Execute()
            If m_Command Is Nothing Then Return
            m_DB.ExecuteNonQueryCmd(m_Command)
            m_DB.OnLogSQLCmd(m_Sql)
        End Sub
    End Class
End Namespace
