Imports NetPreview.lbnReport
Imports NetPreview.Utilities.SysAPI
Imports NetPreview.Utilities.Win32API


Namespace lbnOutput
''' <summary>
''' Collects the cells of the current page into rows sorted by row number. Subclasses then write
''' those rows to their own file type.
''' </summary>
Public MustInherit Class lbcOutputBase

#Region "Member "

    ''' <summary>
    ''' Keyed by row number, so Item(i) walks rows from top to bottom. GetSeperateRows relies on
    ''' Item(i - 1) being the row just above.
    ''' </summary>
    Private m_KeyList As New SortedList(Of Integer, lbcOutputRow)
    Protected m_ReportDrawer As lbcReportDrawer
    Protected m_PreviewCtl As lbPreviewCtl
    Protected m_FileName As String
    Protected m_CharWidth As Single
    Protected m_TextFixWidth As Single

#End Region

#Region "Property "

    Public FileAuthor As String = ""
    Public FileTitle As String = ""
    Public FileSubject As String = ""

    ''' <summary>
    ''' Get a reference of the Drawer object
    ''' </summary>
    Public ReadOnly Property Drawer() As lbcReportDrawer
        Get
            Return m_ReportDrawer
        End Get
    End Property

    ''' <summary>
    ''' Get or set the width of a character for exporting purpose
    ''' </summary>
    Public Property CharWidth() As Single
        Get
            Return m_CharWidth
        End Get
        Set(ByVal value As Single)
            m_CharWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Get or set the width of a character for exporting purpose
    ''' </summary>
    Public Property SpaceWidth() As Single
        Get
            Return m_CharWidth
        End Get
        Set(ByVal value As Single)
            m_CharWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Get or set the export file name
    ''' </summary>
    Public Property FileName() As String
        Get
            Return m_FileName
        End Get
        Set(ByVal value As String)
            m_FileName = value
        End Set
    End Property

#End Region

#Region "Abstract"

    Public MustOverride Function OpenFileForWrite() As Boolean

    Public MustOverride Sub CloseFile(ByVal bOpenFileAfterClosed As Boolean)

    Public MustOverride Function WritePageToFile(ByVal nPageIndex As Integer) As Boolean

    Public MustOverride Function FinishPageEvent() As Boolean

#End Region


#Region "Function"

