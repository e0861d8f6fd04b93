' A grid cell editor that pairs a borderless TextBox with a hidden StkListBox drop-down of popup
' items, filters that list as the user types, and reports the picked item through the OK event.
' Items come from Init, which hands over a ready collection, or from SetDataSource, which builds
' PopupItemNormal entries from a DataTable or a two-dimensional String array and then recomputes
' the minimum list width. CreateControl builds both controls and wires their handlers, and
' AddToEditorManager puts the list into the grid's Controls. Text changes drive pPopLst_FillList,
' which fills, selects and places the list. Arrow, Enter and Escape keys move the selection,
' commit or hide, whether they reach the text box directly or are forwarded by the grid through
' RequestKeyDownContinue, and the text box's key and mouse events are passed on to the grid with
' the current row and column.
Imports System.Drawing.Rectangle
Imports System
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports HAlign = beldeLio.Enums.HorizontalAlignment

Namespace lbnCommon.Editors
    

    Partial Public Class CellPopupList
        Inherits beldeLio.lbnCommon.Editors.EditControlBase

        ''' <summary>
        ''' Stays Nothing until CreateControl runs, which is why HideListBox, VisibleOfListBox,
        ''' Visible and AdjustLocation test it first; CalcMinListWidth reads its Font without a
        ''' test, so loading a non-empty data source expects CreateControl to have run.
        ''' </summary>
        Private m_PopupListBox As StkListBox


        ''' <summary>
        ''' Returns the field as is, with no Nothing check, so key handlers that use it assume
        ''' CreateControl has run.
        ''' </summary>
        Friend ReadOnly Property PopupListBox() As StkListBox
            Get
                Return m_PopupListBox
            End Get
        End Property

#Region "EVENTS"
        ''' <summary>
        ''' Raised through OnHideCtl on every HideListBox call, even when the list is already
        ''' hidden, and also raised directly by Backspace in OnKeyDown.
        ''' </summary>
        Public Event HideCtl()
        ''' <summary>
        ''' The item can be Nothing: OnKeyDown's Enter branch calls OnOK even when no list entry is
        ''' selected.
        ''' </summary>
        Public Event OK(ByVal oPopupItem As PopupItemBase)

        ''' <summary>
        ''' Hides the list after raising OK; the key and double-click paths then call HideListBox
        ''' again, so HideCtl can fire twice for one commit.
        ''' </summary>
        Protected Sub OnOK(ByVal oPopupItem As PopupItemBase)
            RaiseEvent OK(oPopupItem)
            HideListBox()
        End Sub
        Protected Sub OnHideCtl()
            RaiseEvent HideCtl()
        End Sub

#End Region

#Region "PROPERTIES"

        Private m_PopupItems As PopupItemCollection

        ''' <summary>
        ''' Created on first read; Init can replace the backing field, and if it is given Nothing,
        ''' the next read creates a fresh empty collection.
        ''' </summary>
        Public ReadOnly Property PopupItems() As PopupItemCollection
            Get
                If m_PopupItems Is Nothing Then
                    m_PopupItems = New PopupItemCollection
                End If
                Return m_PopupItems
            End Get
        End Property
        ''' <summary>
        ''' Fallback width used when the list is wider than the text box in AdjustLocation and when
        ''' there are too many items to measure.
        ''' </summary>
        Private m_DefaultListBoxWidth As Int32 = 130
        ''' <summary>
        ''' Starts at the default and is overwritten by CalcMinListWidth whenever a non-Nothing data
        ''' source is loaded.
        ''' </summary>
        Private m_MinListBoxWidth As Int32 = m_DefaultListBoxWidth
        Public Property MinListBoxWidth() As Int32
            Get
                Return m_MinListBoxWidth
            End Get
            Set(ByVal value As Int32)
                m_MinListBoxWidth = value
            End Set
        End Property

        Private m_DataSource As Object
        ''' <summary>
        ''' The setter always loads with the default field positions 0, 1 and 2; use SetDataSource
        ''' directly to pick other fields.
        ''' </summary>
        Public Property DataSource() As Object
            Set(ByVal value As Object)
                If value Is m_DataSource Then Exit Property
                SetDataSource(value)

            End Set
            Get
                Return m_DataSource
            End Get
        End Property
        ''' <summary>
        ''' Resolves a field for a DataTable: a String is looked up as a column name, anything
        ''' numeric as a position, and a miss gives -1. A string such as "1" takes the name branch,
        ''' so it matches only a column named "1", not position 1.
        ''' </summary>
        Private Function GetColumnIndex(ByVal oDT As DataTable, ByVal vIndex As Object) As Integer
            Dim iIndex As Integer
            If TypeOf (vIndex) Is String Then
                If oDT.Columns.Contains(vIndex) Then
                    Return oDT.Columns.IndexOf(vIndex)
                Else
                    Return -1
                End If
            Else
                If IsNumeric(vIndex) Then
                    ' Implicit conversion to Integer, so a fractional value is rounded by Visual
                    ' Basic's banker's rounding (1.5 gives 2, 2.5 gives 2) before the range check.
                    iIndex = vIndex
                    If iIndex >= 0 AndAlso iIndex < oDT.Columns.Count Then
                        Return iIndex
                    End If

                End If
                Return -1
            End If
        End Function

        ''' <summary>
        ''' Array overload: only numeric values count, so a numeric string such as "1" is accepted
        ''' as position 1 here, while any column name returns -1.
        ''' </summary>
        Private Function GetColumnIndex(ByVal iFieldCount As Integer, ByVal vIndex As Object) As Integer
            Dim iIndex As Integer
            If IsNumeric(vIndex) Then
                iIndex = vIndex
                If iIndex >= 0 AndAlso iIndex < iFieldCount Then
                    Return iIndex
                End If
            End If
            Return -1

        End Function
        ''' <summary>
        ''' Clears and rebuilds PopupItems from the source, one item per row. A field that resolves
        ''' to -1 leaves that part of every item empty rather than failing. Example: a table with
        ''' columns Code and Name and the default fields 0, 1, 2 gives items with a name and a text
        ''' but an empty shortcut.
        ''' </summary>
        Public Sub SetDataSource(ByVal oDataSource As Object, _
                       Optional ByVal vNameField As Object = 0, _
                       Optional ByVal vTextField As Object = 1, _
                       Optional ByVal vShortCutField As Object = 2)

            Dim oPopupItem As PopupItemNormal
            Dim sItemName As String
            Dim sShortCut As String
            Dim sItemText As String
            Dim iFieldCount As Int32
            Dim iNameField As Int32
            Dim iTextField As Int32
            Dim iShortCutField As Int32
            Dim oDT As DataTable
            Dim oCSV As DataRow
            ' Passing the same object again does nothing, so rows added later to that same table
            ' are not picked up unless another source is set in between.
            If oDataSource Is m_DataSource Then Exit Sub
            ' Stored before the type checks. A source that is neither a DataTable nor an array
            ' leaves the list empty but still runs CalcMinListWidth, which then sets the width to
            ' 0 + 20 + 0 + 16 = 36.
            m_DataSource = oDataSource
            If oDataSource Is Nothing Then
                PopupItems.Clear()
                Exit Sub
            End If
            With PopupItems
                .Clear()
                If TypeOf (m_DataSource) Is DataTable Then
                    oDT = m_DataSource
                    iFieldCount = oDT.Columns.Count
                    iNameField = GetColumnIndex(oDT, vNameField)
                    iTextField = GetColumnIndex(oDT, vTextField)
                    iShortCutField = GetColumnIndex(oDT, vShortCutField)
                    Dim i As Int32
                    For i = 0 To oDT.Rows.Count - 1
                        oCSV = oDT.Rows(i)
                        If iNameField > -1 Then
                            sItemName = NZZ(oCSV(iNameField))
                        Else
                            sItemName = ""
                        End If
                        If iTextField > -1 Then
                            sItemText = NZZ(oCSV(iTextField))
                        Else
                            sItemText = ""
                        End If
                        If iShortCutField > -1 Then
                            sShortCut = NZZ(oCSV(iShortCutField))
                        Else
                            sShortCut = ""
                        End If
                        oPopupItem = New PopupItemNormal(sItemName, sItemText, sShortCut)
                        .Add(oPopupItem)
                    Next
                ElseIf TypeOf (m_DataSource) Is Array Then
                    Dim csvArray(,) As String
                    csvArray = m_DataSource
                    ' Dimension 0 holds the rows and dimension 1 the fields; a 4 by 3 array gives
                    ' four items, and field positions 0 to 2 are all valid.
                    iFieldCount = csvArray.GetLength(1)
                    iNameField = GetColumnIndex(iFieldCount, vNameField)
                    iTextField = GetColumnIndex(iFieldCount, vTextField)
                    iShortCutField = GetColumnIndex(iFieldCount, vShortCutField)

                    Dim iRowIndex As Int32
                    For iRowIndex = 0 To csvArray.GetUpperBound(0)
                        If iNameField > -1 Then
                            sItemName = NZZ(csvArray(iRowIndex, iNameField))
                        Else
                            sItemName = ""
                        End If
                        If iTextField > -1 Then
                            sItemText = NZZ(csvArray(iRowIndex, iTextField))
                        Else
                            sItemText = ""
                        End If
                        If iShortCutField > -1 Then
                            sShortCut = NZZ(csvArray(iRowIndex, iShortCutField))
                        Else
                            sShortCut = ""
                        End If
                        oPopupItem = New PopupItemNormal(sItemName, sItemText, sShortCut)

                        .Add(oPopupItem)

                    Next
                End If
                CalcMinListWidth()

            End With
        End Sub

        ''' <summary>
        ''' Sets m_MinListBoxWidth to the widest measured Name plus 20 pixels plus the widest
        ''' measured Text plus 16 pixels. Collections of 5001 or more items skip measuring and use
        ''' the default width.
        ''' </summary>
        Private Function CalcMinListWidth() As Int32
            With PopupItems
                If .Count < 5001 Then
                    Dim FT As Font = m_PopupListBox.Font
                    Dim iMaxLenName As Int32 = 0
                    Dim iMaxLenText As Int32 = 0
                    Dim iOne As PopupItemBase
                    Dim iLen As Size
                    Dim i As Int32
                    For i = 0 To .Count - 1

                        iOne = .Values(i)
                        iLen = Grid.MeasureText.GetStringSize(iOne.Name, FT)
                        If iMaxLenName < iLen.Width Then
                            iMaxLenName = iLen.Width
                        End If
                        iLen = Grid.MeasureText.GetStringSize(iOne.Text, FT)
                        If iMaxLenText < iLen.Width Then
                            iMaxLenText = iLen.Width
                        End If
                    Next
                    ' Example: a widest name of 40 pixels and a widest text of 90 pixels give 40 +
                    ' 20 + 90 + 16 = 166.
                    m_MinListBoxWidth = iMaxLenName + 20 + iMaxLenText + 16

                Else
                    m_MinListBoxWidth = m_DefaultListBoxWidth
                End If
            End With

        End Function

#End Region

#Region "PUBLIC PROCEDURES"

        '  Copied From Extended TextBox 
        Public Sub FirePopList(ByVal KeyCode As Int32)

            ' Setting Text raises TextChanged, whose handler refills and shows the list for this
            ' one upper-cased character; the caret then goes to the end, and any selection error
            ' is swallowed.
            With Me.TextBox
                .Text = UCase(Chr(KeyCode))
                Try
                    .SelectionStart = Len(.Text)
                    .DeselectAll()
                Catch ex As Exception
                End Try
            End With

        End Sub

        Public Sub FirePopList(ByVal KeyChar As String)

            With Me.TextBox
                ' Same as the key-code overload, but the whole string is upper-cased and used as
                ' the filter.
                .Text = UCase(KeyChar)
                Try
                    .SelectionStart = Len(.Text)
                    .DeselectAll()
                Catch ex As Exception
                End Try
            End With

        End Sub

        '   Doc: Once, you need to informed the PopupList which PopupItems it should serve for
        '   before any operation take to effect. 
        Public Sub Init(ByVal oPopupItems As PopupItemCollection)

            ' Keeps the caller's collection itself, so a later SetDataSource clears and refills
            ' that same object.
            Me.m_PopupItems = oPopupItems

        End Sub

        '   Doc : Method to guaranteed correct hidding the ListBox ( Default : make visibility = false ).
        '   To gaurantee OnHideCtl have chance to be fire properly.
        '
        Public Sub HideListBox()
            ' The list may not exist yet, but OnHideCtl still runs, so HideCtl is raised on every
            ' call.
            If Not m_PopupListBox Is Nothing Then
                PopupListBox.Hide()
            End If
            OnHideCtl()
        End Sub


#End Region

#Region "PRIVATE PROCEDURES"
        ''' <summary>
        ''' Refilters the list for the current text; an empty text hides it instead.
        ''' </summary>
        Private Sub pPopLst_FillList()


            ' Tests the field, not the PopupItems property, so until Init, SetDataSource or a
            ' PopupItems read has created a collection, this shows a message box and does nothing.
            If m_PopupItems Is Nothing OrElse m_PopupListBox Is Nothing Then
                MsgBox("Please call Init Sub First", vbCritical)
                Exit Sub
            End If

            Dim strSearch As String

            strSearch = GetText()

            ' Sorting is switched on before filling, so the entries appear in sorted order and
            ' index 0 is the first of them.
            If Not m_PopupListBox.Sorted Then
                m_PopupListBox.Sorted = True
            End If
            If Len(strSearch) > 0 Then
                ' BeginUpdate pairs with EndUpdate below, so the list is redrawn once after
                ' filling, selecting and moving.
                m_PopupListBox.BeginUpdate()
                ' ListLike is handed the search text and the list box and fills the list with the
                ' matching items.
                m_PopupItems.ListLike(strSearch, m_PopupListBox)
                If m_PopupListBox.Items.Count > 0 Then
                    m_PopupListBox.SelectedIndex = 0
                End If
                AdjustListBoxPosition()

                If Not m_PopupListBox.Visible Then
                    m_PopupListBox.Show()
                    m_PopupListBox.BringToFront()
                End If
                m_PopupListBox.EndUpdate()
            Else
                Me.HideListBox()
            End If
        End Sub

        ''' <summary>
        ''' Acts only when the list sits wholly above the text box with a gap: it shows the list and
        ''' moves it down so its bottom is one pixel above the box. Example: box Top 200, list
        ''' Height 90 and Bottom 150 give a new Top of 109. A list placed below the box is left
        ''' alone.
        ''' </summary>
        Private Sub AdjustListBoxPosition()

            If m_PopupListBox.Bottom < TextBox.Top - 1 Then
                m_PopupListBox.Visible = True
                m_PopupListBox.Top = TextBox.Top - 1 - m_PopupListBox.Height
            End If
        End Sub

        Public Function ContainsKey(ByVal sName As String) As Boolean
            Return PopupItems.ContainsKey(sName)
        End Function

        '   Doc: Places and sizes the list below (or above) the text box within its parent.
        Private Sub AdjustLocation(ByVal newLocation As Drawing.Point)

            ' Runs on every move or resize of the text box; without a parent or a list it leaves
            ' everything unchanged.
            If Me.TextBox Is Nothing Then Exit Sub

            With Me.TextBox
                If .Parent Is Nothing OrElse m_PopupListBox Is Nothing Then Exit Sub

                Dim oParentRect As New Rectangle(0, 0, .Parent.Width, .Parent.Height)

                Dim iNewListWidth As Int32
                Dim iNewControlWidth As Int32
                Dim iNewControlHeight As Int32
                Dim iEachRowHeight As Single
                Dim iMaxHeight As Int32
                Dim iMinHeight As Int32
                Dim iNewListHeight As Int32

                iNewListWidth = m_PopupListBox.Width

                '   Adjust the width of the list to the text box
                If m_PopupListBox.Width < .Width Then
                    iNewListWidth = .Width
                ElseIf m_PopupListBox.Width > .Width Then
                    iNewListWidth = m_DefaultListBoxWidth
                End If

                If iNewListWidth < m_MinListBoxWidth Then
                    iNewListWidth = m_MinListBoxWidth
                End If
                iNewControlWidth = System.Math.Max(.Width, iNewListWidth)

                Dim iMargine As Int32 = 2


                iEachRowHeight = m_PopupListBox.GetRowHeight()

                '   And also with the height
                iMaxHeight = iEachRowHeight * 9
                iMinHeight = iEachRowHeight * 3

                iNewControlHeight = iMinHeight
                iNewListHeight = iEachRowHeight * Int(oParentRect.Height / 3 / iEachRowHeight)

                If iMaxHeight < iMinHeight Then iMaxHeight = iMinHeight
                If iNewListHeight > iMaxHeight Then iNewListHeight = iMaxHeight
                If iNewListHeight < iMinHeight Then iNewListHeight = iMinHeight

                If m_PopupListBox.Width <> iNewListWidth OrElse m_PopupListBox.Height <> iNewListHeight Then
                    m_PopupListBox.Size = New Size(iNewListWidth, iNewListHeight)
                End If


                ' The host rectangle spans the text box and the list together and is used to test
                ' whether the pair fits in the parent.
                Dim oHost As New Rectangle(newLocation.X, newLocation.Y, iNewControlWidth, .Height + m_PopupListBox.Height)

                ' If the pair would pass the parent's right edge, the list is right-aligned to the
                ' box minus the 2-pixel margin; otherwise its left edge matches the box.
                If oHost.Right > oParentRect.Right Then
                    oHost.X = .Right - oHost.Width - iMargine
                Else
                    oHost.X = .Left
                End If

                ' Goes above when below would not fit with two margins. Example: parent height
                ' 400, box bottom 350, list 90 gives 350 + 90 + 4 = 444 > 400, so the list is
                ' placed one pixel above the box.
                If .Bottom + iNewListHeight + iMargine * 2 > oParentRect.Bottom Then
                    oHost.Y = .Top - m_PopupListBox.Height - 1
                Else
                    oHost.Y = .Bottom + 1
                End If
                ' The location is assigned only when it differs, so an unchanged position does not
                ' move the list again.
                If Not m_PopupListBox.Location.Equals(oHost.Location) Then
                    m_PopupListBox.Location() = oHost.Location

                End If

            End With

        End Sub

