' Hosts a borderless TextBox as the in-place editor for grid cells and forwards its validation,
' key and mouse events to the owning grid, tagged with the grid's current row and column. The base
' constructor builds the box through CreateControl and registers the editor. The grid then copies
' column rules in with SyncCellProperties, loads values through the base CopyText, and edits
' through the selection members and Copy, Cut and Paste. The shared m_isSettingText flag keeps
' programmatic loads from counting as edits.
Namespace lbnCommon.Editors
    Public Class CellTextBox
        Inherits EditControlBase

        Public Sub New(ByVal p_Grid As NetGrid, ByVal sName As String)
            MyBase.New(p_Grid, sName)
        End Sub

        ''' <summary>
        ''' Runs from the base constructor after m_Grid and m_Name are assigned but before this
        ''' class's own constructor body, so it may rely only on state the base has already set.
        ''' </summary>
        Protected Overrides Function CreateControl() As Control
            Dim oC As TextBox
            oC = New TextBox
            With oC
                ' With AutoSize off, PlaceControl can give the box any height, such as a cell's
                ' full rectangle.
                .AutoSize = False
                ' The box's own shortcut keys and context menu are off; clipboard text moves
                ' through Copy, Cut and Paste below.
                .ShortcutsEnabled = False
                .TextAlign = HorizontalAlignment.Left
                .BorderStyle = BorderStyle.None
                .Font = m_Grid.DefaultEditorFont
                .Name = Name
                .TabStop = False
            End With
            AddHandler oC.Validating, AddressOf OnValidating
            AddHandler oC.Validated, AddressOf OnValidated
            AddHandler oC.TextChanged, AddressOf OnTextChanged
            AddHandler oC.KeyDown, AddressOf OnKeyDown
            AddHandler oC.KeyPress, AddressOf OnKeyPress
            AddHandler oC.KeyUp, AddressOf OnKeyUp
            AddHandler oC.MouseUp, AddressOf OnMouseUp
            Return oC
        End Function
        Protected Sub OnTextChanged(ByVal sender As Object, ByVal e As EventArgs)
            ' Text written while CopyText holds the flag is a load rather than an edit, so it
            ' neither sets m_Changed nor raises the grid's value-changed event.
            If (m_isSettingText) Then
            Else
                m_Changed = True
                Dim oE As New CellEventArgs(m_Grid, m_Grid.CurrentRowIndex, m_Grid.CurrentColumnIndex)
                m_Grid.OnCellValueChanged(oE)
            End If
        End Sub

        Protected Sub OnValidated(ByVal sender As Object, ByVal e As EventArgs)
            Dim oE As CellEventArgs
            If (m_isSettingText) Then
            Else
                ' Validation reaches the grid only while the editor is shown.
                If (Me.Visible) Then
                    oE = New CellEventArgs(m_Grid, m_Grid.CurrentRowIndex, m_Grid.CurrentColumnIndex)
                    m_Grid.OnCellValidated(oE)
                End If
            End If
        End Sub
        Protected Sub OnValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
            Dim oE As ValidatingCellEventArgs
            If (m_isSettingText) Then
            Else
                If (Me.Visible) Then
                    oE = New ValidatingCellEventArgs(m_Grid, m_Grid.CurrentRowIndex, m_Grid.CurrentColumnIndex, GetText())
                    m_Grid.OnCellValidating(oE)
                    ' Copying the grid's verdict back means a cancelling handler keeps focus in
                    ' the box, as a cancelled Validating does in WinForms.
                    e.Cancel = oE.Cancel
                End If
            End If
        End Sub

        Protected Sub OnKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            Dim oE As New PositionKeyEventArgs(e, m_Grid.CurrentRowIndex, m_Grid.CurrentColumnIndex)
            m_Grid.OnCellKeyDown(oE)
        End Sub

        Protected Sub OnKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
            Dim oE As PositionKeyPressEventArgs
            ' A hidden editor that still receives keys has each character replaced by the null
            ' character, and the grid is not told.
            If (Me.Visible = False) Then
                e.KeyChar = ChrW(0)
            Else
                ' DoWithKeyPress may change the character's case or blank it; only characters it
                ' accepts go on to the grid.
                If (DoWithKeyPress(e)) Then
                    oE = New PositionKeyPressEventArgs(e, m_Grid.CurrentRowIndex, m_Grid.CurrentColumnIndex)
                    m_Grid.OnCellKeyPress(oE)
                End If
            End If
        End Sub

        Protected Sub OnKeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
            Dim oE As New PositionKeyEventArgs(e, m_Grid.CurrentRowIndex, m_Grid.CurrentColumnIndex)
            m_Grid.OnCellKeyUp(oE)
        End Sub

        Protected Sub OnMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
            ' Coordinates arrive relative to the box; adding its Left and Top moves them into the
            ' parent's space, so a box at (100, 40) clicked at (5, 3) reports (105, 43).
            Dim oE As New PositionMouseEventArgs(New MouseEventArgs(e.Button(), e.Clicks(), (Me.TextBox.Left + e.X), (Me.TextBox.Top + e.Y), e.Delta), _
                m_Grid.CurrentRowIndex, m_Grid.CurrentColumnIndex)
            m_Grid.OnCellMouseUp(Me, oE)

        End Sub

        Protected Overrides Sub AddToEditorManager()
            m_Grid.EditorManager.Add(Me.EditorType, Me)
        End Sub

        Public Overrides Function GetText() As String
            Return m_Control.Text
        End Function

        Public Overrides Sub SetText(ByVal sText As String)
            m_Control.Text = sText
            ' Compared with the recorded old text, not the box's previous contents; this only ever
            ' sets m_Changed to True, and CopyText overwrites it afterwards.
            If (sText <> m_OldText) Then
                m_Changed = True
            End If
        End Sub

        Public Overrides Sub Restore()
            m_Control.Text = m_OldText
        End Sub

        ''' <summary>
        ''' A non-negative XOffset becomes a column count through GetAnsiCharsOffset and then a
        ''' string index through GetUnicodeCharsOffset: XOffset 35 with an "A" width of 7 gives 5
        ''' columns, and for character widths 1, 1, 2, 1 the fourth character ends at column 5, so
        ''' the caret goes to index 4. A negative XOffset puts the caret at the end. Exceptions are
        ''' caught and ignored.
        ''' </summary>
        Public Overrides Sub OnMouseClickAt(ByVal XOffset As Integer, ByVal YOffset As Integer, ByVal oCell As ExportedCell)
            Try
                Dim oTextBox As TextBox
                oTextBox = Me.TextBox
                If (XOffset > -1) Then
                    Dim sText As String
                    Dim i As Integer
                    sText = GetText()
                    i = GetAnsiCharsOffset(XOffset)
                    oTextBox.SelectionStart = GetUnicodeCharsOffset(i, sText)
                    oTextBox.SelectionLength = 0
                Else
                    oTextBox.SelectionStart = Len(GetText())
                    oTextBox.SelectionLength = 0
                End If
                If (oTextBox.Enabled AndAlso oTextBox.Visible) Then
                    oTextBox.Select()
                End If
            Catch ex As Exception

            End Try

        End Sub
        Public Overrides Property SectionLength() As Integer
            Get
                Return Me.TextBox.SelectionLength
            End Get
            Set(ByVal value As Integer)
                Me.TextBox.SelectionLength = value
            End Set
        End Property
        Public Overrides Property SectionStart() As Integer
            Get
                Return Me.TextBox.SelectionStart
            End Get
            Set(ByVal value As Integer)
                Me.TextBox.SelectionStart = value
            End Set
        End Property

        ''' <summary>
        ''' Copies MaxLength, the allowed-character list and the case rule from the cell's column;
        ''' DoWithKeyPress reads the latter two on every key press. Nothing happens without a
        ''' control or for an invalid cell.
        ''' </summary>
        Public Overrides Sub SyncCellProperties(ByVal oCell As beldeLio.lbnCommon.ExportedCell)
            Dim oT As TextBox
            Dim oC As ExportedColumn

            If (Not (Me.Control Is Nothing)) Then
                If (Not (oCell.IsValid())) Then
                    Exit Sub
                End If
                oT = Me.TextBox()
                oC = oCell.Column
                oT.MaxLength = oC.MaxLength
                m_CharState = oC.CharState
                m_LimitedText = oC.LimitedText
                Select Case oC.HorizontalAlignment
                    Case Enums.HorizontalAlignment.Right
                        oT.TextAlign = HorizontalAlignment.Right
                    Case Enums.HorizontalAlignment.Center
                        oT.TextAlign = HorizontalAlignment.Center
                    ' Any alignment other than Right or Center falls back to Left.
                    Case Else
                        oT.TextAlign = HorizontalAlignment.Left
                End Select
                oC = Nothing
            End If

        End Sub
        Public Overrides Function RequestKeyDownContinue(ByVal KeyData As System.Windows.Forms.Keys) As Boolean
            Return True
        End Function
        Public Overrides Property Visible() As Boolean
            Get
                Return m_Control.Visible
            End Get
            Set(ByVal value As Boolean)
                If (value <> m_Control.Visible) Then
                    m_Control.Visible = value
                End If
            End Set
        End Property
        Public Overrides Function Copy() As String
            ' With only a caret and no selection, the whole text is returned.
            If (Me.SectionLength < 1) Then
                Return Me.GetText()
            Else
                Return Me.TextBox.SelectedText
            End If
        End Function
        Public Overrides Function Cut() As String
            Dim sText As String
            sText = ""
            ' Without a selection, only a caret at position 0 cuts everything, clearing through
            ' SetText so the change is recorded; with the caret elsewhere nothing is removed and
            ' "" is returned.
            If (Me.SectionLength < 1) Then
                If (Me.SectionStart < 1) Then
                    sText = Me.GetText()
                    Me.SetText("")
                End If
            Else
                With Me.TextBox
                    sText = .SelectedText
                    .SelectedText = ""
                End With
            End If
            Return sText
        End Function
        Public Overrides Sub Paste(ByVal sText As String)
            Dim sC As String
            Dim sT As String
            Dim i As Integer
            ' Without a selection the text goes in at the caret: "abcd" with caret 2 and "XY"
            ' gives "abXYcd", and the caret is then placed explicitly at 4, after the inserted
            ' text.
            If (Me.SectionLength < 1) Then
                sT = Me.GetText()
                i = Me.SectionStart
                If (i > 0) Then
                    sC = Microsoft.VisualBasic.Left(sT, i) & sText & Microsoft.VisualBasic.Right(sT, Len(sT) - i)
                Else
                    sC = sText & sT
                End If
                Me.SetText(sC)
                Me.SectionStart = i + Len(sText)
            Else
                Me.TextBox.SelectedText = sText
            End If

        End Sub
    End Class
End Namespace
