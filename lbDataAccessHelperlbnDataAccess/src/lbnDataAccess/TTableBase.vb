Imports lbDataAccessHelper.lbnDB

''' <summary>
''' A database table (or, for enquiries, a select over tables): its fields, the records loaded
''' from it and the SQL that reads it. Subclasses declare the fields in their constructor with
''' AddField and create their own record class in OnCreateRecord.
''' </summary>
''' <summary>A select over the database with a row count (tables and enquiries).</summary>
Public Interface IEnquiry
    Sub NewEnquiry()
    ReadOnly Property EnquiryRecordCount() As Integer
    ReadOnly Property MainTable() As TTableBase
    Function GetNeedTotalFieldList() As List(Of String)
End Interface

Partial Public Class TTableBase
    Implements IEnquiry
    Private m_App As TApplicationBase
    Private m_Fields As New TFieldList
    Private m_Rows As TRecordList
    Private m_TableOperater As TTableOperater
    Private m_EnquiryRecordCount As Integer = 0

    Public Property TableName As String = ""
    Public Property TableText As String = ""
    Public Property TableAlias As String = "a"
    Public Property DataChanged As Boolean = False
    Public Property UserFilterWhere As String = ""
    Public Property StopUsingCache As Boolean = False
    Public Property CurRecord As TRecordBase

    Public Event RefreshComboBoxFillItemsEvent(ByVal oField As TField)

    Public Sub New(ByVal oApp As TApplicationBase, ByVal sTableName As String, Optional ByVal sTableText As String = "")
        m_App = oApp
        TableName = sTableName
        TableText = sTableText
        m_Rows = New TRecordList(Me)
    End Sub

    Public ReadOnly Property App() As TApplicationBase
        Get
            Return m_App
        End Get
    End Property
    Public Overridable ReadOnly Property DB() As lbcDBBase
        Get
            Return m_App.DB
        End Get
    End Property
    Public ReadOnly Property Fields() As TFieldList
        Get
            Return m_Fields
        End Get
    End Property
    Public ReadOnly Property Rows() As TRecordList
        Get
            Return m_Rows
        End Get
    End Property
    Public ReadOnly Property TableOperater() As TTableOperater
        Get
            If m_TableOperater Is Nothing Then m_TableOperater = New TTableOperater(Me)
            Return m_TableOperater
        End Get
    End Property

    Protected Function AddField(ByVal sName As String, ByVal sText As String, ByVal eCategory As MyDataCategory, Optional ByVal bIsKey As Boolean = False) As TField
        Dim f As New TField(Me, sName, sText, eCategory)
        f.IsKey = bIsKey
        f.IsIdentity = bIsKey AndAlso eCategory = MyDataCategory.Identity
        Return m_Fields.Add(f)
    End Function
    Protected Function AddField(ByVal oField As TField) As TField
        Return m_Fields.Add(oField)
    End Function

    ''' <summary>Creates a record of this table's record class.</summary>
    Protected Overridable Function OnCreateRecord() As TRecordBase
        Return New TRecordBase(Me)
    End Function
    Public Function NewRecord(Optional ByVal eRecordState As lbeRecordState = lbeRecordState.rsAdded) As TRecordBase
        Dim r As TRecordBase = OnCreateRecord()
        r.RecordState = eRecordState
        Return r
    End Function
    ''' <summary>A fresh table of the same class (constructor taking the application object).</summary>
    Public Overridable Function NewTable() As TTableBase
        Return CType(Activator.CreateInstance(Me.GetType(), m_App), TTableBase)
    End Function
    Friend Sub OnRefreshComboBoxFillItems(ByVal oField As TField)
        RaiseEvent RefreshComboBoxFillItemsEvent(oField)
    End Sub

    Public Function HasDeleteFlag() As Boolean
        Return m_Fields.ContainsKey("DeleteFlag")
    End Function
    ''' <summary>"s1 and s2", either side may be empty.</summary>
    Public Function MergeWhere_And(ByVal sWhere1 As String, ByVal sWhere2 As String) As String
        sWhere1 = Trim(sWhere1) : sWhere2 = Trim(sWhere2)
        If sWhere1 = "" Then Return sWhere2
        If sWhere2 = "" Then Return sWhere1
        Return "(" & sWhere1 & ") and (" & sWhere2 & ")"
    End Function

    ' ---------- SQL segments; enquiries override them ----------
    Protected Overridable Function OnGetSelectFieldsSegment(ByVal sTableAlias As String) As String
        Dim s As New System.Text.StringBuilder
        For i As Integer = 0 To m_Fields.UBound
            If m_Fields(i).IsTableField Then
                If s.Length > 0 Then s.Append(",")
                s.Append(If(sTableAlias = "", "", sTableAlias & ".") & m_Fields(i).Name)
            End If
        Next
        Return s.ToString
    End Function
    Protected Overridable Function OnGetFromSegment(ByVal sTableAlias As String) As String
        Return TableName & If(sTableAlias = "", "", " " & sTableAlias)
    End Function
    ''' <summary>The rows the table holds at all: not soft-deleted.</summary>
    Protected Overridable Function OnGetBaseWhere(ByVal sTableAlias As String) As String
        If HasDeleteFlag() Then Return If(sTableAlias = "", "", sTableAlias & ".") & "DeleteFlag=0"
        Return ""
    End Function
    Protected Overridable Function OnGetOrderBySegment(ByVal oFields As TFieldList, ByVal sTableAlias As String) As String
        Dim s As String = ""
        For Each f As TField In oFields.KeyFields
            s &= If(s = "", "", ",") & If(sTableAlias = "", "", sTableAlias & ".") & f.Name
        Next
        Return s
    End Function
    ''' <summary>The alias prefix of the columns in where-clauses ("a."; "" without an alias).</summary>
    Public ReadOnly Property FdPrefix() As String
        Get
            Return If(TableAlias = "", "", TableAlias & ".")
        End Get
    End Property
    Public Function GetWhere() As String
        Return MergeWhere_And(OnGetBaseWhere(TableAlias), UserFilterWhere)
    End Function
    Private Function BuildSelect(ByVal sHead As String, ByVal bOrder As Boolean) As String
        Dim s As String = "select " & sHead & OnGetSelectFieldsSegment(TableAlias) & " from " & OnGetFromSegment(TableAlias)
        Dim w As String = GetWhere()
        If w <> "" Then s &= " where " & w
        If bOrder Then
            Dim o As String = OnGetOrderBySegment(m_Fields, TableAlias)
            If o <> "" Then s &= " order by " & o
        End If
        Return s
    End Function
    Public Function GetSelectAllSql() As String
        Return BuildSelect("", True)
    End Function
    Public Function GetSelectAllSqlNoRows() As String
        Return BuildSelect("", False)
    End Function
    ''' <summary>Rows nStart to nEnd (1-based, inclusive) of the ordered select; nEnd 0: all rows.</summary>
    Public Function GetSelectPageSql(ByVal nStartRow As Integer, ByVal nEndRow As Integer) As String
        If nEndRow <= 0 Then Return GetSelectAllSql()
        Return GetSelectAllSql() & " " & DB.RowsInPageKeyWords(nStartRow, nEndRow)
    End Function
    Public Function GetDataTable() As DataTable
        Return DB.GetDataTable(GetSelectAllSql())
    End Function
    Public Function GetDataTable(ByVal nStartRow As Integer, ByVal nEndRow As Integer) As DataTable
        Return DB.GetDataTable(GetSelectPageSql(nStartRow, nEndRow))
    End Function

    ''' <summary>Number of rows the current filter selects.</summary>
    Public Function GetRecordCount() As Integer
        Dim s As String = "select count(*) from " & OnGetFromSegment(TableAlias)
        Dim w As String = GetWhere()
        If w <> "" Then s &= " where " & w
        Dim t As DataTable = DB.GetDataTable(s)
        If t Is Nothing OrElse t.Rows.Count = 0 Then Return 0
        Return CInt(t.Rows(0)(0))
    End Function

    ' ---------- enquiry ----------
    ''' <summary>Starts a new enquiry with the current UserFilterWhere: counts its rows.</summary>
    Public Overridable Sub NewEnquiry() Implements IEnquiry.NewEnquiry
        m_EnquiryRecordCount = GetRecordCount()
    End Sub
    Public ReadOnly Property EnquiryRecordCount() As Integer Implements IEnquiry.EnquiryRecordCount
        Get
            Return m_EnquiryRecordCount
        End Get
    End Property
    Public Overridable ReadOnly Property MainTable() As TTableBase Implements IEnquiry.MainTable
        Get
            Return Me
        End Get
    End Property
    ''' <summary>Names of the grid columns that get a total line: money and numeric fields.</summary>
    Public Overridable Function GetNeedTotalFieldList() As List(Of String) Implements IEnquiry.GetNeedTotalFieldList
        Dim l As New List(Of String)
        For i As Integer = 0 To m_Fields.UBound
            With m_Fields(i)
                If .ShowInGrid AndAlso (.MyDataCategory = MyDataCategory.Money OrElse .MyDataCategory = MyDataCategory.Numeric) Then l.Add(.Name)
            End With
        Next
        Return l
    End Function

    ' ---------- records in memory ----------
    ''' <summary>Loads every row the current filter selects into Rows.</summary>
    Public Overridable Function LoadFromTable() As Boolean
        m_Rows.Clear()
        Dim t As DataTable = GetDataTable()
        If t Is Nothing Then Return False
        LoadFromDataTable(t)
        Return True
    End Function
    Public Sub LoadFromDataTable(ByVal t As DataTable)
        For Each dr As DataRow In t.Rows
            Dim r As TRecordBase = NewRecord(lbeRecordState.rsModified)
            r.GetValuesFromDataRow(dr)
            m_Rows.AddObject(r)
        Next
    End Sub
    ''' <summary>Submits every record in Rows in one transaction.</summary>
    Public Overridable Function SaveAllRecords() As Boolean
        Dim bOwn As Boolean = Not DB.isTransacting
        If bOwn Then DB.BeginTransaction()
        Dim bOk As Boolean = True
        For i As Integer = 0 To m_Rows.UBound
            If Not m_Rows(i).Submit() Then bOk = False : Exit For
        Next
        If bOwn Then
            If bOk AndAlso Not DB.HasError Then DB.CommitTransaction() Else DB.RollbackTransaction()
        End If
        Return bOk AndAlso Not DB.HasError
    End Function
    ''' <summary>Deletes every row of the table that the base filter selects.</summary>
    Public Overridable Function EmptyTable() As Boolean
        Dim s As String = DB.DeleteHead() & " " & TableName
        Dim w As String = OnGetBaseWhere("")
        If w <> "" Then s &= " where " & w
        DB.ExecSql(s)
        m_Rows.Clear()
        Return Not DB.HasError
    End Function
    ''' <summary>
    ''' Deletes the stored rows of the current filter (a detail table's rows of its owner); the rows
    ''' held stay, for the callers save them again right after (delete, then SaveAllRecords).
    ''' </summary>
    Public Overridable Function EmptyByOwner() As Boolean
        Dim s As String = DB.DeleteHead() & " " & TableName
        If Trim(UserFilterWhere) <> "" Then s &= " where " & UserFilterWhere
        DB.ExecSql(s)
        Return Not DB.HasError
    End Function
    ''' <summary>Name of the date column DeleteByDateRange tests.</summary>
    Protected Overridable Function OnGetDateRangeFieldName() As String
        If m_Fields.ContainsKey("Modify_Date") Then Return "Modify_Date"
        For i As Integer = 0 To m_Fields.UBound
            If m_Fields(i).IsTableField AndAlso (m_Fields(i).MyDataCategory = MyDataCategory.Date OrElse m_Fields(i).MyDataCategory = MyDataCategory.DateTime) Then Return m_Fields(i).Name
        Next
        Return ""
    End Function
    ''' <summary>The rows dated on the days dStart to dEnd, the whole of dEnd included.</summary>
    Public Overridable Function DeleteByDateRange(ByVal dStart As Date, ByVal dEnd As Date) As Boolean
        Dim sField As String = OnGetDateRangeFieldName()
        If sField = "" Then Return False
        Dim d1 As New TFieldBase("D1", "", MyDataCategory.DateTime) With {.Value = dStart.Date}
        Dim d2 As New TFieldBase("D2", "", MyDataCategory.DateTime) With {.Value = dEnd.Date.AddDays(1)}
        Dim cmd As lbcCommandBase = DB.CreateUpdatingCmd(DB.DeleteHead() & " " & TableName & " where " & sField & " >= @D1 and " & sField & " < @D2")
        cmd.AddParameter(d1)
        cmd.AddParameter(d2)
        cmd.Execute()
        Return Not DB.HasError
    End Function

    ' ---------- controls ----------
    ''' <summary>Numbers the attached controls in field order from nStart; returns the next index.</summary>
    Public Function AdjustTabIndex(ByVal nStart As Integer) As Integer
        Dim n As Integer = nStart
        For i As Integer = 0 To m_Fields.UBound
            If m_Fields(i).HasBindedControl Then
                m_Fields(i).BindedControl.FormControl.TabIndex = n
                n += 1
            End If
        Next
        Return n
    End Function
    Private m_Updating As Integer = 0
    Public Sub BeginUpdating()
        m_Updating += 1
    End Sub
    Public Sub EndUpdating()
        If m_Updating > 0 Then m_Updating -= 1
    End Sub
    Public Function IsUpdating() As Boolean
        Return m_Updating > 0
    End Function
End Class

''' <summary>The records a table holds in memory.</summary>
Public Class TRecordList
    Private m_Table As TTableBase
    Private m_List As New List(Of TRecordBase)
    Public Sub New(ByVal oTable As TTableBase)
        m_Table = oTable
    End Sub
    Default Public ReadOnly Property Item(ByVal nIndex As Integer) As TRecordBase
        Get
            Return m_List(nIndex)
        End Get
    End Property
    Public Function Count() As Integer
        Return m_List.Count
    End Function
    Public Function UBound() As Integer
        Return m_List.Count - 1
    End Function
    ''' <summary>Adds the record at the end, or inserts it at nIndex (-1: at the end).</summary>
    ''' <summary>Inserts the record at nIndex (-1 or past the end: appends).</summary>
    Public Sub AddObject(ByVal oRecord As TRecordBase, Optional ByVal nIndex As Integer = -1)
        If nIndex < 0 OrElse nIndex >= m_List.Count Then m_List.Add(oRecord) Else m_List.Insert(nIndex, oRecord)
    End Sub
    Public Sub Clear()
        m_List.Clear()
    End Sub
    ''' <summary>Set by callers that look records up by key (ContainsKey).</summary>
    Public Property HasKeyList As Boolean = False
    ''' <summary>Whether a record held has this value in its (first) key field.</summary>
    Public Function ContainsKey(ByVal vKey As Object) As Boolean
        Dim k As List(Of TField) = m_Table.Fields.KeyFields
        If k.Count = 0 Then Return False
        Return m_List.Exists(Function(r) CStr(r.FieldValue(k(0).Name) & "") = CStr(vKey & ""))
    End Function
    Public Sub Remove(ByVal nIndex As Integer)
        m_List.RemoveAt(nIndex)
    End Sub
    Public Sub Remove(ByVal oRecord As TRecordBase)
        m_List.Remove(oRecord)
    End Sub
End Class

''' <summary>Links a table to the DataAction that edits it: the record being edited.</summary>
Public Class TTableOperater
    Private m_Table As TTableBase
    Public Property CurrentRecord As TRecordBase
    Public Sub New(ByVal oTable As TTableBase)
        m_Table = oTable
    End Sub
    Public ReadOnly Property Table() As TTableBase
        Get
            Return m_Table
        End Get
    End Property
    Public Function AdjustTabIndex(ByVal nStart As Integer) As Integer
        Return m_Table.AdjustTabIndex(nStart)
    End Function
End Class

''' <summary>A select over one or more tables, paged into a grid.</summary>
Public Class TEnquiryBase
    Inherits TTableBase
    Private m_MainTable As TTableBase
    Public Sub New(ByVal oApp As TApplicationBase, ByVal oMainTable As TTableBase, Optional ByVal sText As String = "")
        MyBase.New(oApp, If(oMainTable Is Nothing, "", oMainTable.TableName), sText)
        m_MainTable = oMainTable
    End Sub
    Public Overrides ReadOnly Property MainTable() As TTableBase
        Get
            If m_MainTable Is Nothing Then Return Me
            Return m_MainTable
        End Get
    End Property
End Class
