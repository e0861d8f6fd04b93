Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Enums

Namespace Sys
    ''' <summary>Direction of a sort line.</summary>
    Public Enum lbeSortType
        Asc = 0
        Desc = 1
    End Enum

    ''' <summary>
    ''' The saved sorts of a list form (Sys_SortHeader) with their lines (Sys_SortDetail), per main
    ''' table (OwnerTableName).
    ''' </summary>
    Public Class CSortHeaderTbl
        Inherits TVIPCardTable
        Private ReadOnly m_OwnerTableName As String

        Public Sub New(ByVal oApp As TApplicationBase, ByVal sOwnerTableName As String)
            MyBase.New(oApp, "Sys_SortHeader", "排序条件")
            m_OwnerTableName = sOwnerTableName
            AddField("SortID", "编号", MyDataCategory.Identity, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("OwnerTableName", "表名", MyDataCategory.General).ShowInGrid = False
            AddField("SortName", "排序名称", MyDataCategory.General)
            AddField("SortType", "类型", MyDataCategory.Integer).ShowInGrid = False
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
            UserFilterWhere = "RegisterID=" & VIPApp.RegisterID & " and OwnerTableName=" & DB.AddC(sOwnerTableName)
        End Sub

        Public ReadOnly Property OwnerTableName() As String
            Get
                Return m_OwnerTableName
            End Get
        End Property

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CSortHeaderRecord(Me)
        End Function

        ''' <summary>The lines of the current sort (CurRecord).</summary>
        Public ReadOnly Property SortDetailTbl() As CSortDetailTbl
            Get
                Return CType(CurRecord, CSortHeaderRecord).SortDetailTbl
            End Get
        End Property

        Public Function FindBySortName(ByVal sSortName As String) As CSortHeaderRecord
            For i As Integer = 0 To Rows.UBound
                If CType(Rows(i), CSortHeaderRecord).SortName = sSortName Then Return CType(Rows(i), CSortHeaderRecord)
            Next
            Dim oRec As CSortHeaderRecord = CType(NewRecord(lbeRecordState.rsModified), CSortHeaderRecord)
            If oRec.GetDetailExtend(sSortName) Then Return oRec
            Return Nothing
        End Function

        Public Class CSortHeaderRecord
            Inherits TVIPCardRecord
            Private m_SortDetailTbl As CSortDetailTbl

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
                FieldValue("RegisterID") = VIPApp.RegisterID
                FieldValue("OwnerTableName") = CType(oTable, CSortHeaderTbl).OwnerTableName
            End Sub

            Public ReadOnly Property SortID() As Integer
                Get
                    Return IntValue("SortID")
                End Get
            End Property
            Public Property SortName() As String
                Get
                    Return StrValue("SortName")
                End Get
                Set(ByVal value As String)
                    FieldValue("SortName") = value
                End Set
            End Property
            Public Property SortType() As lbeUserSearchType
                Get
                    Return CType(IntValue("SortType"), lbeUserSearchType)
                End Get
                Set(ByVal value As lbeUserSearchType)
                    FieldValue("SortType") = CInt(value)
                End Set
            End Property
            Public ReadOnly Property GetSortButtonText() As String
                Get
                    Return SortName
                End Get
            End Property
            Public ReadOnly Property SortDetailTbl() As CSortDetailTbl
                Get
                    If m_SortDetailTbl Is Nothing Then m_SortDetailTbl = New CSortDetailTbl(App, Me)
                    Return m_SortDetailTbl
                End Get
            End Property

            Public Overloads Function GetDetailExtend(ByVal sSortName As String) As Boolean
                SortName = sSortName
                Return CType(Table, TVIPCardTable).LoadRecordByFields(Me, "RegisterID", "OwnerTableName", "SortName")
            End Function

            Public Overrides Function Delete() As Boolean
                SortDetailTbl.EmptyByOwner()
                Return MyBase.Delete()
            End Function

            Public Overrides Function Submit() As Boolean
                FieldValue("Modify_Date") = Now
                Return MyBase.Submit()
            End Function

            ''' <summary>
            ''' "a.Name, c.Level desc" from the lines in SortLineID order; lines whose field is in
            ''' neither the main nor the expand table are left out.
            ''' </summary>
            Public Function GenUserOrderBySegment(ByVal oMainTbl As TTableBase, ByVal oExpandTbl As TTableBase) As String
                Dim l As New List(Of CSortDetailTbl.CSortDetailRecord)
                For i As Integer = 0 To SortDetailTbl.Rows.UBound
                    l.Add(CType(SortDetailTbl.Rows(i), CSortDetailTbl.CSortDetailRecord))
                Next
                l.Sort(Function(x, y) x.SortLineID.CompareTo(y.SortLineID))
                Dim s As String = ""
                For Each r As CSortDetailTbl.CSortDetailRecord In l
                    Dim bKnown As Boolean = (oMainTbl IsNot Nothing AndAlso oMainTbl.Fields.ContainsKey(r.FieldName)) OrElse _
                        (oExpandTbl IsNot Nothing AndAlso oExpandTbl.Fields.ContainsKey(r.FieldName))
                    If Not bKnown Then Continue For
                    s &= If(s = "", "", ",") & If(r.TableAlias = "", "", r.TableAlias & ".") & r.FieldName & If(r.SortType = lbeSortType.Desc, " desc", "")
                Next
                Return s
            End Function
        End Class
    End Class

    ''' <summary>The lines of a saved sort (Sys_SortDetail).</summary>
    Public Class CSortDetailTbl
        Inherits TDetailTable
        Private ReadOnly m_Owner As CSortHeaderTbl.CSortHeaderRecord

        Public Sub New(ByVal oApp As TApplicationBase, ByVal oOwner As CSortHeaderTbl.CSortHeaderRecord)
            MyBase.New(oApp, "Sys_SortDetail", "排序条件明细")
            m_Owner = oOwner
            AddField("SortID", "排序", MyDataCategory.Integer, True)
            AddField("SortLineID", "行号", MyDataCategory.Integer, True)
            AddField("TableAlias", "别名", MyDataCategory.General)
            AddField("FieldName", "字段名", MyDataCategory.General)
            AddField("SortType", "降序", MyDataCategory.Integer)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CSortDetailRecord(Me)
        End Function

        Public Overrides Function LoadFromTable() As Boolean
            UserFilterWhere = "SortID=" & m_Owner.SortID
            Return MyBase.LoadFromTable()
        End Function
        Public Overrides Function EmptyByOwner() As Boolean
            UserFilterWhere = "SortID=" & m_Owner.SortID
            Return MyBase.EmptyByOwner()
        End Function
        Public Overrides Function SaveAllRecords() As Boolean
            For i As Integer = 0 To Rows.UBound
                Rows(i).FieldValue("SortID") = m_Owner.SortID
            Next
            Return MyBase.SaveAllRecords()
        End Function

        Public Class CSortDetailRecord
            Inherits TVIPCardRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public Property SortLineID() As Integer
                Get
                    Return IntValue("SortLineID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("SortLineID") = value
                End Set
            End Property
            Public Property TableAlias() As String
                Get
                    Return StrValue("TableAlias")
                End Get
                Set(ByVal value As String)
                    FieldValue("TableAlias") = value
                End Set
            End Property
            Public Property FieldName() As String
                Get
                    Return StrValue("FieldName")
                End Get
                Set(ByVal value As String)
                    FieldValue("FieldName") = value
                End Set
            End Property
            Public Property SortType() As lbeSortType
                Get
                    Return CType(IntValue("SortType"), lbeSortType)
                End Get
                Set(ByVal value As lbeSortType)
                    FieldValue("SortType") = CInt(value)
                End Set
            End Property
        End Class
    End Class
End Namespace
