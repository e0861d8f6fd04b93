''' <summary>
''' File kinds numbered 0 to 4; the last two members are aliases of earlier ones.
''' </summary>
Public Enum lbeFileType
    ftTextFile
    ftExcel97_2003
    ftExcel2007NoMacro
    ftExcel2007MacroEnabled
    ftPDFFile
    ftExcel2007EnableMacro = ftExcel2007MacroEnabled
    ftPdf = ftPDFFile
End Enum
