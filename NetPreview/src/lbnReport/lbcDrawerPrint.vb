Imports System.Drawing.Printing

Namespace lbnReport
    ''' <summary>
    ''' Prints report pages through a PrintDocument. For each page it raises BeforePrintPage and
    ''' MyPrintPage (the host draws the current page), then RequestHasMorePages, where the host
    ''' loads the next page and says whether there is one.
    ''' </summary>
    Public Class lbcDrawerPrint
        Inherits lbcDrawerBase

        Public Event BeforePrint(ByVal MeasureGraphics As System.Drawing.Graphics)
        Public Event BeforePrintPage(ByVal PageIndex As Integer, ByVal MyE As Graph.DrawerArgs, ByVal e As PrintPageEventArgs)
        Public Event MyPrintPage(ByVal PageIndex As Integer, ByVal MyE As Graph.DrawerArgs, ByVal e As PrintPageEventArgs)
        Public Event RequestHasMorePages(ByVal e As lbcPrintParam)
        Public Event EndPrint()

        Private WithEvents m_PrintDocument As PrintDocument
        Private m_IsPrinting As Boolean = False
        Private m_PrintParam As New lbcPrintParam

        Public Sub New(ByVal oReportManager As lbcReportManager)
            MyBase.New(oReportManager)
            m_Paper = New lbcPrinterPaper(oReportManager.Paper)
            m_Zoom = 1
        End Sub

        Public Overrides ReadOnly Property Paper() As lbcDrawingPaper
            Get
                Return m_Paper
            End Get
        End Property

        Public ReadOnly Property MyPrintDocument() As PrintDocument
            Get
                If m_PrintDocument Is Nothing Then m_PrintDocument = New PrintDocument
                Return m_PrintDocument
            End Get
        End Property

        Public ReadOnly Property IsPrinting() As Boolean
            Get
                Return m_IsPrinting
            End Get
        End Property

        Public Overrides Function ToPrinter() As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Prints from PageIndex on; the page must already be loaded into the report data.
        ''' </summary>
        Public Sub StartPrint(ByVal PageIndex As Integer)
            m_PrintParam.CurPageIndex = PageIndex
            m_PrintParam.NextPageIndex = PageIndex
            m_PrintParam.HasMorePages = False
            MyPrintDocument.DefaultPageSettings.Landscape = (Paper.Orientation = PrinterOrientation.Landscape)
            MyPrintDocument.Print()
        End Sub

        Private Sub m_PrintDocument_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles m_PrintDocument.BeginPrint
            m_IsPrinting = True
            m_ControlGraphics = Nothing
        End Sub

        Private Sub m_PrintDocument_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles m_PrintDocument.PrintPage
            If m_ControlGraphics Is Nothing Then RaiseEvent BeforePrint(e.Graphics)
            Dim MyE As New Graph.DrawerArgs(ReportManager.GdiManager, e.Graphics, Me)
            MyE.PaperRect = New RectangleF(0, 0, Paper.Width, Paper.Height)
            MyE.BackgroudRect = MyE.PaperRect
            MyE.ClipRect = MyE.PaperRect
            RaiseEvent BeforePrintPage(m_PrintParam.CurPageIndex, MyE, e)
            RaiseEvent MyPrintPage(m_PrintParam.CurPageIndex, MyE, e)
            RaiseEvent RequestHasMorePages(m_PrintParam)
            e.HasMorePages = m_PrintParam.HasMorePages
        End Sub

        Private Sub m_PrintDocument_EndPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles m_PrintDocument.EndPrint
            m_IsPrinting = False
            RaiseEvent EndPrint()
        End Sub
    End Class

    ''' <summary>
    ''' A small off-screen bitmap and its Graphics, used to measure text without a window.
    ''' </summary>
    Public Class lbcMemGraphics
        Implements IDisposable
        Private m_Bitmap As Bitmap
        Private m_Graphics As Graphics

        Friend Sub F_Init(ByVal tSize As Size)
            Dispose()
            m_Bitmap = New Bitmap(Math.Max(tSize.Width, 1), Math.Max(tSize.Height, 1))
            m_Graphics = Graphics.FromImage(m_Bitmap)
        End Sub
        Public ReadOnly Property Graphics() As Graphics
            Get
                Return m_Graphics
            End Get
        End Property
        Public Sub Dispose() Implements IDisposable.Dispose
            If m_Graphics IsNot Nothing Then m_Graphics.Dispose()
            If m_Bitmap IsNot Nothing Then m_Bitmap.Dispose()
            m_Graphics = Nothing
            m_Bitmap = Nothing
        End Sub
    End Class
End Namespace
