' Spreads one style change across every cell of a grid row: each setter walks the row's Items from
' index 0 to Items.UBound and writes the same value into each item's Style (interior, alignment,
' font, four borders, two diagonals) or, for HIndent and VIndent, into the item itself. The class
' keeps no copy of any value and has no getters, so the row's look lives only in the items'
' styles, and items added to the row after a call are not touched by it. Interior colour,
' alignment and font are public members, and so are the bottom border's Style and Weight; every
' other border member is reachable only through its interface.
Namespace lbnReport.Shapes
    Public Class TGridRowStyle
        Implements IFont, IBottomBorder, ILeftBorder, ITopBorder, IRightBorder, IAlignment, IInterior, IDiagonalLeftBorder, IDiagonalRightBorder

        ''' <summary>
        ''' The row whose items receive every setting; it is set once by the constructor and every
        ''' setter dereferences it.
        ''' </summary>
        Protected m_GridRow As TGridRow
        Public Sub New(ByVal oGridRow As TGridRow)
            MyBase.New()
            m_GridRow = oGridRow
        End Sub
        Public ReadOnly Property GridRow() As TGridRow
            Get
                Return m_GridRow
            End Get
        End Property
        ''' <summary>
        ''' Picks a representative style for the row: the first item's Style when the row has at
        ''' least one item, otherwise the row's own style from F_GetStyle, so an empty row still
        ''' yields a style and never an index error.
        ''' </summary>
        Private Function pGetStyle() As Style
            If m_GridRow.Items.Count > 0 Then
                Return m_GridRow.Items.Item(0).Style
            Else
                Return m_GridRow.F_GetStyle()
            End If
        End Function
#Region "IInterior"
        ''' <summary>
        ''' Sets colour, pattern and pattern colour in one call per item through
        ''' Interior.SetInterior, in a single pass instead of three passes through Color, Pattern
        ''' and PatternColor; it carries no Implements clause, so it is not part of the IInterior
        ''' mapping.
        ''' </summary>
        Public Sub SetInterior(ByVal cColor As System.Drawing.Color, _
                                ByVal ePatternStyle As lbnReport.Interior.PatternStyle, _
                                ByVal cPatternColor As System.Drawing.Color)
            Dim i As Integer
            ' The bound is Items.UBound, the last valid index, so each existing item is visited
            ' once; every setter below repeats this loop shape.
            For i = 0 To m_GridRow.Items.UBound
                m_GridRow.Items.Item(i).Style.Interior.SetInterior(cColor, ePatternStyle, cPatternColor)
            Next i
        End Sub
        ''' <summary>
        ''' Implements IInterior.Color, so on this class the name Color means the fill colour; the
        ''' border colours have private implementations and need a cast to the matching border
        ''' interface.
        ''' </summary>
        Public WriteOnly Property Color() As System.Drawing.Color Implements IInterior.Color
            Set(ByVal Value As System.Drawing.Color)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.Interior.Color = Value
                Next i
            End Set
        End Property
        Public WriteOnly Property Pattern() As lbnReport.Interior.PatternStyle Implements IInterior.Pattern
            Set(ByVal Value As lbnReport.Interior.PatternStyle)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.Interior.Pattern = Value
                Next i
            End Set
        End Property
        Public WriteOnly Property PatternColor() As System.Drawing.Color Implements IInterior.PatternColor
            Set(ByVal Value As System.Drawing.Color)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.Interior.PatternColor = Value
                Next i
            End Set
        End Property
#End Region
#Region "Outline"
#Region "BorderAlignment"
        ''' <summary>
        ''' Horizontal and Vertical are set independently; changing one leaves the other as each
        ''' item had it, so items can still differ on the unchanged axis.
        ''' </summary>
        Public WriteOnly Property Horizontal() As lbnReport.Alignment.HorizontalAlignment Implements IAlignment.Horizontal
            Set(ByVal Value As lbnReport.Alignment.HorizontalAlignment)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.Alignment.Horizontal = Value
                Next i
            End Set
        End Property
        ''' <summary>
        ''' Indent is a Byte, so callers can only pass 0 to 255; this is the style's alignment
        ''' indent, separate from the item-level Indent1 and Indent2 written by HIndent and VIndent
        ''' at the end of the class.
        ''' </summary>
        Public WriteOnly Property Indent() As Byte Implements IAlignment.Indent
            Set(ByVal Value As Byte)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.Alignment.Indent = Value
                Next i
            End Set
        End Property
        Public WriteOnly Property Vertical() As lbnReport.Alignment.VerticalAlignment Implements IAlignment.Vertical
            Set(ByVal Value As lbnReport.Alignment.VerticalAlignment)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.Alignment.Vertical = Value
                Next i
            End Set
        End Property
        Public WriteOnly Property WrapText() As Boolean Implements IAlignment.WrapText
            Set(ByVal Value As Boolean)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.Alignment.WrapText = Value
                Next i
            End Set
        End Property
#End Region
#Region "IFont"
        Public WriteOnly Property FontName() As String Implements IFont.FontName
            Set(ByVal Value As String)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.Font.FontName = Value
                Next i
            End Set
        End Property
        ''' <summary>
        ''' FontSize is a Short, so only whole-number sizes can be passed through this class.
        ''' </summary>
        Public WriteOnly Property FontSize() As Short Implements IFont.FontSize
            Set(ByVal Value As Short)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.Font.FontSize = Value
                Next i
            End Set
        End Property
        ''' <summary>
        ''' The value written is the whole FontStyle flag combination, so bold italic is passed as
        ''' FontStyle.Bold Or FontStyle.Italic (1 Or 2 = 3).
        ''' </summary>
        Public WriteOnly Property FontStyle() As System.Drawing.FontStyle Implements IFont.FontStyle
            Set(ByVal Value As System.Drawing.FontStyle)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.Font.FontStyle = Value
                Next i
            End Set
        End Property
#End Region
#End Region
#Region "IOutLine"
#Region "IBottomBorder"
        ''' <summary>
        ''' Private explicit implementation: the bottom-border colour can be set only through an
        ''' IBottomBorder reference, since the public name Color already belongs to the interior
        ''' fill.
        ''' </summary>
        Private WriteOnly Property IBottomBorder_Color() As System.Drawing.Color Implements IBottomBorder.Color
            Set(ByVal Value As System.Drawing.Color)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.BottomBorder.Color = Value
                Next i
            End Set
        End Property
        ''' <summary>
        ''' Despite its general name, the public Style property writes only BottomBorder.Style; the
        ''' left, right, top and diagonal line styles are set through their own interfaces.
        ''' </summary>
        Public WriteOnly Property Style() As lbnReport.Border.LineStyle Implements IBottomBorder.Style
            Set(ByVal Value As lbnReport.Border.LineStyle)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.BottomBorder.Style = Value
                Next i
            End Set
        End Property
        ''' <summary>
        ''' Weight likewise touches only the bottom border of each item.
        ''' </summary>
        Public WriteOnly Property Weight() As lbnReport.Border.LineWeight Implements IBottomBorder.Weight
            Set(ByVal Value As lbnReport.Border.LineWeight)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.BottomBorder.Weight = Value
                Next i
            End Set
        End Property
#End Region
#Region "IDiagonalLeftBorder"

        ''' <summary>
        ''' The diagonal-left members are all private, so they are reachable only by casting this
        ''' object to IDiagonalLeftBorder; each one writes a single attribute of DiagonalLeftBorder
        ''' on every item.
        ''' </summary>
        Private WriteOnly Property IDiagonalLeftBorder_Color() As System.Drawing.Color Implements IDiagonalLeftBorder.Color
            Set(ByVal Value As System.Drawing.Color)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.DiagonalLeftBorder.Color = Value
                Next i
            End Set
        End Property

        Private WriteOnly Property IDiagonalLeftBorder_Style() As lbnReport.Border.LineStyle Implements IDiagonalLeftBorder.Style
            Set(ByVal Value As lbnReport.Border.LineStyle)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.DiagonalLeftBorder.Style = Value
                Next i
            End Set
        End Property
        Private WriteOnly Property IDiagonalLeftBorder_Weight() As lbnReport.Border.LineWeight Implements IDiagonalLeftBorder.Weight
            Set(ByVal Value As lbnReport.Border.LineWeight)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.DiagonalLeftBorder.Weight = Value
                Next i
            End Set
        End Property
#End Region
#Region "IDiagonalRightBorder"

        ''' <summary>
        ''' Same pattern for the opposite diagonal: private, interface-only, and writing
        ''' DiagonalRightBorder on each item.
        ''' </summary>
        Private WriteOnly Property IDiagonalRightBorder_Color() As System.Drawing.Color Implements IDiagonalRightBorder.Color
            Set(ByVal Value As System.Drawing.Color)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.DiagonalRightBorder.Color = Value
                Next i
            End Set
        End Property

        Private WriteOnly Property IDiagonalRightBorder_Style() As lbnReport.Border.LineStyle Implements IDiagonalRightBorder.Style
            Set(ByVal Value As lbnReport.Border.LineStyle)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.DiagonalRightBorder.Style = Value
                Next i
            End Set
        End Property
        Private WriteOnly Property IDiagonalRightBorder_Weight() As lbnReport.Border.LineWeight Implements IDiagonalRightBorder.Weight
            Set(ByVal Value As lbnReport.Border.LineWeight)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.DiagonalRightBorder.Weight = Value
                Next i
            End Set
        End Property
#End Region
#Region "ILeftBorder"

        ''' <summary>
        ''' Left border: private and interface-only, writing LeftBorder on each item. A full border
        ''' needs three separate calls (Color, Style, Weight), and each call is a full pass over the
        ''' row.
        ''' </summary>
        Private WriteOnly Property ILeftBorder_Color() As System.Drawing.Color Implements ILeftBorder.Color
            Set(ByVal Value As System.Drawing.Color)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.LeftBorder.Color = Value
                Next i
            End Set
        End Property

        Private WriteOnly Property ILeftBorder_Style() As lbnReport.Border.LineStyle Implements ILeftBorder.Style
            Set(ByVal Value As lbnReport.Border.LineStyle)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.LeftBorder.Style = Value
                Next i
            End Set
        End Property
        Private WriteOnly Property ILeftBorder_Weight() As lbnReport.Border.LineWeight Implements ILeftBorder.Weight
            Set(ByVal Value As lbnReport.Border.LineWeight)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.LeftBorder.Weight = Value
                Next i
            End Set
        End Property
#End Region
#Region "IRightBorder"

        ''' <summary>
        ''' Right border: same three private setters, reached through IRightBorder.
        ''' </summary>
        Private WriteOnly Property IRightBorder_Color() As System.Drawing.Color Implements IRightBorder.Color
            Set(ByVal Value As System.Drawing.Color)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.RightBorder.Color = Value
                Next i
            End Set
        End Property

        Private WriteOnly Property IRightBorder_Style() As lbnReport.Border.LineStyle Implements IRightBorder.Style
            Set(ByVal Value As lbnReport.Border.LineStyle)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.RightBorder.Style = Value
                Next i
            End Set
        End Property
        Private WriteOnly Property IRightBorder_Weight() As lbnReport.Border.LineWeight Implements IRightBorder.Weight
            Set(ByVal Value As lbnReport.Border.LineWeight)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.RightBorder.Weight = Value
                Next i
            End Set
        End Property
#End Region
#Region "ITopBorder"

        ''' <summary>
        ''' Top border: same three private setters, reached through ITopBorder.
        ''' </summary>
        Private WriteOnly Property ITopBorder_Color() As System.Drawing.Color Implements ITopBorder.Color
            Set(ByVal Value As System.Drawing.Color)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.TopBorder.Color = Value
                Next i
            End Set
        End Property

        Private WriteOnly Property ITopBorder_Style() As lbnReport.Border.LineStyle Implements ITopBorder.Style
            Set(ByVal Value As lbnReport.Border.LineStyle)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.TopBorder.Style = Value
                Next i
            End Set
        End Property
        Private WriteOnly Property ITopBorder_Weight() As lbnReport.Border.LineWeight Implements ITopBorder.Weight
            Set(ByVal Value As lbnReport.Border.LineWeight)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Style.TopBorder.Weight = Value
                Next i
            End Set
        End Property
#End Region
#End Region
        ''' <summary>
        ''' Writes Indent1 on each item itself, not on its Style. CShort runs inside the loop, so a
        ''' value outside -32768 to 32767 raises an OverflowException at the first item, before any
        ''' item is changed.
        ''' </summary>
        Public WriteOnly Property HIndent() As Integer
            Set(ByVal Value As Integer)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Indent1 = CShort(Value)
                Next i
            End Set
        End Property
        ''' <summary>
        ''' Same as HIndent but for Indent2, with the same Short range.
        ''' </summary>
        Public WriteOnly Property VIndent() As Integer
            Set(ByVal Value As Integer)
                Dim i As Integer
                For i = 0 To m_GridRow.Items.UBound
                    m_GridRow.Items.Item(i).Indent2 = CShort(Value)
                Next i
            End Set
        End Property
    End Class

End Namespace 'NetPreview.lbnReport.Shapes
