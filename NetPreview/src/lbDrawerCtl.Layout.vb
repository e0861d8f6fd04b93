Partial Class lbDrawerCtl
    ''' <summary>
    ''' Shows a scroll bar for each direction in which the zoomed paper is larger than the control,
    ''' hands the remaining client area to the preview drawer, and puts the paper at the scroll
    ''' position (as VS_ValueChanged and HS_ValueChanged do), or centred across and 10 pixels down
    ''' when it fits.
    ''' </summary>
    Friend Sub ResizeControl()
        If Not IsOK() Then Exit Sub
        Dim oDrawer As lbnReport.lbcDrawerPreview = Drawer
        Dim fPaperW As Single = CSng(oDrawer.Paper.Width * oDrawer.Zoom)
        Dim fPaperH As Single = CSng(oDrawer.Paper.Height * oDrawer.Zoom)
        Dim nViewW As Integer = ClientSize.Width
        Dim nViewH As Integer = ClientSize.Height
        Dim bV As Boolean = fPaperH + 20 > nViewH
        If bV Then nViewW -= m_vsSize
        Dim bH As Boolean = fPaperW + 20 > nViewW
        If bH Then nViewH -= m_vsSize
        If bH AndAlso Not bV AndAlso fPaperH + 20 > nViewH Then
            bV = True
            nViewW -= m_vsSize
        End If
        If nViewW < 1 OrElse nViewH < 1 Then Exit Sub

        VS.SetBounds(nViewW, 0, m_vsSize, nViewH)
        HS.SetBounds(0, nViewH, nViewW, m_vsSize)
        If bV Then
            VS.Minimum = 0
            VS.LargeChange = nViewH
            VS.SmallChange = 10
            VS.Maximum = CInt(fPaperH)
            If VS.Value > VS.Maximum - VS.LargeChange Then VS.Value = Math.Max(0, VS.Maximum - VS.LargeChange)
            oDrawer.CoordY = -VS.Value
        Else
            oDrawer.CoordY = 10
        End If
        If bH Then
            HS.Minimum = 0
            HS.LargeChange = nViewW
            HS.SmallChange = 10
            HS.Maximum = CInt(fPaperW)
            If HS.Value > HS.Maximum - HS.LargeChange Then HS.Value = Math.Max(0, HS.Maximum - HS.LargeChange)
            oDrawer.CoordX = -HS.Value
        Else
            oDrawer.CoordX = (nViewW - fPaperW) / 2
        End If
        VS.Visible = bV
        HS.Visible = bH
        oDrawer.BackgroudRect = New RectangleF(0, 0, nViewW, nViewH)
    End Sub
End Class
