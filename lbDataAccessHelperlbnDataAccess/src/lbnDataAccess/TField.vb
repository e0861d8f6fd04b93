''' <summary>A column of a table: its name, caption, kind and current value.</summary>
Public Class TFieldBase
    Public Property Name As String = ""
    Public Property Text As String = ""
    Public Property Value As Object
    Public Property OldValue As Object
    Public Property MyDataCategory As MyDataCategory = MyDataCategory.General
    ''' <summary>Part of the primary key.</summary>
    Public Property IsKey As Boolean = False
    ''' <summary>Key whose value the record generates on insert.</summary>
    Public Property IsIdentity As Boolean = False
    ''' <summary>Checked by CheckExist(False) for duplicates.</summary>
    Public Property IsUnique As Boolean = False
    Public Property TextFormat As String = ""
    Public Property ShowInGrid As Boolean = True
    Public Property Hidden As Boolean = False
    Public Property CanWhere As Boolean = True
    Public Property TableFieldType As lbeTableFieldType = lbeTableFieldType.TableField
    Public Property FieldCategory As lbeFieldCategory = lbeFieldCategory.Normal

    Public Sub New()
    End Sub
    Public Sub New(ByVal sName As String, ByVal sText As String, ByVal eCategory As MyDataCategory)
        Name = sName : Text = sText : MyDataCategory = eCategory
    End Sub

    Public ReadOnly Property IsTableField() As Boolean
        Get
            Return TableFieldType = lbeTableFieldType.TableField
        End Get
    End Property
    Public Overridable ReadOnly Property ParameterName() As String
        Get
            Return "@" & Name
        End Get
    End Property
    ''' <summary>The value as written to the database: Nothing and empty dates become DBNull.</summary>
    Public Overridable ReadOnly Property SqlParamValue() As Object
        Get
            Dim v As Object = Value
            If v Is Nothing OrElse IsDBNull(v) Then Return DBNull.Value
            Select Case MyDataCategory
                Case MyDataCategory.Date, MyDataCategory.DateTime
                    If TypeOf v Is String Then
                        If Trim(CStr(v)) = "" Then Return DBNull.Value
                        Return CDate(v)
                    End If
                    If TypeOf v Is Date AndAlso CDate(v) = Date.MinValue Then Return DBNull.Value
                Case MyDataCategory.Numeric, MyDataCategory.Money
                    If TypeOf v Is String Then Return CDec(Val(v))
                    Return CDec(v)
                Case MyDataCategory.Integer, MyDataCategory.Identity, MyDataCategory.Flag
                    If TypeOf v Is String Then Return CLng(Val(v))
                    If TypeOf v Is Boolean Then Return If(CBool(v), 1, 0)
                    Return CLng(v)
                Case MyDataCategory.CDC_str_DESEncrypto
                    Return System.Text.Encoding.UTF8.GetBytes(CStr(v))
            End Select
            Return v
        End Get
    End Property
    ''' <summary>Empty value of the field's kind.</summary>
    Public Function EmptyValue() As Object
        Select Case MyDataCategory
            Case MyDataCategory.Numeric, MyDataCategory.Money
                Return 0D
            Case MyDataCategory.Integer, MyDataCategory.Identity, MyDataCategory.Flag
                Return 0
            Case MyDataCategory.Date, MyDataCategory.DateTime, MyDataCategory.Binary, MyDataCategory.Image, MyDataCategory.CDC_str_Compress
                Return Nothing
            Case Else
                Return ""
        End Select
    End Function
    ''' <summary>Converts a value read from the database into the field's kind.</summary>
    Public Sub SetDbValue(ByVal v As Object)
        If v Is Nothing OrElse IsDBNull(v) Then
            Value = EmptyValue()
        ElseIf MyDataCategory = MyDataCategory.CDC_str_DESEncrypto AndAlso TypeOf v Is Byte() Then
            Value = System.Text.Encoding.UTF8.GetString(CType(v, Byte()))
        Else
            Value = v
        End If
    End Sub
    Public Overridable Function FormatedText() As String
        If Value Is Nothing OrElse IsDBNull(Value) Then Return ""
        If Len(TextFormat) > 0 Then Return Format(Value, TextFormat)
        Return CStr(Value)
    End Function
End Class

''' <summary>The form control a field is attached to.</summary>
Public Class TBindedControl
    Private m_Control As Control
    Public Sub New(ByVal oControl As Control)
        m_Control = oControl
    End Sub
    Public ReadOnly Property FormControl() As Control
        Get
            Return m_Control
        End Get
    End Property
End Class

