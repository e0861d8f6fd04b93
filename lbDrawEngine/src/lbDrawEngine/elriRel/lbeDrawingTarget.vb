' Byte-backed drawing targets valued 0 to 2; dtPDF aliases ToPdf.
Option Strict Off
Namespace lbDrawEngine.elriRel
Public Enum lbeDrawingTarget As Byte
    ToScreen
    ToPrinter
    ToPdf
    dtPDF = ToPdf
End Enum

End Namespace
