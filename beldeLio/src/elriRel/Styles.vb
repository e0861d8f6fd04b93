' Declares the styling and drawing contracts. IStyle gathers font, alignment, indent, wrapping,
' fill, border and format-text settings behind one object. IDraw is an assembly-only pair of
' drawing entry points that take a DrawArgs. IFont bundles a font's name, size and style.
Imports beldeLio.Enums
Imports System.Drawing

Namespace elriRel
    ''' <summary>
    ''' Borders are described side by side. Each of the four sides has its own separate style,
    ''' colour and weight properties rather than one border object.
    ''' </summary>
    Public Interface IStyle
        Property ForeColor() As System.Drawing.Color
        Property FontName() As String
        Property FontSize() As Integer
        Property FontStyle() As FontStyle
        Property VerticalAlignment() As Enums.VerticalAlignment
        Property HorizontalAlignment() As Enums.HorizontalAlignment
        ''' <summary>
        ''' Indent is a Byte, so it only holds 0 to 255.
        ''' </summary>
        Property Indent() As Byte
        Property WrapText() As Boolean
        Property FillColor() As System.Drawing.Color
        Property FillPatternColor() As System.Drawing.Color
        Property FillPattern() As Interior.PatternStyle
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

    ''' <summary>
    ''' This interface is Friend, so only code in this assembly can implement or call it, unlike the
    ''' public IStyle and IFont.
    ''' </summary>
    Friend Interface IDraw
        Sub Draw(ByVal e As DrawArgs)
        Sub DrawFocus(ByVal e As DrawArgs)
    End Interface

    Public Interface IFont
        Property Name() As String
        ''' <summary>
        ''' Size is an Integer, so fractional point sizes cannot be expressed through this
        ''' interface.
        ''' </summary>
        Property Size() As Integer
        Property FontStyle() As FontStyle
    End Interface

End Namespace
