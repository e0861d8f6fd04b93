Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace VIPServer.Registry
    ''' <summary>
    ''' Published versions on the upgrade server (Svr_VersionHeader): per trade (ProfessionID) a
    ''' version and sub-version, whether it is in force (VersionState 0), which parts of the
    ''' client it updates (Upd* flags) and the database commands it brings.
    ''' </summary>
    Public Class CVersionHeaderTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Svr_VersionHeader", "版本")
            AddField("VersionID", "版本ID", MyDataCategory.Integer, True)
            AddField("ProfessionID", "行业", MyDataCategory.Integer)
            AddField("VersionNbr", "版本号", MyDataCategory.Integer)
            AddField("SubVersionNbr", "子版本号", MyDataCategory.Integer)
            AddField("EffectDate", "生效日期", MyDataCategory.DateTime)
            AddField("VersionState", "状态", MyDataCategory.Integer)
            For Each s As String In New String() {"UpdDatabaseObject", "UpdUserRegistry", "UpdFirstNavNotice", "UpdMsgTemplate", "UpdNavigate", "UpdProfessionRights", "UpdUserCoreParam"}
                AddField(s, s, MyDataCategory.Flag)
            Next
            AddField("CmdsForFirebird", "Firebird命令", MyDataCategory.General)
            AddField("CmdsForMSSql", "MSSql命令", MyDataCategory.General)
            AddField("CmdsForOracle", "Oracle命令", MyDataCategory.General)
            AddField("Note", "说明", MyDataCategory.General)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CVersionHeaderRecord(Me)
        End Function

        ''' <summary>
        ''' The version to upgrade to: the first row (in the table's order) of the trade that is
        ''' newer than the given version, among the rows UserFilterWhere selects; Nothing if none.
        ''' </summary>
        Public Function FindRecord(ByVal nProfessionID As Integer, ByVal nOldVersionNbr As Integer, ByVal nOldSubVersionNbr As Integer) As CVersionHeaderRecord
            If Not LoadFromTable() Then Return Nothing
            For i As Integer = 0 To Rows.UBound
                Dim oRec As CVersionHeaderRecord = CType(Rows(i), CVersionHeaderRecord)
                If oRec.ProfessionID = nProfessionID AndAlso (oRec.VersionNbr > nOldVersionNbr OrElse (oRec.VersionNbr = nOldVersionNbr AndAlso oRec.SubVersionNbr > nOldSubVersionNbr)) Then
                    Return oRec
                End If
            Next
            Return Nothing
        End Function

        Public Class CVersionHeaderRecord
            Inherits TVIPCardRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public ReadOnly Property VersionID() As Integer
                Get
                    Return IntValue("VersionID")
                End Get
            End Property
            Public ReadOnly Property ProfessionID() As Integer
                Get
                    Return IntValue("ProfessionID")
                End Get
            End Property
            Public ReadOnly Property VersionNbr() As Integer
                Get
                    Return IntValue("VersionNbr")
                End Get
            End Property
            Public ReadOnly Property SubVersionNbr() As Integer
                Get
                    Return IntValue("SubVersionNbr")
                End Get
            End Property
            Public ReadOnly Property EffectDate() As Date
                Get
                    Dim v As Object = FieldValue("EffectDate")
                    If v Is Nothing OrElse IsDBNull(v) Then Return Date.MinValue
                    Return CDate(v)
                End Get
            End Property
            Public ReadOnly Property UpdDatabaseObject() As Integer
                Get
                    Return IntValue("UpdDatabaseObject")
                End Get
            End Property
            Public ReadOnly Property UpdUserRegistry() As Integer
                Get
                    Return IntValue("UpdUserRegistry")
                End Get
            End Property
            Public ReadOnly Property UpdFirstNavNotice() As Integer
                Get
                    Return IntValue("UpdFirstNavNotice")
                End Get
            End Property
            Public ReadOnly Property UpdMsgTemplate() As Integer
                Get
                    Return IntValue("UpdMsgTemplate")
                End Get
            End Property
            Public ReadOnly Property UpdNavigate() As Integer
                Get
                    Return IntValue("UpdNavigate")
                End Get
            End Property
            Public ReadOnly Property UpdProfessionRights() As Integer
                Get
                    Return IntValue("UpdProfessionRights")
                End Get
            End Property
            Public ReadOnly Property UpdUserCoreParam() As Integer
                Get
                    Return IntValue("UpdUserCoreParam")
                End Get
            End Property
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
        End Class
    End Class
End Namespace
