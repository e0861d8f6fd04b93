' Declares the designer-maintained half of a Windows Forms dialog for searching members, together
' with the private table and record fields that the form's logic uses. The layout places a tab
' control with a grid, OK, Cancel, OK-and-close, reset and save-and-search buttons, and nested
' table layout panels holding criteria editors. These editors cover card number, name, grade,
' address lines, birthday, introducer card, shop, sex, state, phone numbers, email, QQ, stored
' value, score, consumption, register dates and cut-off days. Dispose releases the designer
' component container before handing off to the base form.
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports lbDataAccessHelper.lbnDataAccess
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMemberSearchList
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally guarantees MyBase.Dispose still runs even if disposing the component
        ' container throws, so the form's window handle and base resources are always released.
        Try
            ' Disposing is False when called from the finalizer, and managed components must not
            ' be touched then; components stays Nothing when the designer created no components,
            ' so the check avoids a null reference.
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
    ''' Every control is declared WithEvents so that Handles clauses in the form's other partial
    ''' code can attach event handlers without explicit AddHandler calls.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnSaveAndSerch As System.Windows.Forms.Button
    Friend WithEvents grd As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Most criteria inputs use the CtlTextEditor control from lbDataAccessHelper, while
    ''' txtIntroducerCardNo below is a CtlSearch, so it behaves differently from the plain editors.
    ''' </summary>
    Friend WithEvents txtCardNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMemberName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMemberGradeID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAddressLine4 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAddressLine1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAddressLine3 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAddressLine2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtBirthdayCalc As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtIntroducerCardNo As lbDataAccessHelper.lbnDataAccess.CtlSearch
    Friend WithEvents txtShopID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtSex As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtState As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPhoneNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMobilePhoneNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtEmailAddress As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanelTop As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtQQ As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanelMid2 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' The amount, score, consumed-count, consumed-amount, register-date and cut-off-day editors
    ''' are declared as From/To pairs, and any change to one side of a pair should be mirrored on
    ''' the other.
    ''' </summary>
    Friend WithEvents txtStoredValueAmountTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtStoredValueAmountFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtStoredScoreQtyFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtStoredScoreQtyTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtUnConsumedDays As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtConsumedAmountTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtConsumedAmountFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCut_Off_DateDaysFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtConsumedCountTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtConsumedCountFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtRegisterDateTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtRegisterDateFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanelMid As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents tabPageExpand As System.Windows.Forms.TabPage
    ''' <summary>
    ''' txtRegisterDateRecent is a single editor separate from the RegisterDateFrom/RegisterDateTo
    ''' pair, not part of it.
    ''' </summary>
    Friend WithEvents txtRegisterDateRecent As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCut_Off_DateDaysTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents btnOKAndClose As System.Windows.Forms.Button

    ''' <summary>
    ''' These state fields are plain Private members, not WithEvents, so no Handles clause can bind
    ''' to their events; they hold the member table, search-header table and the records the form
    ''' works with.
    ''' </summary>
    Private m_MemberTbl As CMemberTbl
    Private m_SearchHeaderTbl As Sys.CSearchHeaderTbl
    Private m_SearchHeaderRecord As Sys.CSearchHeaderTbl.CSearchHeaderRecord
    Private m_MemberRecord As CMemberTbl.CMemberRecord
    Private m_MemberExpandRecord As CMemberExpandTbl.CMemberExpanRecord
    ''' <summary>
    ''' m_CallerForm is typed as the ISearch_SortForm interface, so any form implementing it can be
    ''' stored here rather than one fixed caller class.
    ''' </summary>
    Private m_CallerForm As ISearch_SortForm

End Class
