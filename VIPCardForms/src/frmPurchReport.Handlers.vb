' Builds the purchase order header table and connects the form's handlers to the controls on every
' tab. After that, it runs the first enquiry. The add and remove routines walk the tabs in the
' same way and attach or detach the same set of navigator, grid, print-button and date-range
' events. The removal routine only runs while m_PurchOrderHeaderTbl is set, and it clears that
' field at the end, so the field also records whether handlers are attached.
Imports VIPCardLibrary
Imports VIPCardLibrary.Purchase
Imports VipCardResDll
Imports VIPCardLibrary.CRMData
Imports VIPCardLibrary.TCardDataImport.SalesData
Imports ICSharpCode
Imports System.Resources
Imports VIPCardForms.CtlPrintButtons.PrintButtonsMode
Imports lbAuthorityMgt
Imports lbAuthorityMgt.lbAuthority
Imports lbAuthorityMgt.lbAuthorityConst
Imports VIPCardLibrary.TCommonApplicationLib

Partial Public Class frmPurchReport
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    Implements VIPCardLibrary.IFormEnquiryReport

    Public Sub OnMyFormLoad()
        ' m_BeginUpdating stays True while the table and handlers are being set up, and it is
        ' cleared before the first enquiry runs.
        m_BeginUpdating = True

        ' initialise tables
        m_PurchOrderHeaderTbl = New CPurchOrderHeaderTbl(g_App, True)

        ' Handlers are attached only after the table exists, because SafeRemoveHandlers skips all
        ' unhooking while m_PurchOrderHeaderTbl is Nothing.
        SafeAddHandlers()

        m_BeginUpdating = False

        ' The enquiry runs only after the updating flag has been cleared.
        ExecEnquiry(0)
    End Sub

    ''' <summary>
    ''' Every tab index from 0 to TabCount - 1 is visited. With no tabs, nothing is hooked.
    ''' </summary>
    Private Sub SafeAddHandlers()
        Dim n As Integer
        For n = 0 To TabControl1.TabCount - 1
            ' The controls for each tab are looked up by tab index, and the navigator's Tag is
            ' then pointed at that tab's grid.
            Dim grd As beldeLio.NetGrid = GetNetGrid(n)
            Dim tp As TabPage = GetTabPage(n)
            Dim nav As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate = GetCtlDataNavigate(n)
            Dim pb As CtlPrintButtons = GetCtlPrintButtons(n)
            Dim dr As lbDataAccessHelper.lbnDataAccess.CtlDateRange = GetCtlDataRange(n)

            ' associate navigator and netgrid
            nav.Tag = grd

            ' hook-up navigator events
            AddHandler nav.EnquiryGridRowsPerPage, AddressOf OnEnquiryGridRowsPerPage
            AddHandler nav.EnquiryPageEvent, AddressOf OnEnquiryPageEvent

            ' hook-up grid events
            AddHandler grd.CellFormatting, AddressOf OnGrd_CellFormatting
            AddHandler grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
            AddHandler grd.CellPreviewKeyDown, AddressOf OnGrd_CellPreviewKeyDown

            ' hook-up buttons events
            AddHandler pb.ClickButton, AddressOf OnClickButton

            ' hook-up date range button events
            If Not dr Is Nothing Then
                ' Some tabs may have no date range control, so these events are hooked only when
                ' one is returned.
                AddHandler dr.ClickDateRangeButton, AddressOf OnClickDateRangeButton
                AddHandler dr.ClickMonthRangeButton, AddressOf OnClickMonthRangeButton
            End If
        Next
    End Sub

    ''' <summary>
    ''' This mirrors SafeAddHandlers. Because the field is set to Nothing at the end, a second call
    ''' does nothing.
    ''' </summary>
    Private Sub SafeRemoveHandlers()
        If Not m_PurchOrderHeaderTbl Is Nothing Then
            Dim n As Integer
            For n = 0 To TabControl1.TabCount - 1
                Dim grd As beldeLio.NetGrid = GetNetGrid(n)
                Dim tp As TabPage = GetTabPage(n)
                Dim nav As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate = GetCtlDataNavigate(n)
                Dim pb As CtlPrintButtons = GetCtlPrintButtons(n)

                ' associate navigator and netgrid
                nav.Tag = grd

                ' unhook navigator events
                RemoveHandler nav.EnquiryGridRowsPerPage, AddressOf OnEnquiryGridRowsPerPage
                RemoveHandler nav.EnquiryPageEvent, AddressOf OnEnquiryPageEvent

                ' unhook grid events
                RemoveHandler grd.CellFormatting, AddressOf OnGrd_CellFormatting
                RemoveHandler grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
                RemoveHandler grd.CellPreviewKeyDown, AddressOf OnGrd_CellPreviewKeyDown

                ' unhook buttons events
                RemoveHandler pb.ClickButton, AddressOf OnClickButton

                ' unhook date range button events
                Dim dr As lbDataAccessHelper.lbnDataAccess.CtlDateRange = GetCtlDataRange(n)
                ' The date range control is fetched again and checked for Nothing, just as it is
                ' when handlers are added.
                If Not dr Is Nothing Then
                    RemoveHandler dr.ClickDateRangeButton, AddressOf OnClickDateRangeButton
                    RemoveHandler dr.ClickMonthRangeButton, AddressOf OnClickMonthRangeButton
                End If
            Next

            ' Clearing the table marks the handlers as detached. OnMyFormLoad creates it again.
            m_PurchOrderHeaderTbl = Nothing
        End If
    End Sub

End Class
