' Declares the grid's enumerations: selection and range kinds, mouse actions and signals, special
' keys, click options, row states, formatting property IDs, alignments, edit and sort behaviour,
' data binding kinds, export and layout options. The Flags enums give each member its own
' power-of-two bit, so members combine with Or and are tested with And, and some carry a
' ready-made Default combination. Many are declared As Byte, so each value must fit in 0 to 255. A
' member given no value is numbered one above the member before it, starting at 0, so reordering
' members changes their numbers.
Option Strict On
Option Explicit On
Namespace Enums

    ''' <summary>
    ''' Numbering starts at 1, so a zero value, such as an unset field, matches none of the three
    ''' kinds.
    ''' </summary>
    Public Enum SelectionChangeEventType As Byte
        Add = 1 'Add a range 
        Remove = 2 'Remove a range
        Clear = 3 'Clear selection 
    End Enum
    ''' <summary>
    ''' Members take implicit values 0 to 9, so None is 0 and is what a new RangeType variable
    ''' holds.
    ''' </summary>
    Public Enum RangeType As Byte
        None
        All             'Select all
        SingleCell 'Select only a single cell 
        SingleRow        'Select only single row 
        SingleColumn    'Select only single column 
        ContinueRows    'Select two and more continuous rows!
        ContinueColumns 'Select two and more continuous columns!
        NotContinueRows 'Select two and more rows and they are not continuous with each other 
        NotContinueColumns 'Select two and more columns and they are not continuous with each other 
        RectArea  'Select all cells in rectangle area!
    End Enum
#Region "Enum Mouse Action"
    Public Enum NGCurrentMouseAction
        maNone
        maMouseResizing
        maMouseSelecting
        maMouseMovingShape
        maDragDropRow
        maDragDropColumn
        maMovingRow
        maMovingColumn
    End Enum
    '----Mouse Signal

    Public Enum NGMouseSignal
        msNoSignal
        msResizeSignal_Row
        msResizeSignal_Col
        msMovingShapeSignal
        msScrollMoveInBtnSignal 'Mouse down on On Scroll Area --> Start move scroll
        msColumnELResizing
        msRowTopResizing
        msClick
        msDblClick
    End Enum
