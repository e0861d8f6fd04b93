' Wraps one SqlConnection that the rest of the program shares. A connection string is either built
' from server, database and login values or set directly, Connect opens it, and every query and
' stored-procedure helper runs its command on that connection. Failures are absorbed rather than
' thrown: Connect shows a message box and returns False, the row-count helpers return 0, and the
' dataset helpers return Nothing. m_isOpen records whether Connect succeeded and is cleared by
' Disconnect and by the StateChange event, while IsOpen asks the connection itself.
Imports System.Data.SqlClient

Namespace lbDrawEngine.lbnDBAccess
    Public Class lbcDB
        Public Const C_ParamChar As String = "@"
        Private Const C_PROVIDER As String = "MSDASQL.1"

        Private WithEvents m_SqlConn As SqlConnection = Nothing
        Private m_ConnectString As String = ""
        Private m_isOpen As Boolean = False
        Private m_ConnectInfo As DBConnInfo

        Private Structure lbtExpression
            Public Text As String
            Public LeftText As String
            Public RightText As String
        End Structure

        ''' <summary>
        ''' Returns a text command bound to the current connection, which is Nothing before the
        ''' first Connect; the caller executes it.
        ''' </summary>
        Public Function CreateSQLCommand(ByVal sql As String) As SqlCommand
            Dim oCmd As SqlCommand = Nothing
            Try
                oCmd = New SqlCommand(sql, m_SqlConn)
                oCmd.CommandType = CommandType.Text
            Catch ex As Exception
            End Try
            Return oCmd
        End Function

        Public Function CreateProcSQLCommand(ByVal sProcName As String) As SqlCommand
            Dim oCmd As SqlCommand = Nothing
            Try
                oCmd = New SqlCommand(sProcName, m_SqlConn)
                oCmd.CommandType = CommandType.StoredProcedure
            Catch ex As Exception
            End Try
            Return oCmd
        End Function

        ''' <summary>
        ''' Created on first read and then kept, so every caller gets the same DBConnInfo.
        ''' </summary>
        Public ReadOnly Property ConnectInfo() As DBConnInfo
            Get
                If m_ConnectInfo Is Nothing Then
                    m_ConnectInfo = New DBConnInfo
                End If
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

        ''' <summary>
        ''' A Nothing argument leaves ConnectString unchanged.
        ''' </summary>
        Public Sub GenConnectString(ByVal oConnInfo As DBConnInfo)
            If Not oConnInfo Is Nothing Then
                With oConnInfo
                    GenConnectString(.ServerName, .UserID, .Pwd, .InitDatabase)
                End With
            End If
        End Sub

        ''' <summary>
        ''' Values are joined in as they are: server S, database D, user U and password P give "Data
        ''' Source=S;Initial Catalog=D;User ID=U;Password=P". A value containing ';' would therefore
        ''' split into extra keys.
        ''' </summary>
        Public Sub GenConnectString(ByVal ServerName As String, ByVal UserID As String, ByVal Pwd As String, ByVal InitDatabase As String)
            With Me
                .m_ConnectString = "Data Source=" & ServerName & ";Initial Catalog=" & InitDatabase & ";User ID=" & UserID & ";Password=" & Pwd
            End With
        End Sub

        ''' <summary>
        ''' Same form without Initial Catalog, so the login's default database is used.
        ''' </summary>
        Public Sub GenODBCConnString(ByVal ODBCName As String, ByVal UserID As String, ByVal Pwd As String)
            With Me
                .m_ConnectString = "Data Source=" & ODBCName & ";User ID=" & UserID & ";Password=" & Pwd
            End With
        End Sub

        ''' <summary>
        ''' Returns False without trying when no connection string has been set.
        ''' </summary>
        Public Function Connect() As Boolean
            If Len(m_ConnectString) < 1 Then
                Return False
            Else
                Return Connect(m_ConnectString)
            End If
        End Function

        ''' <summary>
        ''' Closes any connection this object already opened before replacing it, so at most one is
        ''' held. On success the string is kept for later parameterless Connect calls. On failure
        ''' the error text is shown and m_SqlConn may still hold the unopened connection.
        ''' </summary>
        Public Function Connect(ByVal ConnectionString As String) As Boolean
            If m_isOpen Then
                If Not m_SqlConn Is Nothing Then
                    Disconnect()
                End If
            End If
            m_SqlConn = Nothing
            m_isOpen = False
            Try
                m_SqlConn = New SqlConnection(ConnectionString)
                m_SqlConn.Open()
                m_isOpen = True
                m_ConnectString = ConnectionString
                Return True
            Catch ex As Exception
                m_isOpen = False
                MsgBox(ex.Message, MsgBoxStyle.OkOnly)
                Return False
            End Try
        End Function

        Public Sub Clear()
        End Sub

        ''' <summary>
        ''' Close is called whatever the state, and m_isOpen is cleared even if Close throws.
        ''' </summary>
        Public Sub Disconnect()
            Try
                If Not m_SqlConn Is Nothing Then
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
        ''' Reads the live connection state rather than m_isOpen.
        ''' </summary>
        Public ReadOnly Property IsOpen() As Boolean
            Get
                If Not m_SqlConn Is Nothing Then
                    If m_SqlConn.State = ConnectionState.Open Then
                        Return True
                    End If
                End If
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Returns the affected row count from ExecuteNonQuery, or 0 when anything throws, so a
        ''' failure looks the same as a statement that touched no rows.
        ''' </summary>
        Public Function NonQuery(ByVal CommandText As String, ByVal CommandType As System.Data.CommandType, Optional ByVal Parameters() As SqlParameter = Nothing) As Integer
            Dim nResult As Integer = 0
            Dim oCmd As SqlCommand
            Dim i As Integer
            Try
                oCmd = New SqlCommand(CommandText, m_SqlConn)
                oCmd.CommandType = CommandType
                If Not Parameters Is Nothing Then
                    For i = 0 To Parameters.Length - 1
                        oCmd.Parameters.Add(Parameters(i))
                    Next
                End If
                nResult = oCmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            Return nResult
        End Function

        Public Function NonQuery(ByVal SPName As String, ByVal ParamArray ParameterValues() As Object) As Integer
            Dim nResult As Integer = 0
            Dim oCmd As SqlCommand
            Dim i As Integer
            Try
                oCmd = New SqlCommand(SPName, m_SqlConn)
                oCmd.CommandType = System.Data.CommandType.StoredProcedure
                SqlCommandBuilder.DeriveParameters(oCmd)
                For i = 0 To ParameterValues.GetUpperBound(0)
                    oCmd.Parameters(i + 1).Value = ParameterValues(i)
                Next
                nResult = oCmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            Return nResult
        End Function

        ''' <summary>
        ''' Runs the same steps as the ParamArray NonQuery overload and returns the same row count.
        ''' </summary>
        Public Function ExecProc(ByVal SPName As String, ByVal ParamArray ParameterValues() As Object) As Integer
            Dim nResult As Integer = 0
            Dim oCmd As SqlCommand
            Dim i As Integer
            Try
                oCmd = New SqlCommand(SPName, m_SqlConn)
                oCmd.CommandType = System.Data.CommandType.StoredProcedure
                SqlCommandBuilder.DeriveParameters(oCmd)
                For i = 0 To ParameterValues.GetUpperBound(0)
                    oCmd.Parameters(i + 1).Value = ParameterValues(i)
                Next
                nResult = oCmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            Return nResult
        End Function

        ''' <summary>
        ''' Returns the first result table, or Nothing when GetDataset failed.
        ''' </summary>
        Public Function GetDataTable(ByVal sql As String) As DataTable
            Dim ds As DataSet = GetDataset(sql)
            If ds Is Nothing Then
                Return Nothing
            Else
                Return ds.Tables(0)
            End If
        End Function

        ''' <summary>
        ''' True only when the query ran and its first table has at least one row; a failed query
        ''' also gives False.
        ''' </summary>
        Public Function CheckExist(ByVal sql As String) As Boolean
            Dim dt As DataTable = GetDataTable(sql)
            If dt Is Nothing Then
                Return False
            Else
                Return dt.Rows.Count > 0
            End If
        End Function

        ''' <summary>
        ''' Runs ExecProcReturnDataSet with the same positional values and returns its first table.
        ''' </summary>
        Public Function ExecProcReturnDT(ByVal SPName As String, ByVal ParamArray ParameterValues() As Object) As DataTable
            Dim ds As DataSet = ExecProcReturnDataSet(SPName, ParameterValues)
            If Not ds Is Nothing Then
                Return ds.Tables(0)
            Else
                Return Nothing
            End If
        End Function

        Public Function GenParamName(ByVal sFieldName As String) As String
            If Mid(sFieldName, 1, 1) = C_ParamChar Then
                Return sFieldName
            Else
                Return C_ParamChar & sFieldName
            End If
        End Function

        Private Function GetParamRight(ByVal sLeft As String, ByVal sRight As String) As String
            Dim sResult As String
            If sRight = C_ParamChar OrElse sRight = "" Then
                sResult = C_ParamChar & sLeft
            ElseIf Left(sRight, 1) = C_ParamChar Then
                sResult = sRight
            Else
                sResult = C_ParamChar & sRight
            End If
            Return sResult
        End Function

        ''' <summary>
        ''' SqlDataAdapter.Fill opens a closed connection itself and closes it again afterwards. Any
        ''' exception, including having no connection at all, returns Nothing.
        ''' </summary>
        Public Function GetDataset(ByVal sql As String) As DataSet
            Dim ds As New DataSet
            Try
                Dim oCmd As New SqlCommand(sql, m_SqlConn)
                oCmd.CommandType = System.Data.CommandType.Text
                Dim oAdapter As New SqlDataAdapter(oCmd)
                oAdapter.Fill(ds)
            Catch ex As Exception
                ds = Nothing
            End Try
            Return ds
        End Function

        Public ReadOnly Property ActiveConnection() As SqlConnection
            Get
                Return m_SqlConn
            End Get
        End Property

        ''' <summary>
        ''' Binds values by position from index 1, as the ParamArray NonQuery does, then fills every
        ''' result set the procedure returns into one DataSet; returns Nothing on any failure.
        ''' </summary>
        Public Function ExecProcReturnDataSet(ByVal SPName As String, ByVal ParamArray ParameterValues() As Object) As DataSet
            Dim ds As DataSet = Nothing
            Dim oCmd As SqlCommand
            Dim oAdapter As SqlDataAdapter
            Dim i As Integer
            Try
                ds = New DataSet
                oCmd = New SqlCommand(SPName, m_SqlConn)
                oCmd.CommandType = System.Data.CommandType.StoredProcedure
                SqlCommandBuilder.DeriveParameters(oCmd)
                For i = 0 To ParameterValues.GetUpperBound(0)
                    oCmd.Parameters(i + 1).Value = ParameterValues(i)
                Next
                oAdapter = New SqlDataAdapter(oCmd)
                oAdapter.Fill(ds)
            Catch ex As Exception
                ds = Nothing
            End Try
            Return ds
        End Function

        Public Sub Close()
            Disconnect()
        End Sub

        ''' <summary>
        ''' Keeps m_isOpen in step when the connection leaves the Open state by any route, such as a
        ''' Close made through ActiveConnection.
        ''' </summary>
        Private Sub m_SqlConn_StateChange(ByVal sender As Object, ByVal e As System.Data.StateChangeEventArgs) Handles m_SqlConn.StateChange
            If e.OriginalState = ConnectionState.Open AndAlso e.CurrentState <> ConnectionState.Open Then
                m_isOpen = False
            End If
        End Sub
    End Class
End Namespace
