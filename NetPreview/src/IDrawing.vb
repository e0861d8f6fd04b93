''' <summary>
''' Write-only property contracts through which report formatting is pushed into an object: one
''' interface for each border side and each diagonal, plus interior fill, alignment and font.
''' Implementers only receive values, and nothing can be read back through these interfaces. The
''' border interfaces all repeat the same Style, Color and Weight trio, so one class can serve
''' several sides by implementing several of them.
''' </summary>
Public Interface ITopBorder
    WriteOnly Property Style() As lbnReport.Border.LineStyle
    WriteOnly Property Color() As System.Drawing.Color
    WriteOnly Property Weight() As lbnReport.Border.LineWeight
End Interface
Public Interface IBottomBorder
    WriteOnly Property Style() As lbnReport.Border.LineStyle
    WriteOnly Property Color() As System.Drawing.Color
    WriteOnly Property Weight() As lbnReport.Border.LineWeight
End Interface
Public Interface IRightBorder
    WriteOnly Property Style() As lbnReport.Border.LineStyle
    WriteOnly Property Color() As System.Drawing.Color
    WriteOnly Property Weight() As lbnReport.Border.LineWeight
End Interface
Public Interface ILeftBorder
    WriteOnly Property Style() As lbnReport.Border.LineStyle
    WriteOnly Property Color() As System.Drawing.Color
    WriteOnly Property Weight() As lbnReport.Border.LineWeight
End Interface

Public Interface IDiagonalRightBorder
    WriteOnly Property Style() As lbnReport.Border.LineStyle
    WriteOnly Property Color() As System.Drawing.Color
    WriteOnly Property Weight() As lbnReport.Border.LineWeight
End Interface

Public Interface IDiagonalLeftBorder
    WriteOnly Property Style() As lbnReport.Border.LineStyle
    WriteOnly Property Color() As System.Drawing.Color
    WriteOnly Property Weight() As lbnReport.Border.LineWeight
End Interface

Public Interface IInterior
    WriteOnly Property Color() As System.Drawing.Color
    WriteOnly Property PatternColor() As System.Drawing.Color
    WriteOnly Property Pattern() As lbnReport.Interior.PatternStyle
End Interface

Public Interface IAlignment
    WriteOnly Property Vertical() As lbnReport.Alignment.VerticalAlignment
    WriteOnly Property Horizontal() As lbnReport.Alignment.HorizontalAlignment
    ''' <summary>
    ''' Indent is a Byte, so it spans 0 to 255.
    ''' </summary>
    WriteOnly Property Indent() As Byte
    WriteOnly Property WrapText() As Boolean
End Interface


Public Interface IFont
    ''' <summary>
    ''' FontSize is a whole Short, so fractional point sizes can't be passed.
    ''' </summary>
    WriteOnly Property FontSize() As Short
    WriteOnly Property FontStyle() As System.Drawing.FontStyle
    WriteOnly Property FontName() As String
End Interface

''' <summary>
''' Pairs a Read from a BinaryReader with a Write to a BinaryWriter. An implementer must read its
''' fields in exactly the order it writes them, or every value after the first mismatch comes back
''' shifted.
''' </summary>
Public Interface IReadWrite

    Sub Read(ByVal rd As IO.BinaryReader)

    Sub Write(ByVal wt As IO.BinaryWriter)


End Interface
