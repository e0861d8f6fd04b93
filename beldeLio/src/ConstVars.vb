Option Strict On

''' <summary>
''' Summary description for ConstVars.
''' </summary>
Public Module ConstVars

    ' defaults
    Public Const DefaultCellHeight As Integer = &H17
    Public Const DefaultCellWidth As Integer = 100
    Public Const DefaultRowHeaderWidth As Integer = 50
    ''' <summary>
    ''' Floor for the row header width, 10 below DefaultRowHeaderWidth.
    ''' </summary>
    Public Const MinRowHeaderWidth As Integer = 40
    Public Const DefaultColumnCount As Integer = 10
    Public Const DefaultRowCount As Integer = 10
    Public Const C_DefaultCheckBoxWH As Integer = 15
    Public Const C_DefaultCellImageWH As Integer = 20
    Public Const C_IconWH As Integer = 18

    ' Extended borders
    Public Const CELL_INDENT_SIZE As Byte = 1
    ''' <summary>
    ''' Both are Byte constants of one unit each.
    ''' </summary>
    Public Const CELL_XY_PAD As Byte = 1

    ' Miscellaneous
    Public Const C_InvalidValue As Integer = -1

    Public Const C_Debug As Byte = 0

    ''' <summary>
    ''' Custom .NET date format: four-digit year, two-digit month and two-digit day, joined by
    ''' hyphens.
    ''' </summary>
    Public Const C_DefaultDateFormat As String = "yyyy-MM-dd"

End Module
