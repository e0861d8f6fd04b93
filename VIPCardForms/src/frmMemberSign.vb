' Holds the designer-side declarations for a form that captures a member's record: a two-page tab
' control, text editors for card, personal, address, contact, validity and password data, a search
' control for the introducer's card, and a save button with auto-send and auto-print check boxes.
' It also holds private state for the selected row, the expanded member record, a message sender
' and form settings, plus a Dispose override that releases the designer component container.
Imports lbDataAccessHelper
Imports VIPCardLibrary
Imports beldeLio.lbnCommon

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMemberSign
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container for non-visual designer components; Dispose releases it only when it is not
    ''' Nothing, so a form with no such components still disposes cleanly.
    ''' </summary>
    Private components As System.ComponentModel.IContainer


    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AC As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents txtCardNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMemberName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMemberGradeID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtSex As lbDataAccessHelper.lbnDataAccess.CtlTextEditor

    Friend WithEvents txtBirthdayType As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtBirthday As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtwkidno As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAddressLine1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAddressLine2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAddressLine3 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAddressLine4 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPostalCode As lbDataAccessHelper.lbnDataAccess.CtlTextEditor

    Friend WithEvents txtMemberNote As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtEmailAddress As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPhoneNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMobilePhoneNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtQQ As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCut_Off_Date As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtIntroducerName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtState As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    ''' <summary>
    ''' Unlike the neighbouring fields, which are plain CtlTextEditor controls, the introducer card
    ''' number uses the library's CtlSearch control.
    ''' </summary>
    Friend WithEvents txtIntroducerCardNo As lbDataAccessHelper.lbnDataAccess.CtlSearch


    Private m_GridRow As beldeLio.lbnCommon.ExportedRow
    ' 当前模式（选定，删除，新增，修改）
    Private m_MemberExpandRecord As VIPCardLibrary.Sales.CMemberExpandTbl.CMemberExpanRecord

    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Being a public Const, this key is readable through the class name without an instance and is
    ''' compiled into any code that references it.
    ''' </summary>
    Public Const C_FuncKey As String = "memAddMember"
    ''' <summary>
    ''' A class-level Dim with no access modifier is Private, the same as the fields around it.
    ''' </summary>
    Dim m_MsgSender As VIPCardLibrary.Sys.Msg.CMsgSender  '消息发生器对象
    Private m_FormSetting As VIPCardLibrary.TFormSetting

    Private m_SaleCardHeaderFormula As VIPCardLibrary.Formulas.CSaleCardHeaderFormula

    Friend WithEvents txtIntroducerID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtValidityType As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPeriodOfValidity As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtSalesPersonWorkerID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor

    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents chkAutoSendMsg As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The password and its confirmation are held in two separate editor controls.
    ''' </summary>
    Friend WithEvents txtPasswordHash As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtConfirm_Password As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents btnSalesPersonWorkerID As System.Windows.Forms.LinkLabel
    Friend WithEvents btnMemberGradeID As System.Windows.Forms.LinkLabel
    Friend WithEvents txtSubCardNo As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents chkAutoPrint As System.Windows.Forms.CheckBox
    Friend WithEvents txtPhotoFileID As lbDataAccessHelper.lbnDataAccess.CtlPictureBox

    ''' <summary>
    ''' Marks the method so the debugger steps over it by default.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' disposing is False when called from the finalizer, and then managed components must
            ' not be touched, so only an explicit Dispose releases them.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form still releases its handle and child controls even
            ' if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
