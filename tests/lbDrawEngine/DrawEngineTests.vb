Imports System.Reflection
Imports lbDrawEngine
Imports lbDrawEngine.Enums
Imports lbDrawEngine.dorteVel.Shapes
Imports lbDrawEngine.dorteVel.Maths
Imports lbDrawEngine.dorteVel.Tools
Imports lbDrawEngine.elriRel
Imports priraRex.lbnFiles

Public Class DrawEngineTests
    ' A navigation button as frmNavigate_Read builds it: named by its function id.
    Private Shared Function AddNavButton(ByVal oRoot As IRoot, ByVal nFuncID As Integer, ByVal x As Integer, ByVal y As Integer) As RptImageButton
        Dim btn As New RptImageButton(oRoot, True)
        btn.ImageAlign = NetRptImageAlign.CurrentPage
        btn.BorderDisplayMode = NetRptBorderDisplayMode.ShowNone
        btn.Name = CStr(nFuncID)
        btn.Text = "Func " & nFuncID
        btn.SetBounds(x, y, 140, 55)
        btn.CanMove = False
        btn.Style.SetBorders(Color.Blue, Border.LineStyle.Continuous, Border.LineWeight.Medium)
        btn.Image = New Bitmap(16, 16)
        oRoot.ActivePage.ShapeList.Add(btn)
        Return btn
    End Function

    Private Shared Sub SendMouse(ByVal oCtl As Control, ByVal sMethod As String, ByVal pt As Point)
        Dim m As MethodInfo = GetType(Control).GetMethod(sMethod, BindingFlags.Instance Or BindingFlags.NonPublic)
        m.Invoke(oCtl, New Object() {New MouseEventArgs(MouseButtons.Left, 1, pt.X, pt.Y, 0)})
    End Sub

    Private Shared Function TempFile(ByVal sExt As String) As String
        Return IO.Path.Combine(IO.Path.GetTempPath(), "p009_" & Guid.NewGuid().ToString("N") & sExt)
    End Function

    <Fact>
    Public Sub NavigationPageShowsAndClickReachesHandler()
        Using frm As New Form With {.Size = New Size(700, 500)}
            Dim oPages As New NetPagesCtl With {.Dock = DockStyle.Fill}
            frm.Controls.Add(oPages)
            Dim oCtl As NetPageCtl = oPages.NetPageCtl
            oCtl.ActivePage.Locked = True
            oCtl.ActivePage.SelectionMode = NetRptSelectionMode.BandRectSelect
            AddNavButton(oCtl, 1001, 20, 20)
            Dim btn2 As RptImageButton = AddNavButton(oCtl, 1002, 20, 100)
            Dim sClicked As String = "", sSelected As String = ""
            AddHandler oPages.ClickShape, Sub(s, oShape) sClicked = oShape.Name
            AddHandler oCtl.ShapeSelected, Sub(s, oShape) sSelected = If(oShape Is Nothing, "", oShape.Name)
            frm.Show()
            Application.DoEvents()

            ' The button is painted where the page puts it on the control.
            Dim rc As Rectangle = CType(oCtl, IRoot).RectToScreen(btn2.GetClientRect())
            Using bmp As New Bitmap(oCtl.Width, oCtl.Height)
                oCtl.DrawToBitmap(bmp, New Rectangle(0, 0, oCtl.Width, oCtl.Height))
                Dim nInk As Integer = 0
                For x As Integer = rc.Left To rc.Right - 1
                    For y As Integer = rc.Top To rc.Bottom - 1
                        If bmp.GetPixel(x, y).ToArgb() <> Color.White.ToArgb() Then nInk += 1
                    Next
                Next
                Assert.True(nInk > 20, "caption drawn in the button")
            End Using

            Dim pt As New Point(rc.Left + rc.Width \ 2, rc.Top + rc.Height \ 2)
            SendMouse(oCtl, "OnMouseMove", pt)
            SendMouse(oCtl, "OnMouseDown", pt)
            SendMouse(oCtl, "OnMouseClick", pt)
            SendMouse(oCtl, "OnMouseUp", pt)
            Assert.Equal("1002", sClicked)
            Assert.Equal("1002", sSelected)
            ' Icons come from the embedded (placeholder) resources.
            Assert.Equal(16, RptRootPackage.RootIcon.Width)
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub PageSavedInRootFileLoadsBackTheSame()
        Dim sFile As String = TempFile(".dat")
        Try
            Dim oCtl As New NetPageCtl()
            Dim oPage As RptPage = oCtl.ActivePage
            AddNavButton(oCtl, 2001, 10, 10)
            Dim oArrow As New RptConnectorArrow(oCtl, True)
            oArrow.SetBounds(200, 40, 120, 10)
            oArrow.Style.Interior.Color = Color.LightBlue
            oPage.ShapeList.Add(oArrow)
            Dim oRoot As New FRootFile(sFile)
            oPage.WriteToSubfile(oRoot)
            Dim sName As String = oPage.GetSubfileName()
            oRoot.CloseFile()

            oRoot = New FRootFile(sFile)
            Dim oBack As RptPage = New NetPageCtl().ReadFromSubfile(oRoot, sName, True)
            oRoot.CloseFile()
            Assert.Equal(2, oBack.ShapeList.Count)
            Dim btn As RptImageButton = Assert.IsType(Of RptImageButton)(oBack.ShapeList(0))
            Assert.Equal("2001", btn.Name)
            Assert.Equal("Func 2001", btn.Text)
            Assert.Equal(New Rectangle(10, 10, 140, 55), btn.GetClientRect())
            Assert.Equal(Color.Blue.ToArgb(), btn.Style.LeftBorder.Color.ToArgb())
            Dim arrow As RptConnectorArrow = Assert.IsType(Of RptConnectorArrow)(oBack.ShapeList(1))
            Assert.Equal(oArrow.GetClientRect(), arrow.GetClientRect())
            Assert.Equal(Color.LightBlue.ToArgb(), arrow.Style.Interior.Color.ToArgb())
        Finally
            IO.File.Delete(sFile)
        End Try
    End Sub

    <Fact>
    Public Sub PageSavedUnderOwnSubfileNameLoadsBack()
        Dim sFile As String = TempFile(".dat")
        Try
            Dim oCtl As New NetPageCtl()
            AddNavButton(oCtl, 4001, 10, 10)
            Dim oRoot As New FRootFile(sFile)
            oCtl.ActivePage.WriteToSubfile(oRoot, "Home")
            oRoot.CloseFile()

            oRoot = New FRootFile(sFile)
            Dim oBack As RptPage = New NetPageCtl().ReadFromSubfile(oRoot, "Home", True)
            oRoot.CloseFile()
            Assert.Equal(1, oBack.ShapeList.Count)
            Assert.Equal("4001", oBack.ShapeList(0).Name)
        Finally
            IO.File.Delete(sFile)
        End Try
    End Sub

    <Fact>
    Public Sub A4PaperInTwipsHasTwipSize()
        ' 210 mm = 21 cm = 21 * 567 twips.
        Dim oPaper As New lbcPaper(lbePaperType.ptA4, lbeScaleMode.smTwip, New SizeF(0, 0), 1)
        Assert.InRange(oPaper.Width, 11906.0F, 11908.0F)
        Assert.Equal(210.0F, oPaper.WidthOnMM)
    End Sub

    <Fact>
    Public Sub BarChartDrawsBarsToScale()
        Using frm As New Form With {.Size = New Size(900, 700)}
            Dim oCtl As New NetPageCtl() With {.Dock = DockStyle.Fill}
            frm.Controls.Add(oCtl)
            Dim oChart As New RptVBarChart(oCtl, True)
            oChart.Text = "Sales"
            oChart.SetBounds(10, 10, 400, 300)
            For Each v As Double In {10.0, 20.0, 40.0}
                oChart.Bars.AddObject(New RptBarChartItem("M" & v, v), -1)
            Next
            oCtl.ActivePage.ShapeList.Add(oChart)
            frm.Show()
            Using bmp As New Bitmap(oCtl.Width, oCtl.Height)
                oCtl.DrawToBitmap(bmp, New Rectangle(0, 0, oCtl.Width, oCtl.Height))
                Dim h() As Integer = {oChart.Bars(0).ClipRect.Height, oChart.Bars(1).ClipRect.Height, oChart.Bars(2).ClipRect.Height}
                Assert.True(h(2) > 50)
                Assert.InRange(h(1) * 2, h(2) - 2, h(2) + 2)
                Assert.InRange(h(0) * 4, h(2) - 4, h(2) + 4)
                Dim rc As Rectangle = oChart.Bars(2).ClipRect
                Assert.Equal(Color.Green.ToArgb(), bmp.GetPixel(rc.Left + 2, rc.Bottom - 2).ToArgb())
            End Using
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DocumentExportsToPdfWithOnePagePerPage()
        Dim sRoot As String = TempFile(".dat"), sPdf As String = TempFile(".pdf")
        Try
            Using frm As New Form
                Dim oPages As New NetPagesCtl With {.Dock = DockStyle.Fill}
                frm.Controls.Add(oPages)
                frm.Show()
                oPages.OpenRootFile(sRoot)
                For i As Integer = 1 To 3
                    Dim oPage As RptPage = oPages.CreatePage(0, 0, True)
                    AddNavButton(oPages.ActiveRoot, 3000 + i, 20, 20)
                Next
                oPages.SaveAll()
                oPages.ExportToPdf(sPdf, NetRptPrintOption.AllPages)
                oPages.CloseRootFile()
            End Using
            Dim rd As New iTextSharp.text.pdf.PdfReader(sPdf)
            Assert.Equal(3, rd.NumberOfPages)
            ' The buttons' pictures are in the pages as image objects.
            Dim oRes As iTextSharp.text.pdf.PdfDictionary = rd.GetPageN(1).GetAsDict(iTextSharp.text.pdf.PdfName.Resources)
            Assert.NotNull(oRes.GetAsDict(iTextSharp.text.pdf.PdfName.Xobject))
            rd.Close()
        Finally
            IO.File.Delete(sRoot)
            IO.File.Delete(sPdf)
        End Try
    End Sub

    <Fact>
    Public Sub LineMeetsTallEllipseOnItsOutline()
        ' A 20 wide, 40 high ellipse centred on (10,20): the horizontal line through the centre
        ' meets it 10 to the right of the centre.
        Dim oEllipse As New MathEllipse(0, 0, 20, 40)
        Dim oLine As New MathLine(-10, 20, 30, 20)
        Assert.Equal(New Point(20, 20), MathEllipse.globalCrossPoint(oEllipse, oLine))
    End Sub

    <Fact>
    Public Sub DataGridViewButtonCreatesADataGridView()
        Using frm As New Form With {.Size = New Size(700, 500)}
            Dim oCtl As New NetPageCtl() With {.Dock = DockStyle.Fill}
            Dim oStrip As New ToolStrip()
            frm.Controls.Add(oCtl)
            frm.Controls.Add(oStrip)
            Dim oTools As New RptPageToolButtons(oCtl, oStrip, 0)
            frm.Show()
            Application.DoEvents()
            oStrip.Items("DataGridView").PerformClick()
            SendMouse(oCtl, "OnMouseDown", New Point(60, 60))
            SendMouse(oCtl, "OnMouseMove", New Point(260, 200))
            SendMouse(oCtl, "OnMouseUp", New Point(260, 200))
            Assert.Equal(1, oCtl.ActivePage.ShapeList.Count)
            Assert.IsType(Of RptDataGridView)(oCtl.ActivePage.ShapeList(0))
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DeclarationsConvertToReaderCallsThatExist()
        Dim cvt As New LbnCodeHelper.CodeConvert.VBCodeConvertor
        cvt.Parse("Public Count As Integer" & vbCrLf & "Public Total As Long" & vbCrLf & "Public Day As Date", "vbCrLf")
        For Each sLine As String In Split(cvt.ConvertTo(LbnCodeHelper.CodeConvert.VBCodeConvertor.VBCodeLineType.BinaryReader_Read), vbCrLf)
            Dim sMethod As String = sLine.Substring(sLine.IndexOf(".Read") + 1).TrimEnd("("c, ")"c)
            Assert.True(GetType(IO.BinaryReader).GetMethod(sMethod, Type.EmptyTypes) IsNot Nothing, sLine)
        Next
    End Sub

    <Fact>
    Public Sub ParserListsMembersAfterThoseWithoutEndLine()
        ' An auto-implemented property, a delegate, a Declare and a MustOverride member have no End line.
        Dim oParser As New lbnLanguageParser.ParserVBNet
        oParser.Parse(String.Join(vbCrLf, {"Public MustInherit Class Shape",
            "    Public Property Name As String", "    Public Count As Integer",
            "    Public Delegate Sub Changed(ByVal sender As Object)", "    Public Total As Integer",
            "    Private Declare Function GetTickCount Lib ""kernel32"" () As Integer", "    Private Size As Integer",
            "    Protected Friend MustOverride Sub Draw(ByVal g As Object)", "    Public Sub Move(ByVal x As Integer)",
            "        Dim nStep As Integer", "    End Sub", "    Public Property Width() As Integer", "        Get",
            "            Return 0", "        End Get", "    End Property", "    Public Height As Integer", "End Class"}))
        Dim sNames As New List(Of String)
        For i As Integer = 0 To oParser.PropertyList.Count - 1
            sNames.Add(oParser.PropertyList(i).Name)
        Next
        Assert.Equal({"Name", "Count", "Total", "Size", "Width", "Height"}, sNames)
        Assert.Equal("Move", oParser.MethodList(oParser.MethodList.Count - 1).Name)
    End Sub

    <Fact>
    Public Sub SystemPackageKeepsItsViewTypeThroughWriteAndRead()
        Dim oPackage As New RptSystemPackage(NetRptViewType.Logical)
        Dim oBack As New RptSystemPackage()
        Using ms As New IO.MemoryStream
            oPackage.Write(New IO.BinaryWriter(ms))
            ms.Position = 0
            oBack.Read(New IO.BinaryReader(ms))
        End Using
        Assert.Equal(NetRptViewType.Logical, oBack.ViewType)
        Assert.False(oBack.CanModify)
    End Sub
End Class
