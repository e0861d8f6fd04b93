Option Explicit On 
Option Strict On
Option Infer Off

Public Module ConstVars
Public Const C_Version As Integer = 1
Public Const C_DefaultCheckBoxWH As Integer = 15
Public Const C_DefaultCellImageWH As Integer = 20
Public Const C_IconWH As Integer = 18

Public Const CELL_INDENT_SIZE As Byte = 1
Public Const CELL_XY_PAD As Byte = 1 'corresponds to BevelWidth in Windows

Public Const C_InvalidValue As Integer = -1
Public Const C_MinWH As Integer = 4
Public Const C_SelectedMarkWH As Integer = 6

Public Const C_ListMaxLtd As Integer = 2000000

'Be carful when switching these many para, the program could become very slow!!
Public Const C_Debug As Boolean = False    'set the program as debug mode? 
Public Const C_DebugAndMsgBox As Boolean = False 'if we are in debug mode, shall we show debug messages for each events?

''' <summary>
''' MM is month and mm would be minutes in a .NET format string, so keep the case as is.
''' </summary>
Public Const C_DefaultDateFormat As String = "yyyy-MM-dd"
Public Const C_DefaultObjCode As Integer = 1111

''' <summary>
''' Constant concatenation is folded at compile time, so the file name is sysobjects_storage.rdb.
''' </summary>
Public Const c_sysobjects_storage As String = "sysobjects_storage" & ".rdb"
End Module
