' Lazily creates a sales total format table, and connects each tab page's grid, page navigator,
' print buttons and optional date-range control to the form's shared handlers. Every tab is
' expected to supply a grid, a navigator and print buttons, since these are used without a null
' check; only the date-range control may be absent.
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales.Order
Imports lbDataAccessHelper

Partial Public Class frmConsumeReport
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    Implements IFormEnquiryReport

    Public Function GetSalesTotalFormatTbl() As CSalesTotalFormatTbl
        ' Built with g_App on the first call only, so later calls return that same instance.
        If m_SalesTotalFormatTbl Is Nothing Then m_SalesTotalFormatTbl = New CSalesTotalFormatTbl(g_App)
        Return m_SalesTotalFormatTbl
    End Function

    Private Sub SafeAddHandlers()
        Dim CtlNavigate As lbnDataAccess.CtlDataNavigate
        Dim CtlPrintButtons As CtlPrintButtons
        Dim CtlDateRange As lbnDataAccess.CtlDateRange
        Dim grd As beldeLio.NetGrid
        Dim tp As TabPage
        For iPage As Integer = 0 To TabControl1.TabCount - 1
            grd = GetNetGrid(iPage)
            tp = GetTabPage(iPage)
            CtlNavigate = GetCtlDataNavigate(iPage)
            CtlPrintButtons = GetCtlPrintButtons(iPage)
            CtlDateRange = GetCtlDataRange(iPage)
            ' A handler receiving the navigator as sender can reach that page's grid through Tag.
            CtlNavigate.Tag = grd
            AddHandler CtlNavigate.EnquiryGridRowsPerPage, AddressOf OnEnquiryGridRowsPerPage
            AddHandler CtlNavigate.EnquiryPageEvent, AddressOf OnEnquiryPageEvent
            AddHandler grd.CellFormatting, AddressOf OnGrd_CellFormatting
            AddHandler grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
            AddHandler grd.CellPreviewKeyDown, AddressOf OnGrd_CellPreviewKeyDown
            AddHandler CtlPrintButtons.ClickButton, AddressOf OnClickButton
            ' Pages without a date-range control skip just these two subscriptions.
            If CtlDateRange IsNot Nothing Then
                AddHandler CtlDateRange.ClickDateRangeButton, AddressOf OnClickDateRangeButton
                AddHandler CtlDateRange.ClickMonthRangeButton, AddressOf OnClickMonthRangeButton
            End If
        Next
    End Sub
End Class
