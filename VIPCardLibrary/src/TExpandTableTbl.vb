Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' A user-defined expand table of a main table (one row per main record, same key): its fields
''' are the columns the table has in the database (created through the system table/field
''' forms); CreateEditorControls puts one editor per field on a page.
''' </summary>
Public Class TExpandTableTbl
    Inherits TVIPCardTable

    Public Event DataChangedEvent()
    Private ReadOnly m_HookedControls As New List(Of Control)

    ''' <summary>Reads the columns of sTableName; sKeyField is the key shared with the main table.</summary>
    Public Sub New(ByVal oApp As TApplicationBase, ByVal sTableName As String, ByVal sKeyField As String, Optional ByVal sTableText As String = "")
        MyBase.New(oApp, sTableName, sTableText)
        Dim nErr As Integer = DB.Errors.Count
        Dim t As DataTable = DB.GetDataTable("select trim(rf.RDB$FIELD_NAME) as FName, f.RDB$FIELD_TYPE as FType from RDB$RELATION_FIELDS rf join RDB$FIELDS f on f.RDB$FIELD_NAME=rf.RDB$FIELD_SOURCE where rf.RDB$RELATION_NAME=@RelName order by rf.RDB$FIELD_POSITION", New TFieldBase() {New TFieldBase("RelName", "", MyDataCategory.General) With {.Value = UCase(sTableName)}})
        If nErr = 0 Then DB.Errors.Clear()
        If t Is Nothing Then Return
        For Each r As DataRow In t.Rows
            Dim sName As String = CStr(r("FName"))
            Dim eCat As MyDataCategory
            Select Case CInt(r("FType"))
                Case 7, 8, 16 : eCat = MyDataCategory.Integer
                Case 10, 11, 27 : eCat = MyDataCategory.Numeric
                Case 12, 35 : eCat = MyDataCategory.DateTime
                Case 261 : eCat = MyDataCategory.Binary
                Case Else : eCat = MyDataCategory.General
            End Select
            Dim f As TField = AddField(sName, sName, eCat, String.Equals(sName, sKeyField, StringComparison.OrdinalIgnoreCase))
            If f.IsKey Then f.ShowInGrid = False
        Next
    End Sub

    ''' <summary>Whether the expand table exists (it has columns besides its key).</summary>
    Public Function Exists() As Boolean
        Return Fields.Count > 1
    End Function

    ''' <summary>The fields bound to an editor.</summary>
    Public ReadOnly Property ControledFields() As List(Of TField)
        Get
            Dim l As New List(Of TField)
            For i As Integer = 0 To Fields.UBound
                If Fields(i).HasBindedControl Then l.Add(Fields(i))
            Next
            Return l
        End Get
    End Property

    ''' <summary>
    ''' One editor per non-key field on oParent, nColumns per row (bForSearch: empty, for
    ''' entering search values), each attached to its field.
    ''' </summary>
    Public Sub CreateEditorControls(ByVal oParent As Control, ByVal bForSearch As Boolean, ByVal nColumns As Integer)
        If nColumns < 1 Then nColumns = 1
        Const nWidth As Integer = 220, nHeight As Integer = 24
        Dim n As Integer = 0
        For i As Integer = 0 To Fields.UBound
            Dim f As TField = Fields(i)
            If f.IsKey Then Continue For
            Dim ed As New CtlTextEditor
            ed.Name = "txt" & f.Name
            Select Case f.MyDataCategory
                Case MyDataCategory.Integer, MyDataCategory.Numeric, MyDataCategory.Money
                    ed.EditorType = lbeEditorType.Numeric
                Case MyDataCategory.Date, MyDataCategory.DateTime
                    ed.EditorType = lbeEditorType.DateTime
            End Select
            ed.Size = New Size(nWidth, nHeight)
            ed.Location = New Point(8 + (n Mod nColumns) * (nWidth + 8), 8 + (n \ nColumns) * (nHeight + 4))
            oParent.Controls.Add(ed)
            f.AttachControl(ed)
            If bForSearch Then ed.EmptyValue()
            n += 1
        Next
        HookDataChanged()
    End Sub

    ''' <summary>Raises DataChangedEvent (and sets DataChanged) when the user edits a bound editor.</summary>
    Friend Sub HookDataChanged()
        For i As Integer = 0 To Fields.UBound
            If Not Fields(i).HasBindedControl Then Continue For
            Dim c As Control = Fields(i).BindedControl.FormControl
            If m_HookedControls.Contains(c) OrElse Not TypeOf c Is CtlTextEditor Then Continue For
            m_HookedControls.Add(c)
            AddHandler CType(c, CtlTextEditor).EditorValueChanged, AddressOf OnEditorValueChanged
        Next
    End Sub
    Private Sub OnEditorValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        If IsUpdating() Then Return
        DataChanged = True
        RaiseEvent DataChangedEvent()
    End Sub

    Protected Overrides Function OnCreateRecord() As TRecordBase
        Return New TExpandTableRecord(Me)
    End Function

    ''' <summary>A row of the expand table: written as insert or update by whether its key exists.</summary>
    Public Class TExpandTableRecord
        Inherits TVIPCardRecord

        Public Sub New(ByVal oTable As TTableBase)
            MyBase.New(oTable)
        End Sub

        Public Overrides Sub SetValuesToControls()
            Table.BeginUpdating()
            Try
                MyBase.SetValuesToControls()
            Finally
                Table.EndUpdating()
            End Try
        End Sub

        Public Overrides Function SubmitExtend(Optional ByVal bShowErrMsg As Boolean = True) As Boolean
            If CheckExist(True) Then SetModified() Else SetAdded()
            Return MyBase.SubmitExtend(bShowErrMsg)
        End Function
    End Class
End Class
