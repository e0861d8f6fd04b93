' Dialog for setting a new stock quantity on one product's inventory record. The constructor
' receives the product record, its inventory record and a flag for the success message. Load binds
' product fields to display controls and shows the current quantity. OK runs pSubmitExtend through
' TCommonOperation.gCallSubmitExtendFunc, which saves a history row and the updated inventory
' record. On success the form logs the change, optionally shows a message, and closes with
' DialogResult.OK.
Imports lbDataAccessHelper.lbnDataAccess

Imports VIPCardLibrary
Imports VIPCardLibrary.Products

Public Class frmInvCheckOutAdjust

#Region "Privates"

    Private m_ProductRecord As CProductWithCategoryView.CProductWithCategoryRecord    '要改变库存数量的商品。

    Private m_ProductTbl As CProductWithCategoryView

    ''' <summary>
    ''' When False, a successful save closes the dialog without any message box.
    ''' </summary>
    Private m_bShowOKMsg As Boolean = True  '在对话框中是否弹出msgbox显示成功消息

    Private m_InvRecord As CProductInventoryTbl.CProductInventoryRecord     '要改变库存数量的商品的库存记录。

    Private m_InventoryAdjustHistoryRecord As CInventoryAdjustHistoryTbl.CInventoryAdjustHistoryRecord

#End Region

#Region "Overrides"

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click

        Dim bRet As Boolean

        ' If bRet is False, nothing is logged and the dialog stays open so the user can retry or
        ' cancel.
        bRet = TCommonOperation.gCallSubmitExtendFunc(g_App, AddressOf pSubmitExtend)

        If bRet Then
            Dim strLog As String
            If m_InventoryAdjustHistoryRecord IsNot Nothing Then
                ' The log text uses the saved history values, so a count going from 10 to 7 is
                ' logged as "10->7".
                strLog = m_ProductRecord.ProductCode & "：" & m_ProductRecord.ProductName & "，从" & m_InventoryAdjustHistoryRecord.QtyBeforeAdjust & "->" & m_InventoryAdjustHistoryRecord.QtyAfterAdjust
                g_App.AddSysLog(Enums.lbeLogOpType.change_product_inventory, strLog)
            End If

            If m_bShowOKMsg Then
                MsgBox("调整商品库存成功！", vbExclamation)
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' QtyBeforeAdjust comes from txtProductInventory, which InitMe filled from
    ''' m_InvRecord.Quantity. QtyAdjusted is derived as after minus before, so 10 before and 7 after
    ''' stores -3.
    ''' </summary>
    Private Sub pSubmitExtend()

        Dim oInventoryAdjustHistoryTbl As New CInventoryAdjustHistoryTbl(g_App, False)
        m_InventoryAdjustHistoryRecord = oInventoryAdjustHistoryTbl.NewRecord(lbeRecordState.rsAdded)
        With m_InventoryAdjustHistoryRecord
            .ProductID = m_ProductRecord.ProductID
            .ShopID = m_InvRecord.ShopID
            .QtyBeforeAdjust = txtProductInventory.EditorNumericValue
            .QtyAfterAdjust = txtQtyAdjusted.EditorNumericValue
            .QtyAdjusted = .QtyAfterAdjust - .QtyBeforeAdjust
            .AdjustNote = txtAdjustNote.EditorValue
            ' The record state is set from GetDetail's result before Quantity is overwritten with
            ' the new value.
            If m_InvRecord.GetDetail Then
                m_InvRecord.SetModified()
            Else
                m_InvRecord.SetAdded()
            End If

            m_InvRecord.Quantity = .QtyAfterAdjust
            ' The history row is submitted before the inventory record. Both calls pass False.
            .SubmitExtend(False)
            m_InvRecord.SubmitExtend(False)

        End With
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each time the form is activated, the new-quantity editor's contents are selected so a number
    ''' can be typed over them at once.
    ''' </summary>
    Private Sub frmInvCheckOutAdjust_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        txtQtyAdjusted.EditorSelectAll()
        txtQtyAdjusted.EditorSelect()
    End Sub

    Private Sub frmInvCheckOutAdjust_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            InitMe()

        Catch ex As Exception
            ' If initialisation fails, the form's controls are disabled and the error is shown.
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        End Try
    End Sub

#End Region

#Region "Publics"

    Public Sub New(ByVal oProductRecord As CProductWithCategoryView.CProductWithCategoryRecord, ByVal oInvRecord As CProductInventoryTbl.CProductInventoryRecord, ByVal bShowOKMsg As Boolean)
        MyBase.New()
        m_ProductRecord = oProductRecord
        ' The product table comes from the record itself, because InitMe binds controls to its
        ' fields.
        m_ProductTbl = oProductRecord.Table
        m_InvRecord = oInvRecord
        m_bShowOKMsg = bShowOKMsg
        InitializeComponent()
    End Sub

#End Region

#Region "Privates"

    Private Sub InitMe()
        ' The table's cache is turned off before the fields are bound to controls.
        m_ProductTbl.StopUsingCache = True
        With m_ProductTbl.Fields
            .Item("ProductCode").AttachControl(txtProductCode)
            .Item("ProductName").AttachControl(txtProductName)
            .Item("Specification").AttachControl(txtSpecification)
            .Item("UnitID").AttachControl(txtUnitID)
            .Item("PurchasePrice").AttachControl(txtPurchasePrice)
        End With
        m_ProductRecord.SetValuesToControls()

        txtProductInventory.EditorValue = m_InvRecord.Quantity
    End Sub

    Private Sub txtQtyAdjusted_EditorKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQtyAdjusted.EditorKeyDown
        ' Pressing Enter in the quantity field moves to the note field. Pressing Enter there moves
        ' focus to OK.
        If e.KeyCode = Keys.Enter Then
            txtAdjustNote.EditorSelectAll()
        End If
    End Sub

    Private Sub txtAdjustNote_EditorKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAdjustNote.EditorKeyDown
        If e.KeyCode = Keys.Enter Then
            OK_Button.Select()
        End If
    End Sub

#End Region

End Class
