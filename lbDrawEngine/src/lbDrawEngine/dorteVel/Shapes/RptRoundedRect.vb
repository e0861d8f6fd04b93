' Provides a text box with rounded corners whose radius is stored after the base data as one
' Int32. Painting is handed entirely to PaintRoundedRect with the radius scaled by zoom. The empty
' background and border overrides keep the base implementations from being called, so nothing is
' drawn outside that call.
Imports lbDrawEngine.elriRel
Imports System.Drawing.Printing

Namespace lbDrawEngine.dorteVel.Shapes
Public Class RptRoundedRect
    Inherits RptTextBox

    Private m_Radius As Integer

#Region " Properties "

    Public Overrides Function GetIconKey() As String
        Return "RoundedRectIcon"
    End Function

    Public Overrides Sub Read(ByVal rd As IO.BinaryReader)
        MyBase.Read(rd)
        ' Reading assigns the field directly, so a stored negative value is not clamped and no
        ' refresh happens; Write must keep the same order.
        m_Radius = rd.ReadInt32
    End Sub

    Public Overrides Sub Write(ByVal wt As IO.BinaryWriter)
        MyBase.Write(wt)
        wt.Write(m_Radius)
    End Sub

    Public Property Radius() As Integer
        Get
            Return m_Radius
        End Get
        Set(ByVal Value As Integer)
            ' Negative values clamp to 0, and a refresh happens only when the value actually
            ' changes.
            If Value < 0 Then Value = 0
            If Value <> m_Radius Then
                m_Radius = Value
                RefreshMe()
            End If
        End Set
    End Property
#End Region

#Region " Implementation "

    Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
        MyBase.New(oRoot, bAllocID)
        m_Radius = 4
    End Sub

    ''' <summary>
    ''' Measures "AA" at zoom 1 and adds 2 pixels, giving an unzoomed row height; the zoom read at
    ''' the start is restored before returning.
    ''' </summary>
    Friend Function CalcRowHeight(ByVal e As ReportDrawArgs) As Integer
        Dim zoom As Single = Style.Font.Zoom
        Dim shapeStyle As Style = Me.Style

        shapeStyle.Font.Zoom = 1
        Dim f As Font = e.GdiManager.GetFont(shapeStyle.Font)
        Dim rowHeight As Integer = CInt(e.Graphics.MeasureString("AA", f).Height + 2)
        shapeStyle.Font.Zoom = zoom
        Return rowHeight
    End Function

    Public Overrides Sub OnPaint(ByVal sender As Object, ByVal e As ReportDrawArgs)
        Dim zoom As Single = Root.Zoom
        ' CInt rounds half to even: radius 4 gives 6 at zoom 1.5 but 4 at zoom 1.125 (4.5 rounds
        ' down).
        Dim rDegree As Integer = CInt(Radius * zoom)
        Dim screenRC As Rectangle = e.DrawingRect
        Dim xd As IExtendedDrawing = e.ExtendedDrawing

        xd.PaintRoundedRect(e, Style, screenRC, rDegree, Text)
    End Sub

    Public Overrides Sub OnPaintBackgroud(ByVal sender As Object, ByVal e As lbDrawEngine.elriRel.ReportDrawArgs)
    End Sub

    Public Overrides Sub DrawBorders(ByVal e As ReportDrawArgs)
    End Sub

#End Region

End Class
End Namespace
