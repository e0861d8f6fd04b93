' Declares the controls and state of a product search form: text editors for single criteria and
' for From/To pairs, two tab controls, a grid, four buttons, and private fields for product and
' search-header tables and records plus a calling form. The Dispose override releases the designer
' component container before the base form tears itself down. Nothing here assigns the data
' fields, so each holds Nothing until other code on the class sets it.
Imports lbDataAccessHelper.lbnDataAccess

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmProductSearchList
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is still disposed when disposing the component
        ' container throws.
        Try
            ' When disposing is False, the call comes from finalization and the container is left
            ' alone, because other managed objects may already be gone. The Nothing check covers a
            ' form where the container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form disposal also disposes the form's child controls, so the editors, grid
            ' and buttons below need no separate cleanup here.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods on this class attach to these controls through Handles clauses;
    ''' assigning a new instance to a field moves those handlers to it. Friend scope lets other code
    ''' in the same assembly reach the controls.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanelTop As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtState As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents tabPageExpand As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanelMid As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanelMid2 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' Each From and To bound is its own editor field, so code that reads a range has to read both
    ''' controls.
    ''' </summary>
    Friend WithEvents txtQtyOrderedTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtQtyOrderedFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtStoredScoreQtyFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtStoredScoreQtyTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtQtyRejectedFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMentionMoneyTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAmountDiscountFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtQtyRejectedTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMentionMoneyFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAmountDiscountTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtRejectedAmountFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtInsert_DateRecent As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtUnConsumedDays As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents grd As beldeLio.NetGrid
    ''' <summary>
    ''' The four buttons are plain WinForms buttons, so any click behaviour has to come from
    ''' handlers attached through their WithEvents fields.
    ''' </summary>
    Friend WithEvents btnSaveAndSerch As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtProductCode As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtUnitID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPurchasePrice As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtABC As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCategoryID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtProductName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtShortCut As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtSalePrice As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtSafetyStockLevel As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtProductNote As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtSP_IsSpecialProduct As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtSalePriceTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtPurchasePriceTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtSafetyStockLevelTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtRejectedAmountTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderDate As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderDateTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor


    ''' <summary>
    ''' These library-typed fields start as Nothing, so any method that reads them must run after
    ''' they have been assigned.
    ''' </summary>
    Private m_ProductTbl As VIPCardLibrary.Products.CProductTbl
    Private m_SearchHeaderTbl As VIPCardLibrary.Sys.CSearchHeaderTbl
    ''' <summary>
    ''' The record type is nested inside the search-header table class, so code that names it goes
    ''' through that outer class.
    ''' </summary>
    Private m_SearchHeaderRecord As VIPCardLibrary.Sys.CSearchHeaderTbl.CSearchHeaderRecord
    Private m_ProductRecord As VIPCardLibrary.Products.CProductTbl.CProductRecord
    Private m_ProductExpandRecord As VIPCardLibrary.Products.CProductExpandTbl.CProductExpanRecord


    ''' <summary>
    ''' Typed as the ISearch_SortForm interface, so any form that implements it can be stored here;
    ''' it stays Nothing until assigned.
    ''' </summary>
    Private m_CallerForm As ISearch_SortForm


End Class
