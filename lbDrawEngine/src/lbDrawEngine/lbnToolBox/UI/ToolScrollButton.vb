' Paints a scroll button of a tool box, with sunken or raised borders and an up or down arrow
' inside its rectangle, and tests whether a point falls on it. Its mouse state, enabled flag and
' direction are plain properties set by the owner; only the direction and enabled flags are shown
' in the property grid, and the mouse flags are also kept out of XML serialization.
Option Explicit On
Option Strict On

Imports System
Imports System.Drawing
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace lbDrawEngine.lbnToolBox.UI
#Region " ToolScrollButton "

    <Serializable()> Public Class ToolScrollButton
        Inherits ToolObject

#Region " Members "
        Private _mouseDown As Boolean, _mouseHover As Boolean, _enabled As Boolean
        Private _direction As ScrollDirection
#End Region

#Region " Properties "

        <XmlIgnore(), Browsable(False)> _
        Public Property MouseDown() As Boolean
            Get
                Return Me._mouseDown
            End Get

            Set(ByVal Value As Boolean)
                Me._mouseDown = Value
            End Set
        End Property

        <XmlIgnore(), Browsable(False)> _
        Public Property MouseHover() As Boolean
            Get
                Return Me._mouseHover
            End Get

            Set(ByVal Value As Boolean)
                Me._mouseHover = Value
            End Set
        End Property


        <Category("General")> _
        Public Property Enabled() As Boolean
            Get
                Return Me._enabled
            End Get

            Set(ByVal Value As Boolean)
                Me._enabled = Value
            End Set
        End Property

        <Category("General")> _
        Public Property ScrollDirection() As ScrollDirection
            Get
                Return Me._direction
            End Get

            Set(ByVal Value As ScrollDirection)
                Me._direction = Value
            End Set
        End Property

#End Region

        Public Sub Paint(ByVal g As Graphics, ByVal clipRect As Rectangle, ByVal ctrlEnabled As Boolean)
            Dim arrowRect As Rectangle = Rectangle.Empty
            Dim arrowPen As Pen = Nothing
            Dim arrowWidth As Integer = 0

            ' Nothing is drawn unless the button's rectangle touches the area being repainted.
            If (Me._rectangle.IntersectsWith(clipRect)) Then

                ' The arrow is grey when either the button or its owning control is disabled.
                arrowPen = If((Me._enabled AndAlso ctrlEnabled), Pens.Black, SystemPens.GrayText)

                arrowRect = Me._rectangle

                ToolBox.DrawBorders(g, arrowRect, Me._mouseDown)

                ' Shrinks by a third of each size on every side, e.g. 24x24 becomes an 8x8 box
                ' starting 8 pixels in.
                arrowRect.Inflate(-arrowRect.Width \ 3, -arrowRect.Height \ 3)

                ' Even sizes let each arrow row shrink by 2 pixels and end on a single point; the
                ' size is then kept at least 8, and the box moves left by a quarter of its width
                ' (2 pixels for width 8).
                If Not (0 = arrowRect.Width Mod 2) Then
                    arrowRect.Width -= 1
                End If
                If Not (0 = arrowRect.Height Mod 2) Then
                    arrowRect.Height -= 1
                End If

                arrowRect.Width = Math.Max(8, arrowRect.Width)
                arrowRect.Height = Math.Max(8, arrowRect.Height)
                arrowRect.X -= arrowRect.Width \ 4

                If (Me._mouseDown) Then
                    'the button effect
                    arrowRect.Offset(1, 1)
                End If

                Dim p1 As New Point(0, 0)
                Dim p2 As New Point(0, 0)

                arrowWidth = arrowRect.Width

                p1 = arrowRect.Location
                p2 = arrowRect.Location

                ' Down draws rows from full width at the top, each 1 pixel lower and 2 pixels
                ' narrower; width 8 gives rows of 8, 6, 4, 2 and 0. A vertical shaft then runs
                ' from the top to mid-height. A direction other than Up or Down draws borders
                ' only.
                If (ScrollDirection.Down = Me._direction) Then
                    p2.X = arrowRect.Right

                    While (0 <= arrowWidth)
                        g.DrawLine(arrowPen, p1, p2)
                        p1.X += 1
                        p2.X -= 1
                        p1.Y += 1
                        p2.Y += 1
                        arrowWidth -= 2
                    End While

                    p1.X = arrowRect.Left + arrowRect.Width \ 2
                    p1.Y = arrowRect.Top
                    p2.X = p1.X
                    p2.Y = arrowRect.Top + arrowRect.Height \ 2
                    g.DrawLine(arrowPen, p1, p2)

                ElseIf (ScrollDirection.Up = Me._direction) Then
                    ' Up mirrors this, starting from a single point at the top centre and widening
                    ' by 2 pixels per row, then a shaft from mid-height up to the top.
                    p1.X = arrowRect.Left + arrowRect.Width \ 2
                    p1.Y = arrowRect.Top
                    p2.X = p1.X
                    p2.Y = p1.Y

                    While (0 <= arrowWidth)
                        g.DrawLine(arrowPen, p1, p2)
                        p1.X -= 1
                        p2.X += 1
                        p1.Y += 1
                        p2.Y += 1
                        arrowWidth -= 2
                    End While

                    p1.X = arrowRect.Left + arrowRect.Width \ 2
                    p1.Y = arrowRect.Bottom - arrowRect.Height \ 2
                    p2.X = p1.X
                    p2.Y = arrowRect.Top
                    g.DrawLine(arrowPen, p1, p2)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Hit-testing uses the full button rectangle, not just the arrow.
        ''' </summary>
        Public Function HitTest(ByVal x As Integer, ByVal y As Integer) As Boolean
            Return Me._rectangle.Contains(x, y)
        End Function

    End Class

#End Region

End Namespace
