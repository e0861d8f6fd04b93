' Declares the designer-generated part of a Windows Forms form that implements
' VIPCardLibrary.IFormEnquiryReport. It holds public string key constants, private references to
' member, worker, sales order and stored-value table objects, and the Friend WithEvents control
' fields. None of the fields has an initializer, so each one is Nothing until it is assigned, and
' code that reads them must run after that assignment. Dispose releases the component container
' first and then hands off to the base Form. Because the class is Partial, its other declarations
' are merged with these into one type at compile time.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMemberInfo

    Inherits System.Windows.Forms.Form
    Implements VIPCardLibrary.IFormEnquiryReport

    '------------------------------------------------------------------------------------------------------------
    Public Const C_FuncKey As String = "memMemberInfo"
    Public Const C_FuncOperation As String = "mnuOperation"
    Public Const C_ModifyKey As String = "mbiModify"

    '------------------------------------------------------------------------------------------------------------
    Private m_MemberTbl As VIPCardLibrary.Sales.CMemberTbl
    ''' <summary>
    ''' These record fields are typed by nested classes of CMemberTbl and CMemberExpandTbl. Like the
    ''' table fields, they start as Nothing.
    ''' </summary>
    Private m_MemberRecord As VIPCardLibrary.Sales.CMemberTbl.CMemberRecord
    Private m_MemberExpandRecord As VIPCardLibrary.Sales.CMemberExpandTbl.CMemberExpanRecord

    ''' <summary>
    ''' This is a second CMemberTbl reference, separate from m_MemberTbl. The two can point at
    ''' different table instances without one replacing the other.
    ''' </summary>
    Private m_CheckMemberTbl As VIPCardLibrary.Sales.CMemberTbl
    Private m_WorkerTbl As VIPCardLibrary.HumanResources.CWorkerTbl

    ''' <summary>
    ''' Holds an ExportedRow from the beldeLio grid library. It is Nothing until assigned, so any
    ''' code using it must check it or set it first.
    ''' </summary>
    Private m_UpdatingGridRow As beldeLio.lbnCommon.ExportedRow

    Private m_SalesOrderHeaderTbl As VIPCardLibrary.Sales.Order.CSalesOrderHeaderTbl

    Private m_MemberStoredValHistoryTbl As VIPCardLibrary.Sales.CMemberStoredValHistoryTbl

    ''' <summary>
    ''' These helpers for a drag tree, tab pages and a printable report are only declared here and
    ''' no constructor is called. Each needs an assignment before its members are used.
    ''' </summary>
    Private m_AllLowerMembersTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager
    Private m_TabPageManager As VIPCardLibrary.CTabPageManager
    Private m_MemberTeamReport As VIPCardForms.Printing.RptMemberTeamReport


#Region " Windows Form 设计器生成的代码 "
    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this method when Just My Code is enabled.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure MyBase.Dispose runs even if disposing the container throws,
        ' so the base form's resources are still released.
        Try
            ' The disposing flag is True only for an explicit Dispose call, not during
            ' finalization. The components field is Nothing unless something assigned it, so both
            ' checks must pass before calling into it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' This container holds components added to it, and Dispose above releases them as a group. It
    ''' has no initializer, which is why Dispose tests it for Nothing.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events with Handles clauses, and assigning
    ''' a new object to a field moves those handlers to it. Friend exposes the fields to the rest of
    ''' the assembly, not to outside callers.
    ''' </summary>
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtStoredScoreQty As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCut_Off_Date As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents CtlToolBar0 As VIPCardLibrary.CtlToolBar
    Friend WithEvents CtlToolBarTop As VIPCardLibrary.CtlToolBar
    Friend WithEvents lvRightMenus As VIPCardForms.CtlListView
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents txtMemberGradeID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtMemberName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCardNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtSex As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtBirthday As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtBirthdayType As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtIntroducerCardNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtIntroducerName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAddressLine4 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPostalCode As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMemberNote As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtEmailAddress As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMobilePhoneNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtQQ As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAddressLine3 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAddressLine2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtwkidno As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPhoneNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAddressLine1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtShopID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtSalesPersonWorkerID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    ''' <summary>
    ''' The NetGrid fields and the CtlDataNavigate fields mostly share numeric suffixes, for example
    ''' grd1 and CtlDataNavigate1. The link between them exists only in the names, since nothing
    ''' here ties one to the other.
    ''' </summary>
    Friend WithEvents grd1 As beldeLio.NetGrid
    Friend WithEvents grd3 As beldeLio.NetGrid
    Friend WithEvents grd4 As beldeLio.NetGrid
    Friend WithEvents grd2 As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate1 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents TableLayoutPanel11 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate3 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents xxxxxx As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate4 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents TableLayoutPanel13 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate2 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents grd5 As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel14 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate5 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents tpMbBase As System.Windows.Forms.TabPage
    Friend WithEvents tpExpand As System.Windows.Forms.TabPage
    Friend WithEvents txtStoredValueAmount As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPhotoFileID As lbDataAccessHelper.lbnDataAccess.CtlPictureBox
    Friend WithEvents grd8 As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate8 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents grd6 As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel12 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate6 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents grd9 As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel15 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate9 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents grd10 As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel16 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate10 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents txtSubCardNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel17 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' These from/to date editors and the CtlDateRange share the suffix 7 with grd7. Any link
    ''' between them is made by the code that sets them up, not by these declarations.
    ''' </summary>
    Friend WithEvents txtOrderDateTo7 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderDateFrom7 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents CtlDateRange7 As lbDataAccessHelper.lbnDataAccess.CtlDateRange
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents grd7 As beldeLio.NetGrid
    Friend WithEvents txtLastConsumedDate As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
#End Region

End Class
