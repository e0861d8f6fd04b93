' Declares two drawing contracts: IFont, which holds a font's name, size and style, and
' IExtendedDrawing, a set of geometry, fill, outline, text, image and clipping operations. Every
' IExtendedDrawing member except Zoom takes a ReportDrawArgs first, so callers pass the same draw
' context through each call. Most drawing calls take a Style, but the point-to-point DrawLine
' takes a Border and FillRect takes an Interior.
Option Strict Off
Imports System.Drawing

Namespace lbDrawEngine.elriRel
Public Interface IFont
    Property Name() As String
    Property Size() As Integer
    Property FontStyle() As FontStyle

End Interface

Public Interface IExtendedDrawing
    ''' <summary>
    ''' Both methods return a new value, a Rectangle here and a Point below, built from the input
    ''' under the given draw arguments.
    ''' </summary>
    Function GetDrawingRect(ByVal dr As ReportDrawArgs, ByVal rc As Rectangle) As Rectangle
    Function GetDrawingPoint(ByVal dr As ReportDrawArgs, ByVal pt As Point) As Point
    ''' <summary>
    ''' The two DrawLine overloads differ in their inputs: one takes a rectangle with a Style, the
    ''' other two points with a Border.
    ''' </summary>
    Sub DrawLine(ByVal dr As ReportDrawArgs, ByVal lineRect As Rectangle, ByVal oStyle As Style)
    Sub DrawLine(ByVal dr As ReportDrawArgs, ByVal pt1 As Point, ByVal pt2 As Point, ByVal oBorder As Border)
    Sub FillPath(ByVal dr As ReportDrawArgs, ByVal oPath As System.Drawing.Drawing2D.GraphicsPath, ByVal oStyle As Style)
    Sub DrawPath(ByVal dr As ReportDrawArgs, ByVal oPath As System.Drawing.Drawing2D.GraphicsPath, ByVal oStyle As Style)
    Sub FillRoundedRectangle(ByVal dr As ReportDrawArgs, ByVal rect As Rectangle, ByVal radius As Integer, ByVal oStyle As Style)
    ''' <summary>
    ''' Here the radius is a Single, while FillRoundedRectangle takes an Integer, so implementations
    ''' must match each signature exactly.
    ''' </summary>
    Sub DrawRoundedRectangle(ByVal dr As ReportDrawArgs, ByVal rect As Rectangle, ByVal radius As Single, ByVal oStyle As Style)
    Sub FillRectangle(ByVal dr As ReportDrawArgs, ByVal rect As Rectangle, ByVal oStyle As Style)
    Sub FillRect(ByVal dr As ReportDrawArgs, ByVal rect As Rectangle, ByVal oInterior As Interior)
    Sub DrawRectangle(ByVal dr As ReportDrawArgs, ByVal rect As Rectangle, ByVal oStyle As Style)
    Sub DrawBorders(ByVal dr As ReportDrawArgs, ByVal rect As Rectangle, ByVal oStyle As Style)
    Sub PaintEllipse(ByVal dr As ReportDrawArgs, ByVal rect As Rectangle, ByVal oStyle As Style)
    Sub PaintPolygon(ByVal dr As ReportDrawArgs, ByVal points() As Point, ByVal oStyle As Style)
    Sub PaintRoundedRect(ByVal dr As ReportDrawArgs, ByVal oStyle As Style, ByVal rect As Rectangle, ByVal nRadius As Integer, ByVal sText As String)
    Sub DrawCellText(ByVal dr As ReportDrawArgs, ByVal Text As String, ByVal rect As Rectangle, ByVal oStyle As Style, Optional ByVal WordWrapChars As String = "")
    Sub DrawImage(ByVal dr As ReportDrawArgs, ByVal oImage As Image, ByVal rect As Rectangle)
    Sub DrawImage(ByVal dr As ReportDrawArgs, ByVal oImage As Image, ByVal pt As Point)
    Sub PaintTextPath(ByVal dr As ReportDrawArgs, ByVal Text As String, ByVal rect As Rectangle, ByVal oStyle As Style, ByVal bFullFit As Boolean)
    ''' <summary>
    ''' SetClip and RestoreClip are meant to be used as a pair: pass the Region that SetClip returns
    ''' to RestoreClip once drawing inside the clip is done.
    ''' </summary>
    Function SetClip(ByVal dr As ReportDrawArgs, ByVal clipRect As Rectangle) As Region
    Sub RestoreClip(ByVal dr As ReportDrawArgs, ByVal OldClip As Region)
    ''' <summary>
    ''' Zoom is the only member that takes no ReportDrawArgs.
    ''' </summary>
    Function Zoom() As Single
End Interface

End Namespace