#End Region

#Region "INITIALIZING AND TERMINATING"

        ''' <summary>
        ''' Builds no controls itself; the text box and the list are created in CreateControl.
        ''' </summary>
        Public Sub New(ByVal p_Grid As NetGrid, ByVal sName As String)
            MyBase.New(p_Grid, sName)

        End Sub


#End Region

#Region " Creator "
        ''' <summary>
        ''' Returns the text box as the editor's control; the list is created here but gets no
        ''' parent, and AddToEditorManager adds it to the grid.
        ''' </summary>
        Protected Overrides Function CreateControl() As Control
            Dim oTextBox As New TextBox
            m_PopupListBox = New StkListBox

            With oTextBox
                .AutoSize = False
                .TextAlign = HorizontalAlignment.Left
                .ShortcutsEnabled = False   ' Disable tradition Edit Comand ( Cut,Paste )
                .BorderStyle = BorderStyle.None
                .Font = m_Grid.DefaultEditorFont
                .Name = Me.Name
                .TabStop = False
            End With

            With m_PopupListBox
                .Font = m_Grid.DefaultEditorFont
                .Visible = False
                .TabStop = False
                .Name = "StkList_" & Me.Name

                ' The starting width is 1.3 times the grid's default column width; AdjustLocation
                ' later resizes it.
                .Width = m_Grid.ColumnsInfo.GetDefaultWidth() * 1.3
                m_PopupListBox.BringToFront()
            End With

            '   Add List Contg Text events
            AddHandler m_PopupListBox.DoubleClick, AddressOf OnListBoxDoubleClick
            ' Enter in the list is routed to the double-click handler, so both commit the same
            ' way.
            AddHandler m_PopupListBox.KeyDown, AddressOf OnListBoxKeyDown

            ' The text box handlers either pass events on to the grid with the current cell or
            ' drive the list.
            AddHandler oTextBox.Validating, AddressOf OnValidating
            AddHandler oTextBox.Validated, AddressOf OnValidated
            AddHandler oTextBox.TextChanged, AddressOf OnTextChanged
            AddHandler oTextBox.KeyDown, AddressOf OnKeyDown
            AddHandler oTextBox.KeyPress, AddressOf OnKeyPress
            AddHandler oTextBox.KeyUp, AddressOf OnKeyUp
            AddHandler oTextBox.LocationChanged, AddressOf OnLocationChanged
            AddHandler oTextBox.SizeChanged, AddressOf OnSizeChanged
            AddHandler oTextBox.MouseUp, AddressOf OnMouseUp

            Return oTextBox

        End Function

#End Region

#Region " Editor manager "

        ''' <summary>
        ''' Mouse coordinates come relative to the text box and are shifted by its Left and Top into
        ''' its parent's coordinates. Example: box at (120, 40), click at (5, 3) gives (125, 43).
        ''' </summary>
        Protected Sub OnMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            Dim iMouseX As Int32
            Dim iMouseY As Int32
            iMouseX = TextBox.Left + e.X
            iMouseY = TextBox.Top + e.Y
            Dim oMouseEvent As New MouseEventArgs(e.Button, e.Clicks, iMouseX, iMouseY, e.Delta)
            Dim oMouseEvent2 As New PositionMouseEventArgs(oMouseEvent, m_Grid.CurrentRowIndex, m_Grid.CurrentColumnIndex)

            m_Grid.OnCellMouseUp(Me, oMouseEvent2)

        End Sub

        ''' <summary>
        ''' Skipped while m_isSettingText is set; otherwise it marks the cell changed, tells the
        ''' grid and refilters the list.
        ''' </summary>
        Protected Sub OnTextChanged(ByVal sender As Object, ByVal e As EventArgs)
            If m_isSettingText Then Exit Sub

            m_Changed = True
            Dim oEventArgs As New CellEventArgs(m_Grid, m_Grid.CurrentRowIndex, m_Grid.CurrentColumnIndex)
            m_Grid.OnCellValueChanged(oEventArgs)

            Me.pPopLst_FillList()
        End Sub
        Protected Sub OnValidated(ByVal sender As Object, ByVal e As EventArgs)
            If m_isSettingText Then Exit Sub
            ' Only a visible editor reports validation, so hiding the editor does not raise cell
            ' events.
            If Me.Visible = True Then
                Dim oEventArgs As New CellEventArgs(m_Grid, m_Grid.CurrentRowIndex, m_Grid.CurrentColumnIndex)
                m_Grid.OnCellValidated(oEventArgs)
            End If
        End Sub
        Protected Sub OnValidating(ByVal sender As Object, ByVal e As CancelEventArgs)
            If m_isSettingText Then Exit Sub
            If Me.Visible = True Then
                Dim oArgs As ValidatingCellEventArgs
                oArgs = New ValidatingCellEventArgs(m_Grid, m_Grid.CurrentRowIndex, m_Grid.CurrentColumnIndex, GetText())
                m_Grid.OnCellValidating(oArgs)
                ' Copying Cancel back lets a grid handler reject the current text and keep the
                ' focus in the editor.
                e.Cancel = oArgs.Cancel
            End If
        End Sub


        ''
        '   Doc: For all Keys that wanted to react, hanle em here.
        '        Here we are going to handle : VK_BACK, VK_UP, VK_DOWN, VK_ESCAPE, VK_RETURN.
        Protected Sub OnKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)

            ' Every key, handled here or not, is still passed to the grid's OnCellKeyDown at the
            ' end.
            Dim oTextBox As TextBox
            oTextBox = TextBox
            Dim oItem As PopupItemBase
            If e.KeyCode = Keys.Back Then
                ' Deleting the last character raises HideCtl directly and clears the text; the
                ' clear raises TextChanged, and the empty filter then hides the list through
                ' HideListBox.
                If Len(oTextBox.Text) = 1 Then
                    RaiseEvent HideCtl()
                    oTextBox.Text = ""
                End If

            Else

                Select Case e.KeyCode
                    Case Keys.Up
                        ' Stops at the first entry; with no selection (-1) Up does nothing, while
                        ' Down moves to entry 0 when the list has entries.
                        If PopupListBox.SelectedIndex > 0 Then
                            PopupListBox.SelectedIndex = PopupListBox.SelectedIndex - 1
                        End If
                        ' The key press is suppressed so the arrow moves the list selection and
                        ' nothing reaches the text box.
                        e.SuppressKeyPress = True
                    Case Keys.Down
                        If PopupListBox.SelectedIndex < PopupListBox.Items.Count - 1 Then
                            PopupListBox.SelectedIndex = PopupListBox.SelectedIndex + 1
                        End If
                        e.SuppressKeyPress = True
                    Case Keys.Enter
                        oItem = Nothing
                        ' The item's Name is written with isSettingText set around it; with no
                        ' selection, the text is kept and OK is raised with Nothing.
                        If Not PopupListBox.SelectedStkListBoxItem Is Nothing Then
                            oItem = PopupListBox.SelectedStkListBoxItem.RelatedObject
                            isSettingText = True
                            Me.TextBox.Text = oItem.Name
                            isSettingText = False
                        End If
                        Me.SelectAll()
                        OnOK(oItem)
                        Me.HideListBox()
                    Case Keys.Escape
                        Me.HideListBox()
                End Select
            End If

            Dim oKeyArgs As New PositionKeyEventArgs(e, m_Grid.CurrentRowIndex, m_Grid.CurrentColumnIndex)
            m_Grid.OnCellKeyDown(oKeyArgs)

        End Sub
        ''' <summary>
        ''' While the editor is hidden, every typed character is replaced with Chr(0) and dropped.
        ''' </summary>
        Protected Sub OnKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
            If Not Me.Visible Then
                e.KeyChar = Chr(0)
                Exit Sub
            End If

            ' When DoWithKeyPress returns True, the grid is told first and the character is
            ' upper-cased afterwards.
            If DoWithKeyPress(e) Then
                Dim oKeyArgs As New PositionKeyPressEventArgs(e, m_Grid.CurrentRowIndex, m_Grid.CurrentColumnIndex)
                m_Grid.OnCellKeyPress(oKeyArgs)
                e.KeyChar = UCase(e.KeyChar)
            End If
        End Sub
        Protected Sub OnKeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
            Dim oKeyArgs As New PositionKeyEventArgs(e, m_Grid.CurrentRowIndex, m_Grid.CurrentColumnIndex)
            m_Grid.OnCellKeyUp(oKeyArgs)
        End Sub
        ''' <summary>
        ''' Moving or resizing the text box places and sizes the list again to follow it.
        ''' </summary>
        Protected Sub OnLocationChanged(ByVal sender As Object, ByVal e As EventArgs)
            AdjustLocation(TextBox.Location)

        End Sub
        Protected Sub OnSizeChanged(ByVal sender As Object, ByVal e As EventArgs)
            AdjustLocation(TextBox.Location)
        End Sub

        '   Doc: Escape, Tab = Hide the list
        '        Enter       = Same as DoubleClick
        '        Make sure of using the right Sub to Hide. ^^
        Protected Sub OnListBoxKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            ' Tab also hides the list; Enter commits through the double-click handler, with
            ' Nothing for the event arguments.
            If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Tab Then
                HideListBox()

            ElseIf e.KeyCode = Keys.Enter Then
                OnListBoxDoubleClick(Me, Nothing)
            End If
        End Sub

        '   Doc: Takes the selected item into the text box and reports it through OK.
        Protected Sub OnListBoxDoubleClick(ByVal sender As Object, ByVal e As EventArgs)

            ' With a selection, the item's Name fills the text box and OK is raised; without one,
            ' the text is cleared, and the TextChanged that follows hides the list. Both paths end
            ' in HideListBox.
            With Me.PopupListBox
                If Not .SelectedStkListBoxItem Is Nothing Then
                    Dim oItem As PopupItemBase
                    oItem = .SelectedStkListBoxItem.RelatedObject
                    isSettingText = True
                    Me.TextBox.Text = oItem.Name
                    isSettingText = False

                    Me.OnOK(oItem)
                Else
                    Me.TextBox.Text = ""
                End If
                Me.HideListBox()
            End With
        End Sub

        ''' <summary>
        ''' Registers under EditorType and adds the list to the grid's Controls; the name check
        ''' stops a second call from adding it twice.
        ''' </summary>
        Protected Overrides Sub AddToEditorManager()
            m_Grid.EditorManager.Add(Me.EditorType, Me)
            If Not m_PopupListBox Is Nothing Then
                If Not m_Grid.Controls.ContainsKey(m_PopupListBox.Name) Then
                    m_Grid.Controls.Add(m_PopupListBox)
                End If
            End If

        End Sub
        Public Overrides Function GetText() As String
            Return m_Control.Text
        End Function

        ''' <summary>
        ''' m_Changed is only ever set here, never cleared, and only when the new text differs from
        ''' m_OldText.
        ''' </summary>
        Public Overrides Sub SetText(ByVal sText As String)

            m_Control.Text = sText
            If sText <> m_OldText Then
                m_Changed = True
            End If
        End Sub

        ''' <summary>
        ''' Puts back the old text without touching m_Changed.
        ''' </summary>
        Public Overrides Sub Restore()
            m_Control.Text = m_OldText
        End Sub

        ''' <summary>
        ''' A pixel offset of 0 or more places the caret where GetAnsiCharsOffset and
        ''' GetUnicodeCharsOffset map it in the text; a negative offset puts it at the end. Focus is
        ''' taken only when the box is enabled and visible, and any error is swallowed.
        ''' </summary>
        Public Overrides Sub OnMouseClickAt(ByVal XOffset As Int32, ByVal YOffset As Int32, ByVal oCell As ExportedCell)
            Try
                Dim oTextBox As TextBox = TextBox
                If XOffset > -1 Then

                    Dim sText As String
                    Dim iOffset As Int32
                    Dim iPos As Int32

                    sText = GetText()
                    iOffset = GetAnsiCharsOffset(XOffset)
                    iPos = GetUnicodeCharsOffset(iOffset, sText)

                    oTextBox.SelectionStart = iPos
                    oTextBox.SelectionLength = 0
                Else
                    oTextBox.SelectionStart = Len(GetText)
                    oTextBox.SelectionLength = 0
                End If
                If oTextBox.Enabled AndAlso oTextBox.Visible Then
                    oTextBox.Select()
                End If
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' Passes straight through to the text box selection length.
        ''' </summary>
        Public Overrides Property SectionLength() As Integer
            Get
                With TextBox
                    Return .SelectionLength
                End With
            End Get
            Set(ByVal value As Integer)
                With TextBox
                    .SelectionLength = value
                End With
            End Set
        End Property

        ''' <summary>
        ''' Passes straight through to the text box caret position.
        ''' </summary>
        Public Overrides Property SectionStart() As Integer
            Get
                With TextBox
                    Return .SelectionStart
                End With
            End Get
            Set(ByVal value As Integer)
                With TextBox
                    .SelectionStart = value
                End With
            End Set
        End Property

        Public Overrides Sub SyncCellProperties(ByVal oCell As ExportedCell)
            Dim oControl As TextBox

            If Not Me.Control Is Nothing Then
                ' An invalid cell leaves the previous MaxLength, character settings and alignment
                ' in place.
                If Not oCell.IsValid Then Exit Sub

                oControl = TextBox
                Dim oColumn As ExportedColumn
                oColumn = oCell.Column
                oControl.MaxLength = oColumn.MaxLength
                m_CharState = oColumn.CharState
                m_LimitedText = oColumn.LimitedText

                ' Right and Center alignment map across; every other value gives Left.
                Select Case oCell.HorizontalAlignment
                    Case HAlign.Right
                        oControl.TextAlign = HorizontalAlignment.Right
                    Case HAlign.Center
                        oControl.TextAlign = HorizontalAlignment.Center
                    Case Else
                        oControl.TextAlign = HorizontalAlignment.Left
                End Select
            End If
        End Sub


        '   Doc: Up,Down,Enter,Esc => handled by the list while it is shown
        Public Overrides Function RequestKeyDownContinue(ByVal KeyData As Keys) As Boolean
            ' KeyData includes modifiers, so Shift+Down or Ctrl+Enter fall to Case Else and go to
            ' the grid. Keys.Return and Keys.Enter are the same value.
            Select Case KeyData
                Case Keys.Down, Keys.Up, _
                     Keys.Return, Keys.Escape

                    ' While the list is shown, these keys run through OnKeyDown, which also
                    ' forwards them to the grid, and False is returned.
                    If VisibleOfListBox() Then
                        Dim oKeyArg As New KeyEventArgs(KeyData)
                        OnKeyDown(Me, oKeyArg)
                        If KeyData = Keys.Return Then
                            Return False
                        End If
                        Return False

                    Else
                        Return True
                    End If
                Case Else
                    '   No change
                    Return True
            End Select
        End Function

        Public Overrides Property Visible() As Boolean
            Get
                Return m_Control.Visible
            End Get
            Set(ByVal value As Boolean)
                ' Hiding the editor also hides the list and raises HideCtl; showing it never shows
                ' the list, which appears only when there is text to filter.
                If value <> m_Control.Visible Then
                    m_Control.Visible = value
                End If
                If Not m_PopupListBox Is Nothing Then
                    If Not value Then
                        Me.HideListBox()
                    End If
                End If
            End Set
        End Property
        Public Function VisibleOfListBox() As Boolean

            ' Reports False until CreateControl has created the list.
            If Not m_PopupListBox Is Nothing Then
                Return m_PopupListBox.Visible
            Else
                Return False
            End If

        End Function

        Public Overrides Function Copy() As String
            ' Returns the whole text, not just the selection.
            Return GetText()
        End Function

        Public Overrides Function Cut() As String
            Dim sRet As String
            ' Takes the whole text and clears it through SetText. Example: old text "AB" returns
            ' "AB", and since "" differs from "AB", m_Changed becomes True.
            sRet = GetText()
            SetText("")

            Return sRet
        End Function
        Public Overrides Sub Paste(ByVal sText As String)
            ' Replaces the whole text rather than inserting at the caret.
            SetText(sText)
        End Sub
#End Region

    End Class

End Namespace
