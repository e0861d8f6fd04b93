Imports lbDataAccessHelper.lbnDB

''' <summary>
''' One row of a table: its values (one field copy per table field), its state (added or
''' modified) and the SQL that reads and writes it by its key.
''' </summary>
Partial Public Class TRecordBase
    Private m_Table As TTableBase
    Private m_Fields As New TFieldList
    Public Property RecordState As lbeRecordState = lbeRecordState.rsAdded

    Public Sub New(ByVal oTable As TTableBase)
        m_Table = oTable
        For i As Integer = 0 To oTable.Fields.UBound
            m_Fields.Add(oTable.Fields(i).CloneForRecord())
        Next
    End Sub
    Public ReadOnly Property Table() As TTableBase
        Get
            Return m_Table
        End Get
    End Property
    Public ReadOnly Property DB() As lbcDBBase
        Get
            Return m_Table.DB
        End Get
    End Property
    Public ReadOnly Property App() As TApplicationBase
        Get
            Return m_Table.App
        End Get
    End Property
    Public ReadOnly Property Fields() As TFieldList
        Get
            Return m_Fields
        End Get
    End Property
    Public Property FieldValue(ByVal sName As String) As Object
        Get
            Return m_Fields(sName).Value
        End Get
        Set(ByVal value As Object)
            m_Fields(sName).Value = value
        End Set
    End Property
    Public Sub SetAdded()
        RecordState = lbeRecordState.rsAdded
    End Sub
    Public Sub SetModified()
        RecordState = lbeRecordState.rsModified
    End Sub
    ''' <summary>A new record again (its identity key cleared): saved again it becomes a new row.</summary>
    Public Sub SetNone()
        RecordState = lbeRecordState.rsAdded
        For Each f As TField In m_Fields.KeyFields
            If f.IsIdentity Then f.Value = 0
        Next
    End Sub
    Public Overridable Sub EmptyValues()
        For i As Integer = 0 To m_Fields.UBound
            m_Fields(i).Value = m_Fields(i).EmptyValue()
            m_Fields(i).OldValue = Nothing
        Next
    End Sub
    Public Overridable Sub CopyFrom(ByVal oSource As TRecordBase)
        For i As Integer = 0 To m_Fields.UBound
            Dim f As TField = Nothing
            If oSource.Fields.TryGetValue(m_Fields(i).Name, f) Then m_Fields(i).Value = f.Value
        Next
        RecordState = oSource.RecordState
    End Sub
    ''' <summary>Whether the record's State column may be changed (no State column: always).</summary>
    Public Overridable Function CanChangeState() As Boolean
        Return True
    End Function
    Public Overridable Function GetDescription() As String
        Dim s As String = ""
        For Each f As TField In m_Fields.KeyFields
            s &= If(s = "", "", ",") & f.Text & "=" & f.FormatedText
        Next
        Return m_Table.TableText & "(" & s & ")"
    End Function
    ''' <summary>Text for the system log: the table and every field value.</summary>
    Public Overridable Function GetSysLogText() As String
        Dim s As New System.Text.StringBuilder(m_Table.TableText)
        For i As Integer = 0 To m_Fields.UBound
            If m_Fields(i).IsTableField Then s.Append(" " & m_Fields(i).Text & ":" & m_Fields(i).FormatedText)
        Next
        Return s.ToString
    End Function

    ' ---------- values ----------
    Public Sub GetValuesFromDataRow(ByVal dr As DataRow)
        For i As Integer = 0 To m_Fields.UBound
            Dim f As TField = m_Fields(i)
            If dr.Table.Columns.Contains(f.Name) Then
                Dim v As Object = dr(f.Name)
                If (f.MyDataCategory = MyDataCategory.Binary OrElse f.MyDataCategory = MyDataCategory.Image) AndAlso TypeOf v Is Byte() Then
                    v = DB.Decompress(CType(v, Byte()))
                End If
                f.SetDbValue(v)
                f.OldValue = f.Value
            End If
        Next
    End Sub
    ''' <summary>Takes the values of the table's attached controls.</summary>
    Public Overridable Sub GetValuesFromControls()
        For i As Integer = 0 To m_Table.Fields.UBound
            Dim tf As TField = m_Table.Fields(i)
            If tf.HasBindedControl Then
                tf.GetValueFromControl()
                m_Fields(tf.Name).Value = tf.Value
            End If
        Next
    End Sub
    ''' <summary>Shows the values in the table's attached controls.</summary>
    Public Overridable Sub SetValuesToControls()
        For i As Integer = 0 To m_Table.Fields.UBound
            Dim tf As TField = m_Table.Fields(i)
            If tf.HasBindedControl Then
                tf.Value = m_Fields(tf.Name).Value
                tf.SetValueToControl()
            End If
        Next
    End Sub
    Public Sub GetValuesFromFields()
        For i As Integer = 0 To m_Fields.UBound
            m_Fields(i).Value = m_Table.Fields(m_Fields(i).Name).Value
        Next
    End Sub
    Public Sub SetValuesToFields()
        For i As Integer = 0 To m_Fields.UBound
            m_Table.Fields(m_Fields(i).Name).Value = m_Fields(i).Value
        Next
    End Sub

    ' ---------- SQL ----------
    Private Function KeyWhere(ByVal cmdFields As List(Of TFieldBase)) As String
        Dim s As String = ""
        For Each f As TField In m_Fields.KeyFields
            s &= If(s = "", "", " and ") & f.Name & "=" & f.ParameterName
            If Not cmdFields.Contains(f) Then cmdFields.Add(f)
        Next
        Return s
    End Function
    ''' <summary>Reads the record by its key; False when no such row.</summary>
    Public Overridable Function GetDetail() As Boolean
        Dim lst As New List(Of TFieldBase)
        Dim w As String = KeyWhere(lst)
        If w = "" Then Return False
        Dim t As DataTable = DB.GetDataTable("select * from " & m_Table.TableName & " where " & w, lst)
        If t Is Nothing OrElse t.Rows.Count = 0 Then Return False
        GetValuesFromDataRow(t.Rows(0))
        Return True
    End Function
    Public Overridable Function GetDetailExtend() As Boolean
        Return GetDetail()
    End Function
    ''' <summary>
    ''' bByKey: whether a row with this record's key exists; otherwise whether another row has the
    ''' same values in the unique fields.
    ''' </summary>
    Public Overridable Function CheckExist(Optional ByVal bByKey As Boolean = True) As Boolean
        Dim lst As New List(Of TFieldBase)
        Dim w As String = ""
        If bByKey Then
            w = KeyWhere(lst)
        Else
            For i As Integer = 0 To m_Fields.UBound
                If m_Fields(i).IsUnique Then
                    w = m_Table.MergeWhere_And(w, m_Fields(i).Name & "=" & m_Fields(i).ParameterName)
                    lst.Add(m_Fields(i))
                End If
            Next
            If w = "" Then Return False
            If RecordState <> lbeRecordState.rsAdded Then
                Dim wk As String = KeyWhere(lst)
                If wk <> "" Then w = m_Table.MergeWhere_And(w, "not (" & wk & ")")
            End If
            If m_Table.HasDeleteFlag Then w = m_Table.MergeWhere_And(w, "DeleteFlag=0")
        End If
        If w = "" Then Return False
        Dim t As DataTable = DB.GetDataTable("select 1 from " & m_Table.TableName & " where " & w, lst)
        Return t IsNot Nothing AndAlso t.Rows.Count > 0
    End Function
    ''' <summary>The next key of an identity field: one above the highest in the table.</summary>
    Protected Overridable Function OnGetNewID(ByVal oField As TFieldBase) As Long
        Dim t As DataTable = DB.GetDataTable("select max(" & oField.Name & ") from " & m_Table.TableName)
        If t Is Nothing OrElse t.Rows.Count = 0 OrElse IsDBNull(t.Rows(0)(0)) Then Return 1
        Return CLng(t.Rows(0)(0)) + 1
    End Function
    Private Sub RunCmd(ByVal sql As String, ByVal lst As List(Of TFieldBase))
        Dim cmd As lbcCommandBase = DB.CreateUpdatingCmd(sql)
        For Each f As TFieldBase In lst
            cmd.AddParameter(f)
        Next
        cmd.Execute()
    End Sub
    Private Function NeedsValue(ByVal f As TField) As Boolean
        Return f.IsTableField
    End Function
    ''' <summary>Inserts (state added) or updates (otherwise) the record; False on error (see DB.Errors).</summary>
    Public Overridable Function Submit() As Boolean
        Return SubmitFieldList(Nothing)
    End Function
    Public Function Submit(ByVal bShowErrMsg As Boolean) As Boolean
        Dim b As Boolean = Submit()
        If Not b AndAlso bShowErrMsg Then DB.DisplayErrorMsgIfExist()
        Return b
    End Function
    ''' <summary>Updates only the named fields of the record.</summary>
    Public Function SubmitFields(ByVal ParamArray asFieldNames() As String) As Boolean
        Return SubmitFieldList(New List(Of String)(asFieldNames))
    End Function
    Private Function SubmitFieldList(ByVal lstNames As List(Of String)) As Boolean
        Dim nErr As Integer = DB.Errors.Count
        Try
            Dim lst As New List(Of TFieldBase)
            Dim sql As String
            If RecordState = lbeRecordState.rsAdded AndAlso lstNames Is Nothing Then
                Dim sCols As String = "", sVals As String = ""
                For i As Integer = 0 To m_Fields.UBound
                    Dim f As TField = m_Fields(i)
                    If Not NeedsValue(f) Then Continue For
                    If f.IsIdentity AndAlso (f.Value Is Nothing OrElse IsDBNull(f.Value) OrElse Val(f.Value) = 0) Then f.Value = OnGetNewID(f)
                    If f.Name.Equals("DeleteFlag", StringComparison.OrdinalIgnoreCase) AndAlso (f.Value Is Nothing OrElse IsDBNull(f.Value)) Then f.Value = 0
                    sCols &= If(sCols = "", "", ",") & f.Name
                    sVals &= If(sVals = "", "", ",") & f.ParameterName
                    lst.Add(f)
                Next
                sql = DB.InsertHead() & " " & m_Table.TableName & " (" & sCols & ") values (" & sVals & ")"
            Else
                Dim sSet As String = ""
                For i As Integer = 0 To m_Fields.UBound
                    Dim f As TField = m_Fields(i)
                    If Not NeedsValue(f) OrElse f.IsKey Then Continue For
                    If lstNames IsNot Nothing AndAlso Not lstNames.Exists(Function(n) n.Equals(f.Name, StringComparison.OrdinalIgnoreCase)) Then Continue For
                    sSet &= If(sSet = "", "", ",") & f.Name & "=" & f.ParameterName
                    lst.Add(f)
                Next
                If sSet = "" Then Return True
                sql = DB.UpdateHead() & m_Table.TableName & " set " & sSet & " where " & KeyWhere(lst)
            End If
            RunCmd(sql, lst)
        Catch ex As Exception
            If DB.Errors.Count = nErr Then DB.Errors.Add(1002, "TRecordBase.Submit", ex.Message)
        End Try
        If DB.Errors.Count > nErr Then Return False
        For i As Integer = 0 To m_Fields.UBound
            m_Fields(i).OldValue = m_Fields(i).Value
        Next
        m_Table.DataChanged = True
        Return True
    End Function
    ''' <summary>
    ''' Submits the record, in a transaction of its own when none is open; bShowErrMsg shows the
    ''' database error. Subclasses add their detail records.
    ''' </summary>
    Public Overridable Function SubmitExtend(Optional ByVal bShowErrMsg As Boolean = True) As Boolean
        Dim bOwn As Boolean = Not DB.isTransacting
        If bOwn Then DB.BeginTransaction()
        Dim b As Boolean = Submit()
        If bOwn Then
            If b Then DB.CommitTransaction() Else DB.RollbackTransaction()
        End If
        If Not b AndAlso bShowErrMsg Then DB.DisplayErrorMsgIfExist()
        Return b
    End Function
    ''' <summary>Deletes the row for good.</summary>
    Public Overridable Function Delete() As Boolean
        Dim nErr As Integer = DB.Errors.Count
        Try
            Dim lst As New List(Of TFieldBase)
            Dim w As String = KeyWhere(lst)
            If w = "" Then Return False
            RunCmd(DB.DeleteHead() & " " & m_Table.TableName & " where " & w, lst)
        Catch ex As Exception
            If DB.Errors.Count = nErr Then DB.Errors.Add(1003, "TRecordBase.Delete", ex.Message)
        End Try
        If DB.Errors.Count > nErr Then Return False
        m_Table.DataChanged = True
        Return True
    End Function
    ''' <summary>Soft delete: sets DeleteFlag=1 (tables without it: deletes the row).</summary>
    Public Overridable Function PutToRecycle() As Boolean
        If Not m_Table.HasDeleteFlag Then Return Delete()
        m_Fields("DeleteFlag").Value = 1
        Dim eOld As lbeRecordState = RecordState
        RecordState = lbeRecordState.rsModified
        Dim b As Boolean = SubmitFields("DeleteFlag")
        If b Then RecordState = lbeRecordState.rsDeleted Else RecordState = eOld
        Return b
    End Function
    ''' <summary>Undoes PutToRecycle: DeleteFlag=0.</summary>
    Public Overridable Function RestoreFromRecycle() As Boolean
        If Not m_Table.HasDeleteFlag Then Return False
        m_Fields("DeleteFlag").Value = 0
        RecordState = lbeRecordState.rsModified
        Return SubmitFields("DeleteFlag")
    End Function
End Class
