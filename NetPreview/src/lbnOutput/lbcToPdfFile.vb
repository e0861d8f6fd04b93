' Writes report pages to a PDF file. OpenFileForWrite creates the document, the writer and the PDF
' drawer; WritePageToFile draws the current page's shapes through cached PDF draw arguments;
' CloseFile finishes the file. The draw arguments hold the drawer, so they are built only after
' the file is opened and are dropped on close, which gives the next open fresh ones.
Imports System
Imports System.Drawing
Imports System.IO

Imports NetPreview.lbnReport
Imports NetPreview.lbnReport.Graph

Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.xml
Imports iTextSharp.text.html

Imports System.Diagnostics

Namespace lbnOutput
Public Class lbcToPdfFile

    Inherits lbcOutputBase

    Private m_ReportManager As lbcReportManager
    Private m_document As Document
    Private m_PdfWriter As PdfWriter

    Private m_PdfShapeDrawArgs As PDFShapeDrawArgs

    Private m_DrawingPaper As lbnOutput.IText.ITextSharpPaper

    Protected m_PDFDrawer As lbnOutput.IText.ITextPDFDrawer


    ''' <summary>
    ''' Only stores the manager and the file name; nothing is created until OpenFileForWrite.
    ''' </summary>
    Public Sub New(ByVal oReportManager As lbcReportManager, ByVal sFile As String)
        MyBase.New(oReportManager.Drawer)
        m_ReportManager = oReportManager
        Me.FileName = sFile
    End Sub
    Friend ReadOnly Property PdfDrawer() As lbnOutput.IText.ITextPDFDrawer
        Get
            Return m_PDFDrawer
        End Get
    End Property

    Public ReadOnly Property ReportManager() As lbcReportManager
        Get
            Return m_ReportManager
        End Get
    End Property

    ''' <summary>
    ''' Created once from the report's document paper and kept; OpenFileForWrite resyncs it with
    ''' that paper on each open.
    ''' </summary>
    Public ReadOnly Property DrawingPaper() As lbnOutput.IText.ITextSharpPaper
        Get
            If m_DrawingPaper Is Nothing Then
                m_DrawingPaper = New lbnOutput.IText.ITextSharpPaper(Me.ReportManager.Paper)
            End If
            Return m_DrawingPaper
        End Get
    End Property

    ''' <summary>
    ''' Returns False without opening anything when no file name is set. It also returns False when
    ''' creating the document or file fails; in that case the error is shown in a message box and
    ''' any opened stream is closed.
    ''' </summary>
    Public Overrides Function OpenFileForWrite() As Boolean
        If Len(m_FileName) < 1 Then
            m_document = Nothing

            Return False
        End If

        ' The paper is synced first so that the page size read below matches the report's current
        ' paper.
        Me.DrawingPaper.SyncFrom_DocPaper(Me.ReportManager.Paper)

        Dim rect As New iTextSharp.text.Rectangle(0, 0, Me.DrawingPaper.PdfPageSize.Width, Me.DrawingPaper.PdfPageSize.Height)
        Dim oStream As FileStream = Nothing

        Try

            m_document = New Document(rect)

            ' FileMode.Create overwrites an existing file of that name.
            oStream = New FileStream(FileName, FileMode.Create)
            m_PdfWriter = PdfWriter.GetInstance(m_document, oStream)

            m_PDFDrawer = New lbnOutput.IText.ITextPDFDrawer(Me.ReportManager, m_document, m_PdfWriter)

            ' The metadata is set before Open, which starts the first page.
            m_document.AddAuthor(FileAuthor)
            m_document.AddTitle(FileTitle)
            m_document.AddSubject(FileSubject)

            m_document.Open()
            Return True
        Catch oEx As Exception
            MsgBox(oEx.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            If Not oStream Is Nothing Then oStream.Close()
            m_document = Nothing
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Built once per open file from the preview control's measuring graphics. It reads PdfDrawer,
    ''' which is set only after OpenFileForWrite succeeds.
    ''' </summary>
    Private Function GetPdfShapeDrawArgs() As PDFShapeDrawArgs
        If m_PdfShapeDrawArgs Is Nothing Then
            Dim oMeasureGraph As Drawing.Graphics
            oMeasureGraph = Me.ReportManager.PreviewCtl.GetMeasureGraphics

            Dim drOpt As New DrawerArgs(Me.ReportManager.GdiManager, oMeasureGraph, Me.ReportManager.DrawerPreview)
            m_PdfShapeDrawArgs = New PDFShapeDrawArgs(drOpt, Me.PdfDrawer, Me.DrawingPaper)

        End If
        Return m_PdfShapeDrawArgs
    End Function


    ''' <summary>
    ''' Closing the document finishes the PDF; with bOpenFileAfterClosed the file is then started
    ''' through the shell.
    ''' </summary>
    Public Overrides Sub CloseFile(ByVal bOpenFileAfterClosed As Boolean)

        If Not m_document Is Nothing Then
            m_document.Close()
            m_document = Nothing
            If bOpenFileAfterClosed Then
                Process.Start(FileName)
            End If
        End If
        m_PdfWriter = Nothing
        m_PdfShapeDrawArgs = Nothing

    End Sub

    ''' <summary>
    ''' Page index 0 draws on the page opened by Document.Open, and each later index starts a new
    ''' page first. The shapes drawn are those of ReportData.CurPage, since nPageIndex only decides
    ''' whether to start a page, so the caller must make the wanted page current.
    ''' </summary>
    Public Overrides Function WritePageToFile(ByVal nPageIndex As Integer) As Boolean

        Dim oReportData As lbcReportData = ReportManager.ReportData
        Dim iDrawArgs As PDFShapeDrawArgs = Me.GetPdfShapeDrawArgs()
        If nPageIndex > 0 Then
            If Not m_document.NewPage() Then
                MsgBox("xx")
            End If
        End If

        Dim i As Integer
        With oReportData.CurPage.ShapeList
            For i = .LBound To .UBound
                .Item(i).Draw(iDrawArgs)
            Next
        End With
        Return True
    End Function

    ''' <summary>
    ''' Reports whether a document is still open.
    ''' </summary>
    Public Overrides Function FinishPageEvent() As Boolean
        If m_document Is Nothing Then
            Return False
        End If
        Return True
    End Function
End Class
End Namespace