#End Region
    ''' <summary>
    ''' Starts at 1, so an unset GridSelectionMode (0) matches none of Cell, Row or Col.
    ''' </summary>
    Public Enum GridSelectionMode
        Cell = 1
        Row = 2
        Col = 3
    End Enum

    ''' <summary>
    ''' Each key group owns one bit from 1 to 256, so groups combine with Or and are tested with
    ''' (value And key) &lt;&gt; 0.
    ''' </summary>
    <Flags()> Public Enum GridSpecialKeys
        None = 0
        Ctrl_C = 1
        Ctrl_V = 2
        Ctrl_X = 4
        Delete = 8
        Arrows = 16
        Tab = 32
        PageDownUp = 64
        Enter = 128
        Escape = 256
        ''' <summary>
        ''' Sets all nine bits: 1+2+4+8+16+32+64+128+256 = 511, so masking one group out, e.g.
        ''' Default And Not Tab, gives 479.
        ''' </summary>
        [Default] = Ctrl_C Or Ctrl_X Or Ctrl_V Or Delete Or Arrows Or Tab Or PageDownUp Or Enter Or Escape
    End Enum
    ''' <summary>
    ''' Values 5 and 6 are unassigned, so a stored 5 or 6 matches no option.
    ''' </summary>
    Public Enum tpClickOption
        ckoNone = 0
        ckoSelectAll = 1
        ckoClickRow = 2
        ckoClickCol = 3
        ckoRemoveSel = 4 'Click blank area -> Remove all current selection
        ckoDragFixRow = 7
        ckoDragFixCol = 8
        ckoDragInBody = 9
        ckoDragInBodyUp = 10
    End Enum

    Public Enum NetGridDBEngine As Byte
        SQL
        Access
    End Enum

    ''' <summary>
    ''' UnChanged is 0, so a RowState that was never set reads as UnChanged.
    ''' </summary>
    Public Enum RowState As Byte
        UnChanged = 0
        Added = 1
        Modified = 2
        Deleted = 3
    End Enum

    ''' <summary>
    ''' IDs run from 0 to 25 with no gaps and fit in a Byte.
    ''' </summary>
    Public Enum GridPropertyID As Byte
        None = 0
        'Font Style
        ForeColor = 1
        FontName = 2
        FontSize = 3
        FontStyle = 4
        VerticalAlignment = 5
        HorizontalAlignment = 6
        Indent = 7
        WrapText = 8
        'Fill Color and Pattern
        FillColor = 9
        FillPatternColor = 10
        FillPattern = 11
        'Broder Color
        LeftBorderStyle = 12
        LeftBorderColor = 13
        LeftBorderWeight = 14
        TopBorderStyle = 15
        TopBorderColor = 16
        TopBorderWeight = 17
        RightBorderStyle = 18
        RightBorderColor = 19
        RightBorderWeight = 20
        BottomBorderStyle = 21
        BottomBorderColor = 22
        BottomBorderWeight = 23
        'Local Formating
        FormatText = 24
        'Editor Button
        ButtonEnabled = 25
    End Enum


    ''' <summary>
    ''' Automatic is 0, so an unset alignment reads as Automatic; the name matches
    ''' System.Windows.Forms.HorizontalAlignment, so code importing both namespaces must qualify it.
    ''' </summary>
    Public Enum HorizontalAlignment As Byte
        Automatic
        Left
        Center
        Right
        Fill
        Justify
        CenterAcrossSelection
        Distributed
        JustifyDistributed
    End Enum


    ''' <summary>
    ''' Bottom (2) comes before Center (3), so these numbers do not follow top-center-bottom order.
    ''' </summary>
    Public Enum VerticalAlignment As Byte
        Automatic
        Top
        Bottom
        Center
        Justify
        Distributed
        JustifyDistributed
    End Enum

    ''' <summary>
    ''' Ordered column by column, left then center then right, so value = column * 3 + row:
    ''' MiddleCenter = 1*3 + 1 = 4, BottomRight = 2*3 + 2 = 8.
    ''' </summary>
    Public Enum ImageAlignment
        TopLeft
        MiddleLeft
        BottomLeft
        TopCenter
        MiddleCenter
        BottomCenter
        TopRight
        MiddleRight
        BottomRight
    End Enum

    Public Enum ColumnHeaderStyle As Byte
        None
    End Enum

    ''' <summary>
    ''' ColumnLetter is an alias of ColumnChars (2) and Data of NormalCaption (0); aliases compare
    ''' equal, and ToString on such a value gives just one of the equal names.
    ''' </summary>
    Public Enum ColumnCaptionType As Byte
        NormalCaption
        ColumnIndex
        ColumnChars
        ColumnLetter = ColumnChars
        Data = NormalCaption
    End Enum

    Public Enum RowCaptionType As Byte
        NormalCaption
        RowIndex
    End Enum

#Region "EditMode"
    ''' <summary>
    ''' NoneEditing and KeyDownEditing share 0, so a stored 0 cannot tell them apart and a
    ''' comparison with either is True.
    ''' </summary>
    Public Enum lbeStartEditingMethod As Byte
        NoneEditing = 0
        KeyDownEditing = 0
        MouseClickEditing = 1
        ProgramEditing = 2
    End Enum
    Public Enum NetGridViewStyle As Byte
        SameAsExcel 'Allow resize, sort ...
        BindingAndEdit ' Enable Binding
        [ReadOnly] 'disable resize, sort ... 
        Normal
    End Enum
    Public Enum NetGridEditMode As Byte
        AutoEdit
        AutoEditAndSelectingText
        EditOnKeyDownOrDblClick
        EditProgrammatically
        EditOnDblClick
    End Enum
    ''' <summary>
    ''' None is 5, not 0, so an unset value reads as CellSelect.
    ''' </summary>
    Public Enum NetGridSelectionMode As Byte
        CellSelect
        FullRowSelect
        ColumnHeaderSelect
        FullColumnSelect
        RowHeaderSelect
        None
        ColumnSelect
        Custom
    End Enum

    Public Enum RowHeaderDisplayStyle
        None
        Text
        Image
        ImageAndText
    End Enum

    Public Enum NetGridSortMode As Byte
        None
        Ascending
        Descending
        [Default]
    End Enum
    Public Enum NetGridValidateType As Byte
        Disable
        EnablePreventFocusChange
        EnableAllowFocusChange
    End Enum

    Public Enum FocusStyle As Byte
        None
        RemoveFocusCellOnLeave
        RemoveSelectionOnLeave
    End Enum

    ''' <summary>
    ''' None is 4; an unset value is 0, which is ToRight.
    ''' </summary>
    Public Enum NetGridEnterDirection As Byte
        ToRight 'Move to Right
        ToRightEditable
        ToDown
        ToDownEditable
        None
    End Enum
    Public Enum NetGridColumnType As Byte
        Normal
        CheckBox
        Button
        ButtonAndText
        PopupMenu
        Image
        ImageAndText
        TreeNode
    End Enum
    ''' <summary>
    ''' The explicit codes 0, 100, 102, 103 and 200 to 202 all fit in a Byte; 101 is unassigned.
    ''' </summary>
    Public Enum NetGridSortType As Byte
        SortNone = 0
        SortNumeric = 100
        SortString = 102
        SortStringNoCase = 103
        SortDate = 200
        SortTime = 201
        DateTime = 202
    End Enum

    Public Enum NetGridDataType As Byte
        DTString = 0 'Default value
        DTNumeric = 1
        DTDateTime = 2
        DTUnicodeString = 3
    End Enum

    Public Enum NetGridErrDisplayStyle As Byte
        PopupErrorBox
        DisplayErrorToolTip
        NoErrorNotice
        CellError
    End Enum

    Public Enum NetGridSaveOption As Byte
        SaveAll
        SaveFormatOnly
    End Enum
    Public Enum NetGridLoadOption As Byte
        LoadAll
        LoadFormatOnly
    End Enum
