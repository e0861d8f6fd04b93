' Defines the contract for a cell style: font, alignment, indent and wrapping, a fill colour and
' pattern, four border sides, and a format string. ClearProperties is the only method; everything
' else is a read/write property.
Option Strict Off
Imports System.Drawing

Namespace lbDrawEngine.elriRel
Public Interface IStyle
    Property ForeColor() As Color
    Property FontName() As String
    Property FontSize() As Integer
    Property FontStyle() As FontStyle
    Property VerticalAlignment() As Enums.VerticalAlignment
    Property HorizontalAlignment() As Enums.HorizontalAlignment
    ''' <summary>
    ''' Indent is a Byte, so any indent level must fit in 0 to 255.
    ''' </summary>
    Property Indent() As Byte
    Property WrapText() As Boolean
    Property FillColor() As Color
    Property FillPatternColor() As Color
    Property FillPattern() As Interior.PatternStyle
    ''' <summary>
    ''' Each side has a style, colour and weight, listed in the order left, top, right, bottom.
    ''' </summary>
    Property LeftBorderStyle() As Border.LineStyle
    Property LeftBorderColor() As Color
    Property LeftBorderWeight() As Border.LineWeight
    Property TopBorderStyle() As Border.LineStyle
    Property TopBorderColor() As Color
    Property TopBorderWeight() As Border.LineWeight
    Property RightBorderStyle() As Border.LineStyle
    Property RightBorderColor() As Color
    Property RightBorderWeight() As Border.LineWeight
    Property BottomBorderStyle() As Border.LineStyle
    Property BottomBorderColor() As Color
    Property BottomBorderWeight() As Border.LineWeight
    Property FormatText() As String
    Sub ClearProperties()
End Interface

End Namespace
