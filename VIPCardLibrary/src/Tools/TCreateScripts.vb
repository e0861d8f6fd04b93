Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnDB
Imports lbDataAccessHelper.lbnDBConvert

''' <summary>
''' Scripts made from the definition of an MS SQL table (the table convert form): its columns
''' (INFORMATION_SCHEMA.COLUMNS rows: COLUMN_NAME, DATA_TYPE, CHARACTER_MAXIMUM_LENGTH,
''' NUMERIC_PRECISION, NUMERIC_SCALE, IS_NULLABLE, COLUMN_DEFAULT) and its primary key columns.
''' </summary>
Public MustInherit Class TCreateScriptBase
    Implements IDisposable

    Protected ReadOnly m_App As TApplicationBase
    Protected ReadOnly m_FbTypes As New DataTypes.TFireBirdDataTypeManager

    Public Sub New(ByVal oApp As TApplicationBase)
        m_App = oApp
    End Sub

    ''' <summary>The script of a table of the connected MS SQL database.</summary>
    Public Function CreateScript(ByVal sTableName As String) As String
        Dim d As New MsSql.CMSTableDefine(m_App, sTableName, m_FbTypes)
        Dim oKeys As New List(Of String)
        Dim t As DataTable = d.IndexTbl.GetDataTable()
        If t IsNot Nothing Then
            For Each r As DataRow In t.Rows
                If CBool(r("is_primary_key")) AndAlso Not oKeys.Contains(CStr(r("COLUMN_NAME"))) Then oKeys.Add(CStr(r("COLUMN_NAME")))
            Next
        End If
        Return CreateScript(sTableName, d.FieldTbl.GetDataTable(), oKeys)
    End Function

    Public MustOverride Function CreateScript(ByVal sTableName As String, ByVal dtColumns As DataTable, ByVal oKeys As List(Of String)) As String

    ''' <summary>The user tables of the connected MS SQL database.</summary>
    Protected Function GetTableNames() As List(Of String)
        Dim l As New List(Of String)
        Dim oItems As TIntKeyValueList = New MsSql.CMSTableNameTbl(m_App).AllTableNameItems()
        For i As Integer = 0 To oItems.Count - 1
            l.Add(oItems(i).Value)
        Next
        Return l
    End Function

    Protected Shared Function ColNames(ByVal dtColumns As DataTable, ByVal sPrefix As String) As String
        Dim s As String = ""
        For Each r As DataRow In dtColumns.Rows
            s &= If(s = "", "", ", ") & sPrefix & CStr(r("COLUMN_NAME"))
        Next
        Return s
    End Function

    Protected Shared Function IntOf(ByVal v As Object) As Integer
        If v Is Nothing OrElse IsDBNull(v) Then Return 0
        Return CInt(v)
    End Function

    ''' <summary>The Firebird type of a column row.</summary>
    Protected Function FbType(ByVal r As DataRow) As String
        Return UCase(m_FbTypes.GetTypeText(CStr(r("DATA_TYPE")), IntOf(r("CHARACTER_MAXIMUM_LENGTH")), IntOf(r("NUMERIC_PRECISION")), IntOf(r("NUMERIC_SCALE"))))
    End Function

    ''' <summary>An MS SQL default ("((0))", "(getdate())", "(N'x')") as the target's default clause; "" for none.</summary>
    Protected Shared Function DefaultClause(ByVal v As Object, ByVal sNow As String) As String
        If v Is Nothing OrElse IsDBNull(v) Then Return ""
        Dim s As String = Trim(CStr(v))
        Do While s.StartsWith("(") AndAlso s.EndsWith(")")
            s = Trim(s.Substring(1, s.Length - 2))
        Loop
        If s = "" Then Return ""
        If s.StartsWith("N'") Then s = s.Substring(1)
        If LCase(s) = "getdate()" Then s = sNow
        Return " DEFAULT " & s
    End Function

    Protected Shared Function NotNull(ByVal r As DataRow) As String
        Return If(UCase(CStr(r("IS_NULLABLE"))) = "NO", " NOT NULL", "")
    End Function

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

''' <summary>CREATE TABLE scripts for Firebird; GenerateTables makes every table in a Firebird database.</summary>
Public Class TCreateAllTblDefineFirebird
    Inherits TCreateScriptBase

    Public Sub New(ByVal oApp As TApplicationBase)
        MyBase.New(oApp)
    End Sub

    Public Overrides Function CreateScript(ByVal sTableName As String, ByVal dtColumns As DataTable, ByVal oKeys As List(Of String)) As String
        Dim sb As New Text.StringBuilder
        sb.AppendLine("CREATE TABLE " & sTableName & " (")
        Dim l As New List(Of String)
        For Each r As DataRow In dtColumns.Rows
            Dim bKey As Boolean = oKeys.Contains(CStr(r("COLUMN_NAME")))
            l.Add("    " & CStr(r("COLUMN_NAME")) & " " & FbType(r) & DefaultClause(r("COLUMN_DEFAULT"), "CURRENT_TIMESTAMP") & If(bKey, " NOT NULL", NotNull(r)))
        Next
        If oKeys.Count > 0 Then l.Add("    PRIMARY KEY (" & String.Join(", ", oKeys) & ")")
        sb.AppendLine(String.Join("," & vbCrLf, l))
        sb.Append(");")
        Return sb.ToString()
    End Function

    ''' <summary>Creates every table of the MS SQL database in the Firebird database oDB (errors stay in oDB.Errors); returns the scripts.</summary>
    Public Function GenerateTables(ByVal oDB As lbcDBBase) As String
        Dim sb As New Text.StringBuilder
        For Each sName As String In GetTableNames()
            Dim s As String = CreateScript(sName)
            sb.AppendLine(s).AppendLine()
            oDB.NonQuery(s, CommandType.Text, Nothing)
        Next
        Return sb.ToString()
    End Function
End Class

''' <summary>CREATE TABLE scripts for Oracle.</summary>
Public Class TCreateAllTblDefineOracle
    Inherits TCreateScriptBase

    Public Sub New(ByVal oApp As TApplicationBase)
        MyBase.New(oApp)
    End Sub

    Private Shared Function OraType(ByVal r As DataRow) As String
        Dim nLen As Integer = IntOf(r("CHARACTER_MAXIMUM_LENGTH"))
        Select Case LCase(CStr(r("DATA_TYPE")))
            Case "int" : Return "NUMBER(10)"
            Case "smallint", "tinyint", "bit" : Return "NUMBER(5)"
            Case "bigint" : Return "NUMBER(19)"
            Case "decimal", "numeric", "money", "smallmoney" : Return "NUMBER(" & If(IntOf(r("NUMERIC_PRECISION")) > 0, IntOf(r("NUMERIC_PRECISION")), 18) & "," & IntOf(r("NUMERIC_SCALE")) & ")"
            Case "float", "real" : Return "FLOAT"
            Case "datetime", "smalldatetime", "datetime2", "date" : Return "DATE"
            Case "image", "varbinary", "binary" : Return "BLOB"
            Case "text", "ntext" : Return "CLOB"
            Case "char", "nchar" : Return "CHAR(" & Math.Max(nLen, 1) & ")"
            Case "nvarchar" : Return "NVARCHAR2(" & If(nLen > 0, Math.Min(nLen, 2000), 2000) & ")"
            Case Else : Return "VARCHAR2(" & If(nLen > 0, Math.Min(nLen, 4000), 4000) & ")"
        End Select
    End Function

    Public Overrides Function CreateScript(ByVal sTableName As String, ByVal dtColumns As DataTable, ByVal oKeys As List(Of String)) As String
        Dim l As New List(Of String)
        For Each r As DataRow In dtColumns.Rows
            l.Add("    " & CStr(r("COLUMN_NAME")) & " " & OraType(r) & DefaultClause(r("COLUMN_DEFAULT"), "SYSDATE") & If(oKeys.Contains(CStr(r("COLUMN_NAME"))), " NOT NULL", NotNull(r)))
        Next
        If oKeys.Count > 0 Then l.Add("    CONSTRAINT PK_" & sTableName & " PRIMARY KEY (" & String.Join(", ", oKeys) & ")")
        Return "CREATE TABLE " & sTableName & " (" & vbCrLf & String.Join("," & vbCrLf, l) & vbCrLf & ");"
    End Function
