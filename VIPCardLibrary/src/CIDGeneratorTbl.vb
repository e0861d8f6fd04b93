Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>The highest ID issued per table (Sys_IDGenerator), with the table's key column.</summary>
Public Class CIDGeneratorTbl
    Inherits TVIPCardTable

    Public Sub New(ByVal oApp As TApplicationBase)
        MyBase.New(oApp, "Sys_IDGenerator", "编号生成器")
        AddField("TableName", "表名", MyDataCategory.General, True)
        AddField("KeyFieldName", "关键字段", MyDataCategory.General)
        AddField("MaxID", "最大编号", MyDataCategory.Integer)
        AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
    End Sub

    Protected Overrides Function OnCreateRecord() As TRecordBase
        Return New CIDGeneratorTblRecord(Me)
    End Function

    ''' <summary>Raises the table's MaxID by one and returns it (a new table starts at 1, its row naming the key column).</summary>
    Public Function GetNewID(ByVal sTableName As String, ByVal sKeyFieldName As String) As Integer
        Dim oRec As TRecordBase = NewRecord()
        oRec.FieldValue("TableName") = sTableName
        Dim nID As Integer = 1
        If LoadRecordByFields(oRec, "TableName") Then
            nID = CInt(oRec.FieldValue("MaxID")) + 1
        Else
            oRec.RecordState = lbeRecordState.rsAdded
            oRec.FieldValue("KeyFieldName") = sKeyFieldName
        End If
        oRec.FieldValue("MaxID") = nID
        oRec.FieldValue("Modify_Date") = Now
        If Not oRec.Submit() Then Return -1
        Return nID
    End Function

    ''' <summary>After a table was emptied: its IDs start again at 1.</summary>
    Public Sub RestoreMaxIDToZero(ByVal sTableName As String)
        Dim oRec As TRecordBase = NewRecord()
        oRec.FieldValue("TableName") = sTableName
        If Not LoadRecordByFields(oRec, "TableName") Then Return
        oRec.FieldValue("MaxID") = 0
        oRec.FieldValue("Modify_Date") = Now
        oRec.SubmitFields("MaxID", "Modify_Date")
    End Sub

    Public Class CIDGeneratorTblRecord
        Inherits TVIPCardRecord

        Public Sub New(ByVal oTable As TTableBase)
            MyBase.New(oTable)
        End Sub

        Public Property MaxID() As Integer
            Get
                Return IntValue("MaxID")
            End Get
            Set(ByVal value As Integer)
                FieldValue("MaxID") = value
            End Set
        End Property

        ''' <summary>The highest key the table really holds (0 when empty).</summary>
        Public ReadOnly Property GetActualMaxID() As Integer
            Get
                Dim t As DataTable = DB.GetDataTable("select max(" & StrValue("KeyFieldName") & ") from " & StrValue("TableName"))
                If t Is Nothing OrElse t.Rows.Count = 0 OrElse IsDBNull(t.Rows(0)(0)) Then Return 0
                Return CInt(t.Rows(0)(0))
            End Get
        End Property
    End Class
End Class
