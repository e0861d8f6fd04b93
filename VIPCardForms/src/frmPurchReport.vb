' Designer half of a docked report window: the class is a DockContent that also implements
' IFormEnquiryReport, and it holds four tab pages. Each tab follows the same layout: a NetGrid, a
' CtlDataNavigate, a TableLayoutPanel of CtlTextEditor filters, a CtlPrintButtons strip and a
' CtlDateRange. All controls are declared WithEvents so handlers can attach through Handles
' clauses. The closing private fields hold a purchase-order header table and several integer-keyed
' lists kept per form instance.
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary
Imports VIPCardLibrary.Purchase

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPurchReport
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    Implements VIPCardLibrary.IFormEnquiryReport

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the container throws, so
        ' DockContent's own teardown is never skipped.
        Try
            ' components stays Nothing when the designer created no container-owned components,
            ' and disposing is False on the finalizer path, where managed objects must not be
            ' touched.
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
    ''' The numeric suffix ties each control to its tab: grd1, CtlDataNavigate1 and txtShopID1 sit
    ''' with TabPage1. Tab 0's text editors carry no suffix, for example txtOrderNumber rather than
    ''' txtOrderNumber0.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents grd0 As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate0 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtAdjustInShopID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderNumber As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents CtlPrintButtons0 As CtlPrintButtons
    Friend WithEvents txtOrderDateFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderDateTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents grd1 As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate1 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtShopID1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderNumber1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents CtlPrintButtons1 As CtlPrintButtons
    Friend WithEvents txtOrderDateFrom1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtVendorID1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderDateTo1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents grd2 As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate2 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' Group-by editors are declared only for tabs 2 and 3; tabs 0 and 1 have no matching field.
    ''' </summary>
    Friend WithEvents txtGroupBy2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtShopID2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents CtlPrintButtons2 As CtlPrintButtons
    Friend WithEvents txtOrderDateFrom2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtVendorID2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderDateTo2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtProductFrom2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents grd3 As beldeLio.NetGrid
    Friend WithEvents TableLayoutPanel13 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CtlDataNavigate3 As lbDataAccessHelper.lbnDataAccess.CtlDataNavigate
    Friend WithEvents TableLayoutPanel14 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtGroupBy3 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtShopID3 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents CtlPrintButtons3 As CtlPrintButtons
    Friend WithEvents txtOrderDateFrom3 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtVendorID3 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderDateTo3 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtProductFrom3 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    ''' <summary>
    ''' This editor pairs with txtAdjustInShopID and is declared apart from the per-tab blocks.
    ''' </summary>
    Friend WithEvents txtAdjustOutShopID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' txtQtyOrdered and txtQtyOrderedOP come as a pair, repeated with suffix 1 further down;
    ''' Panel1 and Panel2 are declared alongside each pair.
    ''' </summary>
    Friend WithEvents txtQtyOrdered As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtQtyOrderedOP As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtQtyOrdered1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtQtyOrderedOP1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    ''' <summary>
    ''' One CtlDateRange is declared per tab index, 0 to 3, next to that tab's
    ''' OrderDateFrom/OrderDateTo editors.
    ''' </summary>
    Friend WithEvents CtlDateRange0 As lbDataAccessHelper.lbnDataAccess.CtlDateRange
    Friend WithEvents CtlDateRange1 As lbDataAccessHelper.lbnDataAccess.CtlDateRange
    Friend WithEvents CtlDateRange2 As lbDataAccessHelper.lbnDataAccess.CtlDateRange
    Friend WithEvents CtlDateRange3 As lbDataAccessHelper.lbnDataAccess.CtlDateRange

    ''' <summary>
    ''' Public Const values are fixed at compile time, and assemblies that reference them embed the
    ''' literal, so changing one means rebuilding those callers.
    ''' </summary>
    Public Const C_FuncKey As String = "rptPurchReport"

    Public Const C_FuncOperation As String = "mnuOperation"

    ''' <summary>
    ''' This instance-level field starts as Nothing until something assigns it.
    ''' </summary>
    Private m_PurchOrderHeaderTbl As CPurchOrderHeaderTbl

    ''' <summary>
    ''' The four TIntKeyValueList fields are private to each form instance and start as Nothing, so
    ''' each window keeps its own copies.
    ''' </summary>
    Private m_ShopComboBoxItems As TIntKeyValueList

    Private m_VendorComboItems As TIntKeyValueList

    Private m_PurchQtyComboItems As TIntKeyValueList

    Private m_GroupByComboItems As TIntKeyValueList

    ''' <summary>
    ''' This List(Of Integer) is also Nothing until it is created, so a read before that point
    ''' throws NullReferenceException.
    ''' </summary>
    Private m_MonthKeyList As List(Of Integer)

End Class
