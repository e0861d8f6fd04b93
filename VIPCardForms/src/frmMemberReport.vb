' Declares one part of a dockable report form that implements the enquiry-report interface. It
' holds the form's disposal logic, its grid, text editor, date range, navigation and print button
' controls, and two public string constants. It also declares private fields for table objects, an
' updating flag, key-value lists and a month key list. None of these fields is assigned here, so
' each stays Nothing or False until other code of the class sets it.
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio.lbnNetDataGrid
Imports lbnExcelClass

Imports NT158.net

Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.basMemberReportFcns
Imports VIPCardLibrary.basGeneral
Imports VIPCardLibrary.basSalesOrder
Imports VIPCardLibrary.Membership

Partial Public Class frmMemberReport
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    Implements VIPCardLibrary.IFormEnquiryReport

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base class disposal run even if disposing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose call (disposing True), and only
            ' if the container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the class bind to these controls' events; the
    ''' declarations alone create no instances.
    ''' </summary>
    Friend WithEvents grd8 As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel18 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtShopID8 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents CtlPrintButtons8 As CtlPrintButtons
    Friend WithEvents txtStoredDateFrom8 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMemberGrade8 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtStoredDateTo8 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCardNo8 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel19 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate8 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents txtGroupBy As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtGroupBy1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtGiftID6 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtStoredAmount8 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtStoredAmountOp8 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents CtlDateRange0 As lbDataAccessHelper.lbnDataAccess.CtlDateRange
    Friend WithEvents CtlDateRange1 As lbDataAccessHelper.lbnDataAccess.CtlDateRange
    Friend WithEvents CtlDateRange5 As lbDataAccessHelper.lbnDataAccess.CtlDateRange
    Friend WithEvents CtlDateRange6 As lbDataAccessHelper.lbnDataAccess.CtlDateRange
    Friend WithEvents CtlDateRange8 As lbDataAccessHelper.lbnDataAccess.CtlDateRange

    ''' <summary>
    ''' Public constants, so they can be read from outside the form without an instance.
    ''' </summary>
    Public Const C_FuncKey As String = "rptConsumeReport"
    Public Const C_FuncOperation As String = "mnuOperation"

#Region "Member Variable"
    Dim m_SalesOrderHeaderTbl As CSalesOrderHeaderTbl
    Dim m_MemberTbl As VIPCardLibrary.Sales.CMemberTbl

    ''' <summary>
    ''' A Boolean field, so it starts False until assigned.
    ''' </summary>
    Dim m_BeginUpdating As Boolean

#End Region

#Region "BindingList helper object"
    Dim m_ShopComboBoxItems As TIntKeyValueList
    Dim m_GradeCombBoxItems As TIntKeyValueList
    Dim m_GroupByComboItems As TIntKeyValueList
    Dim m_GroupByMonthComboItems As TIntKeyValueList
    Dim m_StoredAmountOpComboItems As TIntKeyValueList


    Dim m_SalesTotalFormatTbl As CSalesTotalFormatTbl

    ''' <summary>
    ''' Nothing until assigned, so code reading it must first check or initialize it.
    ''' </summary>
    Dim m_MonthKeyList As List(Of Integer)

#End Region


End Class
