''' <summary>The recent date range a button stands for.</summary>
Public Class CDateRangeSelectedArgs
    Inherits EventArgs
    Public ReadOnly DateRangeIndex As lbeRecentDateRange
    Public Sub New(ByVal eRange As lbeRecentDateRange)
        DateRangeIndex = eRange
    End Sub
    ''' <summary>First day of the range that ends at dNow.</summary>
    Public Function CalcRecentDate(ByVal dNow As Date) As Date
        Return CalcStartDate(DateRangeIndex, dNow)
    End Function
    Public Shared Function CalcStartDate(ByVal eRange As lbeRecentDateRange, ByVal dNow As Date) As Date
        Select Case eRange
            Case lbeRecentDateRange.Today
                Return dNow.Date
            Case lbeRecentDateRange.ThisMonth
                Return New Date(dNow.Year, dNow.Month, 1)
            Case lbeRecentDateRange.LastMonth
                Return New Date(dNow.Year, dNow.Month, 1).AddMonths(-1)
            Case lbeRecentDateRange.LastDays_30
                Return dNow.Date.AddDays(-29)
            Case lbeRecentDateRange.All
                Return New Date(1900, 1, 1)
            Case Else
                Return dNow.Date
        End Select
    End Function
End Class

''' <summary>The recent date ranges as combo items of a field (key: lbeRecentDateRange).</summary>
Public Class TRecentDateRange
    Public Shared Function gComboBoxFillItems() As TIntKeyValueList
        Dim oItems As New TIntKeyValueList()
        oItems.Add(lbeRecentDateRange.Today, "今天")
        oItems.Add(lbeRecentDateRange.ThisMonth, "本月")
        oItems.Add(lbeRecentDateRange.LastMonth, "上月")
        oItems.Add(lbeRecentDateRange.LastDays_30, "近30天")
        Return oItems
    End Function
End Class

''' <summary>
''' Tool strip of date range buttons (today, this month, last month, 30 days, all) and a month
''' drop-down; the form runs its enquiry in ClickDateRangeButton / ClickMonthRangeButton.
''' </summary>
Public Class CtlDateRange
    Inherits ToolStrip
    Public Enum lbeDataRangeButton
        cstQuery = 0
        cstExportToExcel = 1
        cstPrint = 2
    End Enum
    Public Enum lbeAttachEnquiryOp
        cstGridQuery = 0
    End Enum
    Public Event ClickDateRangeButton(ByVal sender As Object, ByVal e As CDateRangeSelectedArgs)
    Public Event ClickMonthRangeButton(ByVal sender As Object, ByVal nYearID As Integer, ByVal nMonthID As Integer)

    Private m_Months As New ToolStripComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Private m_MonthKeys As New List(Of Integer)
    Private m_CurIndex As lbeRecentDateRange = lbeRecentDateRange.Today
    Private m_CurMonthKey As Integer = 0
    Private m_Enquiry As Object
    Private m_Syncing As Boolean = False

    Public Sub New()
        MyBase.New()
        AddButton("今天", lbeRecentDateRange.Today)
        AddButton("本月", lbeRecentDateRange.ThisMonth)
        AddButton("上月", lbeRecentDateRange.LastMonth)
        AddButton("近30天", lbeRecentDateRange.LastDays_30)
        AddButton("全部", lbeRecentDateRange.All)
        Items.Add(New ToolStripSeparator)
        Items.Add(m_Months)
        AddHandler m_Months.SelectedIndexChanged, AddressOf OnMonthChanged
    End Sub
    Private Sub AddButton(ByVal sText As String, ByVal eRange As lbeRecentDateRange)
        Dim b As New ToolStripButton(sText) With {.Tag = eRange, .CheckOnClick = False}
        AddHandler b.Click, Sub(s, e) SelectRange(eRange, True)
        Items.Add(b)
    End Sub
    Private Sub SelectRange(ByVal eRange As lbeRecentDateRange, ByVal bRaise As Boolean)
        m_CurIndex = eRange
        For Each it As ToolStripItem In Items
            If TypeOf it Is ToolStripButton Then CType(it, ToolStripButton).Checked = (it.Tag IsNot Nothing AndAlso CType(it.Tag, lbeRecentDateRange) = eRange)
        Next
        If bRaise Then RaiseEvent ClickDateRangeButton(Me, New CDateRangeSelectedArgs(eRange))
    End Sub
    Public Property CurDateRangeIndex() As lbeRecentDateRange
        Get
            Return m_CurIndex
        End Get
        Set(ByVal value As lbeRecentDateRange)
            SelectRange(value, False)
        End Set
    End Property
    ''' <summary>yyyyMM of the chosen month, 0 for none.</summary>
    Public Property CurMonthKey() As Integer
        Get
            Return m_CurMonthKey
        End Get
        Set(ByVal value As Integer)
            m_CurMonthKey = value
            m_Syncing = True
            m_Months.SelectedIndex = m_MonthKeys.IndexOf(value)
            m_Syncing = False
        End Set
    End Property
    ''' <summary>Fills the month drop-down with yyyyMM keys.</summary>
    Public Sub AddMonths(ByVal oMonthKeys As List(Of Integer))
        m_MonthKeys.Clear()
        m_Months.Items.Clear()
        If oMonthKeys Is Nothing Then Return
        For Each k As Integer In oMonthKeys
            m_MonthKeys.Add(k)
            m_Months.Items.Add((k \ 100) & "-" & (k Mod 100).ToString("00"))
        Next
    End Sub
    Private Sub OnMonthChanged(ByVal sender As Object, ByVal e As EventArgs)
        If m_Syncing OrElse m_Months.SelectedIndex < 0 Then Return
        m_CurMonthKey = m_MonthKeys(m_Months.SelectedIndex)
        m_CurIndex = lbeRecentDateRange.MonthRange
        RaiseEvent ClickMonthRangeButton(Me, m_CurMonthKey \ 100, m_CurMonthKey Mod 100)
    End Sub
    ''' <summary>Takes the months and the choice of another date range strip.</summary>
    Public Sub SyncWith(ByVal oOther As CtlDateRange)
        AddMonths(New List(Of Integer)(oOther.m_MonthKeys))
        CurMonthKey = oOther.CurMonthKey
        CurDateRangeIndex = oOther.CurDateRangeIndex
    End Sub
    Public Sub AttachEnquiry(ByVal oEnquiry As Object, ByVal eOp As lbeAttachEnquiryOp)
        m_Enquiry = oEnquiry
    End Sub
    Public Function GetCurEnquiry() As Object
        Return m_Enquiry
    End Function
End Class
