Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>The highest ID issued per table (Sys_IDGenerator).</summary>
Public Class CIDGeneratorTbl
    Inherits TVIPCardTable

    Public Sub New(ByVal oApp As TApplicationBase)
        MyBase.New(oApp, "Sys_IDGenerator", "编号生成器")
        AddField("TableName", "表名", MyDataCategory.General, True)
        AddField("MaxID", "最大编号", MyDataCategory.Integer)
        AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
    End Sub

    ''' <summary>Raises the table's MaxID by one and returns it (a new table starts at 1).</summary>
    Public Function GetNewID(ByVal sTableName As String) As Integer
        Dim oRec As TRecordBase = NewRecord()
        oRec.FieldValue("TableName") = sTableName
        Dim nID As Integer = 1
        If LoadRecordByFields(oRec, "TableName") Then
            nID = CInt(oRec.FieldValue("MaxID")) + 1
        Else
            oRec.RecordState = lbeRecordState.rsAdded
        End If
        oRec.FieldValue("MaxID") = nID
        oRec.FieldValue("Modify_Date") = Now
        If Not oRec.Submit() Then Return -1
        Return nID
    End Function
End Class