#Region "List Data. Lưu dữ liệu trên trang"

    ''' <summary>
    ''' Get the number of lines
    ''' </summary>
    Public Function Count() As Integer
        Return m_KeyList.Count()
    End Function

    ''' <summary>
    ''' Thêm mới một Row
    ''' </summary>
    Public Function Add(ByVal oOutputRow As lbcOutputRow) As lbcOutputRow
        ' A row number that is already present keeps the stored row, and the argument is returned
        ' without being added.
        If Contains(oOutputRow) Then Return oOutputRow
        m_KeyList.Add(oOutputRow.Row, oOutputRow)
        Return oOutputRow
    End Function

    ''' <summary>
    ''' Thêm một item vào  rows. Tạo mới một row nếu row chưa tồn tại
    ''' </summary>
    ''' <param name="oRptEvent">Item cần đưa vào rows</param>
    ''' <returns>Row chứa Item</returns>
    Public Function Add(ByVal oRptEvent As lbcEvent, ByVal nCellIndex As Integer) As lbcOutputRow
        Dim oRow, oCol As Integer
        Dim oOutputItem As lbcOutputItem

        ' The row comes from the cell's top edge Y1. Cells that map to the same row number are
        ' merged into one output row.
        oRow = m_ReportDrawer.GetRowOnCurrPage(oRptEvent.Cells(nCellIndex).Y1)
        oCol = m_ReportDrawer.GetColOnCurrPage(oRptEvent.Cells(nCellIndex), nCellIndex)
        oOutputItem = New lbcOutputItem(oRow, oCol, oRptEvent, nCellIndex)
        Dim oOutputRow As lbcOutputRow
        If Me.ContainsKey(oRow) Then
            oOutputRow = m_KeyList.Item(oRow)
        Else
            oOutputRow = New lbcOutputRow(oRow)
            Add(oOutputRow)
        End If
        ' An item at the same X position as an existing one replaces it.
        oOutputRow.Add(oOutputItem)
        Return oOutputRow
    End Function

    ''' <summary>
    ''' Thêm một sự kiện vào rows
    ''' </summary>
    ''' <param name="oRptEvent">Sự kiện cần đưa vào rows</param>
    Public Sub AddEvent(ByVal oRptEvent As lbcEvent)
        Dim i As Integer
        For i = 0 To oRptEvent.CellCount - 1
            Add(oRptEvent, i)
        Next
    End Sub

    ''' <summary>
    ''' Điền các dữ liệu cần in của trang CurPage vào mảng 2 chiều (line, item)
    ''' biến đổi một trang thành các dòng
    ''' </summary>
    Public Sub AddPageEvents()
        Dim i As Integer
        Dim oPage As lbcPage
        oPage = m_ReportDrawer.ReportManager.ReportData.CurPage
        For i = 0 To oPage.EventCount - 1
            AddEvent(oPage.Events(i))
        Next
        oPage = Nothing
    End Sub

    ''' <summary>
    ''' Column start positions must be calculated before a page is written. lbcToTextFile does this
    ''' when it opens the file.
    ''' </summary>
    Public Sub CalcStartX()
        Drawer.Columns.CalcStartX()
        Drawer.HeaderColumns.CalcStartX()
    End Sub

#End Region

#Region "Row"

    Public Function Item(ByVal nIndex As Integer) As lbcOutputRow
        Return m_KeyList.Values(nIndex)
    End Function

    Public Function ItemByKey(ByVal nRow As Integer) As lbcOutputRow
        Return m_KeyList.Item(nRow)
    End Function

    Public Function ContainsKey(ByVal nRow As Integer) As Boolean
        Return m_KeyList.ContainsKey(nRow)
    End Function

    Public Function Contains(ByVal oOutputRow As lbcOutputRow) As Boolean
        Return m_KeyList.ContainsKey(oOutputRow.Row)
    End Function
#End Region

#End Region

#Region "Constructors"

    Public Sub New(ByVal oReportDrawer As lbcReportDrawer)
        Dim oSize1, oSize2 As SizeF
        m_ReportDrawer = oReportDrawer
        m_PreviewCtl = m_ReportDrawer.ReportManager.PreviewCtl
        oSize1 = m_PreviewCtl.MeasureStringOnScreen("A")
        oSize2 = m_PreviewCtl.MeasureStringOnScreen("AA")
        ' Measuring "A" and "AA" cancels out the fixed padding the measurement adds. For example,
        ' if "A" is 12 and "AA" is 20, one character is 8 pixels wide, taken in the paper's unit as
        ' the cells' widths are.
        m_CharWidth = m_ReportDrawer.Paper.GetXFrom(oSize2.Width - oSize1.Width, lbePageUnit.smFont)
        ' The padding is split over both sides of the text. In the same example it is (12 - 8) / 2
        ' = 2 on each side.
        m_TextFixWidth = (oSize1.Width - m_CharWidth) / 2
    End Sub

#End Region

    Public Sub Clear()
        Dim i As Integer
        For i = 0 To Count() - 1
            Item(i).Clear()
        Next
        m_KeyList.Clear()
    End Sub

    ''' <summary>
    ''' Hàm thực hiện việc dàn trang
    ''' </summary>
    ''' <param name="oOutputItem">Mục cần dàn</param>
    ''' <returns>Chuỗi sau khi đã căn lè trình bày</returns>
    Public Function GetFormatedText(ByVal oOutputItem As lbcOutputItem) As String
        Dim oCellType As lbcCellType
        oCellType = oOutputItem.RptCell
        Dim sText As String
        sText = oCellType.FormatedText()
        Dim nTextLen As Integer
        nTextLen = System.Text.Encoding.GetEncoding(936).GetByteCount(sText)
        Dim fWidth As Single
        fWidth = oCellType.GetWidth()
        Dim fFreeSpace As Single
        ' Free space is counted in whole character slots. For example, width 80, char width 8 and
        ' 6 characters of text leave 4 slots.
        fFreeSpace = (fWidth / m_CharWidth) - nTextLen
        Dim nFreeSpace As Integer
        ' Assigning a Single to an Integer rounds to the nearest value, with halves going to the
        ' even number.
        nFreeSpace = fFreeSpace

        Dim sTextOut As String

        Dim nSpace As Integer
        Dim nSpaceWidthOfPage As Integer
        ' With less than one free slot, the text is cut to the number of slots the cell holds so
        ' it stays inside the cell's width.
        If fFreeSpace < 1 Then
            nSpaceWidthOfPage = fWidth / m_CharWidth
            sTextOut = Left(sText, nSpaceWidthOfPage)
        Else
            Select Case oCellType.Style.Alignment.Horizontal
                Case Alignment.HorizontalAlignment.Center, Alignment.HorizontalAlignment.Justified
                    ' Because of rounding, the left and right padding can differ by one. For
                    ' example, 5 free slots give 2 left and 3 right.
                    nSpace = nFreeSpace / 2
                    sTextOut = Space(nSpace) _
                                & sText _
                                & Space(nFreeSpace - nSpace)
                Case Alignment.HorizontalAlignment.Right
                    ' One space is always kept after right-aligned text. nFreeSpace is at least 1
                    ' here, so the left padding is never negative.
                    sTextOut = Space(nFreeSpace - 1) _
                                & sText _
                                & Space(1)
                Case Else
                    sTextOut = sText & Space(nFreeSpace)
            End Select
        End If

        GetFormatedText = sTextOut

    End Function

    ''' <summary>
    ''' Hàm thực hiện việc dàn trang
    ''' </summary>
    ''' <param name="oOutputItem">Mục cần dàn</param>
    ''' <returns>Chuỗi sau khi đã căn lè trình bày</returns>
    Public Function GetFormatedTextB(ByVal oOutputItem As lbcOutputItem) As String
        Dim oCellType As lbcCellType
        oCellType = oOutputItem.RptCell
        Dim sText As String
        sText = oCellType.FormatedText()
        Dim oSize As SizeF
        Dim dTextLen As Double
        oSize = m_PreviewCtl.MeasureStringOnScreen(sText)
        dTextLen = oSize.Width - m_TextFixWidth * 2
        Dim fWidth As Single
        fWidth = oCellType.GetWidth()
        Dim fFreeSpace As Single
        fFreeSpace = ((fWidth - dTextLen) / m_CharWidth)
        Dim nFreeSpace As Integer
        nFreeSpace = fFreeSpace

        Dim sTextOut As String

        Dim nSpace As Integer
        If fFreeSpace < 1 Then
            sTextOut = sText
        Else
            Select Case oCellType.Style.Alignment.Horizontal
                Case Alignment.HorizontalAlignment.Center, Alignment.HorizontalAlignment.Justified
                    ' Subtracting one before halving keeps the left padding no wider than the
                    ' right.
                    nSpace = (nFreeSpace - 1) / 2
                    sTextOut = Space(nSpace) _
                                & sText _
                                & Space(nFreeSpace - nSpace)
                Case Alignment.HorizontalAlignment.Right
                    sTextOut = Space(nFreeSpace - 1) _
                                & sText _
                                & Space(1)
                Case Else
                    sTextOut = sText & Space(nFreeSpace)
            End Select
        End If

        GetFormatedTextB = sTextOut

    End Function

    ''' <summary>
    ''' Convert width to number of spaces
    ''' </summary>
    ''' <returns>number of spaces</returns>
    Public Function GetSpaces(ByVal fWidth As Single) As String
        ' Any positive width smaller than one character still gives one space, so neighbouring
        ' cells do not run together.
        Dim fSpaceWidthOfPage As Single
        fSpaceWidthOfPage = fWidth / m_CharWidth
        Dim nSpaceWidthOfPage As Integer
        nSpaceWidthOfPage = fSpaceWidthOfPage
        If nSpaceWidthOfPage = 0 And fWidth > 0 Then
            GetSpaces = " "
        Else
            ' Example: width 20 with char width 8 gives 2.5, which rounds to 2 spaces.
            GetSpaces = Space(nSpaceWidthOfPage)
        End If
    End Function

    ''' <summary>
    ''' Number of blank lines between row nIndex and the row above it. This is the vertical gap
    ''' divided by the height of the row's first cell.
    ''' </summary>
    Public Function GetSeperateRows(ByVal nIndex As Integer) As Integer
        Dim nSpace As Integer = 0
        Dim fPrevY2, fPrevHeight, fHeight As Single

        ' Only the first cell of each row is used for the height.
        fHeight = Item(nIndex).Item(0).RptCell.Y2 - Item(nIndex).Item(0).RptCell.Y1
        If nIndex = 0 Then
            nSpace = 0
        Else
            fPrevY2 = Item(nIndex - 1).Item(0).RptCell.Y2
            If fHeight <= 0 Then
                ' A zero or negative height falls back to the previous row's height. If that is
                ' not positive either, no blank lines are added.
                fHeight = Item(nIndex - 1).Item(0).RptCell.Y2 - Item(nIndex - 1).Item(0).RptCell.Y1
            End If
            If fHeight > 0 Then
                ' Example: previous Y2 100, current Y1 130 and height 15 give 2 blank lines.
                nSpace = (Item(nIndex).Item(0).RptCell.Y1 - fPrevY2) / fHeight
            End If
        End If

        GetSeperateRows = nSpace

    End Function

End Class
End Namespace
