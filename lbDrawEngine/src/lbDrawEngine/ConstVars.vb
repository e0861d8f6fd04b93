' Shared constants for the drawing engine: save-format version numbers, default and minimum pixel
' sizes for rows, columns, check boxes, cell images and icons, a sentinel for invalid values, a
' list size limit, debug switches and a default date format.
Option Explicit On
Option Strict On

Namespace lbDrawEngine
Public Module ConstVars
    Public Const C_CheckVersion As Int32 = &H1S
    Public Const C_PageSaveVersion As Int32 = 2
    Public Const C_DefaultCheckBoxWH As Int32 = 15
    Public Const C_DefaultCellImageWH As Int32 = 20
    Public Const C_TextOffsetXY As Int32 = 3
    Public Const C_IconWH As Int32 = 18
    Public Const CELL_INDENT_SIZE As Byte = 1S
    Public Const CELL_XY_PAD As Byte = 1S
    Public Const C_InvalidValue As Int32 = -1
    Public Const C_MinWH As Int32 = 4
    Public Const C_SelectedMarkWH As Int32 = 6
    Public Const C_ListMaxLtd As Int32 = 2000000
    Public Const C_Debug As Boolean = False
    Public Const C_DebugAndMsgBox As Boolean = False

    Public Const C_DefaultDateFormat As String = "yyyy-MM-dd"
    Public Const C_DefaultObjCode As Int32 = &H457


    ''' <summary>
    ''' Each minimum sits below its default: rows 10 against 25, columns 20 against 35.
    ''' </summary>
    Public Const C_MinRowHeight As Int32 = 10
    Public Const C_DefaultRowHeight As Int32 = 25
    Public Const C_MinColumnWidth As Int32 = 20
    Public Const C_DefaultColumnWidth As Int32 = 35

End Module
End Namespace
