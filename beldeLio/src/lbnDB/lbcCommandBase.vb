Imports System.Data.Common
Imports System.Data.SqlClient

Namespace lbnDB

    ''' <summary>
    ''' One reusable updating command (insert/update/delete) with named parameters.
    ''' </summary>
    Public MustInherit Class lbcCommandBase
        Private m_DB As lbcDBBase

        Public Sub New(ByVal oDB As lbcDBBase, ByVal sUpdatingSQL As String)
            m_DB = oDB
        End Sub

        Public ReadOnly Property DB() As lbcDBBase
            Get
                Return m_DB
            End Get
        End Property

        Protected Overridable Function OnGetUpdatingSql(ByVal sUpdatingSQL As String) As String
            Return sUpdatingSQL
        End Function

        Protected Function GenParamName(ByVal sName As String) As String
            Return m_DB.GenParamName(sName)
        End Function

        Protected Shared Function SafeValue(ByVal oValue As Object) As Object
            If oValue Is Nothing Then Return DBNull.Value
            Return oValue
        End Function

        Public MustOverride Function GetCommandText() As String
        Public MustOverride Sub AddParamWithValue(ByVal paramName As String, ByVal paramValue As Object)
        Public MustOverride Sub AddParamWithValue(ByVal paramName As String, ByVal paramValue As Object, ByVal eParamType As lbeDataType)
        Public MustOverride ReadOnly Property UpdatingCommand() As Object
        Public MustOverride Function ExecuteNonQuery() As Integer
    End Class

    Public Class lbcCommand_Sql
        Inherits lbcCommandBase
        Protected m_UpdatingCommand As SqlCommand

        Public Sub New(ByVal oDB As lbcDBBase, ByVal sUpdatingSQL As String)
            MyBase.New(oDB, sUpdatingSQL)
            m_UpdatingCommand = DB.CreateCommand(OnGetUpdatingSql(sUpdatingSQL))
        End Sub

        Public Overrides Function GetCommandText() As String
            Return m_UpdatingCommand.CommandText
        End Function

        Public Overrides Sub AddParamWithValue(ByVal paramName As String, ByVal paramValue As Object)
            paramName = GenParamName(paramName)
            If Not m_UpdatingCommand.Parameters.Contains(paramName) Then
                m_UpdatingCommand.Parameters.AddWithValue(paramName, SafeValue(paramValue))
            Else
                m_UpdatingCommand.Parameters(paramName).Value = SafeValue(paramValue)
            End If
        End Sub

        Public Overrides Sub AddParamWithValue(ByVal paramName As String, ByVal paramValue As Object, ByVal eParamType As lbeDataType)
            Select Case eParamType
                Case lbeDataType.Image
                    paramValue = CFile.ImageToByteArray(CType(paramValue, Image), lbeImageFormat.Bmp)
                Case lbeDataType.File
                    paramValue = CFile.ReadFileToByteArray(CStr(paramValue))
            End Select
            AddParamWithValue(paramName, paramValue)
        End Sub

        Public Overrides ReadOnly Property UpdatingCommand() As Object
            Get
                Return m_UpdatingCommand
            End Get
        End Property

        Public Overrides Function ExecuteNonQuery() As Integer
            Return m_UpdatingCommand.ExecuteNonQuery()
        End Function
    End Class

    ''' <summary>
    ''' The SQL texts a record set is read and written with.
    ''' </summary>
    Public Class CSQLCmds
        Implements ISQLCmdText
        Public SelectCmdText As String = ""
        Public TableName As String = ""
        Public AllowUserAddNew As Boolean = True
        Public AllowUserDelete As Boolean = True
        Public AllowUserModify As Boolean = True
        Private m_UpdateCmdText As String = "", m_DeleteCmdText As String = "", m_InsertCmdText As String = ""

        Public Sub New(ByVal sSelectCmdText As String)
            SelectCmdText = sSelectCmdText
        End Sub

        Public Property UpdateCmdText() As String Implements ISQLCmdText.UpdateCmdText
            Get
                Return m_UpdateCmdText
            End Get
            Set(ByVal value As String)
                m_UpdateCmdText = value
            End Set
        End Property

        Public Property DeleteCmdText() As String Implements ISQLCmdText.DeleteCmdText
            Get
                Return m_DeleteCmdText
            End Get
            Set(ByVal value As String)
                m_DeleteCmdText = value
            End Set
        End Property

        Public Property InsertCmdText() As String Implements ISQLCmdText.InsertCmdText
            Get
                Return m_InsertCmdText
            End Get
            Set(ByVal value As String)
                m_InsertCmdText = value
            End Set
        End Property
    End Class

    Public Class CRSErrorParam
        Public Message As String
        Public NotShowErrBox As Boolean = False
        Public Sub New(ByVal sMessage As String)
            Message = sMessage
        End Sub
    End Class

    Public Class lbcColumn
        Public FieldName As String = ""
        Public DataTypeOfMe As lbeColumnDataType = lbeColumnDataType.dtString
        Public DataSize As Integer
        Public NumberScale As Integer
    End Class

    Public Class lbcColumns
        Inherits List(Of lbcColumn)
        Public Function FindByFieldName(ByVal sFieldName As String) As Integer
            Return FindIndex(Function(c) String.Compare(c.FieldName, sFieldName, True) = 0)
        End Function
    End Class

    ''' <summary>
    ''' A DataTable read from the database with its select command, written back by UpdateBatch.
    ''' </summary>
    Public MustInherit Class CRecordSetBase
        Public Event RaiseError(ByVal e As CRSErrorParam)
        Public Event BeforeUpdate(ByRef bCancel As Boolean)
        Public Event AfterUpdate()
        Protected m_DB As lbcDBBase
        Protected m_SQLCmds As CSQLCmds
        Protected m_DataTable As New DataTable
        Protected m_Columns As New lbcColumns

        Public Sub New(ByVal oDB As lbcDBBase, ByVal oSQLCmds As CSQLCmds)
            m_DB = oDB
            m_SQLCmds = oSQLCmds
            Requery()
        End Sub

        Protected MustOverride Function CreateDataAdapter(ByVal sSelect As String) As DbDataAdapter
        Protected MustOverride Function CreateCommandBuilder(ByVal oAdapter As DbDataAdapter) As DbCommandBuilder

        Public ReadOnly Property DataTable() As DataTable
            Get
                Return m_DataTable
            End Get
        End Property

        Public ReadOnly Property Columns() As lbcColumns
            Get
                Return m_Columns
            End Get
        End Property

        Public Sub Requery()
            m_DataTable = New DataTable
            Try
                CreateDataAdapter(m_SQLCmds.SelectCmdText).Fill(m_DataTable)
            Catch ex As Exception
                RaiseEvent RaiseError(New CRSErrorParam(ex.Message))
            End Try
            m_Columns.Clear()
            For Each oCol As DataColumn In m_DataTable.Columns
                Dim c As New lbcColumn
                c.FieldName = oCol.ColumnName
                c.DataSize = oCol.MaxLength
                Select Case Type.GetTypeCode(oCol.DataType)
                    Case TypeCode.Byte, TypeCode.Int16, TypeCode.Int32, TypeCode.Int64, TypeCode.Decimal, TypeCode.Double, TypeCode.Single
                        c.DataTypeOfMe = lbeColumnDataType.dtNumeric
                    Case TypeCode.DateTime
                        c.DataTypeOfMe = lbeColumnDataType.dtDate
                End Select
                m_Columns.Add(c)
            Next
        End Sub

        ''' <summary>
        ''' Reads the field sizes of sTableName's columns into Columns.
        ''' </summary>
        Public Sub GetFieldPropFromTbl(ByVal sTableName As String)
            Dim oSchema As New DataTable
            Try
                CreateDataAdapter("select * from " & sTableName & " where 1=0").FillSchema(oSchema, SchemaType.Source)
            Catch ex As Exception
                Return
            End Try
            For Each c As lbcColumn In m_Columns
                If oSchema.Columns.Contains(c.FieldName) Then c.DataSize = oSchema.Columns(c.FieldName).MaxLength
            Next
        End Sub

        ''' <summary>
        ''' Writes the table's changes back; commands not given in CSQLCmds come from a command builder.
        ''' </summary>
        Public Sub UpdateBatch(ByVal bJoinTransaction As Boolean)
            Dim bCancel As Boolean = False
            RaiseEvent BeforeUpdate(bCancel)
            If bCancel Then Return
            Dim oAdapter As DbDataAdapter = CreateDataAdapter(m_SQLCmds.SelectCmdText)
            Dim oBuilder As DbCommandBuilder = CreateCommandBuilder(oAdapter)
            Dim bOwnTrans As Boolean = Not bJoinTransaction AndAlso Not m_DB.isTransacting()
            Try
                If bOwnTrans Then m_DB.BeginTransaction()
                oAdapter.SelectCommand = CType(m_DB.CreateCommand(m_SQLCmds.SelectCmdText), DbCommand)
                oAdapter.InsertCommand = GetCmd(m_SQLCmds.InsertCmdText, oBuilder.GetInsertCommand())
                oAdapter.UpdateCommand = GetCmd(m_SQLCmds.UpdateCmdText, oBuilder.GetUpdateCommand())
                oAdapter.DeleteCommand = GetCmd(m_SQLCmds.DeleteCmdText, oBuilder.GetDeleteCommand())
                oAdapter.Update(m_DataTable)
                If bOwnTrans Then m_DB.CommitTransaction()
            Catch ex As Exception
                If bOwnTrans Then m_DB.RollbackTransaction()
                RaiseEvent RaiseError(New CRSErrorParam(ex.Message))
                Return
            End Try
            RaiseEvent AfterUpdate()
        End Sub

        Private Function GetCmd(ByVal sText As String, ByVal oBuilt As DbCommand) As DbCommand
            If Len(sText) > 0 Then Return CType(m_DB.CreateCommand(sText), DbCommand)
            oBuilt.Transaction = CType(m_DB.Transaction, DbTransaction)
            Return oBuilt
        End Function
    End Class

    Public Class CRecordSet_Sql
        Inherits CRecordSetBase

        Public Sub New(ByVal oDB As lbcDBBase, ByVal oSQLCmds As CSQLCmds)
            MyBase.New(oDB, oSQLCmds)
        End Sub

        Public Sub New(ByVal oDB As lbcDBBase, ByVal sql As String)
            MyBase.New(oDB, New CSQLCmds(sql))
        End Sub

        Protected Overrides Function CreateDataAdapter(ByVal sSelect As String) As DbDataAdapter
            Return New SqlDataAdapter(CType(m_DB.CreateCommand(sSelect), SqlCommand))
        End Function

        Protected Overrides Function CreateCommandBuilder(ByVal oAdapter As DbDataAdapter) As DbCommandBuilder
            Return New SqlCommandBuilder(CType(oAdapter, SqlDataAdapter))
        End Function
    End Class

    ''' <summary>
    ''' Knows the SQL dialect of its database.
    ''' </summary>
    Public Class lbcSQLParser
        Private m_DB As lbcDBBase

        Public Sub New(ByVal oDB As lbcDBBase)
            m_DB = oDB
        End Sub

        Public ReadOnly Property ProviderType() As lbeProviderType
            Get
                Return m_DB.ProviderType
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A parameter (@Name) found in a dynamic SQL text; Name is the column it takes its value from.
    ''' </summary>
    Public Class CParamField
        Public Const ParamFdRegularPattern As String = "@\w+"
        Private m_Name As String = ""
        Public StartPosition As Integer
        Public Length As Integer
        Public MatchValue As String = ""
        Public Value As String = ""
        Public IsLikeParam As Boolean

        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                m_Name = LTrimChar(value, "@")
            End Set
        End Property
    End Class

    Public Class CParamFieldCollection
        Inherits List(Of CParamField)

        Public Sub ClearValues()
            For Each pf As CParamField In Me
                pf.Value = ""
            Next
        End Sub
    End Class
End Namespace
