Imports WeifenLuo.WinFormsUI.Docking
Imports VIPCardLibrary.Products
Imports VIPCardLibrary
Imports lbnMenu = lbDataAccessHelper.lbnMenu
Imports lbNeDrawEngine = lbDrawEngine.lbDrawEngine.lbNetDrawEngine
Imports lbnDragTree = lbDataAccessHelper.lbnDragTree
Imports VIPCardLibrary.Sales
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMemberGrade
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    ''' <summary>
    ''' Every control field below is Nothing until InitializeComponent runs, so no control may be
    ''' touched before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components stays Nothing when the designer created no container-owned components.
            ' The disposing check keeps managed objects from being touched when this runs from the
            ' finalizer.
            If disposing AndAlso components IsNot Nothing Then
                ' Disposing the container also disposes each component the designer added to it.
                ' Such components are not child controls, so the base Dispose alone would not
                ' release them.
                components.Dispose()
            End If
        Finally
            ' The Finally makes the base Dispose run even if disposing the designer components
            ' throws, so the form's handle and child controls are still released.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These fields are assigned in InitializeComponent. Renaming one also requires updating any
    ''' Handles clause that names it.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' These are WithEvents fields, so assigning a new control to one detaches its Handles-clause
    ''' handlers from the old control and attaches them to the new one. Assigning Nothing leaves
    ''' those handlers attached to no control.
    ''' </summary>
    Friend WithEvents CtlToolBar1 As VIPCardLibrary.CtlToolBar
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' grd2 through grd5 and grdHeader all share the NetGrid type. Any of them can be passed where
    ''' a NetGrid is expected, but each keeps its own data and events.
    ''' </summary>
    Friend WithEvents grd2 As beldeLio.NetGrid
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    ''' <summary>
    ''' TabPage0 through TabPage4 are five page fields numbered from zero. An index into
    ''' TabControl1's pages matches these names only if the pages sit in the collection in that
    ''' order.
    ''' </summary>
    Friend WithEvents TabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents grd3 As beldeLio.NetGrid
    Friend WithEvents grd4 As beldeLio.NetGrid
    Friend WithEvents grd5 As beldeLio.NetGrid
    ''' <summary>
    ''' Most input fields share the CtlTextEditor type, so code reading them goes through that
    ''' control's members rather than a plain TextBox.
    ''' </summary>
    Friend WithEvents txtGradeName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtValidityType As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPeriodOfValidity As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtDiccountFactor As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtScoreFactor As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtInitStoredValueAmount As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtInitStoredScoreQty As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCardSalePrice As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtGradeNote As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents tableLb_A As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtValidityTypeB As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPeriodOfValidity_B As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtInitProductValue As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' txtProductCode is the only CtlSearch field among these inputs, so code reading it must use
    ''' that type's members, not the CtlTextEditor ones used by its neighbours.
    ''' </summary>
    Friend WithEvents txtProductCode As lbDataAccessHelper.lbnDataAccess.CtlSearch
    Friend WithEvents btnAdd_B As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtStoredValueAmount As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents btnAdd_C As System.Windows.Forms.Button
    Friend WithEvents txtGiveTotalCount As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtGiveAmountEveryTime As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtSeperateDays As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtFirstGiveScoreQty As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtFirstGiveAmount As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtStoredValueAmountFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtGivePercent As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtStoredValueAmountTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents btnAdd_D As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtDeductValue As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtDeductType As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtDeductActionType As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents btnAdd_E As System.Windows.Forms.Button
    ''' <summary>
    ''' txtDeductDateTime is a standard DateTimePicker despite its txt prefix. Its Value is a
    ''' DateTime and is never empty, so code reading it gets a date even if the user never changed
    ''' the control.
    ''' </summary>
    Friend WithEvents txtDeductDateTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grdHeader As beldeLio.NetGrid
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtDayOfWeek As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtScoreFactorExtend As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    ''' <summary>
    ''' Checked is a plain Boolean here. If ThreeState is enabled, the indeterminate state also
    ''' reports Checked as True, so only CheckState tells the two apart.
    ''' </summary>
    Friend WithEvents chkAutoConsumeAfterReadCard As System.Windows.Forms.CheckBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel

    ''' <summary>
    ''' Other assemblies that read this Public Const copy its value when they compile. Changing it
    ''' means rebuilding them too.
    ''' </summary>
    Public Const C_FuncKey As String = "memMemberGrade"
    ''' <summary>
    ''' m_MemberGradeTbl has no initializer and so starts as Nothing. Any member reading it before
    ''' assignment must allow for that.
    ''' </summary>
    Private m_MemberGradeTbl As CMemberGradeTbl
    Private m_MenuManager As lbnMenu.CMenuManager
    ''' <summary>
    ''' m_bAddHandler is an instance field set to False, so each new frmMemberGrade starts with its
    ''' own cleared flag, independent of any other open instance.
    ''' </summary>
    Private m_bAddHandler As Boolean = False

    Private m_CategTreeViewMgr As lbnDragTree.TreeViewManager
    ''' <summary>
    ''' The explicit Nothing here and on m_mgRecord matches the default for a reference field. Both
    ''' start in the same state as the uninitialized fields beside them.
    ''' </summary>
    Private m_ProductTbl As CProductTbl = Nothing
    Private m_TabPageManager As CTabPageManager

    ''' <summary>
    ''' m_Record3 and m_Record4 use record types nested inside their table classes. Code declaring
    ''' or creating them must qualify the record type with the table class name, as these
    ''' declarations do.
    ''' </summary>
    Private m_Record3 As CMemberGradeStoreValueRuleTbl.CMemberGradeStoreValueRuleRecord
    Private m_Record4 As CMemberGradeQuickStoreValueTbl.CMemberGradeQuickStoreValueRecord
    ''' <summary>
    ''' m_mgRecord starts as Nothing like the other record fields, so reading its members before it
    ''' is assigned raises a NullReferenceException.
    ''' </summary>
    Private m_mgRecord As CMemberManagementFeeTbl.CMemberManagementFeeRecord = Nothing

End Class
