' Declares the controls and private state of a dockable window derived from the docking library's
' DockContent, with editors for weekdays, an order amount range, score and discount values and a
' note. The constructor builds the control tree through InitializeComponent, so the WithEvents
' control fields stay Nothing until it has run. Dispose releases the component container before
' handing off to the base class.
Imports System.Diagnostics
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports lbDataAccessHelper.lbnMenu
Imports VIPCardLibrary.VirtualControls
Imports VIPCardIcons

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmShopScoreDiscount
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtWeekDay3 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtWeekDay2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtWeekDay1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderAmountTo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOrderAmountFrom As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtScoreSpecialFavour As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtDiscountSpecialFavour As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnWholeOrderAdd As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel11 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel12 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel13 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel14 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel15 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel16 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer

    ''' <summary>
    ''' Being a Const, this key can be read as frmShopScoreDiscount.C_FuncKey without creating the
    ''' form.
    ''' </summary>
    Public Const C_FuncKey As String = "ssScoreDicount"

#Region "属性定义"
    Private m_ShopParamTbl As CShopParameterTbl

    ''' <summary>
    ''' Because this field is WithEvents, any Handles clauses on it are unhooked from the old object
    ''' and hooked to the new one each time the field is reassigned.
    ''' </summary>
    Private WithEvents m_ShopParamOp As TShopParamOp

    Private m_MenuManager As CMenuManager
    Private m_bAddHandler As Boolean = False

    ' 当前修改的数据参数表
    Private m_CurShopParamRecord As CShopParameterTbl.CShopParameterRecord = Nothing
    Private m_IsLoading As Boolean = False

    Private m_ShopTreeViewControler As CShopTreeViewControler = Nothing

    Private m_FormSetting As TFormSetting

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base Dispose still runs even if releasing the components
        ' throws.
        Try
            ' components is only released when disposing is True, that is on an explicit Dispose
            ' call rather than from a finalizer, and only if the designer created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
