Imports System.ComponentModel
Imports System.ComponentModel.Design

Namespace lbnGCursor
    ''' <summary>
    ''' Drag cursor that shows a text beside the pointer.
    ''' </summary>
    <Designer(GetType(gCursorDesigner))> _
    Public Class gCursor
        Inherits Component

        Public Enum eEffect
        [Move]
        Copy
        No
        End Enum

        Public Enum eTextAutoFit
            None
            All
        End Enum

        Public gText As String = ""
        Public gTextAutoFit As eTextAutoFit = eTextAutoFit.None
        Public gEffect As eEffect = eEffect.Move
        Public gFont As Font = SystemFonts.DefaultFont
        Private m_Cursor As Cursor = Cursors.Default

        Public ReadOnly Property CurrentCursor() As Cursor
            Get
                Return m_Cursor
            End Get
        End Property

        ''' <summary>
        ''' Draws gText into a new cursor image; where the platform can't make a cursor from a bitmap,
        ''' the plain drag cursor is used.
        ''' </summary>
        Public Sub MakeCursor(ByVal bWithText As Boolean)
            Dim sz As Size = If(bWithText, TextRenderer.MeasureText(gText, gFont), Size.Empty)
            Using bmp As New Bitmap(Math.Max(32, sz.Width + 20), Math.Max(32, sz.Height + 20))
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.Clear(Color.Transparent)
                    g.DrawLine(Pens.Black, 0, 0, 0, 12)
                    g.DrawLine(Pens.Black, 0, 0, 9, 9)
                    If gEffect = eEffect.Copy Then g.DrawString("+", gFont, Brushes.Black, 10, 0)
                    If bWithText Then g.DrawString(gText, gFont, Brushes.Black, 16, 16)
                End Using
                Try
                    m_Cursor = New Cursor(bmp.GetHicon())
                Catch ex As Exception
                    m_Cursor = If(gEffect = eEffect.Copy, Cursors.Hand, Cursors.Default)
                End Try
            End Using
        End Sub
    End Class

    Public Class gCursorActionList
        Inherits DesignerActionList
        Public Sub New(ByVal oComponent As IComponent)
            MyBase.New(oComponent)
        End Sub
    End Class
End Namespace