End Class

''' <summary>
''' Data sync scripts for Firebird: the table's rows as UPDATE OR INSERT … MATCHING (key)
''' statements, so running the script brings a Firebird copy up to the rows of the source.
''' </summary>
Public Class TCreateAllSqlSyncScript
    Inherits TCreateScriptBase

    Public Event CreateTableScript(ByVal sTableName As String)
    Public Event ErrorEvent(ByVal sError As String)
    Private ReadOnly m_List As New List(Of String)

    Public Sub New(ByVal oApp As TApplicationBase)
        MyBase.New(oApp)
    End Sub

    Public Overrides Function CreateScript(ByVal sTableName As String, ByVal dtColumns As DataTable, ByVal oKeys As List(Of String)) As String
        Dim sCols As String = ColNames(dtColumns, "")
        Dim t As DataTable = m_App.DB.GetDataTable("select " & sCols & " from " & sTableName)
        Dim sb As New Text.StringBuilder
        If t Is Nothing Then Return ""
        Dim sMatch As String = If(oKeys.Count > 0, " MATCHING (" & String.Join(", ", oKeys) & ")", "")
        For Each r As DataRow In t.Rows
            Dim v As New List(Of String)
            For Each c As DataColumn In t.Columns
                v.Add(SqlLiteral(r(c)))
            Next
            sb.AppendLine("UPDATE OR INSERT INTO " & sTableName & " (" & sCols & ") VALUES (" & String.Join(", ", v) & ")" & sMatch & ";")
        Next
        Return sb.ToString()
    End Function

    ''' <summary>A value as a Firebird literal.</summary>
    Private Shared Function SqlLiteral(ByVal v As Object) As String
        If v Is Nothing OrElse IsDBNull(v) Then Return "NULL"
        If TypeOf v Is Date Then Return "'" & CDate(v).ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "'"
        If TypeOf v Is Boolean Then Return If(CBool(v), "1", "0")
        If TypeOf v Is Byte() Then Return "NULL"
        If IsNumeric(v) AndAlso Not TypeOf v Is String Then Return Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
        Return "'" & CStr(v).Replace("'", "''") & "'"
    End Function

    ''' <summary>The sync scripts of every table (GetList), reporting each table and each failure.</summary>
    Public Sub GenerateSync()
        m_List.Clear()
        For Each sName As String In GetTableNames()
            RaiseEvent CreateTableScript(sName)
            Try
                m_List.Add(CreateScript(sName))
            Catch ex As Exception
                RaiseEvent ErrorEvent(sName & ": " & ex.Message)
            End Try
        Next
    End Sub

    Public Function GetList() As List(Of String)
        Return m_List
    End Function
