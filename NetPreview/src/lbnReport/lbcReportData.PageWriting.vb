Namespace lbnReport
Partial Public Class lbcReportData
    ''' <summary>
    ''' Appends the current page to the open report file, puts its start into the page index slot
    ''' nPageIndex and writes the new page count into the file header. Pages past MaxPageCount
    ''' have no index slot and are not written.
    ''' </summary>
    Friend Sub WritePage(ByVal nPageIndex As Integer)
        If Not m_isWriting OrElse nPageIndex >= m_ReportFileBegin.MaxPageCount Then Exit Sub
        Dim nStartPos As Integer = CInt(m_fs.Seek(0, IO.SeekOrigin.End))
        With CurPage
            .m_PageInfo.HeaderHeight = m_Header.Height
            .m_PageInfo.FooterHeight = m_Footer.Height
            .Write(m_wt)
        End With
        m_wt.Flush()
        m_PageIndexes(nPageIndex) = nPageIndex
        m_PageIndexes.PageStartPos(nPageIndex) = nStartPos
        m_fs.Seek(IndexStartPos() + nPageIndex * 8, IO.SeekOrigin.Begin)
        m_PageIndexes.Write(nPageIndex, m_wt)
        m_ReportFileBegin.PageCount = nPageIndex + 1
        m_fs.Seek(m_ReportFileBegin.PageCountPos(), IO.SeekOrigin.Begin)
        m_ReportFileBegin.WritePageCount(m_wt)
        m_wt.Flush()
        m_fs.Seek(0, IO.SeekOrigin.End)
    End Sub
End Class
End Namespace
