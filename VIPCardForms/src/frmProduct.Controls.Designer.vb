Partial Class frmProduct
    Inherits System.Windows.Forms.Form

    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AC As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents txtProductCode As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtProductName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtProductNote As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtShortCut As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCategoryID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtABC As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtUnitID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPurchasePrice As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtSalePrice As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtSP_IsSpecialProduct As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtSP_SpecialPrice As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtSP_AllowScore As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtSP_AllowDiscount As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtSafetyStockLevel As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBoxSpecial As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tabPageMultiMention As System.Windows.Forms.TabPage
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPhotoFileID As lbDataAccessHelper.lbnDataAccess.CtlPictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnCategoryID As System.Windows.Forms.LinkLabel
    Friend WithEvents btnUnitID As System.Windows.Forms.LinkLabel
    Friend WithEvents txtProductInventory As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents tabPageExpand As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtMentionName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtDeductFromTotal As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents btnAddProductMention As System.Windows.Forms.Button
    Friend WithEvents grdProductMention As beldeLio.NetGrid
    Friend WithEvents txtMentionValue As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMentionType As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMentionValue2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents GroupBoxOverTime As System.Windows.Forms.GroupBox
    Friend WithEvents txtCT_ChargeUnit As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCT_FirstPeriodTakeAll As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents btnWholeOrderAdd As System.Windows.Forms.Button
    Friend WithEvents grdOverTime As beldeLio.NetGrid
    Friend WithEvents txtChargeTimePeriod As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtLessThanTimePeriod As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSalePrice2 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtSalePrice1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtSpecification As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
#Region " Windows 窗体设计器生成的代码 "

    Public Sub New(ByVal oProductTbl As VIPCardLibrary.Products.CProductTbl, ByVal e As lbDataAccessHelper.lbnDataAccess.lbeEditStatus, Optional ByVal oGridRow As beldeLio.lbnCommon.ExportedRow = Nothing)
        MyBase.New()
        
        m_CurAction = e
        m_GridRow = oGridRow
        m_ProductTbl = oProductTbl
        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化

    End Sub

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化

    End Sub

#End Region

    Private Sub frmProduct_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If m_RemovedTabPage IsNot Nothing Then
            m_RemovedTabPage.Dispose()
            m_RemovedTabPage = Nothing
        End If
    End Sub
End Class
