Public Class CEnquiryPageArgs
    Inherits EventArgs
    Public ReadOnly EnquiryStartRowNbr As Integer
    Public ReadOnly EnquiryEndRowNbr As Integer
    Public Sub New(ByVal nStart As Integer, ByVal nEnd As Integer)
        EnquiryStartRowNbr = nStart : EnquiryEndRowNbr = nEnd
    End Sub
End Class
Public Class CEnquiryRowsPerPageArgs
    Inherits EventArgs
    Public GridRowsPerPage As Integer
    Public Sub New(ByVal nRows As Integer)
        GridRowsPerPage = nRows
    End Sub
End Class

''' <summary>
''' Pages through an enquiry: asks the form for its rows per page (EnquiryGridRowsPerPage) and
''' lets it fill the grid with the rows of the page (EnquiryPageEvent).
''' </summary>
Public Class CtlDataNavigate
    Inherits UserControl
    Public Event EnquiryPageEvent(ByVal sender As Object, ByVal e As CEnquiryPageArgs)
    Public Event EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As CEnquiryRowsPerPageArgs)
    Public Event RaiseErrorEvent()

    Public Const C_DefaultRowsPerPage As Integer = 100
    Private m_Enquiry As IEnquiryNavigate
    Private m_CurPage As Integer = 1
    Private m_RowsPerPage As Integer = C_DefaultRowsPerPage
    Private m_btnFirst As New Button With {.Text = "|<", .Width = 30, .Dock = DockStyle.Left}
    Private m_btnPrev As New Button With {.Text = "<", .Width = 30, .Dock = DockStyle.Left}
    Private m_lblPage As New Label With {.Width = 90, .Dock = DockStyle.Left, .TextAlign = ContentAlignment.MiddleCenter}
    Private m_btnNext As New Button With {.Text = ">", .Width = 30, .Dock = DockStyle.Left}
    Private m_btnLast As New Button With {.Text = ">|", .Width = 30, .Dock = DockStyle.Left}
    Private m_lblCount As New Label With {.Width = 120, .Dock = DockStyle.Left, .TextAlign = ContentAlignment.MiddleLeft}

    Public Property HasDateRangeLtd As Boolean = False
    Public Property DefaultDateRangeIdx As Byte = 0
    Public Property DateRangeButtonIdx As Integer = 0

    Public Sub New()
        Controls.Add(m_lblCount)
        Controls.Add(m_btnLast)
        Controls.Add(m_btnNext)
        Controls.Add(m_lblPage)
        Controls.Add(m_btnPrev)
        Controls.Add(m_btnFirst)
        Height = 26
        AddHandler m_btnFirst.Click, Sub(s, e) GotoPage(1)
        AddHandler m_btnPrev.Click, Sub(s, e) GotoPage(m_CurPage - 1)
        AddHandler m_btnNext.Click, Sub(s, e) GotoPage(m_CurPage + 1)
        AddHandler m_btnLast.Click, Sub(s, e) GotoPage(PageCount)
    End Sub
    Public Property CurPageIndex() As Integer
        Get
            Return m_CurPage
        End Get
        Set(ByVal value As Integer)
            m_CurPage = Math.Max(1, value)
        End Set
    End Property
    Public Property PageRecCountVisible() As Boolean
        Get
            Return m_lblCount.Visible
        End Get
        Set(ByVal value As Boolean)
            m_lblCount.Visible = value
        End Set
    End Property
    Public ReadOnly Property RowsPerPage() As Integer
        Get
            Return m_RowsPerPage
        End Get
    End Property
    Public ReadOnly Property PageCount() As Integer
        Get
            If m_Enquiry Is Nothing OrElse m_Enquiry.EnquiryRecordCount <= 0 Then Return 1
            Return CInt(Math.Ceiling(m_Enquiry.EnquiryRecordCount / m_RowsPerPage))
        End Get
    End Property
    ''' <summary>Attaches the enquiry and opens its first page: every open mode the callers give (nOption) opens it.</summary>
    Public Sub AttachEnquiry(ByVal oEnquiry As IEnquiryNavigate, Optional ByVal nOption As Integer = -1)
        m_Enquiry = oEnquiry
        m_CurPage = 1
        RefreshEnquiry()
    End Sub
    Public Function GetCurEnquiry() As IEnquiryNavigate
        Return m_Enquiry
    End Function
    ''' <summary>Shows the current page again: counts the enquiry's rows, asks the rows per page, then fills it.</summary>
    Public Sub RefreshEnquiry()
        If m_Enquiry Is Nothing Then
            RaiseEvent RaiseErrorEvent()
            Return
        End If
        m_Enquiry.NewEnquiry()
        Dim a As New CEnquiryRowsPerPageArgs(m_RowsPerPage)
        RaiseEvent EnquiryGridRowsPerPage(Me, a)
        If a.GridRowsPerPage > 0 Then m_RowsPerPage = a.GridRowsPerPage
        GotoPage(m_CurPage)
    End Sub
    Public Sub GotoPage(ByVal nPage As Integer)
        If m_Enquiry Is Nothing Then Return
        m_CurPage = Math.Max(1, Math.Min(nPage, PageCount))
        Dim nStart As Integer = (m_CurPage - 1) * m_RowsPerPage + 1
        Dim nEnd As Integer = Math.Min(m_CurPage * m_RowsPerPage, Math.Max(m_Enquiry.EnquiryRecordCount, nStart))
        m_lblPage.Text = m_CurPage & " / " & PageCount
        m_lblCount.Text = m_Enquiry.EnquiryRecordCount.ToString
        m_btnFirst.Enabled = m_CurPage > 1 : m_btnPrev.Enabled = m_CurPage > 1
        m_btnNext.Enabled = m_CurPage < PageCount : m_btnLast.Enabled = m_CurPage < PageCount
        RaiseEvent EnquiryPageEvent(Me, New CEnquiryPageArgs(nStart, nEnd))
    End Sub
End Class
