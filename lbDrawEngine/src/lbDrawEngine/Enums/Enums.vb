' Declares the enumerations shared across the drawing engine: cell and image alignment, grid
' sorting, editing, selection and data binding, and report layout, export, docking and input
' events. Several enums give one value two names, for example Horizontal = Horizontally, so either
' spelling compiles to the same number and compares equal. Most enums are declared As Byte, which
' caps their values at 255 and makes a field of that type one byte wide. The ones without an As
' clause are Integer-based.
Imports System.ComponentModel

Namespace lbDrawEngine.Enums
    ''' <summary>
    ''' Center is 2 here but 3 in VerticalAlignment, so a numeric cast between the two enums does
    ''' not keep the meaning. Horizontal Center (2) becomes vertical Bottom, and vertical Center (3)
    ''' becomes horizontal Right.
    ''' </summary>
    Public Enum HorizontalAlignment As Byte
        Automatic = 0
        Left = 1
        Center = 2
        Right = 3
        Fill = 4
        Justify = 5
        CenterAcrossSelection = 6
        Distributed = 7
        JustifyDistributed = 8
    End Enum
    ''' <summary>
    ''' Horizontal and Vertical are aliases holding the same values 0 and 1, so Enum.ToString on
    ''' either value may return either name.
    ''' </summary>
    Public Enum NetRptCenterInForm As Byte
        Horizontally = 0
        Vertically = 1
        Horizontal = Horizontally
        Vertical = Vertically
    End Enum

    Public Enum VerticalAlignment As Byte
        Automatic = 0
        Top = 1
        Bottom = 2
        Center = 3
        Justify = 4
        Distributed = 5
        JustifyDistributed = 6
    End Enum

    ''' <summary>
    ''' Values run column by column: value \ 3 gives the column (0 left, 1 center, 2 right) and
    ''' value Mod 3 gives the row (0 top, 1 middle, 2 bottom). For example, BottomCenter = 5 gives 5
    ''' \ 3 = 1 (center) and 5 Mod 3 = 2 (bottom).
    ''' </summary>
    Public Enum ImageAlignment
        TopLeft = 0
        MiddleLeft = 1
        BottomLeft = 2
        TopCenter = 3
        MiddleCenter = 4
        BottomCenter = 5
        TopRight = 6
        MiddleRight = 7
        BottomRight = 8
    End Enum

    Public Enum NetGridSortMode As Byte
        None
        Ascending
        Descending
    End Enum
    ''' <summary>
    ''' Codes are spread in blocks: numeric at 100, string at 102 and 103 (101 is skipped), and date
    ''' and time at 200 to 202. Because this is a Byte enum, any new code must stay within 0 to 255.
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

    Public Enum NetGridEditMode As Byte
        AutoEdit = 0
        AutoEditAndSelectingText = 1
        EditOnMouseDblClick = 2
        EditProgrammatically = 3
    End Enum
    Public Enum NetGridSelectionMode As Byte
        CellSelect = 0
        FullRowSelect = 1
        ColumnHeaderSelect = 2
        FullColumnSelect = 3
        RowHeaderSelect = 4
    End Enum

    Public Enum NetGridEnterDirection As Byte
        ToRight = 0
        ToRightEditable = 1
        ToDown = 2
        ToDownEditable = 3
    End Enum
    Public Enum NetGridValidateType As Byte
        Disable = 0
        EnablePreventFocusChange = 1
        EnableAllowFocusChange = 2
    End Enum
    Public Enum NetGridColumnType As Byte
        Normal = 0
        CheckBox = 1
        Button = 2
        ButtonAndText = 3
        PopupMenu = 4
        Image = 5
        ImageAndText = 6
    End Enum

    Public Enum NetGridDataType As Byte
        DTString = 0
        DTNumeric = 1
        DTDateTime = 2
    End Enum

    Public Enum NetGridDBEngine As Byte
        SQL = 0
        Access = 1
    End Enum
    ''' <summary>
    ''' Implicit values run from None = 0 to IDataSource = 4, so an unassigned field of this type
    ''' reads as None.
    ''' </summary>
    Public Enum DataSourceType As Byte
        None
        DataTbl
        StringArray
        ObjectForRowArray
        IDataSource
    End Enum

    ''' <summary>
    ''' UnChanged is 0, so a zero-initialised row state reads as unchanged.
    ''' </summary>
    Public Enum RowState As Byte
        UnChanged = 0
        Added = 1
        Modified = 2
        Deleted = 3
    End Enum
    ''' <summary>
    ''' Numbering starts at 1, so the default value 0 matches no member.
    ''' </summary>
    Public Enum SelectionChangeEventType As Byte
        Add = 1
        Remove = 2
        Clear = 3
    End Enum
    Public Enum FocusStyle As Byte
        None = 0
        RemoveFocusCellOnLeave = 1
        RemoveSelectionOnLeave = 2
    End Enum
    Public Enum NetGridCharState As Byte
        Normal = 0
        UCase = 1
        LCase = 2
    End Enum

    Public Enum NetGridEditorType
        TextBox
        ComboBox
        MaskTextBox
        DateTimePicker
        CellPopupList
        Others
    End Enum

    Public Enum BackStyle
        Solid
        Gradient
    End Enum

    Public Enum DrawCellStatus As Byte
        Focus
        Selected
        Normal
    End Enum

    ''' <summary>
    ''' The AdjustTo names alias Width, Height and Both (0, 1, 2). NetRptSameSZ below is a separate
    ''' type with the same three values in the same order, so converting between them by number
    ''' keeps the meaning.
    ''' </summary>
    Public Enum NetRptSameSize As Byte
        Width
        Height
        Both
        AdjustToWidth = Width
        AdjustToHeigth = Height
        AdjustToBoth = Both
    End Enum

    ''' <summary>
    ''' Horizontal members take 0 to 2 and vertical members take 3 to 5. Each Align name aliases the
    ''' plural member with the same value.
    ''' </summary>
    Public Enum NetRptAlign As Byte
        Lefts
        Centers
        Rights
        Tops
        Middles
        Bottoms
        AlignLeft = Lefts
        AlignCenter = Centers
        AlignRight = Rights
        AlignTop = Tops
        AlignMiddle = Middles
        AlignBottom = Bottoms
    End Enum

    ''' <summary>
    ''' Numbering starts at 1, so a zero-initialised view type matches no member.
    ''' </summary>
    Public Enum NetRptViewType As Byte
        UseCase = 1
        Logical = 2
        Component = 3
        Deployment = 4
        Recycle = 5
    End Enum
    ''' <summary>
    ''' ASP_Default aliases NoAutoSave, so the default setting is value 0, which is also what an
    ''' unassigned field holds.
    ''' </summary>
    Public Enum NetRptAutoSaveOption As Byte
        NoAutoSave
        SavePerOneMinute
        SavePerFiveMinutes
        SavePerTenMinutes
        ASP_Default = NoAutoSave
    End Enum
    Public Enum NetRptObjectType As Byte
        UserObject
        SystemObject
        DBFieldObj
    End Enum
    Public Enum NetRptBorderDisplayMode As Byte
        AutoDisplay
        ConstDisplay
        ShowNone
        Raised
    End Enum
    Public Enum NetRptFileOPOption As Byte
        ConfigFile
        GlobalShapes
        GlobalControls
        Packages
    End Enum
    Public Enum NetRptImageFormat As Byte
        Bmp
        Jpeg
    End Enum
    Public Enum NetRptImageAlign As Byte
        Left
        Right
        Top
        Bottom
        CurrentPage
    End Enum
    Public Enum NetRptImageScaling As Byte
        None
        SizeToFit
    End Enum
    Public Enum NetRptBorderStyle As Byte
        None
        FixedSingle
        Fixed3D
    End Enum
    ''' <summary>
    ''' The six members follow the same order as NetRptAlign, from HLeft = 0 to VBottom = 5, so the
    ''' two enums line up one to one by number.
    ''' </summary>
    Public Enum NetRptAlignMethod As Byte
        HLeft
        HCenter
        HRight
        VTop
        VCenter
        VBottom
    End Enum
    Public Enum NetRptSameSZ As Byte
        Width
        Height
        Both
    End Enum
    Public Enum NetRptPrintOption As Byte
        AllOpenedPages
        AllPages
        CurrentPage
        CurrentPackage
    End Enum
    Public Enum NetRptDisplayStyle As Byte
        None
        Text
        Image
        ImageAndText
    End Enum
    ''' <summary>
    ''' Same member names and values (0 to 3) as NetRptDisplayStyle above, but Integer-based instead
    ''' of Byte-based.
    ''' </summary>
    Public Enum RowHeaderDisplayStyle
        None
        Text
        Image
        ImageAndText
    End Enum
    Public Enum NGCurrentMouseAction
        maNone
        maMouseResizing
        maMouseSelecting
        maMouseMovingShape
        maDragDropRow
        maDragDropColumn
    End Enum
    ''' <summary>
    ''' English and Invariant share 0, and China and Chinese share 1, so a zero-initialised language
    ''' means English.
    ''' </summary>
    Public Enum NetRptLanguage As Byte
        English = 0
        China = 1
        Chinese = China
        Invariant = English
    End Enum
    Public Enum NetRptExportType As Byte
        PdfFile
        ImageFile
        WordFile
    End Enum
    ''' <summary>
    ''' With Flags, EnableAutoSize (1) and EnableStretch (2) combine by Or into 3 to mean both. Test
    ''' them with And or HasFlag rather than equality, because 3 equals neither named member.
    ''' </summary>
    <Flags>
    Public Enum AutoSizeMode As Byte
        None = 0
        EnableAutoSize = 1
        EnableStretch = 2
    End Enum
    ''' <summary>
    ''' Uses the same column-by-column layout as ImageAlignment: value \ 3 picks left, center or
    ''' right, and value Mod 3 picks top, middle or bottom. For example, RightMiddle = 7 gives
    ''' column 2 and row 1.
    ''' </summary>
    Public Enum NetRptPostion As Byte
        LeftTop = 0
        LeftMiddle = 1
        LeftBottom = 2
        CenterTop = 3
        CenterMiddle = 4
        CenterBottom = 5
        RightTop = 6
        RightMiddle = 7
        RightBottom = 8
    End Enum
    Public Enum NetRptDrawingTarget As Byte
        TScreen
        TImage
        TPrinter
    End Enum
    ''' <summary>
    ''' Starts at 1, so a default 0 is none of the three styles.
    ''' </summary>
    Public Enum CommonBorderStyle
        Normal = 1
        Raised = 2
        Inset = 3
    End Enum
    Public Enum NetRptDock As Byte
        None
        Left
        Top
        Right
        Bottom
        Fill
        FillAll
        FillLeft
        FillRight
        FillTop
        DownCenter
    End Enum

    Public Enum NetRptOrientation As Byte
        Portrait = 1
        ''' <summary>
        ''' &amp;H2S is a Short hex literal equal to 2, which fits the Byte base type. Portrait
        ''' starts at 1, so 0 matches no member.
        ''' </summary>
        Landscape = &H2S
    End Enum

    Public Enum NetRptDesignerType As Byte
        ReportDesigner = 0
        DrawingCanvas
    End Enum
    ''' <summary>
    ''' None takes 0, so each position is one higher than in NetRptPostion. Subtract 1 before
    ''' applying the \ 3 and Mod 3 layout: CenterBottom = 6 becomes 5, giving column 1 and row 2.
    ''' </summary>
    Public Enum NetRptMarkPostion As Byte
        None
        LeftTop
        LeftMiddle
        LeftBottom
        CenterTop
        CenterMiddle
        CenterBottom
        RightTop
        RightMiddle
        RightBottom
    End Enum

    Public Enum NetRptCreateShapeOption As Byte
        CreateOneCopy = 0
        CreateNewShape
    End Enum
    Public Enum NetRptCalcValOption As Byte
        Normal = 0
        Percent
    End Enum
    ''' <summary>
    ''' The T-prefixed members run from 0 to 13, and each unprefixed name aliases its T counterpart,
    ''' so MouseUp and TMouseUp are both 2.
    ''' </summary>
    Public Enum NetRptEventType As Byte
        TMouseMove = 0
        TMouseDown
        TMouseUp
        TMouseDblClick
        TDragDrop
        TDragEnter
        TDragLeave
        TDragOver
        TGiveFeedback
        TKeyDown
        TKeyPress
        TKeyUp
        TPreviewKeyDown
        TProcessCmdKey
        MouseMove = TMouseMove
        MouseDown = TMouseDown
        MouseUp = TMouseUp
        MouseDblClick = TMouseDblClick
        DragDrop = TDragDrop
        DragEnter = TDragEnter
        DragLeave = TDragLeave
        DragOver = TDragOver
        GiveFeedback = TGiveFeedback
        KeyDown = TKeyDown
        KeyPress = TKeyPress
        KeyUp = TKeyUp
        PreviewKeyDown = TPreviewKeyDown
        ProcessCmdKey = TProcessCmdKey
    End Enum

    ''' <summary>
    ''' After ckoRemoveSel = 4 the numbering jumps to 7, so 5 and 6 match no member and the four
    ''' drag options take 7 to 10.
    ''' </summary>
    Public Enum tpClickOption
        ckoNone = 0
        ckoSelectAll
        ckoClickRow
        ckoClickCol
        ckoRemoveSel
        ckoDragFixRow = 7
        ckoDragFixCol
        ckoDragInBody
        ckoDragInBodyUp
    End Enum
    ''' <summary>
    ''' The unnumbered members continue from msResizeSignal_Col = 2, giving msMovingShapeSignal = 3
    ''' and msScrollMoveInBtnSignal = 4.
    ''' </summary>
    Public Enum NGMouseSignal
        msNoSignal = 0
        msResizeSignal_Row = 1
        msResizeSignal_Col = 2
        msMovingShapeSignal
        msScrollMoveInBtnSignal
    End Enum
End Namespace
