' Declares the controls and form-level state of a dockable report window that implements the
' library's enquiry-report interface. The controls fall into five sets, grouped by the digits 0 to
' 4 in their names and matching TabPage0 to TabPage4. Each set has a NetGrid, a data-navigation
' control, print buttons, a date-range control and text-editor filters. The private fields at the
' end hold table objects and key-value item lists that every member of this partial class shares.
' Dispose releases the designer's component container first and then hands off to the docking base
' class.
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order
Imports lbDataAccessHelper.lbnDataAccess
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmConsumeReport
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    Implements VIPCardLibrary.IFormEnquiryReport

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Dispose still runs if disposing the component container
        ' throws.
        Try
            ' components stays Nothing when the designer added no non-visual components. A false
            ' disposing means the call came from finalization, where other managed objects must
            ' not be touched, so they are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base DockContent cleanup must run on both paths, so it is the last step.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The TabControl switches between the five report variants. The digit suffix on each control
    ''' below ties it to one tab page.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents grd0 As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate0 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' The filter editors for page 0 have no digit suffix, unlike grd0 and CtlDataNavigate0. Pages
    ''' 1 to 4 repeat the same filters with their page digit appended.
    ''' </summary>
    Friend WithEvents txtShopID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderNumber As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents CtlPrintButtons0 As VIPCardForms.CtlPrintButtons
    Friend WithEvents txtOrderDateFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMemberGrade As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderDateTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCardNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents grd1 As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate1 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtShopID1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderNumber1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents CtlPrintButtons1 As VIPCardForms.CtlPrintButtons
    Friend WithEvents txtOrderDateFrom1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMemberGrade1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderDateTo1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCardNo1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents grd2 As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate2 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' Pages 2 and 3 swap the order-number and member-grade filters for a group-by editor and a
    ''' product filter. Page 4 has a product filter but no group-by editor.
    ''' </summary>
    Friend WithEvents txtGroupBy2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtShopID2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents CtlPrintButtons2 As VIPCardForms.CtlPrintButtons
    Friend WithEvents txtOrderDateFrom2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCardNo2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderDateTo2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtProductFrom2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents grd3 As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel13 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate3 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents TableLayoutPanel14 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtShopID3 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents CtlPrintButtons3 As VIPCardForms.CtlPrintButtons
    Friend WithEvents txtOrderDateFrom3 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCardNo3 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderDateTo3 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtProductFrom3 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    ''' <summary>
    ''' The date-range controls for pages 0 to 3 are declared together here, apart from their pages'
    ''' other controls. CtlDateRange4 appears with the rest of page 4.
    ''' </summary>
    Friend WithEvents CtlDateRange0 As lbDataAccessHelper.lbnDataAccess.CtlDateRange
    Friend WithEvents CtlDateRange1 As lbDataAccessHelper.lbnDataAccess.CtlDateRange
    Friend WithEvents CtlDateRange2 As lbDataAccessHelper.lbnDataAccess.CtlDateRange
    Friend WithEvents CtlDateRange3 As lbDataAccessHelper.lbnDataAccess.CtlDateRange
    Friend WithEvents txtGroupBy3 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents grd4 As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate4 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDateRange4 As lbDataAccessHelper.lbnDataAccess.CtlDateRange
    Friend WithEvents txtShopID4 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents CtlPrintButtons4 As VIPCardForms.CtlPrintButtons
    Friend WithEvents txtProductFrom4 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCardNo4 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderDateTo4 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderDateFrom4 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor

#Region " Private Variables "
    ''' <summary>
    ''' Public constants can be read from outside the class without an instance, because Const
    ''' members are implicitly Shared.
    ''' </summary>
    Public Const C_FuncKey As String = "rptConsumeReport"
    Public Const C_FuncOperation As String = "mnuOperation"  ' 查询后显示及发生的函数可以使用不同的功能key
    Private m_SalesOrderHeaderTbl As CSalesOrderHeaderTbl
    Private m_BeginUpdating As Boolean
    Private m_MemberStoredValHistoryTbl As CMemberStoredValHistoryTbl
    ''' <summary>
    ''' The key-value item lists for shop, grade and group-by choices are fields, so every member of
    ''' the form reads and replaces the same instances.
    ''' </summary>
    Private m_ShopComboBoxItems As TIntKeyValueList
    Private m_GradeCombBoxItems As TIntKeyValueList
    Private m_GroupByComboItems As TIntKeyValueList
    Private m_SalesTotalFormatTbl As CSalesTotalFormatTbl
    ''' <summary>
    ''' A plain list of integer keys, shared across the form's members like the other fields in this
    ''' region.
    ''' </summary>
    Private m_MonthKeyList As List(Of Integer)
#End Region
End Class
