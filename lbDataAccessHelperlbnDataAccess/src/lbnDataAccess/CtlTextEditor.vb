Imports System.ComponentModel

''' <summary>
''' A labelled editor: caption label, mark (e.g. "*" for required), the editing control chosen by
''' EditorType (text box, combo box, check box, numeric text box, date picker or label) and a note.
''' </summary>
Public Class CtlTextEditor
    Inherits UserControl

    Public Event EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Event EditorValidating(ByVal sender As Object, ByVal e As CancelEventArgs)
    Public Event EditorValidated(ByVal sender As Object, ByVal e As EventArgs)
    Public Event EditorTextChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Event EditorCheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Event EditorValueChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Event EditorKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
    Public Event EditorKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)

    Private m_Label As New Label With {.AutoSize = False, .TextAlign = ContentAlignment.MiddleRight}
    Private m_Mark As New Label With {.AutoSize = False, .ForeColor = Color.Red}
    Private m_Note As New Label With {.AutoSize = False, .TextAlign = ContentAlignment.MiddleLeft}
    Private m_Editor As Control
    Private m_EditorType As lbeEditorType = lbeEditorType.TextBox
    Private m_LabelWidth As Integer = 100, m_MarkWidth As Integer = 9, m_NoteWidth As Integer = 50, m_TextWidth As Integer = 200
    Private m_NoteLeftIndent As Integer = 2
    Private m_ColumnSepWidth As Byte = 1
    Private m_LabelVisible As Boolean = True, m_NoteVisible As Boolean = False
    Private m_Locked As Boolean = False, m_MultiLine As Boolean = False
    Private m_CharCase As lbeCharCase = lbeCharCase.Normal
    Private m_MaxLength As Integer = 0
    Private m_TextFormat As String = ""
    Private m_EditorForeColor As Color = Color.Black, m_EditorBackColor As Color = Color.White
    Private m_PasswordChar As Boolean = False
    Private m_MinDate As Date = DateTimePicker.MinimumDateTime
    Private m_KeyValueList As TIntKeyValueList
    Private m_ValueText As String = ""

    Public Sub New()
        Controls.Add(m_Label)
        Controls.Add(m_Mark)
        Controls.Add(m_Note)
        m_Note.Visible = False
        Size = New Size(317, 27)
        CreateEditor()
    End Sub

    ' ---------- designer properties ----------
    Public Property EditorType() As lbeEditorType
        Get
            Return m_EditorType
        End Get
        Set(ByVal value As lbeEditorType)
            If value = m_EditorType AndAlso m_Editor IsNot Nothing Then Return
            m_EditorType = value
            CreateEditor()
        End Set
    End Property
    Public Property EditorValueType As lbeEditorValueType = lbeEditorValueType.String
    Public Property AutoSizeOption As lbeAutoSizeOption = lbeAutoSizeOption.None
    Public Property EditorAutoSize As Boolean = False
    Public Property MaxValue As Single = 0
    Public Property MinValue As Single = 0
    Public Property LabelBorderStyle As ButtonBorderStyle = ButtonBorderStyle.None
    Public Property NoteBorderStyle As ButtonBorderStyle = ButtonBorderStyle.None
    Public Property EditorBorderStyle As ButtonBorderStyle = ButtonBorderStyle.None
    Public Property EditorDisabledBorderStyle As ButtonBorderStyle = ButtonBorderStyle.None
    Public Property LabelBorderColor As Color = Color.Gray
    Public Property NoteBorderColor As Color = Color.Gray
    Public Property EditorBorderColor As Color = Color.Gray
    Public Property EditorDisabledBorderColor As Color = Color.Gray
    Public Property EditorDisabledBackColor As Color = Color.GhostWhite
    Public Property EditorDisabledForeColor As Color = Color.Black
    Public Property TextMultiLine As Boolean = False

    Public Property LabelText() As String
        Get
            Return m_Label.Text
        End Get
        Set(ByVal value As String)
            m_Label.Text = value
        End Set
    End Property
    Public Property LabelWidth() As Integer
        Get
            Return m_LabelWidth
        End Get
        Set(ByVal value As Integer)
            m_LabelWidth = value : LayoutMe()
        End Set
    End Property
    Public Property LabelVisible() As Boolean
        Get
            Return m_LabelVisible
        End Get
        Set(ByVal value As Boolean)
            m_LabelVisible = value : m_Label.Visible = value : LayoutMe()
        End Set
    End Property
    Public Property LabelForeColor() As Color
        Get
            Return m_Label.ForeColor
        End Get
        Set(ByVal value As Color)
            m_Label.ForeColor = value
        End Set
    End Property
    Public Property MarkText() As String
        Get
            Return m_Mark.Text
        End Get
        Set(ByVal value As String)
            m_Mark.Text = value
        End Set
    End Property
    Public Property MarkWidth() As Integer
        Get
            Return m_MarkWidth
        End Get
        Set(ByVal value As Integer)
            m_MarkWidth = value : LayoutMe()
        End Set
    End Property
    Public Property MarkForeColor() As Color
        Get
            Return m_Mark.ForeColor
        End Get
        Set(ByVal value As Color)
            m_Mark.ForeColor = value
        End Set
    End Property
    Public Property NoteText() As String
        Get
            Return m_Note.Text
        End Get
        Set(ByVal value As String)
            m_Note.Text = value
        End Set
    End Property
    Public Property NoteWidth() As Integer
        Get
            Return m_NoteWidth
        End Get
        Set(ByVal value As Integer)
            m_NoteWidth = value : LayoutMe()
        End Set
    End Property
    Public Property NoteVisible() As Boolean
        Get
            Return m_NoteVisible
        End Get
        Set(ByVal value As Boolean)
            m_NoteVisible = value : m_Note.Visible = value : LayoutMe()
        End Set
    End Property
    Public Property NoteForeColor() As Color
        Get
            Return m_Note.ForeColor
        End Get
        Set(ByVal value As Color)
            m_Note.ForeColor = value
        End Set
    End Property
    Public Property NoteLeftIndent() As Integer
        Get
            Return m_NoteLeftIndent
        End Get
        Set(ByVal value As Integer)
            m_NoteLeftIndent = value : LayoutMe()
        End Set
    End Property
    Public Property TextWidth() As Integer
        Get
            Return m_TextWidth
        End Get
        Set(ByVal value As Integer)
            m_TextWidth = value : LayoutMe()
        End Set
    End Property
    Public Property ColumnSepWidth() As Byte
        Get
            Return m_ColumnSepWidth
        End Get
        Set(ByVal value As Byte)
            m_ColumnSepWidth = value : LayoutMe()
        End Set
    End Property
    Public Property EditorLocked() As Boolean
        Get
            Return m_Locked
        End Get
        Set(ByVal value As Boolean)
            m_Locked = value : ApplyEditorSettings()
        End Set
    End Property
    Public Property EditorMultiLine() As Boolean
        Get
            Return m_MultiLine
        End Get
        Set(ByVal value As Boolean)
            m_MultiLine = value : ApplyEditorSettings()
        End Set
    End Property
    Public Property CharCase() As lbeCharCase
        Get
            Return m_CharCase
        End Get
        Set(ByVal value As lbeCharCase)
            m_CharCase = value : ApplyEditorSettings()
        End Set
    End Property
    Public Property MaxLength() As Integer
        Get
            Return m_MaxLength
        End Get
        Set(ByVal value As Integer)
            m_MaxLength = value : ApplyEditorSettings()
        End Set
    End Property
    Public Property TextFormat() As String
        Get
            Return m_TextFormat
        End Get
        Set(ByVal value As String)
            m_TextFormat = If(value, "") : ApplyEditorSettings()
        End Set
    End Property
    Public Property EditorForeColor() As Color
        Get
            Return m_EditorForeColor
        End Get
        Set(ByVal value As Color)
            m_EditorForeColor = value : ApplyEditorSettings()
        End Set
    End Property
    Public Property EditorBackColor() As Color
        Get
            Return m_EditorBackColor
        End Get
        Set(ByVal value As Color)
            m_EditorBackColor = value : ApplyEditorSettings()
        End Set
    End Property
    Public Property MinDate() As Date
        Get
            Return m_MinDate
        End Get
        Set(ByVal value As Date)
            m_MinDate = value : ApplyEditorSettings()
        End Set
    End Property

    ' ---------- runtime ----------
    ''' <summary>The inner control that edits the value.</summary>
    Public ReadOnly Property EditingControl() As Control
        Get
            Return m_Editor
        End Get
    End Property
    ''' <summary>The key/text list the combo shows (set when a list fills it).</summary>
    Public Property KeyValueList() As TIntKeyValueList
        Get
            Return m_KeyValueList
        End Get
        Set(ByVal value As TIntKeyValueList)
            m_KeyValueList = value
        End Set
    End Property
    Public Property EditorText() As String
        Get
            If m_Editor Is Nothing Then Return ""
            If TypeOf m_Editor Is DateTimePicker Then Return If(CType(m_Editor, DateTimePicker).Checked, m_Editor.Text, "")
            Return m_Editor.Text
        End Get
        Set(ByVal value As String)
            SetEditorText(If(value, ""))
        End Set
    End Property
    ''' <summary>The editor's text, as the forms set it (frmCommonImport's file name, frmProduct's 助记码).</summary>
    Public Overrides Property Text() As String
        Get
            Return EditorText
        End Get
        Set(ByVal value As String)
            EditorText = value
        End Set
    End Property
    ''' <summary>
    ''' The value by editor kind: text (text box, combo, label), 1 or 0 (check box, as the forms test it: > 0), Decimal
    ''' (numeric), Date or Nothing when empty (date).
    ''' </summary>
    <Browsable(True)>
    Public Property EditorValue() As Object
        Get
            Select Case m_EditorType
                Case lbeEditorType.CheckBox
                    Return If(CType(m_Editor, CheckBox).Checked, 1, 0)
                Case lbeEditorType.Numeric
                    Return EditorNumericValue
                Case lbeEditorType.DateTime
                    Dim d As DateTimePicker = CType(m_Editor, DateTimePicker)
                    If Not d.Checked Then Return Nothing
                    Return d.Value
                Case Else
                    Return m_Editor.Text
            End Select
        End Get
        Set(ByVal value As Object)
            Select Case m_EditorType
                Case lbeEditorType.CheckBox
                    Dim b As Boolean = False
                    If value IsNot Nothing AndAlso Not IsDBNull(value) Then
                        If TypeOf value Is String Then b = (CStr(value) = "1" OrElse String.Equals(CStr(value), "True", StringComparison.OrdinalIgnoreCase)) Else b = CBool(value)
                    End If
                    CType(m_Editor, CheckBox).Checked = b
                Case lbeEditorType.DateTime
                    Dim d As DateTimePicker = CType(m_Editor, DateTimePicker)
                    If value Is Nothing OrElse IsDBNull(value) OrElse (TypeOf value Is String AndAlso Trim(CStr(value)) = "") Then
                        d.Checked = False
                    Else
                        Dim dv As Date = CDate(value)
                        If dv < d.MinDate Then dv = d.MinDate
                        d.Value = dv
                        d.Checked = True
                    End If
                Case lbeEditorType.Numeric
                    If value Is Nothing OrElse IsDBNull(value) OrElse (TypeOf value Is String AndAlso Trim(CStr(value)) = "") Then
                        SetEditorText("")
                    ElseIf Len(m_TextFormat) > 0 AndAlso Not TypeOf value Is String Then
                        SetEditorText(Format(value, m_TextFormat))
                    Else
                        SetEditorText(CStr(value))
                    End If
                Case Else
                    If value Is Nothing OrElse IsDBNull(value) Then
                        SetEditorText("")
                    ElseIf Len(m_TextFormat) > 0 AndAlso (TypeOf value Is Date OrElse TypeOf value Is Decimal OrElse TypeOf value Is Double OrElse TypeOf value Is Single) Then
                        SetEditorText(Format(value, m_TextFormat))
                    Else
                        SetEditorText(CStr(value))
                    End If
            End Select
        End Set
    End Property
    Public ReadOnly Property EditorNumericValue() As Decimal
        Get
            Dim s As String = Replace(Trim(m_Editor.Text), ",", "")
            If s = "" Then Return 0
            Return CDec(Val(s))
        End Get
    End Property
    Public Function ValueIsEmpty() As Boolean
        Select Case m_EditorType
            Case lbeEditorType.CheckBox
                Return False
            Case lbeEditorType.DateTime
                Return Not CType(m_Editor, DateTimePicker).Checked
            Case lbeEditorType.ComboBox
                Return CType(m_Editor, ComboBox).SelectedIndex < 0 AndAlso Trim(m_Editor.Text) = ""
            Case Else
                Return Trim(m_Editor.Text) = ""
        End Select
    End Function
    Public ReadOnly Property HasValue() As Boolean
        Get
            Return Not ValueIsEmpty()
        End Get
    End Property
    ''' <summary>Clears the editor.</summary>
    Public Sub EmptyValue()
        EditorValue = Nothing
        If TypeOf m_Editor Is ComboBox Then CType(m_Editor, ComboBox).SelectedIndex = -1
    End Sub
    Public Sub EditorSelect()
        If m_Editor IsNot Nothing AndAlso m_Editor.CanFocus Then m_Editor.Focus()
    End Sub
    Public Sub EditorSelectAll()
        EditorSelect()
        If TypeOf m_Editor Is TextBox Then CType(m_Editor, TextBox).SelectAll()
        If TypeOf m_Editor Is ComboBox Then CType(m_Editor, ComboBox).SelectAll()
    End Sub
    Public Sub UseSystemPasswordChar(ByVal bUse As Boolean)
        m_PasswordChar = bUse : ApplyEditorSettings()
    End Sub
    Public Sub SetEditorSelectedIndex(ByVal nIndex As Integer)
        If TypeOf m_Editor Is ComboBox Then
            Dim cb As ComboBox = CType(m_Editor, ComboBox)
            If nIndex < cb.Items.Count Then cb.SelectedIndex = nIndex
        End If
    End Sub
    ''' <summary>The key of the chosen combo item (its index when no key list filled the combo).</summary>
    Public Function GetComboxEditorKey() As Integer
        If TypeOf m_Editor Is ComboBox Then
            If m_KeyValueList IsNot Nothing Then Return m_KeyValueList.GetKey(m_Editor.Text)
            Return CType(m_Editor, ComboBox).SelectedIndex
        End If
        Return CInt(Val(m_Editor.Text))
    End Function
    Public Sub SetComboxEditorKey(ByVal nKey As Integer)
        If TypeOf m_Editor Is ComboBox Then
            If m_KeyValueList IsNot Nothing Then
                SetEditorText(m_KeyValueList.GetValue(nKey))
            Else
                SetEditorSelectedIndex(nKey)
            End If
        End If
    End Sub

    ' ---------- editor ----------
    Private Sub SetEditorText(ByVal s As String)
        If TypeOf m_Editor Is ComboBox Then
            Dim cb As ComboBox = CType(m_Editor, ComboBox)
            Dim i As Integer = cb.FindStringExact(s)
            If i >= 0 Then
                cb.SelectedIndex = i
            Else
                cb.SelectedIndex = -1
                cb.Text = s
            End If
        ElseIf TypeOf m_Editor Is DateTimePicker Then
            EditorValue = s
        Else
            m_Editor.Text = s
            ' a check box's caption set at run time (frmShopScoreDiscount's InheritsFromHomeShop) shows whole: the box sizes to it, the editor holds it
            If TypeOf m_Editor Is CheckBox AndAlso Me.Created Then
                m_Editor.AutoSize = True
                Width = Math.Max(Width, m_Editor.Left + m_Editor.PreferredSize.Width)
            End If
        End If
    End Sub
    Private Sub CreateEditor()
        Dim sOld As String = If(m_Editor Is Nothing, "", m_Editor.Text)
        If m_Editor IsNot Nothing Then
            Controls.Remove(m_Editor)
            m_Editor.Dispose()
        End If
        Select Case m_EditorType
            Case lbeEditorType.ComboBox
                Dim cb As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDown}
                AddHandler cb.SelectedIndexChanged, Sub(s, e) RaiseEvent EditorSelectedIndexChanged(Me, e)
                AddHandler cb.SelectedIndexChanged, AddressOf OnEditorValueChanged
                m_Editor = cb
            Case lbeEditorType.CheckBox
                Dim ck As New CheckBox With {.Text = ""}
                AddHandler ck.CheckedChanged, Sub(s, e) RaiseEvent EditorCheckedChanged(Me, e)
                AddHandler ck.CheckedChanged, AddressOf OnEditorValueChanged
                m_Editor = ck
            Case lbeEditorType.DateTime
                Dim d As New DateTimePicker With {.ShowCheckBox = True, .Format = DateTimePickerFormat.Short}
                AddHandler d.ValueChanged, AddressOf OnEditorValueChanged
                m_Editor = d
            Case lbeEditorType.Label
                m_Editor = New Label With {.AutoSize = False, .TextAlign = ContentAlignment.MiddleLeft}
            Case Else
                Dim t As New TextBox
                If m_EditorType = lbeEditorType.Numeric Then t.TextAlign = HorizontalAlignment.Right
                m_Editor = t
        End Select
        AddHandler m_Editor.TextChanged, Sub(s, e) RaiseEvent EditorTextChanged(Me, e)
        If TypeOf m_Editor Is TextBox Then AddHandler m_Editor.TextChanged, AddressOf OnEditorValueChanged
        AddHandler m_Editor.KeyDown, Sub(s, e) RaiseEvent EditorKeyDown(Me, e)
        AddHandler m_Editor.KeyPress, AddressOf OnEditorKeyPress
        AddHandler m_Editor.Validating, Sub(s, e) RaiseEvent EditorValidating(Me, e)
        AddHandler m_Editor.Validated, Sub(s, e) RaiseEvent EditorValidated(Me, e)
        Controls.Add(m_Editor)
        If sOld <> "" AndAlso m_EditorType <> lbeEditorType.CheckBox AndAlso m_EditorType <> lbeEditorType.DateTime Then m_Editor.Text = sOld
        ApplyEditorSettings()
        LayoutMe()
    End Sub
    ''' <summary>A value set in the designer (before the control is created) is not a change of the value.</summary>
    Private Sub OnEditorValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Me.Created Then RaiseEvent EditorValueChanged(Me, e)
    End Sub
    Private Sub OnEditorKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' numeric editors take digits, sign, decimal point and control keys only
        If m_EditorType = lbeEditorType.Numeric AndAlso Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar) OrElse e.KeyChar = "."c OrElse e.KeyChar = "-"c) Then
            e.Handled = True
        End If
        RaiseEvent EditorKeyPress(Me, e)
    End Sub
    Private Sub ApplyEditorSettings()
        If m_Editor Is Nothing Then Return
        m_Editor.ForeColor = m_EditorForeColor
        If Not TypeOf m_Editor Is CheckBox AndAlso Not TypeOf m_Editor Is Label Then m_Editor.BackColor = m_EditorBackColor
        If TypeOf m_Editor Is TextBox Then
            Dim t As TextBox = CType(m_Editor, TextBox)
            t.ReadOnly = m_Locked
            t.Multiline = m_MultiLine
            If m_MultiLine Then t.ScrollBars = ScrollBars.Vertical
            t.MaxLength = If(m_MaxLength > 0, m_MaxLength, 32767)
            t.CharacterCasing = If(m_CharCase = lbeCharCase.Upper, CharacterCasing.Upper, If(m_CharCase = lbeCharCase.Lower, CharacterCasing.Lower, CharacterCasing.Normal))
            t.UseSystemPasswordChar = m_PasswordChar
        ElseIf TypeOf m_Editor Is ComboBox Then
            Dim cb As ComboBox = CType(m_Editor, ComboBox)
            cb.Enabled = Not m_Locked OrElse Not Me.Enabled
            If m_MaxLength > 0 Then cb.MaxLength = m_MaxLength
        ElseIf TypeOf m_Editor Is DateTimePicker Then
            Dim d As DateTimePicker = CType(m_Editor, DateTimePicker)
            If Len(m_TextFormat) > 0 Then
                d.Format = DateTimePickerFormat.Custom
                d.CustomFormat = m_TextFormat
                If InStr(m_TextFormat, "y") = 0 AndAlso InStr(m_TextFormat, "d") = 0 Then d.ShowUpDown = True
            End If
            If m_MinDate > DateTimePicker.MinimumDateTime Then d.MinDate = m_MinDate
            d.Enabled = Not m_Locked
        ElseIf TypeOf m_Editor Is CheckBox Then
            m_Editor.Enabled = Not m_Locked
        End If
    End Sub
    Private Sub LayoutMe()
        If m_Editor Is Nothing Then Return
        Dim h As Integer = Me.ClientSize.Height
        Dim x As Integer = 0
        ' EditorAutoSize: a box its designer made no wider than its label (the mention windows' 60 px MentionType) is its editor alone
        Dim bEditorOnly As Boolean = EditorAutoSize AndAlso m_LabelVisible AndAlso m_LabelWidth >= Me.ClientSize.Width
        m_Label.Visible = m_LabelVisible AndAlso Not bEditorOnly
        If bEditorOnly Then
            x = -m_MarkWidth - m_ColumnSepWidth ' its mark lies outside too
        ElseIf m_LabelVisible Then
            m_Label.SetBounds(0, 0, m_LabelWidth, h)
            x = m_LabelWidth
        End If
        m_Mark.SetBounds(x, 0, m_MarkWidth, h)
        x += m_MarkWidth + m_ColumnSepWidth
        Dim w As Integer = m_TextWidth
        Dim rest As Integer = Me.ClientSize.Width - x - If(m_NoteVisible, m_NoteWidth + m_NoteLeftIndent, 0)
        If w <= 0 OrElse w > rest Then w = Math.Max(rest, 10)
        Dim eh As Integer = If(m_MultiLine OrElse TypeOf m_Editor Is Label, h, Math.Min(h, m_Editor.PreferredSize.Height))
        m_Editor.Dock = If(bEditorOnly, DockStyle.Fill, DockStyle.None) ' filled, it stays inside the box when the window's scaling scales the children after this
        m_Editor.SetBounds(x, 0, w, eh)
        x += w + m_NoteLeftIndent
        m_Note.SetBounds(x, 0, Math.Max(m_NoteWidth, 1), h)
    End Sub
    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        LayoutMe()
    End Sub
End Class