#End Region


    Public Enum lbeValueOption As Byte
        NormalValue
        Value_AddC
        Value_AddNC
        Value_Like
    End Enum

    Public Enum NetGridEditorType
        TextBox
        ComboBox
        MaskTextBox
        DateTimePicker
        CellPopupList
        Others 'For Customer
    End Enum


    Public Enum CommonBorderStyle
        Normal = 1
        Raised = 2  'Raised border look
        Inset = 3
    End Enum

    Public Enum DataSourceType As Byte
        None
        DataTbl
        StringArray
        ObjectForRowArray
        IDataSource
    End Enum




    Public Enum BackStyle
        Solid
        Gradient
    End Enum

    ''' <summary>
    ''' Focus, not Normal, is 0, so an unset DrawCellStatus reads as Focus.
    ''' </summary>
    Public Enum DrawCellStatus As Byte

        Focus
        Selected
        Normal
    End Enum


    Public Enum NetGridCharState As Byte
        Normal
        UCase
        LCase
    End Enum

    ''' <summary>
    ''' This enum will dertermine what kind of data will be saved in HTML file when ExportType = etHTML
    ''' </summary>
    ''' <remarks></remarks>
    <Flags()> Public Enum ExportHTMLMode

        None = 0
        HTMLAndBody = 1 ' Default <Html> <Body> tag
        GridBackColor = 2
        CellBackColor = 4
        RectangleBorder = 8

        CellForeColor = 16          ' RGBToHex
        CellImages = 32

        ''' <summary>
        ''' Equals 1+2+4+8+16+32 = 63, every flag this enum defines.
        ''' </summary>
        [Default] = HTMLAndBody Or GridBackColor Or CellBackColor Or CellForeColor Or CellImages Or RectangleBorder
    End Enum

    <Flags()> Public Enum ContextMenuStyle
        None = 0
        ColumnResize = 1
        RowResize = 2
        AutoSize = 4
        ClearSelection = 8
        CopyPasteSelection = 16
        CellContextMenu = 32
    End Enum

    ''' <summary>
    ''' Both = 3 is Height Or Width (1 + 2), so (mode And Height) &lt;&gt; 0 is True for Both.
    ''' </summary>
    <Flags()> Public Enum CellResizeMode
        None = 0
        Height = 1
        Width = 2
        Both = 3
    End Enum
    ''' <summary>
    ''' Implicit values 0, 1 and 2 still work as bits: EnableAutoSize Or EnableStretch = 3.
    ''' </summary>
    <Flags()> Public Enum AutoSizeMode As Byte
        None
        EnableAutoSize
        EnableStretch
    End Enum

    <Flags()> Public Enum EditableMode
        None = 0
        F2Key = 1
        DoubleClick = 2
        SingleClick = 4
        ''' <summary>
        ''' 9 sets bit 8, which no member names, and bit 1 (F2Key), so (AnyKey And F2Key) &lt;&gt; 0
        ''' is True.
        ''' </summary>
        AnyKey = 9
        Focus = 16
        ''' <summary>
        ''' 11 = 8 + 2 + 1, the bits of AnyKey Or DoubleClick, so it includes F2Key but not
        ''' SingleClick or Focus.
        ''' </summary>
        [Default] = 11
    End Enum
    ''' <summary>
    ''' Where a drag ends outside the rows or columns.
    ''' </summary>
    Public Enum ExportedRowCol
        ''' <summary>
        ''' All values are negative (-2 to -5), so none can equal a zero-based row or column index.
        ''' </summary>
        rcOverTop = -2
        rcOverBottom = -3
        rcOverLeft = -4
        rcOverRight = -5
    End Enum

    ''' <summary>
    ''' Bit positions of the grid-wide flags kept in one byte.
    ''' </summary>
    Public Enum NetGridBooleanStates As Byte
        ''' <summary>
        ''' Position 0 means mask 1 &lt;&lt; 0 = 1; a flag at position n is tested with (flags And
        ''' (1 &lt;&lt; n)) &lt;&gt; 0.
        ''' </summary>
        AllowUserToModifyPrimaryCols = 0
    End Enum

    Public Enum NetGridCellType
        Normal
        CheckBox
        Button
        Image
        TreeNode
    End Enum

    Public Enum NetGridTextAlign
        Left
        Center
        Right
    End Enum
#Region "Range"

#Region "Adjacent Visible and Editable Cell Finding"

    Public Enum CellPositionType As Byte
        Empty 'Default status = 0
        FixedTopLeft ' = 1
        FixedTop ' = 2
        FixedLeft '= 3
        Scrollable '= 4
    End Enum
#End Region


#End Region
End Namespace