''' <summary>A field of a table that can be attached to a control and shown in a grid.</summary>
Public Class TField
    Inherits TFieldBase
    Implements ICustomFormatter
    Private m_Table As TTableBase
    Private m_BindedControl As TBindedControl
    Private m_ComboBoxFillItems As TIntKeyValueList

    Public Sub New(ByVal oTable As TTableBase, ByVal sName As String, ByVal sText As String, ByVal eCategory As MyDataCategory)
        MyBase.New(sName, sText, eCategory)
        m_Table = oTable
    End Sub
    Public ReadOnly Property Table() As TTableBase
        Get
            Return m_Table
        End Get
    End Property
    ''' <summary>A copy holding its own value, for a record of the table.</summary>
    Friend Function CloneForRecord() As TField
        Dim f As TField = CType(Me.MemberwiseClone(), TField)
        f.m_BindedControl = Nothing
        f.Value = EmptyValue()
        f.OldValue = Nothing
        Return f
    End Function
    Public ReadOnly Property BindedControl() As TBindedControl
        Get
            Return m_BindedControl
        End Get
    End Property
    Public Function HasBindedControl() As Boolean
        Return m_BindedControl IsNot Nothing
    End Function
    ''' <summary>The key/text list a combo editor of this field shows; the field holds the key.</summary>
    Public Property ComboBoxFillItems() As TIntKeyValueList
        Get
            If m_ComboBoxFillItems Is Nothing Then m_ComboBoxFillItems = New TIntKeyValueList
            Return m_ComboBoxFillItems
        End Get
        Set(ByVal value As TIntKeyValueList)
            m_ComboBoxFillItems = value
        End Set
    End Property
    ''' <summary>The field has a list with items (bEmptyToo: a list given, even one without items).</summary>
    Public Function HasComboBoxFillItems(Optional ByVal bEmptyToo As Boolean = False) As Boolean
        Return m_ComboBoxFillItems IsNot Nothing AndAlso (bEmptyToo OrElse m_ComboBoxFillItems.Count > 0)
    End Function
    ''' <summary>The item's text of a key (a grid column of this field shows it where no CellFormatting handler does, see TRecordBase.SetValuesToGridRow).</summary>
    Public Function Format(ByVal sFormat As String, ByVal oKey As Object, ByVal oProvider As IFormatProvider) As String Implements ICustomFormatter.Format
        If HasComboBoxFillItems(True) AndAlso IsNumeric(oKey) Then Return m_ComboBoxFillItems.GetValue(CInt(oKey))
        Return Convert.ToString(oKey)
    End Function
    ''' <summary>Asks the table for the list again and refills the attached combo.</summary>
    Public Sub RefreshComboBoxFillItems()
        If m_Table IsNot Nothing Then m_Table.OnRefreshComboBoxFillItems(Me)
        FillEditorItems()
    End Sub
    ''' <summary>Takes the given list as the field's list and refills the attached combo.</summary>
    Public Sub RefreshComboBoxFillItems(ByVal oItems As TIntKeyValueList)
        m_ComboBoxFillItems = oItems
        FillEditorItems()
    End Sub
    Private Sub FillEditorItems()
        If m_BindedControl IsNot Nothing AndAlso TypeOf m_BindedControl.FormControl Is CtlTextEditor AndAlso m_ComboBoxFillItems IsNot Nothing Then
            m_ComboBoxFillItems.FillComboBox(CType(m_BindedControl.FormControl, CtlTextEditor))
        End If
    End Sub
    ''' <summary>Binds the field to an editor: its caption becomes the label (a check box without its label shows it as its text), a combo or a multi-select list gets the list.</summary>
    Public Sub AttachControl(ByVal oControl As Control)
        m_BindedControl = New TBindedControl(oControl)
        If TypeOf oControl Is CtlTextEditor Then
            Dim ed As CtlTextEditor = CType(oControl, CtlTextEditor)
            If Len(Text) > 0 Then ed.LabelText = Text
            If Len(Text) > 0 AndAlso ed.EditorType = lbeEditorType.CheckBox AndAlso Not ed.LabelVisible Then ed.EditorText = Text
            If Len(TextFormat) > 0 AndAlso Len(ed.TextFormat) = 0 Then ed.TextFormat = TextFormat
            FillEditorItems()
        ElseIf TypeOf oControl Is CtlMultiSelectList AndAlso HasComboBoxFillItems() Then
            CType(oControl, CtlMultiSelectList).Init(ComboBoxFillItems, Nothing)
        End If
    End Sub

    ''' <summary>Shows the value in the attached control.</summary>
    Public Sub SetValueToControl()
        If m_BindedControl Is Nothing Then Return
        Dim c As Control = m_BindedControl.FormControl
        If TypeOf c Is CtlTextEditor Then
            Dim ed As CtlTextEditor = CType(c, CtlTextEditor)
            If HasComboBoxFillItems() AndAlso ed.EditorType = lbeEditorType.ComboBox Then
                Dim nKey As Integer = 0
                If Value IsNot Nothing AndAlso Not IsDBNull(Value) Then nKey = CInt(Val(Value))
                ed.EditorValue = ComboBoxFillItems.GetValue(nKey)
            Else
                ed.EditorValue = Value
            End If
        ElseIf TypeOf c Is CtlPictureBox Then
            Dim v As Long = 0
            If Value IsNot Nothing AndAlso Not IsDBNull(Value) Then v = CLng(Value)
            CType(c, CtlPictureBox).FileID = v
        ElseIf TypeOf c Is CtlMultiSelectList Then
            CType(c, CtlMultiSelectList).EditorValue = If(Value Is Nothing, "", CStr(Value))
        Else
            c.Text = If(Value Is Nothing OrElse IsDBNull(Value), "", CStr(Value))
        End If
    End Sub
    ''' <summary>Takes the value from the attached control.</summary>
    Public Sub GetValueFromControl()
        If m_BindedControl Is Nothing Then Return
        Dim c As Control = m_BindedControl.FormControl
        If TypeOf c Is CtlTextEditor Then
            Dim ed As CtlTextEditor = CType(c, CtlTextEditor)
            If HasComboBoxFillItems() AndAlso ed.EditorType = lbeEditorType.ComboBox Then
                Value = ComboBoxFillItems.GetKey(CStr(ed.EditorValue))
            Else
                Value = ConvertEditorValue(ed.EditorValue)
            End If
        ElseIf TypeOf c Is CtlPictureBox Then
            CType(c, CtlPictureBox).SaveImage()
            Value = CType(c, CtlPictureBox).FileID
        ElseIf TypeOf c Is CtlMultiSelectList Then
            Value = CType(c, CtlMultiSelectList).EditorValue
        Else
            Value = ConvertEditorValue(c.Text)
        End If
    End Sub
    Private Function ConvertEditorValue(ByVal v As Object) As Object
        If v Is Nothing Then Return EmptyValue()
        Select Case MyDataCategory
            Case MyDataCategory.Numeric, MyDataCategory.Money
                If TypeOf v Is String Then Return CDec(Val(CStr(v).Replace(",", "")))
                Return CDec(v)
            Case MyDataCategory.Integer, MyDataCategory.Identity
                If TypeOf v Is String Then Return CInt(Val(v))
                Return CInt(v)
            Case MyDataCategory.Flag
                If TypeOf v Is Boolean Then Return If(CBool(v), 1, 0)
                If TypeOf v Is String Then Return CInt(Val(v))
                Return CInt(v)
            Case MyDataCategory.Date, MyDataCategory.DateTime
                If TypeOf v Is String AndAlso Trim(CStr(v)) = "" Then Return Nothing
                Return CDate(v)
            Case Else
                Return v
        End Select
    End Function
