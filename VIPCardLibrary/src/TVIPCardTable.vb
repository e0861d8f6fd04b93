Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' A table of the VIP card database: TTableBase on the application object, with the reads by
''' field values (as parameters) that the tables of this library share.
''' </summary>
Public Class TVIPCardTable
    Inherits TMainTable

    Public Sub New(ByVal oApp As TApplicationBase, ByVal sTableName As String, Optional ByVal sTableText As String = "")
        MyBase.New(oApp, sTableName, sTableText)
    End Sub

    Public ReadOnly Property VIPApp() As TVIPCardApplicationLib
        Get
            Return CType(App, TVIPCardApplicationLib)
        End Get
    End Property

    ''' <summary>The grid that shows this table's rows on the form (Nothing when none).</summary>
    Public Property BindingGrid() As beldeLio.NetGrid

    ''' <summary>
    ''' Rows of this table where each given field equals the value the record holds in it (values go
    ''' in as parameters); soft-deleted rows are left out.
    ''' </summary>
    Public Function GetDataTableByFields(ByVal oRecord As TRecordBase, ByVal ParamArray asFieldNames() As String) As DataTable
        Dim sWhere As String = OnGetBaseWhere("")
        For Each sName As String In asFieldNames
            sWhere = MergeWhere_And(sWhere, sName & "=" & oRecord.Fields(sName).ParameterName)
        Next
        Dim sql As String = "select * from " & TableName & If(sWhere = "", "", " where " & sWhere)
        DB.ReOpenIsNeed()
        Dim cmd As Object = DB.CreateCommand(sql)
        If cmd Is Nothing Then Return Nothing
        For Each sName As String In asFieldNames
            cmd.Parameters.Add(DB.CreateParameter(oRecord.Fields(sName)))
        Next
        DB.OnLogSQLCmd(sql)
        Dim t As New DataTable(TableName)
        Try
            Using rd As IDataReader = CType(cmd, IDbCommand).ExecuteReader()
                t.Load(rd)
            End Using
        Catch ex As Exception
            DB.Errors.Add(1001, "TVIPCardTable.GetDataTableByFields", ex.Message)
            Return Nothing
        End Try
        Return t
    End Function

    ''' <summary>The tenant's rows for a combo (key sKeyField, text sTextField), in key order.</summary>
    Public Function TenantComboBoxFillItems(ByVal sKeyField As String, ByVal sTextField As String) As TIntKeyValueList
        Dim l As New TIntKeyValueList
        Dim oRec As TRecordBase = NewRecord()
        oRec.FieldValue("RegisterID") = VIPApp.RegisterID
        Dim t As DataTable = GetDataTableByFields(oRec, "RegisterID")
        If t IsNot Nothing Then
            For Each r As DataRow In t.Select("", sKeyField)
                l.Add(CInt(r(sKeyField)), r(sTextField) & "")
            Next
        End If
        Return l
    End Function

    ''' <summary>Loads the first row where the given fields equal the record's values into the record.</summary>
    Public Function LoadRecordByFields(ByVal oRecord As TRecordBase, ByVal ParamArray asFieldNames() As String) As Boolean
        Dim t As DataTable = GetDataTableByFields(oRecord, asFieldNames)
        If t Is Nothing OrElse t.Rows.Count = 0 Then Return False
        oRecord.GetValuesFromDataRow(t.Rows(0))
        oRecord.RecordState = lbeRecordState.rsModified
        Return True
    End Function
End Class

''' <summary>
''' The detail rows of a master record (order lines, rules of a grade…): the rows of the owner
''' are those of UserFilterWhere; LineNumber gives their order.
''' </summary>
Public Class TDetailTable
    Inherits TVIPCardTable

    Public Sub New(ByVal oApp As TApplicationBase, ByVal sTableName As String, Optional ByVal sTableText As String = "")
        MyBase.New(oApp, sTableName, sTableText)
    End Sub

    ''' <summary>Soft-deletes the owner's stored rows (deletes them when the table has no DeleteFlag).</summary>
    Public Function PutToRecycleByOwner() As Boolean
        If Not HasDeleteFlag() Then Return EmptyByOwner()
        Dim s As String = DB.UpdateHead() & TableName & " set DeleteFlag=1"
        If Trim(UserFilterWhere) <> "" Then s &= " where " & UserFilterWhere
        DB.ExecSql(s)
        Return Not DB.HasError
    End Function

    ''' <summary>The owner's stored rows (UserFilterWhere); with no owner set there are none to show.</summary>
    Public Overrides Sub FillGrid(ByVal grd As beldeLio.NetGrid, ByVal nStartRow As Integer, ByVal nEndRow As Integer)
        If Trim(UserFilterWhere) <> "" Then MyBase.FillGrid(grd, nStartRow, nEndRow) : Return
        RelatedNetGrid = grd
        EnsureGridColumns(grd)
        grd.Rows.Clear()
    End Sub

    ''' <summary>Numbers the rows 1, 2, 3… in their current order (field LineNumber).</summary>
    Public Sub SetLineNumbers()
        If Not Fields.ContainsKey("LineNumber") Then Return
        For i As Integer = 0 To Rows.UBound
            Rows(i).FieldValue("LineNumber") = i + 1
        Next
    End Sub
End Class

''' <summary>A record of a TVIPCardTable.</summary>
Partial Public Class TVIPCardRecord
    Inherits TRecordBase

    Public Sub New(ByVal oTable As TTableBase)
        MyBase.New(oTable)
        If TypeOf oTable Is TMainTable Then CType(oTable, TMainTable).OnNewRecord(Me)
    End Sub

    Public ReadOnly Property VIPApp() As TVIPCardApplicationLib
        Get
            Return CType(App, TVIPCardApplicationLib)
        End Get
    End Property

    ''' <summary>After the values went to the controls the table tells the form (detail grids are filled then).</summary>
    Public Overrides Sub SetValuesToControls()
        MyBase.SetValuesToControls()
        If TypeOf Table Is TMainTable Then CType(Table, TMainTable).OnSetValuesToControls(Me)
    End Sub

    ''' <summary>After the values came from the controls the table tells the form (detail grids are read then).</summary>
    Public Overrides Sub GetValuesFromControls()
        MyBase.GetValuesFromControls()
        If TypeOf Table Is TMainTable Then CType(Table, TMainTable).OnGetValuesFromControls(Me)
    End Sub

    ''' <summary>The field's value as an integer (0 for empty).</summary>
    Public Function IntValue(ByVal sName As String) As Integer
        Dim v As Object = FieldValue(sName)
        If v Is Nothing OrElse IsDBNull(v) OrElse CStr(v) = "" Then Return 0
        Return CInt(v)
    End Function

    Public Function StrValue(ByVal sName As String) As String
        Dim v As Object = FieldValue(sName)
        If v Is Nothing OrElse IsDBNull(v) Then Return ""
        Return CStr(v)
    End Function
End Class
