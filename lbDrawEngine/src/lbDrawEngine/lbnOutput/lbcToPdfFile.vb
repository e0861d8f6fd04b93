' Writes report pages into a PDF file through iTextSharp. The expected order is OpenFileForWrite,
' then WritePageToFile for each page with its index, then FinishPageEvent, then CloseFile. Each
' page is drawn by its shapes painting through a ReportDrawArgs whose drawer is the PDF drawer
' created at open time.
Imports lbDrawEngine
Imports lbDrawEngine.dorteVel.Shapes
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.Enums
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Windows.Forms

Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO

Imports lbDrawEngine.dorteVel

Namespace lbDrawEngine.lbnOutput
    Public Class lbcToPdfFile
        Inherits lbcOutputBase
        Private m_document As iTextSharp.text.Document
        Private m_PdfWriter As iTextSharp.text.pdf.PdfWriter

        Private m_DrawingPaper As lbDrawEngine.lbnOutput.IText.ITextSharpPaper
        Public ReadOnly Property DrawingPaper() As lbDrawEngine.lbnOutput.IText.ITextSharpPaper
            Get
                If (m_DrawingPaper Is Nothing) Then
                    m_DrawingPaper = New lbDrawEngine.lbnOutput.IText.ITextSharpPaper(Me.ParentCtl.Paper)
                End If
                Return m_DrawingPaper
            End Get
        End Property
        Protected m_PDFDrawer As lbDrawEngine.lbnOutput.IText.ITextPDFDrawer

        Private m_NetPagesCtl As lbDrawEngine.dorteVel.INetPages = Nothing
        Public Sub New(ByVal oNetPagesCtl As lbDrawEngine.dorteVel.INetPages, ByVal sFile As String)
            MyBase.New(oNetPagesCtl.ActiveRoot)
            m_NetPagesCtl = oNetPagesCtl
            Me.FileName = sFile
        End Sub

        Public Sub New(ByVal oRoot As lbDrawEngine.dorteVel.Shapes.IRoot, ByVal sFile As String)
            MyBase.New(oRoot)
            m_NetPagesCtl = Nothing
            Me.FileName = sFile
        End Sub
        Public Overrides Function OpenFileForWrite() As Boolean
            ' With no file name there is no document, and the caller gets False before any paper
            ' or file work is done.
            If Len(m_FileName) < 1 Then
                m_document = Nothing
                Return False
            End If
            ' The paper comes from the pages control's active page, or from its default paper when
            ' no page is active. Without a pages control, the parent control's paper is used.
            If (Not m_NetPagesCtl Is Nothing) Then
                If (Not m_NetPagesCtl.ActiveRoot.ActivePage Is Nothing) Then
                    Me.DrawingPaper.SyncFrom_DocPaper(m_NetPagesCtl.ActiveRoot.ActivePage.Paper)
                Else
                    Me.DrawingPaper.SyncFrom_DocPaper(m_NetPagesCtl.DefaultPaper)

                End If

            Else
                Me.DrawingPaper.SyncFrom_DocPaper(Me.ParentCtl.Paper)

            End If
            Dim oSizeF As SizeF = Me.DrawingPaper.PdfPageSize
            Dim p As iTextSharp.text.Rectangle = _
                    New iTextSharp.text.Rectangle(0, 0, oSizeF.Width, oSizeF.Height)

            Try
                m_document = New iTextSharp.text.Document(p)
                m_PdfWriter = PdfWriter.GetInstance(m_document, New FileStream(Me.FileName, FileMode.Create))
                m_PDFDrawer = New lbDrawEngine.lbnOutput.IText.ITextPDFDrawer(Me.ParentCtl.Paper, Me.m_document, Me.m_PdfWriter)
                m_document.AddAuthor(Me.FileAuthor)
                m_document.AddTitle(Me.FileTitle)
                m_document.AddSubject(Me.FileSubject)

                m_document.Open()

            Catch ex As Exception
                ' On failure the error is shown and the document is cleared, so FinishPageEvent
                ' returns False and CloseFile skips closing.
                MsgBox(ex.Message, vbCritical)
                m_document = Nothing
                Return False
            End Try
            Return True
        End Function

        Private Function GetPdfDrawArgs(ByVal g As Graphics) As ReportDrawArgs
            ' Publishes the PDF drawer through the base Drawer property. This throws if
            ' OpenFileForWrite has not created the drawer.
            m_Drawer = m_PDFDrawer
            If (m_Drawer Is Nothing) Then
                Throw New Exception("Drawer is nothing")
            End If
            Dim tClipRect As System.Drawing.Rectangle
            Dim oPaper As lbDrawEngine.lbnOutput.IText.ITextSharpPaper = Me.DrawingPaper

            ' The clip spans the whole paper from the origin, not the control's visible area.
            tClipRect = New System.Drawing.Rectangle(0, 0, oPaper.Width, oPaper.Height)

            Dim g1 As lbDrawEngine.elriRel.ExtendedGraphics = _
                                    New lbDrawEngine.elriRel.ExtendedGraphics(Me.ParentCtl.GdiManager, g)
            Return New ReportDrawArgs(Me.Drawer, Me.ParentCtl.GdiManager, g1, tClipRect, oPaper, _
                            lbDrawEngine.elriRel.lbeDrawingTarget.dtPDF)
        End Function


        Public Overrides Sub CloseFile(ByVal bOpenFileAfterClosed As Boolean)
            Try
                If (Not Me.m_document Is Nothing) Then
                    ' Closing the iTextSharp document finishes the PDF and closes the writer's
                    ' output stream.
                    Me.m_document.Close()
                    Me.m_document = Nothing
                    If (bOpenFileAfterClosed) Then
                        Process.Start(Me.FileName)
                    End If

                End If
            Catch ex As Exception
                MsgBox(ex.Message, vbCritical)
            End Try
            m_PdfWriter = Nothing
        End Sub

        Public Overrides Function WritePageToFile(ByVal oPage As RptPage, ByVal nPageIndex As Integer) As Boolean
            ' A Graphics from the parent control backs the drawing arguments, and it is disposed
            ' in Finally even if painting throws.
            Dim g As System.Drawing.Graphics = Me.ParentCtl.CreateGraphics
            Try
            Dim args1 As ReportDrawArgs = GetPdfDrawArgs(g)
            If Not oPage Is Nothing Then
                ' The open document already has a first page, so index 0 draws on it and each
                ' higher index adds one. For example, indexes 0, 1 and 2 give three pages and two
                ' NewPage calls.
                If nPageIndex > 0 Then
                    If (Not Me.m_document.NewPage()) Then
                        MsgBox("Error")
                    End If
                End If
                With oPage.ShapeList
                    ' Shapes paint in list order from LBound to UBound, each given this output
                    ' object and the same drawing arguments.
                    For n As Integer = .LBound To .UBound
                        .Item(n).Paint(Me, args1)
                    Next
                End With
            End If
            Finally
                g.Dispose()
                g = Nothing
            End Try
            ' True is returned even when oPage is Nothing, and in that case nothing is written.
            Return True

        End Function
        Public Overrides Function FinishPageEvent() As Boolean
            ' Reports whether a document is still open. It returns False after a failed open or
            ' after CloseFile.
            If (Me.m_document Is Nothing) Then
                Return False
            End If
            Return True
        End Function
    End Class
End Namespace
