Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Enums

Namespace Sys
    ''' <summary>
    ''' The saved searches of a list form (Sys_SearchHeader): a name per search, its lines
    ''' (Sys_SearchDetail) and the values of the search form's controls (Sys_SearchCtlValues).
    ''' One table object serves the searches over one main table (OwnerTableName).
    ''' </summary>
    Public Class CSearchHeaderTbl
        Inherits TVIPCardTable
        Private ReadOnly m_OwnerTableName As String

        Public Sub New(ByVal oApp As TApplicationBase, ByVal sOwnerTableName As String)
            MyBase.New(oApp, "Sys_SearchHeader", "搜索条件")
            m_OwnerTableName = sOwnerTableName
            AddField("SearchID", "编号", MyDataCategory.Identity, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("OwnerTableName", "表名", MyDataCategory.General).ShowInGrid = False
            AddField("SearchName", "搜索名称", MyDataCategory.General)
            AddField("SearchType", "类型", MyDataCategory.Integer).ShowInGrid = False
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
            UserFilterWhere = "RegisterID=" & VIPApp.RegisterID & " and OwnerTableName=" & DB.AddC(sOwnerTableName)
        End Sub

        Public ReadOnly Property OwnerTableName() As String
            Get
                Return m_OwnerTableName
            End Get
        End Property

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CSearchHeaderRecord(Me)
        End Function

        ''' <summary>The lines of the current search (CurRecord).</summary>
        Public ReadOnly Property SearchDetailTbl() As CSearchDetailTbl
            Get
                Return CType(CurRecord, CSearchHeaderRecord).SearchDetailTbl
            End Get
        End Property

        ''' <summary>The loaded search of this name; Nothing when none.</summary>
        Public Function FindBySearchName(ByVal sSearchName As String) As CSearchHeaderRecord
            For i As Integer = 0 To Rows.UBound
                If CType(Rows(i), CSearchHeaderRecord).SearchName = sSearchName Then Return CType(Rows(i), CSearchHeaderRecord)
            Next
            Dim oRec As CSearchHeaderRecord = CType(NewRecord(lbeRecordState.rsModified), CSearchHeaderRecord)
            If oRec.GetDetailExtend(sSearchName) Then Return oRec
            Return Nothing
        End Function

        Public Class CSearchHeaderRecord
            Inherits TVIPCardRecord
            Private m_SearchDetailTbl As CSearchDetailTbl
            Private m_SearchCtlValuesTbl As CSearchCtlValuesTbl

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
                FieldValue("RegisterID") = VIPApp.RegisterID
                FieldValue("OwnerTableName") = CType(oTable, CSearchHeaderTbl).OwnerTableName
            End Sub

            Public ReadOnly Property SearchID() As Integer
                Get
                    Return IntValue("SearchID")
                End Get
            End Property
            Public Property SearchName() As String
                Get
                    Return StrValue("SearchName")
                End Get
                Set(ByVal value As String)
                    FieldValue("SearchName") = value
                End Set
            End Property
            Public Property SearchType() As lbeUserSearchType
                Get
                    Return CType(IntValue("SearchType"), lbeUserSearchType)
                End Get
                Set(ByVal value As lbeUserSearchType)
                    FieldValue("SearchType") = CInt(value)
                End Set
            End Property
            Public ReadOnly Property GetSearchButtonText() As String
                Get
                    Return SearchName
                End Get
            End Property

            Public ReadOnly Property SearchDetailTbl() As CSearchDetailTbl
                Get
                    If m_SearchDetailTbl Is Nothing Then m_SearchDetailTbl = New CSearchDetailTbl(App, Me)
                    Return m_SearchDetailTbl
                End Get
            End Property
            Public ReadOnly Property SearchCtlValuesTbl() As CSearchCtlValuesTbl
                Get
                    If m_SearchCtlValuesTbl Is Nothing Then m_SearchCtlValuesTbl = New CSearchCtlValuesTbl(App, Me)
                    Return m_SearchCtlValuesTbl
                End Get
            End Property

            ''' <summary>Reads the search of this name of the owner table (True when it exists).</summary>
            Public Overloads Function GetDetailExtend(ByVal sSearchName As String) As Boolean
                SearchName = sSearchName
                If Not CType(Table, TVIPCardTable).LoadRecordByFields(Me, "RegisterID", "OwnerTableName", "SearchName") Then Return False
                Return True
            End Function

            ''' <summary>Deletes the search with its lines and control values.</summary>
            Public Overrides Function Delete() As Boolean
                SearchDetailTbl.EmptyByOwner()
                SearchCtlValuesTbl.EmptyByOwner()
                Return MyBase.Delete()
            End Function

            Public Overrides Function Submit() As Boolean
                FieldValue("Modify_Date") = Now
                Return MyBase.Submit()
            End Function

            ''' <summary>
            ''' The WHERE text of the search's lines over the enquiry of oMainTbl (aliases as the lines
            ''' hold them). A line with a second value is a range (a date range, or days from today when
            ''' its values are day counts; a set RecentDateRangeVal gives the range of RegisterDate-like
            ''' lines); a single value is a LIKE on text, equality otherwise, and "not since N days"
            ''' on a date (N in RecentDateRangeVal).
            ''' </summary>
            Public Function GenUserFilterWhere(ByVal oMainTbl As TTableBase) As String
                Dim sWhere As String = ""
                For i As Integer = 0 To SearchDetailTbl.Rows.UBound
                    Dim r As CSearchDetailTbl.CSearchDetailRecord = CType(SearchDetailTbl.Rows(i), CSearchDetailTbl.CSearchDetailRecord)
                    sWhere = Table.MergeWhere_And(sWhere, r.GenWhere(oMainTbl))
                Next
                Return sWhere
            End Function
        End Class
    End Class

    ''' <summary>The lines of a saved search (Sys_SearchDetail): field, alias and values.</summary>
    Public Class CSearchDetailTbl
        Inherits TDetailTable
        Private ReadOnly m_Owner As CSearchHeaderTbl.CSearchHeaderRecord

        Public Sub New(ByVal oApp As TApplicationBase, ByVal oOwner As CSearchHeaderTbl.CSearchHeaderRecord)
            MyBase.New(oApp, "Sys_SearchDetail", "搜索条件明细")
            m_Owner = oOwner
            AddField("SearchID", "搜索", MyDataCategory.Integer, True)
            AddField("SearchLineID", "行号", MyDataCategory.Integer, True)
            AddField("ConditionType", "条件类型", MyDataCategory.Integer)
            AddField("TableAlias", "别名", MyDataCategory.General)
            AddField("FieldName", "字段名", MyDataCategory.General)
            AddField("ValueA", "值A", MyDataCategory.General)
            AddField("ValueB", "值B", MyDataCategory.General)
            AddField("RecentDateRangeVal", "日期范围", MyDataCategory.Integer)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CSearchDetailRecord(Me)
        End Function

        Public ReadOnly Property Owner() As CSearchHeaderTbl.CSearchHeaderRecord
            Get
                Return m_Owner
            End Get
        End Property

        Public Overrides Function LoadFromTable() As Boolean
            UserFilterWhere = "SearchID=" & m_Owner.SearchID
            Return MyBase.LoadFromTable()
        End Function
        Public Overrides Function EmptyByOwner() As Boolean
            UserFilterWhere = "SearchID=" & m_Owner.SearchID
            Return MyBase.EmptyByOwner()
        End Function
        ''' <summary>Writes the lines under the owner's key (known only once the owner is stored).</summary>
        Public Overrides Function SaveAllRecords() As Boolean
            For i As Integer = 0 To Rows.UBound
                Rows(i).FieldValue("SearchID") = m_Owner.SearchID
            Next
            Return MyBase.SaveAllRecords()
        End Function

        Public Class CSearchDetailRecord
            Inherits TVIPCardRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public Property SearchLineID() As Integer
                Get
                    Return IntValue("SearchLineID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("SearchLineID") = value
                End Set
            End Property
            Public Property ConditionType() As lbeSearchLineType
                Get
                    Return CType(IntValue("ConditionType"), lbeSearchLineType)
                End Get
                Set(ByVal value As lbeSearchLineType)
                    FieldValue("ConditionType") = CInt(value)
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
            Public Property ValueA() As String
                Get
                    Return StrValue("ValueA")
                End Get
                Set(ByVal value As String)
                    FieldValue("ValueA") = value
                End Set
            End Property
            Public Property ValueB() As String
                Get
                    Return StrValue("ValueB")
                End Get
                Set(ByVal value As String)
                    FieldValue("ValueB") = value
                End Set
            End Property
            Public Property RecentDateRangeVal() As Integer
                Get
                    Return IntValue("RecentDateRangeVal")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("RecentDateRangeVal") = value
                End Set
            End Property

            ''' <summary>The category of the line's field: the main table's field, else guessed from the values.</summary>
            Private Function GetCategory(ByVal oMainTbl As TTableBase) As MyDataCategory
                Dim f As TField = Nothing
                If oMainTbl IsNot Nothing AndAlso oMainTbl.Fields.TryGetValue(FieldName, f) Then Return f.MyDataCategory
                If FieldName.EndsWith("Date", StringComparison.OrdinalIgnoreCase) Then Return MyDataCategory.Date
                If IsNumeric(ValueA) AndAlso (ValueB = "" OrElse IsNumeric(ValueB)) Then Return MyDataCategory.Numeric
                Return MyDataCategory.General
            End Function

            Private Function DateC(ByVal d As Date) As String
                Return DB.AddC(Format(d, "yyyy-MM-dd HH:mm:ss"))
            End Function

            ''' <summary>The WHERE text of this line (see CSearchHeaderRecord.GenUserFilterWhere).</summary>
            Public Function GenWhere(ByVal oMainTbl As TTableBase) As String
                Dim f As TField = Nothing
                If oMainTbl IsNot Nothing AndAlso TableAlias = oMainTbl.TableAlias AndAlso oMainTbl.Fields.TryGetValue(FieldName, f) AndAlso Not f.IsTableField Then Return ""
                Dim sCol As String = If(TableAlias = "", "", TableAlias & ".") & FieldName
                Dim eCat As MyDataCategory = GetCategory(oMainTbl)
                Dim bRange As Boolean = (ConditionType = lbeSearchLineType.eCondition)
                Select Case eCat
                    Case MyDataCategory.Date, MyDataCategory.DateTime
                        If RecentDateRangeVal > 0 AndAlso bRange Then
                            Dim eRange As lbeRecentDateRange = CType(RecentDateRangeVal, lbeRecentDateRange)
                            Dim dEnd As Date = If(eRange = lbeRecentDateRange.LastMonth, New Date(Today.Year, Today.Month, 1).AddDays(-1), Today)
                            Return sCol & " between " & DateC(CFormat.GetEnquiryStartDate(CDateRangeSelectedArgs.CalcStartDate(eRange, Today))) & " and " & DateC(CFormat.GetEnquiryEndDate(dEnd))
                        ElseIf Not bRange Then
                            ' Not since N days: the date lies N days back or earlier.
                            Return sCol & "<=" & DateC(CFormat.GetEnquiryEndDate(Today.AddDays(-CInt(Val(ValueA)))))
                        ElseIf IsDate(ValueA) OrElse IsDate(ValueB) Then
                            Dim s As String = ""
                            If IsDate(ValueA) Then s = sCol & ">=" & DateC(CFormat.GetEnquiryStartDate(CDate(ValueA)))
                            If IsDate(ValueB) Then s = Table.MergeWhere_And(s, sCol & "<=" & DateC(CFormat.GetEnquiryEndDate(CDate(ValueB))))
                            Return s
                        Else
                            ' Day counts from today.
                            Return sCol & " between " & DateC(CFormat.GetEnquiryStartDate(Today.AddDays(CInt(Val(ValueA))))) & " and " & DateC(CFormat.GetEnquiryEndDate(Today.AddDays(CInt(Val(ValueB)))))
                        End If
                    Case MyDataCategory.General, MyDataCategory.CDC_str_Compress, MyDataCategory.CDC_str_DESEncrypto
                        If bRange AndAlso ValueB <> "" Then Return sCol & " between " & DB.AddC(ValueA) & " and " & DB.AddC(ValueB)
                        Return sCol & " like " & DB.AddCLike(ValueA)
                    Case Else
                        If Not bRange OrElse ValueB = "" Then Return sCol & "=" & CStr(Val(ValueA))
                        Return sCol & " between " & CStr(Val(ValueA)) & " and " & CStr(Val(ValueB))
                End Select
            End Function
        End Class
    End Class

    ''' <summary>The values of the search form's controls kept with a search (Sys_SearchCtlValues).</summary>
    Public Class CSearchCtlValuesTbl
        Inherits TDetailTable
        Private ReadOnly m_Owner As CSearchHeaderTbl.CSearchHeaderRecord

        Public Sub New(ByVal oApp As TApplicationBase, ByVal oOwner As CSearchHeaderTbl.CSearchHeaderRecord)
            MyBase.New(oApp, "Sys_SearchCtlValues", "搜索控件值")
            m_Owner = oOwner
            AddField("SearchID", "搜索", MyDataCategory.Integer, True)
            AddField("CtlName", "控件", MyDataCategory.General, True)
            AddField("CtlValue", "值", MyDataCategory.General)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CSearchCtlValuesRecord(Me)
        End Function

        Public Overrides Function LoadFromTable() As Boolean
            UserFilterWhere = "SearchID=" & m_Owner.SearchID
            Return MyBase.LoadFromTable()
        End Function
        Public Overrides Function EmptyByOwner() As Boolean
            UserFilterWhere = "SearchID=" & m_Owner.SearchID
            Return MyBase.EmptyByOwner()
        End Function
        Public Overrides Function SaveAllRecords() As Boolean
            For i As Integer = 0 To Rows.UBound
                Rows(i).FieldValue("SearchID") = m_Owner.SearchID
            Next
            Return MyBase.SaveAllRecords()
        End Function

        ''' <summary>The loaded value of the control of this name; Nothing when none.</summary>
        Public Function Find(ByVal sCtlName As String) As CSearchCtlValuesRecord
            For i As Integer = 0 To Rows.UBound
                If CType(Rows(i), CSearchCtlValuesRecord).CtlName = sCtlName Then Return CType(Rows(i), CSearchCtlValuesRecord)
            Next
            Return Nothing
        End Function

        Public Class CSearchCtlValuesRecord
            Inherits TVIPCardRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public Property CtlName() As String
                Get
                    Return StrValue("CtlName")
                End Get
                Set(ByVal value As String)
                    FieldValue("CtlName") = value
                End Set
            End Property
            Public Property CtlValue() As Object
                Get
                    Return FieldValue("CtlValue")
                End Get
                Set(ByVal value As Object)
                    FieldValue("CtlValue") = If(value Is Nothing, "", CStr(value))
                End Set
            End Property
        End Class
    End Class
End Namespace
