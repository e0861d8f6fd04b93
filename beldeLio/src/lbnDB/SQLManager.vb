' Binds a NetGrid to database results and writes grid edits back through a record set. A
' connection object is created first with CreateDB or CreateDB_OleDB. SetSQLCmds or FillGrid then
' fetches a record set for the stored commands, binds its DataTable to the grid, subscribes to its
' update and error events, and copies field types, sizes and scales onto matching grid columns.
' UpdateBatch later writes changes back. The record set's events let the grid veto a save, react
' after it, and receive errors.
Namespace lbnDB
Public Class SQLManager
    ''' <summary>
    ''' Supplied by the constructor; the event handlers, the binding and the column setup all act on
    ''' it.
    ''' </summary>
    Private m_Grid As NetGrid
    Private m_SQLCmds As CSQLCmds
    Private m_DB As lbcDBBase
    ''' <summary>
    ''' Replaced on each connected SetSQLCmds; while it is set, this class is subscribed to its
    ''' RaiseError, BeforeUpdate and AfterUpdate events.
    ''' </summary>
    Private m_RS As CRecordSetBase
    ''' <summary>
    ''' Copied into each error parameter before it reaches the grid, so the grid's error handling
    ''' can skip its message box.
    ''' </summary>
    Public NotShowErrMsgBox As Boolean = False

    ''' <summary>
    ''' Handles the record set's BeforeUpdate event: a save is cancelled when the grid's
    ''' BeforeSaving returns False. With no grid, bCancel keeps the value the record set passed in.
    ''' </summary>
    Private Sub OnBeforeUpdate(ByRef bCancel As Boolean)
        If m_Grid IsNot Nothing Then
            bCancel = Not m_Grid.BeforeSaving
        End If
    End Sub
    Private Sub OnAfterUpdate()
        If m_Grid IsNot Nothing Then
            m_Grid.AfterSaving()
        End If
    End Sub
    ''' <summary>
    ''' True only when a connection object exists and reports itself connected; UpdateBatch uses
    ''' this as its guard.
    ''' </summary>
    Public Function IsOK() As Boolean
        If m_DB Is Nothing Then
            Return False
        End If
        Return Me.DB.IsConnected
    End Function
    Private Sub OnRaiseError(ByVal e As CRSErrorParam)
        e.NotShowErrBox = NotShowErrMsgBox
        ' Passes this manager as the sender, so the grid's handler can reach DB, RS and SQLCmds.
        Me.Grid.OnUpdateBatchError(Me, e)
    End Sub
    ''' <summary>
    ''' Attaches or detaches the three record set handlers. Detaching also drops the record set
    ''' reference, so it must run before m_RS is replaced, or the old set would stay subscribed to
    ''' this manager.
    ''' </summary>
    Private Sub Add_RemoveRSHandler(ByVal bAdd As Boolean)
        If bAdd Then
            If m_RS IsNot Nothing Then
                AddHandler m_RS.RaiseError, AddressOf OnRaiseError
                AddHandler m_RS.BeforeUpdate, AddressOf OnBeforeUpdate
                AddHandler m_RS.AfterUpdate, AddressOf OnAfterUpdate
            End If
        Else
            If m_RS IsNot Nothing Then
                RemoveHandler m_RS.RaiseError, AddressOf OnRaiseError
                RemoveHandler m_RS.BeforeUpdate, AddressOf OnBeforeUpdate
                RemoveHandler m_RS.AfterUpdate, AddressOf OnAfterUpdate
                m_RS = Nothing
            End If
        End If

    End Sub
    Public Property SQLCmds() As CSQLCmds
        Get
            ' Lazily creates an empty command set, so callers reading SQLCmds never get Nothing.
            If m_SQLCmds Is Nothing Then
                m_SQLCmds = New CSQLCmds("")
            End If
            Return m_SQLCmds
        End Get
        Set(ByVal Value As CSQLCmds)
            ' Assigning the instance already held changes nothing.
            If Not (m_SQLCmds Is Value) Then
                m_SQLCmds = Value
            End If
        End Set
    End Property
    Public ReadOnly Property DB() As lbcDBBase
        Get
            Return m_DB
        End Get
    End Property
    Public Function CreateDB() As lbcDBBase
        ' Any previous connection is closed and cleared before it is replaced, so only one
        ' connection object is held at a time.
        If m_DB IsNot Nothing Then
            m_DB.Close()
            m_DB.Clear()
            m_DB = Nothing
        End If
        m_DB = New lbcDB_Sql
        Return m_DB
    End Function
    ''' <summary>
    ''' Same as the parameterless CreateDB, then builds the connection string from the given server,
    ''' login and initial database.
    ''' </summary>
    Public Function CreateDB(ByVal ServerName As String, ByVal UserID As String, ByVal Pwd As String, ByVal InitDatabase As String) As lbcDBBase
        Dim oRet As lbcDBBase = CreateDB()
        oRet.GenConnectString(ServerName, UserID, Pwd, InitDatabase)
        Return oRet
    End Function
    Public Function CreateDB_OleDB() As lbcDBBase
        If m_DB IsNot Nothing Then
            m_DB.Close()
            m_DB.Clear()
            m_DB = Nothing
        End If
        m_DB = New lbcDB_OleDB
        Return m_DB
    End Function
    ''' <summary>
    ''' OLE DB variant that takes a database file name and login instead of a server.
    ''' </summary>
    Public Function CreateDB_OleDB(ByVal sAccessDBFileName As String, ByVal UserID As String, ByVal Pwd As String) As lbcDBBase
        Dim oRet As lbcDBBase = CreateDB_OleDB()
        oRet.GenConnectString(sAccessDBFileName, UserID, Pwd)
        Return oRet
    End Function
    ''' <summary>
    ''' Stores the commands and, only when DB is connected, rebinds the grid. DB must already have
    ''' been created, since its IsConnected is read without a Nothing check.
    ''' </summary>
    Public Sub SetSQLCmds(ByVal value As CSQLCmds)
        Me.SQLCmds = value
        With Me.DB
            If .IsConnected Then
                '**Remember to remove the event binding from CommandStatements when user pass a different CommandStatements.
                Add_RemoveRSHandler(False)
                ' The old set was detached and dropped on the line before, so the new one is
                ' fetched, bound and subscribed in that order.
                m_RS = Me.DB.GetRecordSet(Me.SQLCmds)
                m_Grid.Clear()
                m_Grid.SetDataSource(m_RS.DataTable)
                Add_RemoveRSHandler(True)
                ' Column properties come last because they match the grid's columns by name
                ' against the new record set's fields.
                SetGridColumnProperties()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Applies database field metadata to grid columns, but only for the SQL Server provider with a
    ''' non-empty select text. Grid columns whose name matches no field are left unchanged.
    ''' </summary>
    Private Sub SetGridColumnProperties()
        If m_SQLCmds IsNot Nothing AndAlso m_Grid IsNot Nothing AndAlso m_RS IsNot Nothing Then
            If Me.DB.ProviderType = lbnDB.lbeProviderType.PT_MSSQL AndAlso Len(m_SQLCmds.SelectCmdText) > 0 Then
                If m_SQLCmds.TableName.Length > 0 Then
                    ' When a table name is set, field properties are loaded from that table before
                    ' matching.
                    m_RS.GetFieldPropFromTbl(m_SQLCmds.TableName)
                End If
                Dim sColName As String = ""
                Dim col As lbcColumn
                Dim nColIndex As Integer
                Dim cols As lbnCommon.IColumns = m_Grid.Columns
                Dim col1 As lbnCommon.ExportedColumn
                For n As Integer = 0 To cols.Count - 1
                    col1 = cols.Item(n)
                    sColName = col1.Name
                    nColIndex = m_RS.Columns.FindByFieldName(sColName)
                    If nColIndex > -1 Then
                        col = m_RS.Columns.Item(nColIndex)
                        ' Numeric, date and Unicode string fields get their own grid types; every
                        ' other field type is treated as a plain string.
                        Select Case col.DataTypeOfMe
                            Case lbnDB.lbeColumnDataType.dtNumeric
                                col1.DataType = beldeLio.Enums.NetGridDataType.DTNumeric
                            Case lbnDB.lbeColumnDataType.dtDate
                                col1.DataType = beldeLio.Enums.NetGridDataType.DTDateTime
                            Case lbnDB.lbeColumnDataType.dtNString
                                col1.DataType = beldeLio.Enums.NetGridDataType.DTUnicodeString
                            Case Else
                                col1.DataType = beldeLio.Enums.NetGridDataType.DTString
                        End Select
                        col1.MaxLength = col.DataSize
                        col1.NumberScale = col.NumberScale
                        ' Numeric fields with a scale get a fixed-decimal format, for example
                        ' NumberScale 2 gives "0." & "00" = "0.00". A scale of 0 leaves TextFormat
                        ' as it was.
                        If col.NumberScale > 0 AndAlso col.DataTypeOfMe = lbnDB.lbeColumnDataType.dtNumeric Then
                            col1.TextFormat = "0." & Replicate("0", col.NumberScale)
                        End If
                    End If
                Next n
                cols = Nothing
            End If
        End If
    End Sub
    ''' <summary>
    ''' Concatenates sChar nTimes; a count of zero or less returns an empty string.
    ''' </summary>
    Private Function Replicate(ByVal sChar As String, ByVal nTimes As Integer) As String
        Dim sRet As String = ""
        For n As Integer = 0 To nTimes - 1
            sRet = sRet & sChar
        Next
        Return sRet
    End Function
    ''' <summary>
    ''' Uses the current SQLCmds, which is created empty if none was set.
    ''' </summary>
    Public Sub FillGrid()
        FillGrid(Me.SQLCmds)
    End Sub
    Public Sub FillGrid(ByVal oSQLCmds As CSQLCmds)
        SetSQLCmds(oSQLCmds)
        ' After binding, the grid is switched to editable cell-by-cell mode.
        SetGridViewStyle(Enums.NetGridViewStyle.BindingAndEdit)
    End Sub
    Public ReadOnly Property RS() As CRecordSetBase
        Get
            Return m_RS
        End Get
    End Property
    Public ReadOnly Property Grid() As NetGrid
        Get
            Return m_Grid
        End Get
    End Property
    Public Sub New(ByVal p_Grid As NetGrid)
        m_Grid = p_Grid
    End Sub

    ''' <summary>
    ''' Writes pending changes only when connected, when a record set exists, and when at least one
    ''' of add, delete or modify is allowed. With none allowed it does nothing. Any failing
    ''' connection or record set check shows the same critical message box.
    ''' </summary>
    Public Sub UpdateBatch(ByVal bJoinTransaction As Boolean)
        If IsOK() AndAlso m_RS IsNot Nothing Then
            With SQLCmds
                If .AllowUserAddNew OrElse .AllowUserDelete OrElse .AllowUserModify Then
                    Me.RS.UpdateBatch(bJoinTransaction)
                End If
            End With
        Else
            MsgBox("Me.RS is nothing.", MsgBoxStyle.Critical)
        End If
    End Sub
    ''' <summary>
    ''' Each style sets only some grid properties: ReadOnly leaves SelectionMode and EditMode as
    ''' they were, Normal leaves ReadOnly untouched, and any other value changes nothing.
    ''' </summary>
    Public Sub SetGridViewStyle(ByVal eViewStyle As Enums.NetGridViewStyle)
        With Grid
            Select Case eViewStyle
                Case beldeLio.Enums.NetGridViewStyle.BindingAndEdit
                    .ReadOnly = False
                    .SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
                    .KeyPressManager.EnterKeyDirection = beldeLio.Enums.NetGridEnterDirection.ToRightEditable
                    .EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
                Case beldeLio.Enums.NetGridViewStyle.ReadOnly
                    .ReadOnly = True
                    .KeyPressManager.EnterKeyDirection = Enums.NetGridEnterDirection.ToRight
                Case beldeLio.Enums.NetGridViewStyle.Normal
                    .SelectionMode = Enums.NetGridSelectionMode.CellSelect
                    .KeyPressManager.EnterKeyDirection = Enums.NetGridEnterDirection.ToRightEditable
                    .EditMode = beldeLio.Enums.NetGridEditMode.AutoEditAndSelectingText
            End Select
        End With
    End Sub
End Class
End Namespace
