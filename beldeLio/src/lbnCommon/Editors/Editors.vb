' Provides in-place cell editors for a NetGrid, one wrapping a multi-column combo box, one a
' DateTimePicker and one a MaskedTextBox. Each editor builds its control in CreateControl and
' wires the control's events to handlers that forward them to the grid as cell events, tagged with
' the grid's current row and column. The editors share inherited state: m_Control, m_OldText,
' m_Changed and m_isSettingText. m_Changed records edits, Restore puts m_OldText back, and
' m_isSettingText mutes the change and validation handlers. Copy, Cut and Paste work on the
' control's current selection and fall back to the whole text when nothing is selected.
Imports System.ComponentModel

Namespace lbnCommon.Editors

''****************************************************************************
Public Class CellComboBox
    Inherits EditControlBase

    ''' <summary>
    ''' Passes the owning grid and the editor name to the base class, which keeps the grid in m_Grid
    ''' for every handler below.
    ''' </summary>
    Public Sub New(ByVal p_Grid As NetGrid, ByVal sName As String)
        MyBase.New(p_Grid, sName)
    End Sub

    ''' <summary>
    ''' Builds the combo box hidden and out of the tab order, so it only appears when the grid shows
    ''' it over a cell. It uses the grid's editor font and this editor's name, then wires every
    ''' event this editor relays to the grid.
    ''' </summary>
    Protected Overrides Function CreateControl() As Control
        Dim oControl As New MultiColumnComboBox()

        With oControl
            .Visible = False
            .AutoSize = False
            .FormattingEnabled = True
            .Font = m_Grid.DefaultEditorFont
            .Name = Name
            .TabStop = False
        End With

        AddHandler oControl.Validating, AddressOf OnValidating
        AddHandler oControl.Validated, AddressOf OnValidated

        AddHandler oControl.TextChanged, AddressOf OnTextChanged
        AddHandler oControl.KeyDown, AddressOf OnKeyDown
        AddHandler oControl.KeyPress, AddressOf OnKeyPress
        AddHandler oControl.KeyUp, AddressOf OnKeyUp

        AddHandler oControl.SelectedIndexChanged, AddressOf OnSelectedIndexChanged
        AddHandler oControl.MouseUp, AddressOf OnMouseUp
        Return oControl
    End Function

    ''' <summary>
    ''' The mouse coordinates arrive relative to the combo box; adding its Left and Top turns them
    ''' into coordinates within its parent. For example, a click at (5, 3) in a box placed at (120,
    ''' 40) is reported as (125, 43), together with the grid's current row and column.
    ''' </summary>
    Protected Sub OnMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim iNewEventLeft As Integer = ComboBox.Left + e.X
        Dim iNewEventTop As Integer = ComboBox.Top + e.Y
        Dim oEvent As New MouseEventArgs(e.Button, e.Clicks, iNewEventLeft, iNewEventTop, e.Delta)
        Dim oPosEvent As New PositionMouseEventArgs(oEvent, m_Grid.CurrentRowIndex, m_Grid.CurrentColumnIndex)
        m_Grid.OnCellMouseUp(Me, oPosEvent)
    End Sub

    ''' <summary>
    ''' Every user edit sets m_Changed and raises a value-changed event on the grid for the current
    ''' cell. Text set while m_isSettingText is true is not reported.
    ''' </summary>
    Protected Sub OnTextChanged(ByVal sender As Object, ByVal e As EventArgs)
        If m_isSettingText Then Exit Sub
        m_Changed = True
        Dim oEvent As New CellEventArgs(m_Grid, m_Grid.CurrentRowIndex, m_Grid.CurrentColumnIndex)
        m_Grid.OnCellValueChanged(oEvent)
    End Sub

    ''' <summary>
    ''' Raises the grid's validated event only while the editor is visible, so a hidden editor
    ''' losing focus does not report a validation for a cell it no longer shows.
    ''' </summary>
    Protected Sub OnValidated(ByVal sender As Object, ByVal e As EventArgs)

        If m_isSettingText Then Exit Sub
        If Visible Then
            Dim oEvent As New CellEventArgs(m_Grid, m_Grid.CurrentRowIndex, _
                                            m_Grid.CurrentColumnIndex)
            m_Grid.OnCellValidated(oEvent)
        End If

    End Sub

    ''' <summary>
    ''' Hands the current text to the grid's validating handler and copies its Cancel result back,
    ''' so the grid can refuse the value and keep focus in the editor. Hidden editors and text being
    ''' set by code skip this check.
    ''' </summary>
    Protected Sub OnValidating(ByVal sender As Object, ByVal e As CancelEventArgs)
        If m_isSettingText Then Exit Sub
        If Visible Then
            Dim oEvent As New ValidatingCellEventArgs(m_Grid, m_Grid.CurrentRowIndex, _
                                                      m_Grid.CurrentColumnIndex, _
                                                      GetText)
            m_Grid.OnCellValidating(oEvent)
            e.Cancel = oEvent.Cancel
        End If

    End Sub

    ''' <summary>
    ''' Key downs are relayed to the grid unconditionally, with the current row and column, so the
    ''' grid can react to navigation keys.
    ''' </summary>
    Protected Sub OnKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim oEvent As PositionKeyEventArgs
        oEvent = New PositionKeyEventArgs(e, m_Grid.CurrentRowIndex, _
                                          m_Grid.CurrentColumnIndex)
        m_Grid.OnCellKeyDown(oEvent)
    End Sub

    ''' <summary>
    ''' While hidden, the typed character is replaced by a null char so the invisible combo does not
    ''' take it. Otherwise the base class's DoWithKeyPress decides whether the key press is relayed
    ''' to the grid at all.
    ''' </summary>
    Protected Sub OnKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If Visible = False Then
            e.KeyChar = ChrW(0)
            Exit Sub
        End If
        If Me.DoWithKeyPress(e) Then
            Dim oEvent As PositionKeyPressEventArgs
            oEvent = New PositionKeyPressEventArgs(e, m_Grid.CurrentRowIndex, _
                                                   m_Grid.CurrentColumnIndex)
            m_Grid.OnCellKeyPress(oEvent)
        End If

    End Sub

    Protected Sub OnKeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim oEvent As PositionKeyEventArgs
        oEvent = New PositionKeyEventArgs(e, m_Grid.CurrentRowIndex, _
                                          m_Grid.CurrentColumnIndex)
        m_Grid.OnCellKeyUp(oEvent)

    End Sub

    ''' <summary>
    ''' A new list selection marks the cell as changed but raises no grid event here.
    ''' </summary>
    Protected Sub OnSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        m_Changed = True
    End Sub

    ''' <summary>
    ''' Registers this editor with the grid's editor manager under its EditorType.
    ''' </summary>
    Protected Overrides Sub AddToEditorManager()
        m_Grid.EditorManager.Add(EditorType, Me)
    End Sub

    Public Overrides Function GetText() As String
        Return m_Control.Text
    End Function

    ''' <summary>
    ''' m_Changed is raised only when the new text differs from m_OldText, so re-setting the
    ''' original value does not flag an edit.
    ''' </summary>
    Public Overrides Sub SetText(ByVal sText As String)
        m_Control.Text = sText
        If sText <> m_OldText Then
            m_Changed = True
        End If
    End Sub

    ''' <summary>
    ''' Puts the saved original text back. m_Changed is not reset here.
    ''' </summary>
    Public Overrides Sub Restore()
        m_Control.Text = m_OldText
    End Sub

    ''' <summary>
    ''' Places the caret where the cell was clicked. A non-negative XOffset is converted to an ANSI
    ''' character offset, then mapped onto a character index in the current text. A negative XOffset
    ''' puts the caret after the last character. Focus is taken only if the control can accept it,
    ''' and any exception is swallowed so a click never fails.
    ''' </summary>
    Public Overrides Sub OnMouseClickAt(ByVal XOffset As Integer, ByVal YOffset As Integer, ByVal oCell As ExportedCell)
        Try
            Dim oControl As MultiColumnComboBox = Me.Control
            If XOffset > -1 Then
                Dim sText As String = GetText()
                Dim iAnsiOffset As Integer = GetAnsiCharsOffset(XOffset)
                oControl.SelectionStart = GetUnicodeCharsOffset(iAnsiOffset, sText)
                oControl.SelectionLength = 0
            Else
                oControl.SelectionStart = Len(GetText)
                oControl.SelectionLength = 0
            End If

            If oControl.Enabled AndAlso oControl.Visible Then
                oControl.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Selection length and start map straight onto the combo box's text selection and drive Copy,
    ''' Cut and Paste below.
    ''' </summary>
    Public Overrides Property SectionLength() As Integer
        Get
            Return ComboBox.SelectionLength
        End Get
        Set(ByVal Value As Integer)
            ComboBox.SelectionLength = Value
        End Set
    End Property

    Public Overrides Property SectionStart() As Integer
        Get
            Return ComboBox.SelectionStart
        End Get
        Set(ByVal Value As Integer)
            ComboBox.SelectionStart = Value
        End Set
    End Property

    ''' <summary>
    ''' Applies the column's MaxLength to the combo box and stores the column's CharState and
    ''' LimitedText in inherited fields. Nothing happens if the control has not been created or the
    ''' cell is not valid.
    ''' </summary>
    Public Overrides Sub SyncCellProperties(ByVal oCell As ExportedCell)
        If Not Control Is Nothing Then
            If Not oCell.IsValid Then Exit Sub
            Dim oCombo As MultiColumnComboBox = Me.Control
            Dim oColumn As ExportedColumn = oCell.Column

            oCombo.MaxLength = oColumn.MaxLength
            m_CharState = oColumn.CharState
            m_LimitedText = oColumn.LimitedText
            oColumn = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Accepts every key, so key downs are never held back by this editor.
    ''' </summary>
    Public Overrides Function RequestKeyDownContinue(ByVal KeyData As Keys) As Boolean
        Return True
    End Function


    ''' <summary>
    ''' Assigns Visible only when the value actually changes.
    ''' </summary>
    Public Overrides Property Visible() As Boolean
        Get
            Return m_Control.Visible
        End Get
        Set(ByVal Value As Boolean)
            If Value = m_Control.Visible Then Exit Property
            m_Control.Visible = Value
        End Set
    End Property


    ''' <summary>
    ''' With no selection the whole text is copied; otherwise only the selected part is.
    ''' </summary>
    Public Overrides Function Copy() As String
        If SectionLength < 1 Then
            'Copy all text:
            Return GetText()
        Else
            Return ComboBox.SelectedText
        End If
    End Function

    ''' <summary>
    ''' With a selection, the selected part is returned and removed. With no selection, the whole
    ''' text is cut and cleared through SetText only when the caret is at the start. For example, an
    ''' empty selection with the caret at 3 cuts nothing and returns an empty string.
    ''' </summary>
    Public Overrides Function Cut() As String
        Dim sClipboard As String = ""

        If SectionLength < 1 Then
            If SectionStart < 1 Then
                'Copy all text:
                sClipboard = GetText()
                SetText("")
            End If
        Else
            sClipboard = ComboBox.SelectedText
            ComboBox.SelectedText = ""
        End If
        Return sClipboard
    End Function

    ''' <summary>
    ''' With no selection, the text is inserted at the caret and the caret is moved past it. For
    ''' "abcdef" with the caret at 2, pasting "XY" gives "ab" &amp; "XY" &amp; "cdef" = "abXYcdef",
    ''' and the caret ends at 4. A selection is replaced directly through SelectedText.
    ''' </summary>
    Public Overrides Sub Paste(ByVal sText As String)
        Dim iStart As Integer
        Dim sValue As String
        Dim sAllText As String

        If SectionLength < 1 Then
            sAllText = GetText()
            iStart = SectionStart
            If iStart > 0 Then
                sValue = Left$(sAllText, iStart) & sText & Right$(sAllText, Len(sAllText) - iStart)
            Else
                sValue = sText & sAllText
            End If
            SetText(sValue)
            SectionStart = iStart + Len(sText)
        Else
            ComboBox.SelectedText = sText
        End If
    End Sub

End Class

''****************************************************************************
Public Class CellDateTimePicker
    Inherits EditControlBase

    ''' <summary>
    ''' Passes the owning grid and the editor name to the base class.
    ''' </summary>
    Public Sub New(ByVal p_Grid As NetGrid, ByVal sName As String)
        MyBase.New(p_Grid, sName)
    End Sub

    ''' <summary>
    ''' Builds a hidden DateTimePicker outside the tab order. ValueChanged is wired to the same
    ''' handler that the text editors use for TextChanged, so picking a date counts as a value
    ''' change.
    ''' </summary>
    Protected Overrides Function CreateControl() As Control
        Dim oControl As DateTimePicker
        oControl = New DateTimePicker()
        With oControl
            .Visible = False
            .AutoSize = False
            .Font = m_Grid.DefaultEditorFont
            .Name = Name
            .TabStop = False
        End With

        AddHandler oControl.Validating, AddressOf OnValidating
        AddHandler oControl.Validated, AddressOf OnValidated
        AddHandler oControl.ValueChanged, AddressOf OnTextChanged
        AddHandler oControl.KeyDown, AddressOf OnKeyDown
        AddHandler oControl.KeyPress, AddressOf OnKeyPress
        AddHandler oControl.KeyUp, AddressOf OnKeyUp
        AddHandler oControl.MouseUp, AddressOf OnMouseUp

        Return oControl
    End Function

    ''' <summary>
    ''' Shifts the mouse position by the picker's Left and Top so the grid receives it in the
    ''' parent's coordinates, with the current row and column.
    ''' </summary>
    Protected Sub OnMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim iNewEventLeft As Integer = DateTimePicker.Left + e.X
        Dim iNewEventTop As Integer = DateTimePicker.Top + e.Y
        Dim oEvent As New MouseEventArgs(e.Button, e.Clicks, iNewEventLeft, iNewEventTop, e.Delta)
        Dim oPosEvent As New PositionMouseEventArgs(oEvent, m_Grid.CurrentRowIndex, m_Grid.CurrentColumnIndex)
        m_Grid.OnCellMouseUp(Me, oPosEvent)
    End Sub

    ''' <summary>
    ''' Raised on every value change of the picker; it sets m_Changed and notifies the grid unless
    ''' m_isSettingText is set.
    ''' </summary>
    Protected Sub OnTextChanged(ByVal sender As Object, ByVal e As EventArgs)
        If m_isSettingText Then Exit Sub
        m_Changed = True
        Dim oEvent As New CellEventArgs(m_Grid, m_Grid.CurrentRowIndex, m_Grid.CurrentColumnIndex)
        m_Grid.OnCellValueChanged(oEvent)
    End Sub

    ''' <summary>
    ''' The grid hears about validation only while the picker is visible and not being set by code.
    ''' </summary>
    Protected Sub OnValidated(ByVal sender As Object, ByVal e As EventArgs)

        If m_isSettingText Then Exit Sub
        If Visible Then
            Dim oEvent As New CellEventArgs(m_Grid, m_Grid.CurrentRowIndex, _
                                            m_Grid.CurrentColumnIndex)
            m_Grid.OnCellValidated(oEvent)
        End If

    End Sub

    ''' <summary>
    ''' The grid may cancel validation of the picker's displayed text, and the cancel flag is copied
    ''' back to the control's event.
    ''' </summary>
    Protected Sub OnValidating(ByVal sender As Object, ByVal e As CancelEventArgs)
        If m_isSettingText Then Exit Sub
        If Visible Then
            Dim oEvent As New ValidatingCellEventArgs(m_Grid, m_Grid.CurrentRowIndex, _
                                                      m_Grid.CurrentColumnIndex, _
                                                      GetText)
            m_Grid.OnCellValidating(oEvent)
            e.Cancel = oEvent.Cancel
        End If

    End Sub

    ''' <summary>
    ''' Unlike the other editors, any key down here marks the cell as changed before it is relayed
    ''' to the grid.
    ''' </summary>
    Protected Sub OnKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        m_Changed = True
        Dim oEvent As PositionKeyEventArgs = New PositionKeyEventArgs(e, m_Grid.CurrentRowIndex, _
                                                                      m_Grid.CurrentColumnIndex)
        m_Grid.OnCellKeyDown(oEvent)
    End Sub

    ''' <summary>
    ''' A hidden picker swallows typed characters by nulling them; a visible one relays every key
    ''' press to the grid without a DoWithKeyPress check.
    ''' </summary>
    Protected Sub OnKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If Me.Visible = False Then
            e.KeyChar = ChrW(0)
            Exit Sub
        End If
        Dim oEvent As PositionKeyPressEventArgs = New PositionKeyPressEventArgs(e, _
                                                                                m_Grid.CurrentRowIndex, _
                                                                                m_Grid.CurrentColumnIndex)
        m_Grid.OnCellKeyPress(oEvent)
    End Sub

    Protected Sub OnKeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)

        Dim oEvent As PositionKeyEventArgs = New PositionKeyEventArgs(e, _
                                                                      m_Grid.CurrentRowIndex, _
                                                        m_Grid.CurrentColumnIndex)
        m_Grid.OnCellKeyUp(oEvent)

    End Sub

    ''' <summary>
    ''' Registers this editor with the grid's editor manager under its EditorType.
    ''' </summary>
    Protected Overrides Sub AddToEditorManager()
        m_Grid.EditorManager.Add(EditorType, Me)
    End Sub

    ''' <summary>
    ''' Returns the picker's displayed text, so its shape follows the format chosen in
    ''' SyncCellProperties.
    ''' </summary>
    Public Overrides Function GetText() As String
        Return DateTimePicker.Text
    End Function

    ''' <summary>
    ''' Writes the text into the picker and flags a change only when it differs from the original
    ''' text.
    ''' </summary>
    Public Overrides Sub SetText(ByVal sText As String)
        m_Control.Text = sText
        If sText <> m_OldText Then
            m_Changed = True
        End If
    End Sub

    Public Overrides Sub Restore()
        m_Control.Text = m_OldText
    End Sub

    ''' <summary>
    ''' Focuses the picker when it is enabled and visible; any exception is swallowed.
    ''' </summary>
    Public Overrides Sub OnMouseClickAt(ByVal XOffset As Integer, ByVal YOffset As Integer, ByVal oCell As ExportedCell)
        Try
            Dim oControl As DateTimePicker = DateTimePicker

            If XOffset > -1 Then
                Dim sText As String = GetText()
                Dim iAnsiOffset As Integer = GetAnsiCharsOffset(XOffset)
            End If

            If oControl.Enabled AndAlso oControl.Visible Then
                oControl.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The picker exposes no text selection, so the start and length always read as zero and
    ''' assignments are ignored. Copy and Cut therefore always work on the whole text.
    ''' </summary>
    Public Overrides Property SectionLength() As Integer
        Get
            Return 0
        End Get
        Set(ByVal Value As Integer)
        End Set
    End Property

    Public Overrides Property SectionStart() As Integer
        Get
            Return 0
        End Get
        Set(ByVal Value As Integer)
        End Set
    End Property

    ''' <summary>
    ''' Takes the cell column's text format from the grid's column information. A non-empty format
    ''' switches the picker to Custom, but is only applied when it differs from the current
    ''' CustomFormat. An empty format falls back to the Short date format and clears CustomFormat.
    ''' </summary>
    Public Overrides Sub SyncCellProperties(ByVal oCell As ExportedCell)
        If Not Control Is Nothing Then
            Dim sFormat As String
            If Not oCell.IsValid Then Exit Sub
            Dim oDTP As DateTimePicker = DateTimePicker
            sFormat = m_Grid.ColumnsInfo.GetTextFormat(oCell.ColumnIndex)
            If Len(sFormat) > 0 Then
                If oDTP.CustomFormat <> sFormat Then
                    oDTP.Format = DateTimePickerFormat.Custom
                    oDTP.CustomFormat = sFormat
                End If
            Else
                oDTP.Format = DateTimePickerFormat.Short
                oDTP.CustomFormat = ""
            End If

        End If
    End Sub

    ''' <summary>
    ''' Accepts every key down.
    ''' </summary>
    Public Overrides Function RequestKeyDownContinue(ByVal KeyData As Keys) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Assigns Visible only when the value actually changes.
    ''' </summary>
    Public Overrides Property Visible() As Boolean
        Get
            Return m_Control.Visible
        End Get
        Set(ByVal Value As Boolean)
            If Value = m_Control.Visible Then Exit Property
            m_Control.Visible = Value
        End Set
    End Property


    ''' <summary>
    ''' Copies the whole displayed date text.
    ''' </summary>
    Public Overrides Function Copy() As String
        Return GetText() 'Copy All
    End Function

    ''' <summary>
    ''' Returns the whole text like Copy and leaves the picker's value unchanged.
    ''' </summary>
    Public Overrides Function Cut() As String
        Return GetText() 'Copy all once
    End Function

    Public Overrides Sub Paste(ByVal sText As String)
        'Can't paste
    End Sub

End Class

''****************************************************************************
Public Class CellMaskedMaskedTextBox
    Inherits EditControlBase

    ''' <summary>
    ''' Passes the owning grid and the editor name to the base class.
    ''' </summary>
    Public Sub New(ByVal p_Grid As NetGrid, ByVal sName As String)
        MyBase.New(p_Grid, sName)
    End Sub

    ''' <summary>
    ''' Builds a borderless, left-aligned masked box outside the tab order, with its built-in
    ''' shortcut keys turned off. Unlike the other two editors, it does not set Visible here.
    ''' </summary>
    Protected Overrides Function CreateControl() As Control
        Dim oControl As MaskedTextBox
        oControl = New MaskedTextBox()
        With oControl
            .AutoSize = False
            .ShortcutsEnabled = False
            .TextAlign = HorizontalAlignment.Left
            .BorderStyle = BorderStyle.None
            .Font = m_Grid.DefaultEditorFont
            .Name = Name
            .TabStop = False
        End With

        AddHandler oControl.Validating, AddressOf OnValidating
        AddHandler oControl.Validated, AddressOf OnValidated
        AddHandler oControl.TextChanged, AddressOf OnTextChanged
        AddHandler oControl.KeyDown, AddressOf OnKeyDown
        AddHandler oControl.KeyPress, AddressOf OnKeyPress
        AddHandler oControl.KeyUp, AddressOf OnKeyUp
        AddHandler oControl.MouseUp, AddressOf OnMouseUp

        Return oControl
    End Function

    ''' <summary>
    ''' Converts the mouse position from the masked box's own coordinates to its parent's by adding
    ''' its Left and Top.
    ''' </summary>
    Protected Sub OnMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim iNewEventLeft As Integer = MaskedTextBox.Left + e.X
        Dim iNewEventTop As Integer = MaskedTextBox.Top + e.Y
        Dim oEvent As New MouseEventArgs(e.Button, e.Clicks, iNewEventLeft, iNewEventTop, e.Delta)
        Dim oPosEvent As New PositionMouseEventArgs(oEvent, m_Grid.CurrentRowIndex, m_Grid.CurrentColumnIndex)
        m_Grid.OnCellMouseUp(Me, oPosEvent)
    End Sub
    ''' <summary>
    ''' Each text change outside m_isSettingText marks the cell as changed and raises the grid's
    ''' value-changed event.
    ''' </summary>
    Protected Sub OnTextChanged(ByVal sender As Object, ByVal e As EventArgs)
        If m_isSettingText Then Exit Sub
        m_Changed = True
        Dim oEvent As New CellEventArgs(m_Grid, m_Grid.CurrentRowIndex, m_Grid.CurrentColumnIndex)
        m_Grid.OnCellValueChanged(oEvent)
    End Sub

    ''' <summary>
    ''' The grid is told of validation only while the masked box is visible.
    ''' </summary>
    Protected Sub OnValidated(ByVal sender As Object, ByVal e As EventArgs)

        If m_isSettingText Then Exit Sub
        If Visible Then
            Dim oEvent As New CellEventArgs(m_Grid, m_Grid.CurrentRowIndex, _
                                            m_Grid.CurrentColumnIndex)
            m_Grid.OnCellValidated(oEvent)
        End If

    End Sub

    ''' <summary>
    ''' Lets the grid reject the masked text through Cancel, which keeps focus in the editor.
    ''' </summary>
    Protected Sub OnValidating(ByVal sender As Object, ByVal e As CancelEventArgs)
        If m_isSettingText Then Exit Sub
        If Visible Then
            Dim oEvent As New ValidatingCellEventArgs(m_Grid, m_Grid.CurrentRowIndex, _
                                                      m_Grid.CurrentColumnIndex, _
                                                      GetText)
            m_Grid.OnCellValidating(oEvent)
            e.Cancel = oEvent.Cancel
        End If

    End Sub

    ''' <summary>
    ''' Relays every key down to the grid with the current row and column.
    ''' </summary>
    Protected Sub OnKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)

        Dim oEvent As PositionKeyEventArgs = New PositionKeyEventArgs(e, m_Grid.CurrentRowIndex, _
                                                                      m_Grid.CurrentColumnIndex)
        m_Grid.OnCellKeyDown(oEvent)
    End Sub

    ''' <summary>
    ''' A hidden box nulls the typed character; a visible one relays every key press to the grid.
    ''' </summary>
    Protected Sub OnKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If Me.Visible = False Then
            e.KeyChar = ChrW(0)
            Exit Sub
        Else

            Dim oEvent As PositionKeyPressEventArgs = New PositionKeyPressEventArgs(e, _
                                                                                    m_Grid.CurrentRowIndex, _
                                                                                    m_Grid.CurrentColumnIndex)
            m_Grid.OnCellKeyPress(oEvent)
        End If

    End Sub

    Protected Sub OnKeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)

        Dim oEvent As PositionKeyEventArgs = New PositionKeyEventArgs(e, _
                                                                      m_Grid.CurrentRowIndex, _
                                                        m_Grid.CurrentColumnIndex)
        m_Grid.OnCellKeyUp(oEvent)

    End Sub

    ''' <summary>
    ''' Registers this editor with the grid's editor manager under its EditorType.
    ''' </summary>
    Protected Overrides Sub AddToEditorManager()
        m_Grid.EditorManager.Add(EditorType, Me)
    End Sub

    ''' <summary>
    ''' Reads the text twice to tell an untouched mask from real input. If nothing remains once
    ''' prompts and literals are excluded, an empty string is returned. For example, a blank date
    ''' mask yields "" rather than its slash literals. Otherwise the text is re-read with literals
    ''' kept and prompts excluded. The control's TextMaskFormat stays at whichever mode was used
    ''' last.
    ''' </summary>
    Public Overrides Function GetText() As String
        Dim sValue As String
        Dim oMaskedTB As MaskedTextBox = MaskedTextBox
        oMaskedTB.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
        sValue = oMaskedTB.Text
        'Verificar se não ficou vazio porque tinha prompts
        If Len(sValue) > 0 Then
            oMaskedTB.TextMaskFormat = MaskFormat.IncludeLiterals
            sValue = oMaskedTB.Text
        End If
        Return sValue
    End Function

    ''' <summary>
    ''' Flags a change only when the new text differs from the original.
    ''' </summary>
    Public Overrides Sub SetText(ByVal sText As String)
        m_Control.Text = sText
        If sText <> m_OldText Then
            m_Changed = True
        End If
    End Sub

    ''' <summary>
    ''' Writes the original text back into the masked box without clearing m_Changed.
    ''' </summary>
    Public Overrides Sub Restore()
        m_Control.Text = m_OldText
    End Sub

    ''' <summary>
    ''' A click offset is converted to an ANSI character offset, then to an index in the text
    ''' returned by GetText. A negative offset puts the caret at the end of that text. Exceptions
    ''' are swallowed.
    ''' </summary>
    Public Overrides Sub OnMouseClickAt(ByVal XOffset As Integer, ByVal YOffset As Integer, ByVal oCell As ExportedCell)
        Try
            Dim oControl As MaskedTextBox = MaskedTextBox

            If XOffset > -1 Then
                Dim sText As String = GetText()
                Dim iAnsiOffset As Integer = GetAnsiCharsOffset(XOffset)
                oControl.SelectionStart = GetUnicodeCharsOffset(iAnsiOffset, sText)
                oControl.SelectionLength = 0
            Else
                oControl.SelectionStart = Len(GetText)
                oControl.SelectionLength = 0
            End If

            If oControl.Enabled AndAlso oControl.Visible Then
                oControl.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Selection start and length map straight onto the masked box's selection.
    ''' </summary>
    Public Overrides Property SectionLength() As Integer
        Get
            Return MaskedTextBox.SelectionLength
        End Get
        Set(ByVal Value As Integer)
            MaskedTextBox.SelectionLength = Value
        End Set
    End Property

    Public Overrides Property SectionStart() As Integer
        Get
            Return MaskedTextBox.SelectionStart
        End Get
        Set(ByVal Value As Integer)
            MaskedTextBox.SelectionStart = Value
        End Set
    End Property

    ''' <summary>
    ''' Only checks that the control exists and the cell is valid; no column settings are copied to
    ''' the masked box.
    ''' </summary>
    Public Overrides Sub SyncCellProperties(ByVal oCell As ExportedCell)
        If Not Control Is Nothing Then
            If Not oCell.IsValid Then Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Accepts every key down.
    ''' </summary>
    Public Overrides Function RequestKeyDownContinue(ByVal KeyData As Keys) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Assigns Visible only when the value actually changes.
    ''' </summary>
    Public Overrides Property Visible() As Boolean
        Get
            Return m_Control.Visible
        End Get
        Set(ByVal Value As Boolean)
            If Value = m_Control.Visible Then Exit Property
            m_Control.Visible = Value
        End Set
    End Property


    ''' <summary>
    ''' With no selection the whole text from GetText is copied; otherwise the selected text is.
    ''' </summary>
    Public Overrides Function Copy() As String
        If SectionLength < 1 Then
            'Copy all text:
            Return GetText()
        Else
            Return MaskedTextBox.SelectedText
        End If
    End Function

    ''' <summary>
    ''' The selected text is removed and returned. With no selection, the whole text is cut only
    ''' when the caret is at the start; otherwise an empty string is returned.
    ''' </summary>
    Public Overrides Function Cut() As String
        Dim sClipboard As String = ""

        If SectionLength < 1 Then
            If SectionStart < 1 Then
                'Copy all text:
                sClipboard = GetText()
                SetText("")
            End If
        Else
            sClipboard = MaskedTextBox.SelectedText
            MaskedTextBox.SelectedText = ""
        End If
        Return sClipboard
    End Function

    ''' <summary>
    ''' Inserts at the caret when nothing is selected. The caret is first clamped to the length of
    ''' GetText, which can be shorter than the box's own text because prompts are excluded. For
    ''' example, a caret at 8 over a 5-character text inserts at 5. A selection is replaced directly
    ''' through SelectedText.
    ''' </summary>
    Public Overrides Sub Paste(ByVal sText As String)
        Dim iStart As Integer
        Dim sValue As String
        Dim sAllText As String

        If SectionLength < 1 Then
            sAllText = GetText()
            iStart = SectionStart
            If iStart > Len(sAllText) Then iStart = Len(sAllText)
            If iStart > 0 Then
                sValue = Left$(sAllText, iStart) & sText & Right$(sAllText, Len(sAllText) - iStart)
            Else
                sValue = sText & sAllText
            End If
            SetText(sValue)
            SectionStart = iStart + Len(sText)
        Else
            MaskedTextBox.SelectedText = sText
        End If
    End Sub


End Class
End Namespace
