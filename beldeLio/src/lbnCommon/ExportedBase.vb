' Provides the shared base for grid objects: it keeps a NetGrid reference, exposes cell formatting
' as typed properties, and copies formatting between editor controls and a property collection.
' Each property getter reads one GridPropertyID from DrawingProperties(). Each setter hands the
' value to the abstract UpdatePropertyValue, so derived classes decide where values are stored.
' GetDrawingStyle builds a Style from the grid's default cell style with DrawingProperties laid
' over it. UpdateData uses that Style to fill an editor control (bTrue) or, going the other way,
' writes back only the values the control changed.
Imports System.Windows.Forms
Imports beldeLio.elriRel
Imports beldeLio.elriRel.Border
Imports beldeLio.Enums


Namespace lbnCommon

    ''' <summary>
    ''' Derived classes must supply the three property collections, cell containment, validity,
    ''' clearing and property updates. The formatting properties and UpdateData here are built only
    ''' on top of those members.
    ''' </summary>
    Public MustInherit Class ExportedBase : Implements IExportedBase
        ''' <summary>
        ''' Can be Nothing. RefreshMe checks for that, but GetDrawingStyle reads DefaultCellStyle
        ''' from it directly, so drawing-style calls need a grid.
        ''' </summary>
        Protected m_Grid As NetGrid

        Public MustOverride Sub CopyToClipboard()


        ''' <summary>
        ''' Three separate collections are declared. In this class, GetOut_Properties backs the
        ''' public Properties view, while DrawingProperties backs every formatting getter and
        ''' GetDrawingStyle.
        ''' </summary>
        Friend MustOverride Function SetIn_Properties() As GridPropertyCollection
        Friend MustOverride Function GetOut_Properties() As GridPropertyCollection
        Friend MustOverride Function DrawingProperties() As GridPropertyCollection


        ''' <summary>
        ''' Two overloads test the same cell membership: one by row and column index, one by a
        ''' Position object.
        ''' </summary>
        Public MustOverride Function ContainsCell(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Boolean
        Public MustOverride Function ContainsCell(ByVal oCellPostion As Position) As Boolean


        Public MustOverride Function IsValid() As Boolean

        Friend MustOverride Sub Clear()
        Public MustOverride Sub ClearValue()

        ''' <summary>
        ''' Every formatting setter and every write-back branch of UpdateData goes through this
        ''' method, so it alone decides how a changed value is stored.
        ''' </summary>
        Public MustOverride Sub UpdatePropertyValue(ByVal ePropertyID As Enums.GridPropertyID, ByVal PropertyValue As Object)
        Public MustOverride Sub ClearProperties()

        ''' <summary>
        ''' Does nothing when no grid was given, so it is safe to call on an object built with a
        ''' Nothing grid.
        ''' </summary>
        Public Sub RefreshMe()
            If m_Grid IsNot Nothing Then
                m_Grid.RefreshMe()
            End If
        End Sub

        Public ReadOnly Property Grid() As NetGrid
            Get
                Return m_Grid
            End Get
        End Property

        ''' <summary>
        ''' Stores the grid as given, with no check; a Nothing grid is accepted here and only fails
        ''' later in members that need it.
        ''' </summary>
        Public Sub New(ByVal p_Grid As NetGrid)
            m_Grid = p_Grid
        End Sub

        ''' <summary>
        ''' Calls GetOut_Properties on every read, so callers see whatever collection the derived
        ''' class returns at that moment rather than a cached one.
        ''' </summary>
        Public ReadOnly Property Properties() As IGridProperties Implements IExportedBase.Properties
            Get
                Return Me.GetOut_Properties()
            End Get
        End Property

        ''' <summary>
        ''' Returns a new Style on each call, so UpdateData works from a snapshot taken at its
        ''' start. A property missing from DrawingProperties keeps the grid's default cell style
        ''' value.
        ''' </summary>
        Friend Overridable Function GetDrawingStyle() As Style
            Dim oStyle As New Style(m_Grid.DefaultCellStyle), bApplyStyle As Boolean
            Dim oProperties As GridPropertyCollection = Me.DrawingProperties()

            ' A Nothing or empty collection is skipped, which leaves the Style at the grid
            ' defaults instead of calling UpdateStyle on it.
            bApplyStyle = (oProperties IsNot Nothing) AndAlso (oProperties.Count() > 0)
            If bApplyStyle Then
                oProperties.UpdateStyle(oStyle)
            End If

            Return oStyle
        End Function

        ''' <summary>
        ''' Merging is off by default. Merged always reads False and its setter throws the value
        ''' away unless a derived class overrides both members.
        ''' </summary>
        Public Overridable Function CanMerged() As Boolean
            Return False
        End Function
        Public Overridable Property Merged() As Boolean
            Get
                Return False
            End Get
            Set(ByVal value As Boolean)
            End Set
        End Property

        ''' <summary>
        ''' Here a Nothing property value turns into Nothing for Color, which in VB is the default
        ''' (empty) Color. The other getters cast with CType directly, and that also gives the
        ''' type's default for Nothing.
        ''' </summary>
        Public Property BottomBorderColor() As System.Drawing.Color
            Get
                Dim NewValue As Object
                ' Unlike GetDrawingStyle, the getters call GetPropertyValue directly on
                ' DrawingProperties, so they need that method to return a collection, not Nothing.
                NewValue = Me.DrawingProperties.GetPropertyValue(GridPropertyID.BottomBorderColor)
                If Not NewValue Is Nothing Then
                    Return CType(NewValue, Drawing.Color)
                Else
                    Return Nothing
                End If

            End Get
            Set(ByVal Value As System.Drawing.Color)
                Me.UpdatePropertyValue(GridPropertyID.BottomBorderColor, Value)
            End Set
        End Property
        ''' <summary>
        ''' The border properties come in twelve: Bottom, Left, Right and Top, each with Color,
        ''' Style and Weight. Each reads and writes its own GridPropertyID.
        ''' </summary>
        Public Property BottomBorderStyle() As LineStyle
            Get
                Return CType(Me.DrawingProperties.GetPropertyValue(GridPropertyID.BottomBorderStyle), LineStyle)
            End Get
            Set(ByVal Value As LineStyle)
                Me.UpdatePropertyValue(GridPropertyID.BottomBorderStyle, Value)
            End Set
        End Property
        Public Property BottomBorderWeight() As LineWeight
            Get
                Return CType(Me.DrawingProperties.GetPropertyValue(GridPropertyID.BottomBorderWeight), LineWeight)
            End Get
            Set(ByVal Value As LineWeight)
                Me.UpdatePropertyValue(GridPropertyID.BottomBorderWeight, Value)
            End Set
        End Property

        ''' <summary>
        ''' The fill properties (colour, pattern, pattern colour) map one to one onto the Interior
        ''' part of the Style that UpdateStyle builds.
        ''' </summary>
        Public Property FillColor() As System.Drawing.Color
            Get
                Return CType(Me.DrawingProperties.GetPropertyValue(GridPropertyID.FillColor), System.Drawing.Color)
            End Get
            Set(ByVal Value As System.Drawing.Color)
                Me.UpdatePropertyValue(GridPropertyID.FillColor, Value)
            End Set
        End Property
        Public Property FillPattern() As Interior.PatternStyle
            Get
                Return CType(Me.DrawingProperties.GetPropertyValue(GridPropertyID.FillPattern), Interior.PatternStyle)
            End Get
            Set(ByVal Value As Interior.PatternStyle)
                Me.UpdatePropertyValue(GridPropertyID.FillPattern, Value)
            End Set
        End Property
        Public Property FillPatternColor() As System.Drawing.Color
            Get
                Return CType(Me.DrawingProperties.GetPropertyValue(GridPropertyID.FillPatternColor), System.Drawing.Color)
            End Get
            Set(ByVal Value As System.Drawing.Color)
                Me.UpdatePropertyValue(GridPropertyID.FillPatternColor, Value)
            End Set
        End Property

        Public Property FontName() As String
            Get
                Return CType(Me.DrawingProperties.GetPropertyValue(GridPropertyID.FontName), String)
            End Get
            Set(ByVal Value As String)
                Me.UpdatePropertyValue(GridPropertyID.FontName, Value)
            End Set
        End Property
        ''' <summary>
        ''' The setter takes an Integer, but UpdateData passes Font.Size (a Single) straight to
        ''' UpdatePropertyValue. The getter's CType must convert whichever numeric type was stored.
        ''' </summary>
        Public Property FontSize() As Integer
            Get
                Return CType(Me.DrawingProperties.GetPropertyValue(GridPropertyID.FontSize), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me.UpdatePropertyValue(GridPropertyID.FontSize, Value)
            End Set
        End Property
        Public Property FontStyle() As System.Drawing.FontStyle
            Get
                Return CType(Me.DrawingProperties.GetPropertyValue(GridPropertyID.FontStyle), Drawing.FontStyle)
            End Get
            Set(ByVal Value As System.Drawing.FontStyle)
                Me.UpdatePropertyValue(GridPropertyID.FontStyle, Value)
            End Set
        End Property
        Public Property ForeColor() As System.Drawing.Color
            Get
                Return CType(Me.DrawingProperties.GetPropertyValue(GridPropertyID.ForeColor), System.Drawing.Color)
            End Get
            Set(ByVal Value As System.Drawing.Color)
                Me.UpdatePropertyValue(GridPropertyID.ForeColor, Value)
            End Set
        End Property

        Public Property HorizontalAlignment() As Enums.HorizontalAlignment
            Get
                Return CType(Me.DrawingProperties.GetPropertyValue(GridPropertyID.HorizontalAlignment), Enums.HorizontalAlignment)
            End Get
            Set(ByVal Value As Enums.HorizontalAlignment)
                Me.UpdatePropertyValue(GridPropertyID.HorizontalAlignment, Value)
            End Set
        End Property
        ''' <summary>
        ''' Stored and read back as a Byte, so an indent is limited to 0 to 255.
        ''' </summary>
        Public Property Indent() As Byte
            Get
                Return CType(Me.DrawingProperties.GetPropertyValue(GridPropertyID.Indent), Byte)
            End Get
            Set(ByVal Value As Byte)
                Me.UpdatePropertyValue(GridPropertyID.Indent, Value)
            End Set
        End Property

        Public Property LeftBorderColor() As System.Drawing.Color
            Get
                Return CType(Me.DrawingProperties.GetPropertyValue(GridPropertyID.LeftBorderColor), System.Drawing.Color)
            End Get
            Set(ByVal Value As System.Drawing.Color)
                Me.UpdatePropertyValue(GridPropertyID.LeftBorderColor, Value)
            End Set
        End Property
        Public Property LeftBorderStyle() As LineStyle
            Get
                Return CType(Me.DrawingProperties.GetPropertyValue(GridPropertyID.LeftBorderStyle), LineStyle)
            End Get
            Set(ByVal Value As LineStyle)
                Me.UpdatePropertyValue(GridPropertyID.LeftBorderStyle, Value)
            End Set
        End Property
        Public Property LeftBorderWeight() As LineWeight
            Get
                Return CType(Me.DrawingProperties.GetPropertyValue(GridPropertyID.LeftBorderWeight), LineWeight)
            End Get
            Set(ByVal Value As LineWeight)
                Me.UpdatePropertyValue(GridPropertyID.LeftBorderWeight, Value)
            End Set
        End Property
        Public Property RightBorderColor() As System.Drawing.Color
            Get
                Return CType(Me.DrawingProperties.GetPropertyValue(GridPropertyID.RightBorderColor), System.Drawing.Color)
            End Get
            Set(ByVal Value As System.Drawing.Color)
                Me.UpdatePropertyValue(GridPropertyID.RightBorderColor, Value)
            End Set
        End Property

        Public Property RightBorderStyle() As LineStyle
            Get
                Return CType(Me.DrawingProperties.GetPropertyValue(GridPropertyID.RightBorderStyle), LineStyle)
            End Get
            Set(ByVal Value As LineStyle)
                Me.UpdatePropertyValue(GridPropertyID.RightBorderStyle, Value)
            End Set
        End Property
        Public Property RightBorderWeight() As LineWeight
            Get
                Return CType(Me.DrawingProperties.GetPropertyValue(GridPropertyID.RightBorderWeight), LineWeight)
            End Get
            Set(ByVal Value As LineWeight)
                Me.UpdatePropertyValue(GridPropertyID.RightBorderWeight, Value)
            End Set
        End Property
        Public Property TopBorderColor() As System.Drawing.Color
            Get
                Return CType(Me.DrawingProperties.GetPropertyValue(GridPropertyID.TopBorderColor), System.Drawing.Color)
            End Get
            Set(ByVal Value As System.Drawing.Color)
                Me.UpdatePropertyValue(GridPropertyID.TopBorderColor, Value)
            End Set
        End Property
        Public Property TopBorderStyle() As LineStyle
            Get
                Return CType(Me.DrawingProperties.GetPropertyValue(GridPropertyID.TopBorderStyle), LineStyle)
            End Get
            Set(ByVal Value As LineStyle)
                Me.UpdatePropertyValue(GridPropertyID.TopBorderStyle, Value)
            End Set
        End Property
        Public Property TopBorderWeight() As LineWeight
            Get
                Return CType(Me.DrawingProperties.GetPropertyValue(GridPropertyID.TopBorderWeight), LineWeight)
            End Get
            Set(ByVal Value As LineWeight)
                Me.UpdatePropertyValue(GridPropertyID.TopBorderWeight, Value)
            End Set
        End Property
        Public Property VerticalAlignment() As Enums.VerticalAlignment
            Get
                Return CType(Me.DrawingProperties.GetPropertyValue(GridPropertyID.VerticalAlignment), Enums.VerticalAlignment)
            End Get
            Set(ByVal Value As Enums.VerticalAlignment)
                Me.UpdatePropertyValue(GridPropertyID.VerticalAlignment, Value)
            End Set
        End Property
        Public Property WrapText() As Boolean
            Get
                Return CType(Me.DrawingProperties.GetPropertyValue(GridPropertyID.WrapText), Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me.UpdatePropertyValue(GridPropertyID.WrapText, Value)
            End Set
        End Property

        ''' <summary>
        ''' Read and written like the other formatting properties, but UpdateData never touches it.
        ''' </summary>
        Public Property FormatText() As String
            Get
                Return CType(Me.DrawingProperties.GetPropertyValue(GridPropertyID.FormatText), String)
            End Get
            Set(ByVal Value As String)
                Me.UpdatePropertyValue(GridPropertyID.FormatText, Value)
            End Set
        End Property

        ''' <summary>
        ''' Picks a branch by the editor control's type. bTrue copies the current drawing style into
        ''' the control. False compares the control against that style and calls UpdatePropertyValue
        ''' only for values that differ. A control of any other type is ignored.
        ''' </summary>
        Friend Overridable Sub UpdateData(ByVal oInnerControl As System.Windows.Forms.Control, ByVal bTrue As Boolean)
            Dim oDrawingStyle As elriRel.Style = Me.GetDrawingStyle(), NewValue As Byte
            Dim LineColor As Drawing.Color, oLineStyle As LineStyle, oLineWeight As LineWeight
            Dim oFontCtl As InnerCtl_TextBox

            ' One Byte is reused for the raw alignment codes and for the fill pattern code sent on
            ' write-back.
            NewValue = 0

            If TypeOf oInnerControl Is InnerCtl_TextBox Then
                oFontCtl = CType(oInnerControl, InnerCtl_TextBox)

                If bTrue Then
                    ' On load, Top selects combo index 1, Bottom index 2, and anything else index
                    ' 0.
                    Select Case oDrawingStyle.Alignment.Vertical
                        Case Enums.VerticalAlignment.Top
                            oFontCtl.cboVAlign.SelectedIndex = 1
                        Case Enums.VerticalAlignment.Bottom
                            oFontCtl.cboVAlign.SelectedIndex = 2
                        Case Else
                            oFontCtl.cboVAlign.SelectedIndex = 0
                    End Select

                    ' On load, Left selects index 1, Right index 2, and anything else index 0.
                    Select Case oDrawingStyle.Alignment.Horizontal
                        Case Enums.HorizontalAlignment.Left
                            oFontCtl.cboHAlign.SelectedIndex = 1
                        Case Enums.HorizontalAlignment.Right
                            oFontCtl.cboHAlign.SelectedIndex = 2
                        Case Else
                            oFontCtl.cboHAlign.SelectedIndex = 0
                    End Select

                    ' Shows the font as its name, a space and its size; a 10-point font shows as
                    ' the name followed by " 10".
                    oFontCtl.txtFont.Text = oDrawingStyle.Font.FontName & " " & oDrawingStyle.Font.FontSize
                Else

                    ' On write-back, combo index 1 sends 3, index 2 sends 2, and anything else
                    ' sends 1. These are raw Byte codes compared numerically with the current
                    ' vertical alignment.
                    Select Case oFontCtl.cboVAlign.SelectedIndex
                        Case 1
                            NewValue = 3
                        Case 2
                            NewValue = 2
                        Case Else
                            NewValue = 1
                    End Select

                    ' Writing only on a difference means an unchanged control does not call
                    ' UpdatePropertyValue at all.
                    If oDrawingStyle.Alignment.Vertical <> NewValue Then
                        Me.UpdatePropertyValue(GridPropertyID.VerticalAlignment, NewValue)
                    End If

                    ' On write-back, index 1 sends 2, index 2 sends 3, and anything else sends 1,
                    ' so the horizontal codes are not in the same order as the vertical ones.
                    Select Case oFontCtl.cboHAlign.SelectedIndex
                        Case 1
                            NewValue = 2
                        Case 2
                            NewValue = 3
                        Case Else
                            NewValue = 1

                    End Select

                    If oDrawingStyle.Alignment.Horizontal <> NewValue Then
                        Me.UpdatePropertyValue(GridPropertyID.HorizontalAlignment, NewValue)
                    End If

                    ' Font values are taken from the text box's Font object, not from its Text.
                    ' The load path set only the Text, so what is written back is whatever Font
                    ' the text box holds.
                    If oDrawingStyle.Font.FontName <> oFontCtl.txtFont.Font.Name Then
                        Me.UpdatePropertyValue(GridPropertyID.FontName, oFontCtl.txtFont.Font.Name)
                    End If

                    ' Font.Size is a Single, so a fractional size such as 10.5 never equals an
                    ' integer FontSize and is always sent.
                    If oDrawingStyle.Font.FontSize <> oFontCtl.txtFont.Font.Size Then
                        Me.UpdatePropertyValue(GridPropertyID.FontSize, oFontCtl.txtFont.Font.Size)
                    End If

                    If oDrawingStyle.Font.FontStyle <> oFontCtl.txtFont.Font.Style Then
                        Me.UpdatePropertyValue(GridPropertyID.FontStyle, oFontCtl.txtFont.Font.Style)
                    End If

                End If

                oFontCtl = Nothing

            ElseIf TypeOf oInnerControl Is InnerCtl_Fill Then
                With CType(oInnerControl, InnerCtl_Fill)
                    If bTrue Then
                        ' The two option buttons are mutually exclusive here: the first means no
                        ' pattern, the second means some pattern.
                        .fillOPt1.Checked = (oDrawingStyle.Interior.Pattern = Interior.PatternStyle.None)
                        .fillOPt2.Checked = Not (oDrawingStyle.Interior.Pattern = Interior.PatternStyle.None)
                        ' The text boxes act as colour swatches; their BackColor holds the fill
                        ' colour and the fore colour.
                        .txtFillColor.BackColor = oDrawingStyle.Interior.Color
                        .txtForeColor.BackColor = oDrawingStyle.ForeColor
                    Else
                        ' Only two codes come back: 0 when the first option is checked, 1
                        ' otherwise. Any finer pattern choice collapses to 1, and that is written
                        ' whenever it differs from CInt of the current pattern.
                        If .fillOPt1.Checked Then
                            NewValue = CType(0, Byte)
                        Else
                            NewValue = CType(1, Byte)
                        End If

                        If CInt(oDrawingStyle.Interior.Pattern) <> NewValue Then
                            Me.UpdatePropertyValue(GridPropertyID.FillPattern, NewValue)
                        End If

                        If oDrawingStyle.Interior.Color <> .txtFillColor.BackColor Then
                            Me.UpdatePropertyValue(GridPropertyID.FillColor, .txtFillColor.BackColor)
                        End If

                        ' The fore colour is edited on the fill control, so an unchanged swatch
                        ' leaves ForeColor alone even if other fill values change.
                        If oDrawingStyle.ForeColor <> .txtForeColor.BackColor Then
                            Me.UpdatePropertyValue(GridPropertyID.ForeColor, .txtForeColor.BackColor)
                        End If
                    End If

                End With


            ElseIf TypeOf oInnerControl Is InnerCtl_Common Then
                With CType(oInnerControl, InnerCtl_Common)
                    If bTrue Then
                        ' Merge is disabled on every load here, whatever CanMerged reports.
                        .chkWrapText.Checked = oDrawingStyle.Alignment.WrapText
                        .chkMergeCells.Enabled = False

                    Else

                        ' Wrap text is the only value this control writes back.
                        If oDrawingStyle.Alignment.WrapText <> .chkWrapText.Checked Then
                            Me.UpdatePropertyValue(GridPropertyID.WrapText, .chkWrapText.Checked)
                        End If
                    End If

                End With

            ElseIf TypeOf oInnerControl Is InnerCtl_Border Then
                With CType(oInnerControl, InnerCtl_Border)
                    If bTrue Then
                        ' Only the left border is loaded, and it stands for all four sides in the
                        ' editor.
                        .UpdataData_Weight(oDrawingStyle.LeftBorder.Weight, bTrue)
                        .UpdataData_LineStyle(oDrawingStyle.LeftBorder.Style, bTrue)
                        .txtLineColor.BackColor = oDrawingStyle.LeftBorder.Color

                    Else
                        ' The locals start at None and are passed to the control's UpdataData_
                        ' methods with bTrue False before being compared. The same weight, style
                        ' and colour are then applied to all four sides, each written only if that
                        ' side differs.
                        oLineWeight = LineWeight.None
                        oLineStyle = LineStyle.None
                        .UpdataData_Weight(oLineWeight, bTrue)
                        If oDrawingStyle.BottomBorder.Weight <> oLineWeight Then
                            Me.UpdatePropertyValue(GridPropertyID.BottomBorderWeight, oLineWeight)
                        End If

                        If oDrawingStyle.LeftBorder.Weight <> oLineWeight Then
                            Me.UpdatePropertyValue(GridPropertyID.LeftBorderWeight, oLineWeight)
                        End If

                        If oDrawingStyle.TopBorder.Weight <> oLineWeight Then
                            Me.UpdatePropertyValue(GridPropertyID.TopBorderWeight, oLineWeight)
                        End If

                        If oDrawingStyle.RightBorder.Weight <> oLineWeight Then
                            Me.UpdatePropertyValue(GridPropertyID.RightBorderWeight, oLineWeight)
                        End If

                        .UpdataData_LineStyle(oLineStyle, bTrue)
                        If oDrawingStyle.BottomBorder.Style <> oLineStyle Then
                            Me.UpdatePropertyValue(GridPropertyID.BottomBorderStyle, oLineStyle)
                        End If

                        If oDrawingStyle.LeftBorder.Style <> oLineStyle Then
                            Me.UpdatePropertyValue(GridPropertyID.LeftBorderStyle, oLineStyle)
                        End If

                        If oDrawingStyle.TopBorder.Style <> oLineStyle Then
                            Me.UpdatePropertyValue(GridPropertyID.TopBorderStyle, oLineStyle)
                        End If

                        If oDrawingStyle.RightBorder.Style <> oLineStyle Then
                            Me.UpdatePropertyValue(GridPropertyID.RightBorderStyle, oLineStyle)
                        End If

                        ' A single swatch colour is applied to every side, so sides that had
                        ' different colours end up the same once any of them is written.
                        LineColor = .txtLineColor.BackColor
                        If oDrawingStyle.BottomBorder.Color <> LineColor Then
                            Me.UpdatePropertyValue(GridPropertyID.BottomBorderColor, LineColor)
                        End If

                        If oDrawingStyle.LeftBorder.Color <> LineColor Then
                            Me.UpdatePropertyValue(GridPropertyID.LeftBorderColor, LineColor)
                        End If

                        If oDrawingStyle.TopBorder.Color <> LineColor Then
                            Me.UpdatePropertyValue(GridPropertyID.TopBorderColor, LineColor)
                        End If

                        If oDrawingStyle.RightBorder.Color <> LineColor Then
                            Me.UpdatePropertyValue(GridPropertyID.RightBorderColor, LineColor)
                        End If
                    End If

                End With

            End If
        End Sub

    End Class

End Namespace
