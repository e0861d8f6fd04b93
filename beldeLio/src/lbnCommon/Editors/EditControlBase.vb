' Supplies the shared plumbing for the grid's in-place cell editors: it owns the hosted control,
' remembers the value a cell held when loaded, tracks whether it was edited, and filters typed
' characters. Construction runs in a fixed order: the grid and name are stored, the derived class
' builds its control, the control is hidden and the editor registers itself. Derived editors
' implement text access, selection, clipboard and sync members. CopyText loads values through them
' with m_isSettingText raised, and DoWithKeyPress applies the allowed-character and case rules
' that SyncCellProperties copies in.
Imports beldeLio.Enums

Namespace lbnCommon.Editors
    Public MustInherit Class EditControlBase
        Protected m_Name As String = ""
        Protected m_RowIndex As Integer = 0
        Protected m_ColumnIndex As Integer = 0
        Protected m_Grid As NetGrid
        Protected m_EditorType As Enums.NetGridEditorType
        Protected m_Control As Control
        ''' <summary>
        ''' Baseline from the last CopyText or RecordOldText; Restore returns to it and SetText
        ''' compares against it.
        ''' </summary>
        Protected m_OldText As String = ""
        ''' <summary>
        ''' Set by edits and by SetText when the text differs; CopyText overwrites it with its
        ''' caller's flag.
        ''' </summary>
        Protected m_Changed As Boolean = False
        Protected m_LimitedText As String = ""
        Protected m_CharState As Enums.NetGridCharState = NetGridCharState.Normal
        ''' <summary>
        ''' True only inside CopyText, so event handlers can tell programmatic loads from user
        ''' edits.
        ''' </summary>
        Protected m_isSettingText As Boolean = False
        Protected MustOverride Function CreateControl() As Control
        Protected MustOverride Sub AddToEditorManager()

        Protected Property isSettingText() As Boolean
            Get
                Return m_isSettingText
            End Get
            Set(ByVal value As Boolean)
                m_isSettingText = value
            End Set
        End Property

        ''' <summary>
        ''' The flag goes up before SetText so change handlers stay quiet. The old text is recorded
        ''' only after SetText, so SetText still compares against the previous baseline. m_Changed
        ''' is assigned last, so whatever SetText set is replaced by bChanged.
        ''' </summary>
        Public Sub CopyText(ByVal sText As String, ByVal bChanged As Boolean)
            Me.isSettingText = True
            Me.SetText(sText)
            Me.RecordOldText(sText)
            Me.isSettingText = False
            m_Changed = bChanged
        End Sub
        Public Sub CopyText(ByVal sText As String)
            CopyText(sText, False)
        End Sub

        Public MustOverride Sub SetText(ByVal sText As String)
        Public MustOverride Function GetText() As String

        Public ReadOnly Property Name() As String
            Get
                Return m_Name
            End Get
        End Property

        Public Function Changed() As Boolean
            Return m_Changed
        End Function
        Friend Sub RecordOldText(ByVal sOldText As String)
            m_OldText = sOldText
        End Sub
        Public ReadOnly Property OldText() As String
            Get
                Return m_OldText
            End Get
        End Property
        Public ReadOnly Property EditorType() As Enums.NetGridEditorType
            Get
                Return m_EditorType
            End Get
        End Property

        Public ReadOnly Property Control() As Control
            Get
                Return m_Control
            End Get
        End Property

        ''' <summary>
        ''' Derived field initializers and constructor bodies run only after this returns, so
        ''' CreateControl and AddToEditorManager see m_Grid and m_Name but nothing the derived class
        ''' sets itself.
        ''' </summary>
        Public Sub New(ByVal p_Grid As NetGrid, ByVal sName As String)
            m_Grid = p_Grid
            m_Name = sName
            m_Control = CreateControl()
            If (m_Control Is Nothing) Then
                Throw New NetGridException("Control cannot be null")
            End If
            ' Editors start hidden; CellTextBox reports validation and accepts keys only while
            ' visible.
            m_Control.Hide()
            AddToEditorManager()
        End Sub

        Public Sub PlaceControl(ByVal location As System.Drawing.Point, ByVal ControlSize As System.Drawing.Size)
            m_Control.Location = location
            m_Control.Size = ControlSize
        End Sub
        Public Sub PlaceControl(ByVal CellRect As Rectangle)
            Me.PlaceControl(CellRect.Location, CellRect.Size)
        End Sub

        Public ReadOnly Property Grid() As NetGrid
            Get
                Return m_Grid
            End Get
        End Property

        Public Overridable Sub SendCharToEditor(ByVal key As Char)

        End Sub

        ''' <summary>
        ''' Maps a column count, in which each character with an Asc value above &amp;HFF takes two
        ''' columns, to an index into sText. It returns the 1-based position of the first character
        ''' whose running total reaches the count, which as a caret index sits just after that
        ''' character: with widths 1, 2, 1, a count of 2 or 3 gives 2. A count of zero or less gives
        ''' 0, and a count past the total gives sText.Length.
        ''' </summary>
        Public Function GetUnicodeCharsOffset(ByVal AnsiCharsOffset As Integer, ByVal sText As String) As Integer
            Dim iTotalUnicode As Integer
            Dim iStartUnicode As Integer
            Dim bFoundUnicodeOffset As Boolean

            Dim i As Integer
            Try

                ' Find the location and start and end of the current unicode
                iTotalUnicode = 0
                iStartUnicode = 0
                bFoundUnicodeOffset = False
                If (AnsiCharsOffset > 0) Then
                    For i = 1 To sText.Length
                        If (Math.Abs(Asc(sText.Chars(i - 1))) > &HFF) Then
                            ' double byte char
                            iTotalUnicode += 2
                        Else
                            iTotalUnicode += 1
                        End If
                        ' The first pass starts at 0, so any positive count within the text's
                        ' total is matched here.
                        If (AnsiCharsOffset >= iStartUnicode AndAlso AnsiCharsOffset <= iTotalUnicode) Then
                            Return i
                        End If
                        iStartUnicode = iTotalUnicode
                    Next
                End If

                ' If we have not found the offset, make sure it is
                ' sensible
                If Not bFoundUnicodeOffset Then
                    ' Reached only when the loop did not return.
                    If (AnsiCharsOffset > iTotalUnicode) Then
                        AnsiCharsOffset = sText.Length
                    ElseIf (AnsiCharsOffset < 0) Then
                        AnsiCharsOffset = 0
                    End If
                End If
            Catch ex As Exception

            End Try
            Return AnsiCharsOffset

        End Function
        ''' <summary>
        ''' Divides the pixel offset by the Width returned for "A" in the control's font; CInt
        ''' rounds to the nearest whole number, so 38/7 gives 5 and 39/7 gives 6.
        ''' </summary>
        Public Function GetAnsiCharsOffset(ByVal XOffset As Integer) As Integer
            Dim oSz As Size
            oSz = Grid.MeasureText.GetStringSize("A", Me.Control.Font)
            Return CInt(XOffset / oSz.Width)
        End Function
        ''' <summary>
        ''' Selection goes through the derived SectionStart and SectionLength; focus is requested
        ''' only for an enabled, visible control, and exceptions are caught and ignored.
        ''' </summary>
        Public Sub SelectAll()
            If (Not (m_Control Is Nothing)) Then
                Try
                    Me.SectionStart = 0
                    Me.SectionLength = Len(Me.GetText())
                    If (m_Control.Enabled AndAlso m_Control.Visible) Then
                        m_Control.Select()
                    End If
                Catch ex As Exception
                End Try
            End If
        End Sub

        Public Sub [Select]()
            If (Not (m_Control Is Nothing)) Then
                Try
                    If (m_Control.Enabled AndAlso m_Control.Visible) Then
                        m_Control.Select()
                    End If
                Catch ex As Exception
                End Try
            End If

        End Sub

        ''' <summary>
        ''' These accessors cast with CType, which throws InvalidCastException when the hosted
        ''' control is another type, so callers must pick the one matching the derived editor.
        ''' </summary>
        Public ReadOnly Property ComboBox() As MultiColumnComboBox
            Get
                Return CType(m_Control, MultiColumnComboBox)
            End Get
        End Property
        Public ReadOnly Property TextBox() As TextBox
            Get
                Return CType(m_Control, TextBox)
            End Get
        End Property
        Public ReadOnly Property MaskedTextBox() As MaskedTextBox
            Get
                Return CType(m_Control, MaskedTextBox)
            End Get
        End Property
        Public ReadOnly Property DateTimePicker() As DateTimePicker
            Get
                Return CType(m_Control, DateTimePicker)
            End Get
        End Property
        Public ReadOnly Property CellPopupList() As CellPopupList
            Get
                Return CType(Me, CellPopupList)
            End Get
        End Property
#Region "Default key press inplementation"
        ''' <summary>
        ''' Changes e.KeyChar in place and returns False only when a character has been rejected and
        ''' blanked to the null character; CellTextBox then skips the grid's key-press event.
        ''' </summary>
        Protected Function DoWithKeyPress(ByVal e As KeyPressEventArgs) As Boolean
            Dim iChar As Long
            If (Len(Me.m_LimitedText) > 0) Then
                iChar = Asc(e.KeyChar)
                ' Cases compare the character code with Keys values, so a character whose code
                ' equals a listed member, such as 8 for Back or 13 for Return, passes with no list
                ' check or case change.
                Select Case iChar
                    Case Keys.Back, Keys.Return, Keys.Escape
                    Case Keys.Left, Keys.Up, Keys.Right, Keys.Down
                    Case Keys.PageUp, Keys.PageDown
                    Case Keys.Insert, Keys.Delete
                    Case Else
                        Dim bOK As Boolean

                        bOK = True
                        ' CompareMethod.Text makes the lookup ignore case: with LimitedText "ABC"
                        ' and UCase state, a typed b is accepted and becomes B.
                        If (InStr(Me.m_LimitedText, e.KeyChar, CompareMethod.Text) < 1) Then
                            bOK = False
                        End If
                        If (bOK) Then
                            Select Case Me.m_CharState
                                Case Enums.NetGridCharState.Normal
                                Case Enums.NetGridCharState.UCase
                                    e.KeyChar = UCase(e.KeyChar)
                                Case Enums.NetGridCharState.LCase
                                    e.KeyChar = LCase(e.KeyChar)
                            End Select
                        Else
                            e.KeyChar = ChrW(0)
                            Return False
                        End If
                End Select
            Else
                ' Without a list, every character is accepted and only the case rule applies.
                Select Case Me.m_CharState
                    Case Enums.NetGridCharState.Normal
                    Case Enums.NetGridCharState.UCase
                        e.KeyChar = UCase(e.KeyChar)
                    Case Enums.NetGridCharState.LCase
                        e.KeyChar = LCase(e.KeyChar)
                End Select
            End If
            Return True

        End Function
#End Region

#Region "Implemented by derived classes"
        Public MustOverride Property SectionStart() As Integer
        Public MustOverride Property SectionLength() As Integer
        Public MustOverride Sub SyncCellProperties(ByVal oCell As ExportedCell)
        Public MustOverride Sub OnMouseClickAt(ByVal XOffset As Integer, ByVal YOffset As Integer, ByVal oCell As beldeLio.lbnCommon.ExportedCell)
        Public MustOverride Function RequestKeyDownContinue(ByVal KeyData As System.Windows.Forms.Keys) As Boolean
        Public MustOverride Property Visible() As Boolean
        Public MustOverride Function Copy() As String
        Public MustOverride Function Cut() As String
        Public MustOverride Sub Paste(ByVal sText As String)
        Public MustOverride Sub Restore()

#End Region

    End Class
End Namespace
