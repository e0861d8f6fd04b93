' Workbook file formats for output, numbered 1 to 3 in the order the members list them.
Namespace lbnOutput
    Public Enum lbeExcelFileFormat As Integer
        Excel97_2003 = 1
        Excel2007NoMacro = 2
        Excel2007MacroEnabled = 3
    End Enum
End Namespace
