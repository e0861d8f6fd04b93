Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' A report form with one enquiry per tab page: its grid, date range, navigation and print
''' controls, the filter the user set, and its settings kept between sessions.
''' </summary>
Public Interface IFormEnquiryReport
    Function GetCurTabIndex() As Integer
    Function GetTabPage(ByVal nTabIndex As Integer) As TabPage
    Function GetEnquiry(ByVal nTabIndex As Integer) As IEnquiry
    Function GetUserFilterWhere(ByVal nTabIndex As Integer) As String
    Function GetNetGrid(ByVal nTabIndex As Integer) As Object
    Function GetCtlDataRange(ByVal nTabIndex As Integer) As Object
    Function GetCtlDataNavigate(ByVal nTabIndex As Integer) As Object
    Function GetCtlPrintButtons(ByVal nTabIndex As Integer) As Object
    Function ExportToExcel(ByVal nTabIndex As Integer) As Boolean
    Sub AfterFillGrid(ByVal nTabIndex As Integer)
    Sub ShowPreviewForm(ByVal nTabIndex As Integer)
    Sub ReadLastSettingValues(ByVal nTabIndex As Integer)
    Sub SaveSettingValues(ByVal nTabIndex As Integer)
End Interface

''' <summary>A chart report form with one enquiry per tab page.</summary>
Public Interface IChartEnquiryReport
    Function GetCurTabIndex() As Integer
    Function GetTabPage(ByVal nTabIndex As Integer) As TabPage
    Function GetEnquiry(ByVal nTabIndex As Integer) As IEnquiry
    Function GetUserFilterWhere(ByVal nTabIndex As Integer) As String
    Function GetCtlDataRange(ByVal nTabIndex As Integer) As Object
    Function GetEnquiryButton(ByVal nTabIndex As Integer) As Object
    Function ExecEnquiry(ByVal nTabIndex As Integer) As Boolean
    Sub ReadLastSettingValues(ByVal nTabIndex As Integer)
    Sub SaveSettingValues(ByVal nTabIndex As Integer)
End Interface
