' Base shape for a Windows Forms control placed on the design surface. Painting draws a rounded
' frame with a title strip showing the shape's name. The hosted control is then positioned in the
' area below that strip. Subclasses supply the control through WinFormControl and persist its data
' through ReadControlData and WriteControlData. Read and Write call these after the base data, and
' only when WinFormControl is not Nothing.
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.IO
Imports lbDrawEngine.DrawObjects
Imports lbDrawEngine.Core

Imports lbDrawEngine.elriRel
Imports lbDrawEngine.dorteVel.Shapes.ReportMenus
Imports System.ComponentModel
Imports lbDrawEngine.Enums

Namespace lbDrawEngine.dorteVel.Shapes

    Public Class RptWinFormControl
        Inherits RptShape
        ''' <summary>
        ''' Margin in unzoomed pixels between the frame and the hosted control at the left, right
        ''' and bottom.
        ''' </summary>
        Protected Const C_controlSep As Integer = 5
        ''' <summary>
        ''' Height of the title strip in unzoomed pixels; it is multiplied by Root.Zoom wherever it
        ''' is used.
        ''' </summary>
        Private m_MoveTitleHeight As Integer = 18
        ''' <summary>
        ''' Last rectangle applied to the control. It lets painting skip setting Location and Size
        ''' when nothing moved, and it stays empty until the first paint.
        ''' </summary>
        Protected m_OldWinControlRect As Rectangle

        Public Overrides Function GetIconKey() As String
            Return ("RichTextBoxIcon")
        End Function
        Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
            MyBase.New(oRoot, bAllocID)
            oRoot.BeginUpdate()
            m_Type2 = NetRptShapeType.WinFormControl
            Me.F_SetShapeType(NetRptShapeType.WinFormControl)
            [ReadOnly] = True ' Must be set after F_SetShapeType
            Style.Interior.Color = Color.AntiqueWhite
            Style.LeftBorder.Color = Color.Orange
            oRoot.EndUpdate(False)
        End Sub
        ''' <summary>
        ''' Nothing here means there is no hosted control, so Read and Write skip the control data
        ''' entirely.
        ''' </summary>
        Public Overridable ReadOnly Property WinFormControl() As Windows.Forms.Control
            Get
                Return Nothing
            End Get
        End Property

        Protected Overridable Sub ReadControlData(ByVal rd As System.IO.BinaryReader)

        End Sub
        Protected Overridable Sub WriteControlData(ByVal wt As System.IO.BinaryWriter)

        End Sub

        Public Overrides Sub Read(ByVal rd As System.IO.BinaryReader)
            MyBase.Read(rd)
            If WinFormControl IsNot Nothing Then
                ReadControlData(rd)
            End If
        End Sub
        Public Overrides Sub Write(ByVal wt As System.IO.BinaryWriter)
            MyBase.Write(wt)
            If WinFormControl IsNot Nothing Then
                WriteControlData(wt)
            End If
        End Sub

        Public Overrides Sub OnPaint(ByVal sender As System.Object, ByVal e As elriRel.ReportDrawArgs)
            MyBase.OnPaint(sender, e)
            e.ExtendedDrawing.PaintRoundedRect(e, Style, e.DrawingRect, 5, "")
            Dim tRect As Rectangle = e.DrawingRect
            ' Zero-height rectangle marking the line along the bottom of the title strip.
            Dim tLineRect As New Rectangle(tRect.X, tRect.Y + m_MoveTitleHeight * Root.Zoom, tRect.Width, 0)
            Dim tTitleRect As New Rectangle(tRect.X, tRect.Top, tRect.Width, m_MoveTitleHeight * Root.Zoom - 1)
            e.ExtendedDrawing.DrawCellText(e, Name, tTitleRect, Style, "")
            e.ExtendedDrawing.DrawLine(e, tLineRect, Style)
            AdjustWinControlOutline(e)
        End Sub
        ''' <summary>
        ''' Example: DrawingRect (10, 20, 200, 100) at zoom 1 gives a header of 18. Y becomes 20 +
        ''' 18 + 1 = 39, and Height becomes 100 - (18 + 5 + 1) = 76. X becomes 10 + 5 + 1 = 16, and
        ''' Width becomes 200 - (5 * 2 + 1) = 189.
        ''' </summary>
        Protected Overridable Sub AdjustWinControlOutline(ByVal e As elriRel.ReportDrawArgs)
            Dim tOutLine As Rectangle = e.DrawingRect
            Dim nHeaderHeight As Int32 = m_MoveTitleHeight * Root.Zoom
            tOutLine.Y = tOutLine.Top + nHeaderHeight + 1
            tOutLine.Height -= nHeaderHeight + C_controlSep * Root.Zoom + 1
            tOutLine.X += C_controlSep * Root.Zoom + 1
            tOutLine.Width -= C_controlSep * Root.Zoom * 2 + 1

            ' Object.Equals compares the two boxed rectangles by value, so the control is moved
            ' and resized only when the computed outline differs from the last one applied.
            If WinFormControl IsNot Nothing AndAlso Not Object.Equals(m_OldWinControlRect, tOutLine) Then
                With WinFormControl
                    .Location = tOutLine.Location
                    .Size = tOutLine.Size
                End With
                m_OldWinControlRect = tOutLine
            End If
        End Sub

        ''' <summary>
        ''' Returns the last rectangle applied to the hosted control, which is empty before the
        ''' first paint.
        ''' </summary>
        Protected Function GetWinControlRect() As Rectangle
            Return m_OldWinControlRect
        End Function

    End Class

End Namespace
