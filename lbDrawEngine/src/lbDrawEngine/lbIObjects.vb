' Declares core engine interfaces: binary read and write of objects, conversion between client and
' screen coordinates, drawing entry points for report elements, and mouse, drag and key handlers
' for report containers. It also declares a 16-entry RTF colour enumeration. Option Explicit On
' requires every variable in the file to be declared.
Option Explicit On


Imports System.Drawing
Imports System.IO
Imports priraRex.lbnFiles
Imports lbDrawEngine.Enums
Imports lbDrawEngine.dorteVel.Shapes
Imports System.Windows.Forms
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.dorteVel.Shapes.Editors
Imports lbDrawEngine.dorteVel.Shapes.ReportMenus

Namespace lbDrawEngine
    ''' <summary>
    ''' Read must take fields in exactly the order Write wrote them, because BinaryReader sees no
    ''' field markers and a mismatch shifts every later value.
    ''' </summary>
    Public Interface IReadWrite
        Sub Read(ByVal rd As BinaryReader)
        Sub Write(ByVal wt As BinaryWriter)
    End Interface

    ''' <summary>
    ''' Friend keeps these 16 values, numbered 0 to 15, inside this assembly.
    ''' </summary>
    Friend Enum RtfColor As Integer
        Black = 0
        Maroon = 1
        Green = 2
        Olive = 3
        Navy = 4
        Purple = 5
        Teal = 6
        Gray = 7
        Silver = 8
        Red = 9
        Lime = 10
        Yellow = 11
        Blue = 12
        Fuchsia = 13
        Aqua = 14
        White = 15
    End Enum

    Namespace dorteVel
        Namespace Shapes
            ''' <summary>
            ''' Each conversion has a client-to-screen and a screen-to-client form, for X, Y,
            ''' rectangles and points.
            ''' </summary>
            Public Interface ICoordConvert
                Function CoordX() As Integer
                Function CoordY() As Integer
                Function XToScreen(ByVal ClientX As Integer) As Integer
                Function XToClient(ByVal ScreenX As Integer) As Integer
                Function YToScreen(ByVal ClientY As Integer) As Integer
                Function YToClient(ByVal ScreenY As Integer) As Integer
                Function RectToScreen(ByVal tClientRect As Rectangle) As Rectangle
                Function RectToClient(ByVal tScreenRect As Rectangle) As Rectangle
                Function PointToScreen(ByVal ClientPoint As Point) As Point
                Function PointToClient(ByVal ScreenPoint As Point) As Point
            End Interface

            Friend Interface IReportOnlyDraw
                Sub Draw(ByVal e As ReportDrawArgs)
            End Interface

            ''' <summary>
            ''' IReportDraw does not inherit IReportOnlyDraw, so a class that implements both must
            ''' map both Draw members. One method can cover them with Implements
            ''' IReportOnlyDraw.Draw, IReportDraw.Draw.
            ''' </summary>
            Friend Interface IReportDraw
                Sub Draw(ByVal e As ReportDrawArgs)
                Sub PaintBackgroud(ByVal e As ReportDrawArgs)
            End Interface

            ''' <summary>
            ''' The signatures match the WinForms handler delegates, including DragLeave taking
            ''' plain EventArgs, so a control's events can be routed to these methods with
            ''' AddHandler.
            ''' </summary>
            Public Interface IRptContainer
                Sub MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
                Sub MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
                Sub MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
                Sub MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs)
                Sub GiveFeedback(ByVal sender As Object, ByVal e As GiveFeedbackEventArgs)
                Sub DragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
                Sub DragOver(ByVal sender As Object, ByVal e As DragEventArgs)
                Sub DragEnter(ByVal sender As Object, ByVal e As DragEventArgs)
                Sub DragLeave(ByVal sender As Object, ByVal e As EventArgs)
                Sub PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs)
                Sub KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
                Sub KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
                Sub KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
            End Interface
        End Namespace
    End Namespace
End Namespace
