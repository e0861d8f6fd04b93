Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace VIPServer.Registry
    ''' <summary>
    ''' The changes of the client database, version by version (Svr_DBChangeHistory): an upgrade
    ''' applies every change of the trade (or of all trades, ProfessionID 0) newer than the
    ''' installed version, oldest first.
    ''' </summary>
    Public Class CDBChangeHistoryTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Svr_DBChangeHistory", "数据库变更")
            AddField("ChangeID", "变更ID", MyDataCategory.Integer, True)
            AddField("ProfessionID", "行业", MyDataCategory.Integer)
            AddField("VersionNbr", "版本号", MyDataCategory.Integer)
            AddField("SubVersionNbr", "子版本号", MyDataCategory.Integer)
            AddField("CmdsForFirebird", "Firebird命令", MyDataCategory.General)
            AddField("CmdsForMSSql", "MSSql命令", MyDataCategory.General)
            AddField("CmdsForOracle", "Oracle命令", MyDataCategory.General)
            AddField("Note", "说明", MyDataCategory.General)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CDBChangeHistoryRecord(Me)
        End Function

        ''' <summary>Loads the changes of the trade newer than the given version into Rows, oldest first.</summary>
        Public Function LoadPrefessionRecords(ByVal nProfessionID As Integer, ByVal nOldVersionNbr As Integer, ByVal nOldSubVersionNbr As Integer) As Boolean
            Dim p As New TFieldBase("ProfessionID", "", MyDataCategory.Integer) With {.Value = nProfessionID}
            Dim v As New TFieldBase("VersionNbr", "", MyDataCategory.Integer) With {.Value = nOldVersionNbr}
            Dim v2 As New TFieldBase("VersionNbr2", "", MyDataCategory.Integer) With {.Value = nOldVersionNbr}
            Dim s As New TFieldBase("SubVersionNbr", "", MyDataCategory.Integer) With {.Value = nOldSubVersionNbr}
            Dim sql As String = "select * from " & TableName & " where DeleteFlag=0 and (ProfessionID=@ProfessionID or ProfessionID=0)" &
                " and (VersionNbr>@VersionNbr or (VersionNbr=@VersionNbr2 and SubVersionNbr>@SubVersionNbr))" &
                " order by VersionNbr, SubVersionNbr, ChangeID"
            Rows.Clear()
            Dim t As DataTable = DB.GetDataTable(sql, New TFieldBase() {p, v, v2, s})
            If t Is Nothing Then Return False
            LoadFromDataTable(t)
            Return True
        End Function

        Public Class CDBChangeHistoryRecord
            Inherits TVIPCardRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public ReadOnly Property CmdsForFirebird() As String
                Get
                    Return StrValue("CmdsForFirebird")
                End Get
            End Property
            Public ReadOnly Property CmdsForMSSql() As String
                Get
                    Return StrValue("CmdsForMSSql")
                End Get
            End Property
            Public ReadOnly Property CmdsForOracle() As String
                Get
                    Return StrValue("CmdsForOracle")
                End Get
            End Property

            ''' <summary>
            ''' The Firebird commands one by one: a block between sBlockStart and sBlockEnd (a
            ''' trigger or procedure, with separators inside) is one command; the text outside
            ''' blocks is split at sSeperator. Empty pieces are left out.
            ''' </summary>
            Public Function ParseFirebirdToExeSegments(ByVal sBlockStart As String, ByVal sBlockEnd As String, ByVal sSeperator As String) As List(Of String)
                Dim lst As New List(Of String)
                Dim sText As String = CmdsForFirebird
                Do While Len(sText) > 0
                    Dim i As Integer = InStr(sText, sBlockStart)
                    Dim sPlain As String = If(i > 0, Left(sText, i - 1), sText)
                    For Each s As String In Split(sPlain, sSeperator)
                        If Len(Trim(s)) > 0 Then lst.Add(Trim(s))
                    Next
                    If i = 0 Then Exit Do
                    sText = Mid(sText, i + Len(sBlockStart))
                    Dim j As Integer = InStr(sText, sBlockEnd)
                    Dim sBlock As String = If(j > 0, Left(sText, j - 1), sText)
                    If Len(Trim(sBlock)) > 0 Then lst.Add(Trim(sBlock))
                    sText = If(j > 0, Mid(sText, j + Len(sBlockEnd)), "")
                Loop
                Return lst
            End Function
        End Class
    End Class
End Namespace
