' Declares two contracts for report rendering. ICoordConvert maps client coordinates into root
' coordinates one axis, point or rectangle at a time. IExtendedDrawing is a drawing surface: each
' of its operations takes the ShapeDrawArgs of the current draw plus a target rectangle, point
' list, image or form field, and the styled operations also take a Style. SetClip returns a Region
' and RestoreClip accepts one, the pair through which a clip is set and later put back.
Namespace lbnReport
    Public Interface ICoordConvert
        ''' <summary>
        ''' <Para>Converts a ClientX to RootX
        ''' </Para>
        ''' <Param nane="ClientX"></Param>
        ''' </summary>
        ''' <param name="ClientX"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function XToRoot(ByVal ClientX As Single) As Single

        ''' <summary>
        ''' <Para>Converts a ClientY to RootY
        ''' </Para>
        ''' <Param nane="ClientY"></Param>
        ''' </summary>
        ''' <param name="ClientY"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function YToRoot(ByVal ClientY As Single) As Single

        ''' <summary>
        ''' RectToRoot and PointToRoot apply the same client-to-root conversion to a whole rectangle
        ''' or point.
        ''' </summary>
        Function RectToRoot(ByVal tClientRect As RectangleF) As RectangleF

        Function PointToRoot(ByVal ClientPoint As PointF) As PointF
    End Interface


End Namespace

Namespace lbnReport.Graph
    Public Interface IExtendedDrawing
        Function GetDrawingRect(ByVal dr As ShapeDrawArgs, ByVal rc As System.Drawing.RectangleF) As System.Drawing.RectangleF

        Function GetDrawingPoint(ByVal dr As ShapeDrawArgs, ByVal pt As System.Drawing.PointF) As System.Drawing.PointF

        Sub DrawLine(ByVal dr As ShapeDrawArgs, ByVal lineRect As System.Drawing.RectangleF, ByVal oStyle As Style)

        ''' <summary>
        ''' The radius is an Integer here but a Single in DrawRoundedRectangle.
        ''' </summary>
        Sub FillRoundedRectangle(ByVal dr As ShapeDrawArgs, ByVal rect As System.Drawing.RectangleF, ByVal radius As Integer, ByVal oStyle As Style)

        Sub DrawRoundedRectangle(ByVal dr As ShapeDrawArgs, ByVal rect As System.Drawing.RectangleF, ByVal radius As Single, ByVal oStyle As Style)

        Sub FillRectangle(ByVal dr As ShapeDrawArgs, ByVal rect As System.Drawing.RectangleF, ByVal oStyle As Style)

        Sub DrawRectangle(ByVal dr As ShapeDrawArgs, ByVal rect As System.Drawing.RectangleF, ByVal oStyle As Style)

        Sub DrawBorders(ByVal dr As ShapeDrawArgs, ByVal rect As System.Drawing.RectangleF, ByVal oStyle As Style)

        Sub PaintEllipse(ByVal dr As ShapeDrawArgs, ByVal rect As System.Drawing.RectangleF, ByVal oStyle As Style)

        Sub PaintPolygon(ByVal dr As ShapeDrawArgs, ByVal points As System.Drawing.PointF(), ByVal oStyle As Style)

        Sub DrawCellText(ByVal dr As ShapeDrawArgs, ByVal Text As String, ByVal rect As System.Drawing.RectangleF, ByVal oStyle As Style, Optional ByVal WordWrapChars As String = "")

        ''' <summary>
        ''' The two DrawImage overloads differ only in the target: one takes a rectangle, the other
        ''' a point.
        ''' </summary>
        Sub DrawImage(ByVal dr As ShapeDrawArgs, ByVal oImage As System.Drawing.Image, ByVal rect As System.Drawing.RectangleF)

        Sub DrawImage(ByVal dr As ShapeDrawArgs, ByVal oImage As System.Drawing.Image, ByVal pt As System.Drawing.PointF)

        Sub AddFormField(ByVal dr As ShapeDrawArgs, ByVal oFormField As Shapes.TFormField)

        Sub PaintTextPath(ByVal dr As ShapeDrawArgs, ByVal Text As String, ByVal rect As System.Drawing.RectangleF, ByVal oStyle As Style, ByVal bFullFit As Boolean)

        Function SetClip(ByVal dr As ShapeDrawArgs, ByVal clipRect As System.Drawing.RectangleF) As System.Drawing.Region

        Sub RestoreClip(ByVal dr As ShapeDrawArgs, ByVal OldClip As System.Drawing.Region)
    End Interface
End Namespace
