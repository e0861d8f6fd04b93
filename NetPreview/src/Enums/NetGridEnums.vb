Imports System.Drawing

Namespace Enums


    ''' <summary>
    ''' Byte-sized, with ToRight as the default 0.
    ''' </summary>
    Public Enum NetGridEnterDirection As Byte
        ToRight
        ToRightEditable
        ToDown
        ToDownEditable
    End Enum


    Public Enum NetGridValidateType As Byte
        Disable
        EnablePreventFocusChange
        EnableAllowFocusChange
    End Enum

    Public Enum NetGridEditMode As Byte
        ''' <summary>
        ''' Cell can be edit when focus enterd
        ''' </summary>
        ''' <remarks></remarks>
        AutoEdit
        ''' <summary>
        ''' it is similar to AutoEdit, but on focus entered also selects the text's entire in the cell
        ''' </summary>
        ''' <remarks></remarks>
        AutoEditAndSelectingText
        ''' <summary>
        ''' Cell is can be edit when corresponds to mouse double click.
        ''' </summary>
        ''' <remarks></remarks>
        EditOnMouseDblClick

        ''' <summary>
        ''' Editing is turned off. Cell can only be edit programmatically
        ''' </summary>
        ''' <remarks></remarks>
        EditProgrammatically
    End Enum

    ''' <summary>
    ''' Values 0 to 5 are explicit, with maNone as the default.
    ''' </summary>
    Public Enum NGCurrentMouseAction
        maNone = 0
        maMouseResizing = 1 '- mouse resizing a Row or a Column.only moves the mouse.
        ''' <summary>
        ''' - the left mouse button is down and the mouse move, if in _lastCellHit.
        ''' This means the user is selecting?(Within a cell ? Dragging the mouse across multiple cell).
        ''' One Cell is seleted or a group of cell (all with the same state) in a region
        ''' or some classes like columns, rows or the entier grid.
        ''' </summary>
        ''' <remarks></remarks>
        maMouseSelecting = 2
        ''' <summary>
        ''' code: OnMouseMove
        ''' - the left button is down and the mouse move, if in _lastCellHit.
        ''' User click on the CellHit and drag the mouse. If you move the mouse from outside
        ''' the grid over a Cell this evet occurs too. this is the part of the code
        ''' we don't know jet ?(look the start of the OnMouseMove method)
        ''' </summary>
        ''' <remarks></remarks>
        maMouseMovingShape = 3
        maDragDropRow = 4
        maDragDropColumn = 5
    End Enum

    ''' <summary>
    ''' msNoSignal is 0, so an unset field means the mouse is over no active area.
    ''' </summary>
    Public Enum NGMouseSignal
        ''' <summary>
        ''' Mouse is not executing any Action
        ''' look at: CurrentMouseAction
        ''' </summary>
        ''' <remarks></remarks>
        msNoSignal = 0
        ''' <summary>
        ''' Mouse is on the resize area of a row
        ''' </summary>
        ''' <remarks></remarks>
        msResizeSignal_Row = 1
        ''' <summary>
        ''' Mouse is on the resize area of a column
        ''' </summary>
        ''' <remarks></remarks>
        msResizeSignal_Col = 2
        ''' <summary>
        ''' Mouse is on the moving area of a 'ExtraSpaceOnLeftToMoveIn' column
        ''' </summary>
        ''' <remarks></remarks>
        msMovingShapeSignal = 3
        msScrollMoveInBtnSignal = 4
    End Enum

    Public Enum NetGridDBEngine As Byte
        SQL
        Access
    End Enum

    ''' <summary>
    ''' None is 0, so an unset sort mode is unsorted.
    ''' </summary>
    Public Enum NetGridSortMode As Byte
        None
        Ascending
        Descending
    End Enum

    Public Enum NetGridColumnType As Byte
        Normal
        CheckBox
        Button
        ButtonAndText
        PopupMenu
        Image
        ImageAndText
    End Enum

    Public Enum NetGridCharState As Byte
        Normal
        UCase
        LCase
    End Enum

    ''' <summary>
    ''' Focus is 0, so an unset DrawCellStatus is Focus, not Normal.
    ''' </summary>
    Public Enum DrawCellStatus As Byte
        Focus
        Selected
        Normal
    End Enum

    ''' <summary>
    ''' CellSelect is 0 and is therefore the default.
    ''' </summary>
    Public Enum NetGridSelectionMode As Byte
        CellSelect
        FullRowSelect
        ColumnHeaderSelect
        FullColumnSelect
        RowHeaderSelect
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

    ''' <summary>
    ''' Starts at 1, so the default of 0 is none of the members.
    ''' </summary>
    Public Enum CommonBorderStyle
        Normal = 1
        Raised = 2
        Inset = 3
    End Enum

    ''' <summary>
    ''' Column-major order. Value \ 3 gives the column (left, center, right) and value Mod 3 gives
    ''' the row (top, middle, bottom). MiddleRight is 7, so 7 \ 3 = 2 is right and 7 Mod 3 = 1 is
    ''' middle.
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

    ''' <summary>
    ''' Automatic is 0 here and in HorizontalAlignment, so an unset field means Automatic.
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
    ''' Not a Flags enum, yet ImageAndText equals Text Or Image: 1 Or 2 = 3.
    ''' </summary>
    Public Enum RowHeaderDisplayStyle
        None = 0
        Text = 1
        Image = 2
        ImageAndText = 3
    End Enum

    ''' <summary>
    ''' Explicit Byte values 0 to 4, with None as the default.
    ''' </summary>
    Public Enum DataSourceType As Byte
        None = 0
        DataTbl = 1
        StringArray = 2
        ObjectForRowArray = 3
        IDataSource = 4
    End Enum

    ''' <summary>
    ''' None is 0, so the default keeps the focus cell when the grid is left.
    ''' </summary>
    Public Enum FocusStyle As Byte
        ''' <summary>
        ''' cell focus no change when leave
        ''' </summary>
        ''' <remarks></remarks>
        None
        RemoveFocusCellOnLeave
        RemoveSelectionOnLeave
    End Enum

    ''' <summary>
    ''' EnableAutoSize Or EnableStretch gives 3, which has no name of its own.
    ''' </summary>
    <Flags> _
    Public Enum AutoSizeMode As Byte
        None = &H0 '0000&
        EnableAutoSize = &H1 '0001&
        EnableStretch = &H2 '0010&
    End Enum
End Namespace