End Class

''' <summary>A Firebird procedure that saves a row of the table (insert or update by its key).</summary>
Public Class TCreateAllProcScript
    Inherits TCreateScriptBase

    Public Sub New(ByVal oApp As TApplicationBase)
        MyBase.New(oApp)
    End Sub

    Public Overrides Function CreateScript(ByVal sTableName As String, ByVal dtColumns As DataTable, ByVal oKeys As List(Of String)) As String
        Dim l As New List(Of String)
        For Each r As DataRow In dtColumns.Rows
            l.Add("    P_" & CStr(r("COLUMN_NAME")) & " " & FbType(r))
        Next
        Dim sMatch As String = If(oKeys.Count > 0, " MATCHING (" & String.Join(", ", oKeys) & ")", "")
        Return "CREATE OR ALTER PROCEDURE SP_" & sTableName & "_SAVE (" & vbCrLf & String.Join("," & vbCrLf, l) & vbCrLf & ")" & vbCrLf &
            "AS" & vbCrLf & "BEGIN" & vbCrLf &
            "    UPDATE OR INSERT INTO " & sTableName & " (" & ColNames(dtColumns, "") & ")" & vbCrLf &
            "    VALUES (" & ColNames(dtColumns, ":P_") & ")" & sMatch & ";" & vbCrLf & "END"
    End Function
End Class

''' <summary>A view (V_table) over the table's columns.</summary>
Public Class TCreateAllViewScript
    Inherits TCreateScriptBase

    Public Sub New(ByVal oApp As TApplicationBase)
        MyBase.New(oApp)
    End Sub

    Public Overrides Function CreateScript(ByVal sTableName As String, ByVal dtColumns As DataTable, ByVal oKeys As List(Of String)) As String
        Dim sCols As String = ColNames(dtColumns, "")
        Return "CREATE OR ALTER VIEW V_" & sTableName & " (" & sCols & ")" & vbCrLf & "AS SELECT " & sCols & " FROM " & sTableName & ";"
    End Function
End Class
