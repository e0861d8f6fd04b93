' Excel file formats numbered 1 to 3; no member has the value 0.
Imports System

Namespace lbnOutput
    Public Enum lbeExcelFileFormat
        Excel97_2003 = 1
        Excel2007NoMacro = 2
        Excel2007MacroEnabled = 3
    End Enum
End Namespace