End Class

''' <summary>A field computed by the query (not a column of the table itself).</summary>
Public Class TFormulaField
    Inherits TField
    Public Sub New(ByVal oTable As TTableBase, ByVal sName As String, ByVal sText As String, ByVal eCategory As MyDataCategory)
        MyBase.New(oTable, sName, sText, eCategory)
        TableFieldType = lbeTableFieldType.None
    End Sub
End Class

''' <summary>The fields of a table in declaration order, found by name (any case) or index.</summary>
Public Class TFieldList
    Private m_List As New List(Of TField)
    Private m_Dict As New Dictionary(Of String, TField)(StringComparer.OrdinalIgnoreCase)
    Private m_UnUsable As New List(Of String)

    Public Function Add(ByVal oField As TField) As TField
        m_List.Add(oField)
        m_Dict(oField.Name) = oField
        Return oField
    End Function
    Default Public ReadOnly Property Item(ByVal sName As String) As TField
        Get
            Return m_Dict(sName)
        End Get
    End Property
    Default Public ReadOnly Property Item(ByVal nIndex As Integer) As TField
        Get
            Return m_List(nIndex)
        End Get
    End Property
    Public Function TryGetValue(ByVal sName As String, ByRef oField As TField) As Boolean
        Return m_Dict.TryGetValue(sName, oField)
    End Function
    Public Function ContainsKey(ByVal sName As String) As Boolean
        Return m_Dict.ContainsKey(sName)
    End Function
    Public Function Count() As Integer
        Return m_List.Count
    End Function
    Public Function UBound() As Integer
        Return m_List.Count - 1
    End Function
    ''' <summary>Attaches the field named by the control (txtName → Name).</summary>
    Public Sub AttachControl(ByVal oControl As Control)
        Dim sName As String = oControl.Name
        If sName.StartsWith("txt", StringComparison.OrdinalIgnoreCase) Then sName = sName.Substring(3)
        Item(sName).AttachControl(oControl)
    End Sub
    ''' <summary>Fields not usable in this installation: left out of grids and SQL.</summary>
    Public Sub AddUnUsableField(ByVal sName As String)
        If Not m_UnUsable.Contains(sName) Then m_UnUsable.Add(sName)
        Dim f As TField = Nothing
        If TryGetValue(sName, f) Then
            f.ShowInGrid = False
            f.TableFieldType = lbeTableFieldType.None
        End If
    End Sub
    ''' <summary>Adds a field that is not a column (a search criterion of the table's forms), not usable in grids and SQL.</summary>
    Public Function AddUnUsableField(ByVal sName As String, ByVal sText As String, ByVal eCategory As MyDataCategory) As TField
        Dim f As TField = Add(New TField(If(m_List.Count > 0, m_List(0).Table, Nothing), sName, sText, eCategory))
        AddUnUsableField(sName)
        Return f
    End Function
    Public Function KeyFields() As List(Of TField)
        Return m_List.FindAll(Function(f) f.IsKey)
    End Function
End Class
