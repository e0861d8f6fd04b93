Imports System.Data
Imports NetPreview
Imports NetPreview.lbnReport
Imports NetPreview.lbnGrouping

''' <summary>
''' A sales list grouped by shop, built the way 013's frmCommonPrint builds its reports: columns in
''' BeforeDocs, header and footer from the control's events, the body through vp.Drawer and
''' vp.Columns between StartDoc and EndDoc. Every row is 10 mm high.
''' </summary>
Public Class NetPreviewTests
    Implements IDisposable

    Private m_Form As Form
    Private vp As lbPreviewCtl
    Private m_Files As New List(Of String)

    Private Function TempFile(ByVal sExt As String) As String
        Dim s As String = IO.Path.Combine(IO.Path.GetTempPath(), "np011_" & Guid.NewGuid().ToString("N") & sExt)
        m_Files.Add(s)
        Return s
    End Function

    ''' <summary>
    ''' Shop B has items B1..B30 (Qty = number), shop A items A1..A20; B comes first in the table.
    ''' </summary>
    Private Shared Function SalesTable() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("Shop", GetType(String))
        dt.Columns.Add("Item", GetType(String))
        dt.Columns.Add("Qty", GetType(Integer))
        For i As Integer = 1 To 30
            dt.Rows.Add("B", "Item B" & i, i)
        Next
        For i As Integer = 1 To 20
            dt.Rows.Add("A", "Item A" & i, i)
        Next
        Return dt
    End Function

    Private Sub BuildReport()
        Dim dt As DataTable = SalesTable()
        m_Form = New Form With {.Width = 800, .Height = 600}
        vp = New lbPreviewCtl With {.Dock = DockStyle.Fill}
        m_Form.Controls.Add(vp)
        AddHandler vp.BeforeDocs, Sub()
                                      vp.Footer.Height = 10
                                      vp.Columns.Add("Shop", "Shop", New lbcColumnFormat(lbeColumnDataType.Str, "<1/3"))
                                      vp.Columns.Add("Item", "Item", New lbcColumnFormat(lbeColumnDataType.Str, "<1/3"))
                                      vp.Columns.Add("Qty", "Qty", New lbcColumnFormat(lbeColumnDataType.Money, ">1/3"))
                                  End Sub
        AddHandler vp.PrintReportHeader, Sub(oHeader As lbcHeader) vp.Drawer.AddText("Sales by shop")
        AddHandler vp.PrintReportFooter, Sub(oFooter As lbcFooter) vp.Drawer.AddText("End of page")
        m_Form.Show()
        Application.DoEvents()

        vp.Drawer.RowHeight = 10
        vp.StartDoc(TempFile(".rpd"), False)
        vp.Columns.Print(lbePrintOption.poCaption)
        Dim gm As New lbcGroupManager(dt)
        gm.GroupBy("Shop")
        gm.OrderBy("Shop")
        For g As Integer = 0 To gm.SortedGroupList.UBound
            Dim grp As lbcGroup = gm.SortedGroupList(g)
            vp.Drawer.AddText("Shop " & grp.GroupFieldVal(0))
            vp.Columns.ClearTotalValues()
            For r As Integer = 0 To grp.UBound
                vp.Columns.GetValueFromDataTbl(dt, dt.Rows.IndexOf(grp(r)))
                vp.Columns.AddValueToTotal()
                vp.Columns.Print(lbePrintOption.poNormal)
            Next
            vp.Drawer.AddText("Subtotal " & vp.Columns("Qty").TotalValue)
        Next
        vp.EndDoc()
        vp.Zoom = 1.0!
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Rows that fit between the 10 mm header and the 10 mm footer; the body holds the caption row,
    ''' per shop a title, its items and a subtotal: 1 + (1 + 20 + 1) + (1 + 30 + 1) = 55 rows.
    ''' </summary>
    Private Function ExpectedPages() As Integer
        Dim nPerPage As Integer = CInt(Math.Floor((vp.Paper.BodyHeight - 20) / 10))
        Return CInt(Math.Ceiling(55 / nPerPage))
    End Function

    ''' <summary>
    ''' Every item with its quantity, shop A first, each shop closed by its subtotal.
    ''' </summary>
    Private Shared Sub AssertRowsInOrder(ByVal lines As List(Of String))
        Dim nLast As Integer = -1
        Dim expected As New List(Of String)
        expected.Add("Shop A")
        For i As Integer = 1 To 20 : expected.Add("Item A" & i & "|" & i) : Next
        expected.Add("Subtotal 210")
        expected.Add("Shop B")
        For i As Integer = 1 To 30 : expected.Add("Item B" & i & "|" & i) : Next
        expected.Add("Subtotal 465")
        For Each sWant As String In expected
            Dim parts() As String = sWant.Split("|"c)
            Dim n As Integer = lines.FindIndex(nLast + 1, Function(l) System.Text.RegularExpressions.Regex.IsMatch(l, "(^|\W)" & parts(0) & "(\W|$)") AndAlso (parts.Length = 1 OrElse l.Contains(" " & parts(1))))
            Assert.True(n > nLast, "row not found in order: " & sWant)
            nLast = n
        Next
    End Sub

    <Fact>
    Public Sub GroupedReportShowsInPreviewWithRightPageCount()
        BuildReport()
        Assert.True(ExpectedPages() >= 2)
        Assert.Equal(ExpectedPages(), vp.PageCount)

        ' The last page, painted as the preview control paints it, carries dark text on white paper.
        vp.LoadPage(vp.PageCount - 1)
        Dim oPage = vp.CurPage.ShapeList
        Assert.Contains(Enumerable.Range(0, oPage.Count).Select(Function(i) oPage(i)).OfType(Of Shapes.TText)(), Function(t) t.Text = "End of page")
        Using bmp As New Bitmap(800, 600), g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            vp.ReportManger.DrawerPreview.Draw(g)
            Dim nDark As Integer = 0
            For x As Integer = 0 To 799
                For y As Integer = 0 To 599
                    Dim c As Color = bmp.GetPixel(x, y)
                    If c.R < 100 AndAlso c.G < 100 AndAlso c.B < 100 Then nDark += 1
                Next
            Next
            Assert.True(nDark > 50, "no text painted: " & nDark)
        End Using
    End Sub

    <Fact>
    Public Sub GroupedReportWritesTextFile()
        BuildReport()
        Dim sFile As String = TempFile(".txt")
        vp.ExportTo(lbeFileType.ftTextFile, sFile, False)
        Dim lines As New List(Of String)(IO.File.ReadAllLines(sFile))
        AssertRowsInOrder(lines)
        Assert.Equal(vp.PageCount, lines.Where(Function(l) l.Contains("Sales by shop")).Count())
    End Sub

    <Fact>
    Public Sub GroupedReportWritesExcelFile()
        BuildReport()
        Dim sFile As String = TempFile(".xlsx")
        vp.ExportTo(lbeFileType.ftExcel2007NoMacro, sFile, False)
        Dim lines As New List(Of String)
        Using fs As New IO.FileStream(sFile, IO.FileMode.Open, IO.FileAccess.Read)
            Dim wb As New NPOI.XSSF.UserModel.XSSFWorkbook(fs)
            Dim sh = wb.GetSheetAt(0)
            For r As Integer = 0 To sh.LastRowNum
                Dim row = sh.GetRow(r)
                If row Is Nothing Then Continue For
                lines.Add(String.Join(" ", row.Cells.Select(Function(c) c.ToString())))
            Next
        End Using
        AssertRowsInOrder(lines)
    End Sub

    <Fact>
    Public Sub GroupedReportWritesPdfFile()
        BuildReport()
        Dim sFile As String = TempFile(".pdf")
        vp.ExportTo(lbeFileType.ftPDFFile, sFile, False)
        Dim rd As New iTextSharp.text.pdf.PdfReader(sFile)
        Assert.Equal(vp.PageCount, rd.NumberOfPages)
        ' Each shown string of the content streams, one per line, in page order.
        Dim lines As New List(Of String)
        For p As Integer = 1 To rd.NumberOfPages
            Dim sContent As String = System.Text.Encoding.GetEncoding(1252).GetString(rd.GetPageContent(p))
            Dim sLine As String = ""
            For Each m As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(sContent, "\(((?:\\.|[^\\)])*)\)\s*Tj|([-0-9.]+) ([-0-9.]+) Tm")
                If m.Groups(1).Success Then
                    sLine &= " " & m.Groups(1).Value
                ElseIf sLine.Length > 0 AndAlso m.Groups(3).Value <> lastY Then
                    lines.Add(sLine) : sLine = ""
                End If
                If m.Groups(3).Success Then lastY = m.Groups(3).Value
            Next
            lines.Add(sLine)
        Next
        rd.Close()
        AssertRowsInOrder(lines)
    End Sub
    Private lastY As String = ""

    <Fact>
    Public Sub RegroupingShowsTheNewGroups()
        Dim gm As New lbcGroupManager(SalesTable())
        gm.GroupBy("Shop")
        gm.OrderBy("Shop")
        gm.GroupBy("Item")
        gm.OrderBy("Item")
        Assert.Equal(50, gm.SortedGroupList.Count())
        Assert.Equal("Item A1", gm.SortedGroupList(0).GroupFieldVal(0))
    End Sub

    <Fact>
    Public Sub LandscapeReportLoadsAsLandscape()
        m_Form = New Form With {.Width = 800, .Height = 600}
        vp = New lbPreviewCtl With {.Dock = DockStyle.Fill}
        m_Form.Controls.Add(vp)
        m_Form.Show()
        vp.PageSettings.Orientation = 2
        Dim sFile As String = TempFile(".rpd")
        vp.StartDoc(sFile, False)
        vp.Drawer.AddText("Landscape")
        vp.EndDoc()
        Dim vp2 As New lbPreviewCtl With {.Dock = DockStyle.Fill}
        m_Form.Controls.Add(vp2)
        vp2.LoadFromFile(sFile)
        Assert.Equal(2, vp2.PageSettings.Orientation)
    End Sub

    ''' <summary>
    ''' Three columns A, B, C; a range "0-10" reaching past the last column selects all three.
    ''' </summary>
    <Fact>
    Public Sub RangePastLastColumnSelectsUpToLastColumn()
        vp = New lbPreviewCtl
        For Each c As String In {"A", "B", "C"}
            vp.Columns.Add(c, c, New lbcColumnFormat(lbeColumnDataType.Str, "<1/3"))
        Next
        Dim r As lbcRange = vp.Columns.CreateRange()
        r.SetRange("0-10")
        Assert.Equal(3, r.Count())
    End Sub

    <Fact>
    Public Sub LegalPaperIsLegalSize()
        Dim p As New lbcDocumentPaper
        p.PageUnit = lbePageUnit.smMM
        p.PaperType = lbePaperType.ptLegal
        Assert.Equal(215.9!, p.WidthOnMM)
        Assert.Equal(355.6!, p.HeightOnMM)
    End Sub

    <Fact>
    Public Sub DoubleReadsBackAsWritten()
        Dim arr(7) As Byte
        NetPreview.Utilities.ByteArray.SetDouble(0.1, arr, 0)
        Dim d As Double = NetPreview.Utilities.ByteArray.GetDouble(arr, 0)
        Assert.Equal(0.1, d)
    End Sub

    ''' <summary>
    ''' Columns A, B, C with B hidden, saved and read back: only A and C count as visible.
    ''' </summary>
    <Fact>
    Public Sub ReadColumnsKeepHiddenColumnHidden()
        vp = New lbPreviewCtl
        For Each c As String In {"A", "B", "C"}
            vp.Columns.Add(c, c, New lbcColumnFormat(lbeColumnDataType.Str, "<1/3"))
        Next
        vp.Columns("B").Visible = False
        Using ms As New IO.MemoryStream
            vp.Columns.Write(New IO.BinaryWriter(ms))
            ms.Position = 0
            vp.HeaderColumns.Read(New IO.BinaryReader(ms))
        End Using
        Assert.Equal(3, vp.HeaderColumns.Count())
        Assert.Equal(2, vp.HeaderColumns.VisibleCount())
    End Sub

    <Fact>
    Public Sub ZoomSetToListedValueShowsThatZoom()
        m_Form = New Form With {.Width = 800, .Height = 600}
        vp = New lbPreviewCtl With {.Dock = DockStyle.Fill}
        m_Form.Controls.Add(vp)
        m_Form.Show()
        vp.StartDoc(TempFile(".rpd"), False)
        vp.Drawer.AddText("Zoom")
        vp.EndDoc()
        vp.Zoom = 1.5!
        Assert.Equal(1.5!, vp.Zoom)
        vp.Zoom = 2.0!
        Assert.Equal(2.0!, vp.Zoom)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If m_Form IsNot Nothing Then m_Form.Dispose()
        For Each s As String In m_Files
            Try
                IO.File.Delete(s)
            Catch
            End Try
        Next
    End Sub
End Class
