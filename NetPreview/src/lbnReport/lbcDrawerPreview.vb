' Paints the preview screen: a dark grey background over the control's area, the white paper with
' an outline and a drop shadow, and then lets event handlers draw page content or a progress box.
' Draw computes the paper's on-screen rectangle from the inherited zoom and offset. It packs that
' rectangle, the background rectangle and the visible clip into a DrawerArgs and raises
' BeforeRedraw, BeginDraw and AfterRepaint around its own painting. BackgroudRect must be set
' before drawing, because both the grey fill and the visible paper area are clipped to it.
Imports System.Drawing.Drawing2D

Namespace lbnReport
''' <summary>
''' This class is responsible for drawing the components to a Graphics object.
''' </summary>
Public Class lbcDrawerPreview
    Inherits lbcDrawerBase

#Region ";Static  "
    Public Shared ReadOnly BackgroudBrush As Brush = Brushes.DarkGray
#End Region

#Region "Events "
    Public Event BeforeRedraw(ByRef bCancel As Boolean)
    Public Event BeginDraw(ByVal e As Graph.DrawerArgs)
    Public Event AfterRepaint(ByVal e As Graph.DrawerArgs)
    Public Event DrawProgress(ByVal e As Graph.DrawerArgs)
#End Region

    Protected m_BackgroudRect As RectangleF ' BackgroudRect is shifted by (0,0). it's in Client cordinate

    Protected m_PaperRect As RectangleF

#Region " - Base - "

    ''' <summary>
    ''' Overridden.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property Paper() As lbcDrawingPaper
        Get
            If m_Paper Is Nothing Then
                ' The constructor already sets a screen paper, so this printer paper is created
                ' only if m_Paper has later been set to Nothing.
                m_Paper = New lbcPrinterPaper(ReportManager.Paper)
            End If
            Return m_Paper
        End Get
    End Property

    Public Property BackgroudRect() As RectangleF
        Get
            Return m_BackgroudRect
        End Get
        Set(ByVal Value As RectangleF)
            ' Zero or negative sizes are ignored, so the last usable rectangle stays in place.
            If Value.Width <= 0 OrElse Value.Height <= 0 Then Return
            m_BackgroudRect = Value
        End Set
    End Property
#End Region

#Region " - Draw Screen - "

    Private _isUpdating As Boolean
    Private m_inited As Boolean
    Private m_DrawCompleted As Boolean


    Public Sub DrawProgressInfo(ByVal g As Graphics)
        Dim e As New Graph.DrawerArgs(ReportManager.GdiManager, g, Me)
        ' m_PaperRect comes from the last Draw call, so this relies on Draw having run at least
        ' once.
        e.PaperRect = m_PaperRect
        e.BackgroudRect = m_BackgroudRect
        ' The visible part of the paper, moved back to user coordinates by removing the scroll
        ' offset.
        e.ClipRect = SysToUserRect(RectangleF.Intersect(m_PaperRect, m_BackgroudRect))

        ' The box is half the visible width, starts a quarter of the way in, is 30 high and is
        ' centred vertically: a clip of 0,0,400,300 gives 100,135,200,30.
        Dim X As Single = e.ClipRect.Left + (e.ClipRect.Width / 4)
        Dim Y As Single = e.ClipRect.Top + (e.ClipRect.Height / 2) - 15
        e.CellClipRect = New Rectangle(X, Y, e.ClipRect.Width / 2, 30)

        e.Graphics.FillRectangle(PaperBackBrush, UserToSysRect(e.CellClipRect))

        ' IsUpdating reads True only while DrawProgress handlers run.
        _isUpdating = True
        RaiseEvent DrawProgress(e)
        _isUpdating = False
    End Sub

    Private Sub DrawBackgroud(ByVal e As Graph.DrawerArgs)
        ' Clipped to the background so the fill stays inside the control area; the clip is
        ' restored right after.
        SetClipSystemCoord(e, m_BackgroudRect)
        e.Graphics.FillRectangle(BackgroudBrush, m_BackgroudRect)
        RestoreClip(e)
    End Sub

    Private Sub DrawPaperBackgroud(ByVal e As Graph.DrawerArgs)
        Dim p As lbcDrawingPaper = Paper
        Dim rect As RectangleF = RectangleF.Intersect(m_BackgroudRect, m_PaperRect)

        SetClipSystemCoord(e, m_BackgroudRect)
        ' Only the part of the paper inside the background rectangle is painted and outlined, so
        ' an edge that is scrolled off shows no outline.
        e.Graphics.FillRectangle(PaperBackBrush, rect)

        Dim ShadowBorder As New Border(Border.LineStyle.Continuous, Color.BlueViolet, Border.LineWeight.Hairline)
        Dim pn As Pen = e.GdiManager.GetBorderPen(ShadowBorder)
        e.Graphics.DrawRectangle(pn, rect.X, rect.Y, rect.Width, rect.Height)

        ShadowBorder.Weight = Border.LineWeight.Thin
        pn = e.GdiManager.GetBorderPen(ShadowBorder)
        ' Shadow: thin lines one pixel below and one pixel to the right of the paper.
        e.Graphics.DrawLine(pn, rect.Left, rect.Bottom + 1, rect.Right, rect.Bottom + 1)
        e.Graphics.DrawLine(pn, rect.Right + 1, rect.Top, rect.Right + 1, rect.Bottom + 2)
        RestoreClip(e)
        p = Nothing

    End Sub

    ''' <summary>
    '''  True if lbcPreviewControl class is calling lbcDrawerPreview's function to draw
    '''  infos in it
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <summary>
    ''' Paints the grey background, the paper with its shadow, and then lets BeginDraw handlers draw
    ''' the current page. Nothing is drawn when a BeforeRedraw handler cancels.
    ''' </summary>
    Public Sub Draw(ByVal g As Graphics)
        Dim bCancel As Boolean = False
        RaiseEvent BeforeRedraw(bCancel)
        If bCancel Then Exit Sub
        Dim e As New Graph.DrawerArgs(ReportManager.GdiManager, g, Me)
        ' Paper corners mapped through zoom and offset: Width 800, Height 1000, Zoom 0.75 and
        ' offset (20,10) give 20,10 to 620,760.
        m_PaperRect = RectangleF.FromLTRB(AX(0), AY(0), AX(Paper.Width), AY(Paper.Height))
        e.PaperRect = m_PaperRect
        e.BackgroudRect = m_BackgroudRect
        e.ClipRect = SysToUserRect(RectangleF.Intersect(m_PaperRect, m_BackgroudRect))
        ' Order matters: the grey background goes first, the paper on top of it, and then handlers
        ' draw content over the paper.
        DrawBackgroud(e)
        DrawPaperBackgroud(e)
        RaiseEvent BeginDraw(e)
        RaiseEvent AfterRepaint(e)
    End Sub

    Public ReadOnly Property IsUpdating() As Boolean
        Get
            Return _isUpdating
        End Get
    End Property

    Public Sub New(ByVal oReportManager As lbcReportManager)
        MyBase.New(oReportManager)
        m_Paper = New lbcScreenPaper(oReportManager.Paper)
    End Sub

    Public Overrides Function ToPrinter() As Boolean
        ' Preview drawing never goes to a printer.
        Return False
    End Function

#End Region
End Class

Public Class lbcPrintParam
    Public CurPageIndex As Integer
    Public NextPageIndex As Integer
    Public HasMorePages As Boolean
End Class
End Namespace
