' Provides a dialog for adding, modifying or searching one employee consumption commission record.
' The constructor stores the table, the edit status and an optional grid row. On Load, InitMe
' binds the table fields to the controls, hooks the AC action control to the table and starts the
' action that matches the status. AC events then check the required fields before saving, fill in
' the shop on new records, refresh the grid row after a modify and close the form. Product ID,
' product code and the search window each look up a product and fill in its code and name, and
' choosing a shop reloads the position list.
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio.lbnCommon
Imports lbDataAccessHelper.lbnUtilities
Imports System.ComponentModel

Public Class frmEmployeeConsumeMention

    ''' <summary>
    ''' When this is Nothing, InitMe creates a fresh table, as happens with the parameterless
    ''' constructor.
    ''' </summary>
    Private m_EmployeeConsumeMentionTbl As VIPCardLibrary.HumanResources.CEmployeeConsumeMentionTbl = Nothing
    Private m_GridRow As beldeLio.lbnCommon.ExportedRow
    ''' <summary>
    ''' InitMe uses this to pick the AC action it starts: new, modify or search. Any other value
    ''' starts no action.
    ''' </summary>
    Private m_CurAction As lbDataAccessHelper.lbnDataAccess.lbeEditStatus
    Private m_ProductTbl As VIPCardLibrary.Products.CProductTbl = Nothing
    ''' <summary>
    ''' This is created on the first search-button click and reused after that. WithEvents lets its
    ''' ExecUserFunc event reach this form.
    ''' </summary>
    Private WithEvents m_ProductSearch As frmProductSearch
    Private m_OldValues(3) As Integer
    Private m_FormCommonOp As VIPCardLibrary.TFormCommonOp
    '用来新增和修改提成的窗体
    Public Sub New(ByVal oEmployeeConsumeMentionTbl As VIPCardLibrary.HumanResources.CEmployeeConsumeMentionTbl, ByVal e As lbDataAccessHelper.lbnDataAccess.lbeEditStatus, Optional ByVal oGridRow As beldeLio.lbnCommon.ExportedRow = Nothing)

        m_FormCommonOp = New VIPCardLibrary.TFormCommonOp(g_App, Me)
        m_CurAction = e
        m_GridRow = oGridRow
        m_EmployeeConsumeMentionTbl = oEmployeeConsumeMentionTbl
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub
    '构造函数,主要为设计实例
    Public Sub New()

        m_FormCommonOp = New VIPCardLibrary.TFormCommonOp(g_App, Me)
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub
    '当关闭窗体时将查询窗体也关闭
    Private Sub frmEmployeeConsumeMention_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The search form exists only after the product-code search button was clicked, so it is
        ' closed only in that case.
        If m_ProductSearch IsNot Nothing Then
            m_ProductSearch.Tag = "1"
            m_ProductSearch.Close()
        End If
    End Sub
    '窗体装载事件
    Private Sub frmEmployeeConsumeMention_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' BeginTask and EndTask wrap the whole initialisation, and Finally makes sure EndTask
            ' runs even when InitMe throws.
            g_App.DB.BeginTask()
            Call InitMe()
        Catch ex As Exception
            ' If initialisation fails, the form's controls are disabled so the user cannot edit a
            ' half-bound form.
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try

    End Sub
    '窗体初始化
    Private Sub InitMe()
        KeyPreview = True

        If m_EmployeeConsumeMentionTbl Is Nothing Then m_EmployeeConsumeMentionTbl = New VIPCardLibrary.HumanResources.CEmployeeConsumeMentionTbl(g_App)
        '绑定控件
        With m_EmployeeConsumeMentionTbl.Fields
            .Item("ProductID").AttachControl(txtProductID)
            .Item("ProductCode").AttachControl(txtProductCode)
            .Item("ProductName").AttachControl(txtProductName)
            .Item("ShopID").AttachControl(txtShopID)
            .Item("MemberGradeID").AttachControl(txtMemberGradeID)
            .Item("PosiID").AttachControl(txtPosiID)
            .Item("CashMentionValue").AttachControl(txtCashMentionValue)
            .Item("CashMentionType").AttachControl(txtCashMentionType)
            .Item("CashMentionValue2").AttachControl(txtCashMentionValue2)
            .Item("State").AttachControl(txtState)
            .Item("ApplyToOtherProduct").AttachControl(txtApplyToOtherProduct)
            .Item("ApplyToSameCategoryProduct").AttachControl(txtApplyToSameCategoryProduct)
        End With

        ' This product table is used only for the ID and code lookups below.
        m_ProductTbl = New VIPCardLibrary.Products.CProductTbl(g_App, VIPCardLibrary.Products.lbeProductType.lbtPackage, False)

        AC.OnlyOneButtonMode = True
        AC.AttachTableOperater(m_EmployeeConsumeMentionTbl.TableOperater)
        ' The bound fields get tab indexes starting at 0, and AC is placed after them. For
        ' example, with 12 fields AC gets tab index 13.
        m_EmployeeConsumeMentionTbl.TableOperater.AdjustTabIndex(0)
        AC.TabIndex = m_EmployeeConsumeMentionTbl.Fields.Count + 1

        'MEM：加入查询的模式
        If m_CurAction = lbeEditStatus.esNew Then
            Me.Text &= "->新增"
            ' Running the action here puts the table into its edit state and raises AfterAction,
            ' which sets up the product controls.
            AC.ExecAction(lbeButtonType.btNew)
        ElseIf m_CurAction = lbeEditStatus.esModify Then
            Me.Text &= "->修改"
            AC.ExecAction(lbeButtonType.btModify)
        ElseIf m_CurAction = lbeEditStatus.esSearch Then
            Me.Text &= "->查询"
            AC.ExecAction(lbeButtonType.btSearch)
        End If
        ' The second commission value is shown only when the registry info marks a service
        ' profession.
        If g_App.RegistryInfo.IsServiceProfession Then
            Me.txtCashMentionValue2.Visible = True
        Else
            Me.txtCashMentionValue2.Visible = False
        End If

    End Sub
    '数据操作的事件
    '数据操作改变后的操作，根据编辑状态看是否显示继续添加菜单项
    Private Sub AC_AfterAction(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.DataAction.CDataActionParams) Handles AC.AfterAction
        ' A cancel leaves the controls as they are.
        If e.ClickButton <> lbeButtonType.btCancel Then
            If e.EditStatus = lbeButtonType.btModify Then
                ' For a modify, the product code and name are reloaded from the stored product ID.
                ' The code is then locked, so an existing record cannot change its product.
                Me.txtProductID_Validated(sender, Nothing)
                Me.txtProductCode.Enabled = False
            ElseIf e.EditStatus = lbeButtonType.btNew Then
                ' For a new record, the leftover product name is cleared and the code is opened
                ' for input.
                txtProductName.EditorValue = ""
                Me.txtProductCode.Enabled = True
            End If
            ' The product name is never typed in. It is filled only by the lookups.
            txtProductName.Enabled = False
        End If
    End Sub
    '添加记录后时添加店铺的id
    Private Sub AC_AfterNewRecord(ByVal eEditStatus As lbDataAccessHelper.lbnDataAccess.lbeEditStatus, ByVal oCurRecord As lbDataAccessHelper.lbnDataAccess.TRecordBase) Handles AC.AfterNewRecord
        If eEditStatus = lbeEditStatus.esNew Then
            With CType(oCurRecord, VIPCardLibrary.HumanResources.CEmployeeConsumeMentionTbl.CEmployeeConsumeMentionRecord)
                ' The shop comes from the global SelectedShopID value. CInt throws if that value
                ' cannot be converted.
                .ShopID = CInt(g_App.AppService.GlobalValue("SelectedShopID"))
            End With
        End If
    End Sub
    '添加或改变后更新列表记录
    Private Sub AC_AfterCommitTransaction(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.DataAction.DataActionAfterUpdateArgs) Handles AC.AfterCommitTransaction
        Select Case e.EditStatus
            Case lbeButtonType.btNew
                ' DataChanged tells the caller that its list needs refreshing.
                m_EmployeeConsumeMentionTbl.DataChanged = True
                ' Answering Yes keeps the form open for another new record.
                If MsgBox("是否继续新增记录吗？", vbQuestion + vbYesNo) <> MsgBoxResult.Yes Then
                    Me.Close()
                End If
            Case lbeButtonType.btModify
                If True Then
                    ' A grid row exists only when the form was opened from a list. Its update is
                    ' wrapped in BeginUpdate and EndUpdate.
                    If m_GridRow IsNot Nothing Then
                        m_GridRow.Grid.BeginUpdate()
                        e.UpdatedRecord.UpdateGridRowValues(e.UpdatedRecord.RelatedGridRow)
                        m_GridRow.Grid.EndUpdate(True)
                    End If
                    e.CloseForm = True
                    m_EmployeeConsumeMentionTbl.DataChanged = True
                    MsgBox(m_EmployeeConsumeMentionTbl.TableText & "修改成功!")
                    Me.Close()
                End If
        End Select
    End Sub
    '数据操作前的操作，主要是保证数据的完整性
    Private Sub AC_BeforeTransaction(ByRef bCancel As Boolean) Handles AC.BeforeTransaction
        ' The checks run in order and stop at the first empty field, which is then focused and the
        ' save cancelled. The product code is checked by text length, the others by ValueIsEmpty.
        ' The second commission value is not required.
        If Len(txtProductCode.Text) < 1 Then
            MsgBox("产品代码：不能为空！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            '取消事件
            bCancel = True
            txtProductCode.TextBoxSelect()
        ElseIf txtShopID.ValueIsEmpty Then
            MsgBox(txtShopID.LabelText & " 不能为空！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            bCancel = True
            txtShopID.EditorSelect()
        ElseIf txtMemberGradeID.ValueIsEmpty Then
            MsgBox(txtMemberGradeID.LabelText & " 不能为空！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            bCancel = True
            txtMemberGradeID.EditorSelect()
        ElseIf txtPosiID.ValueIsEmpty Then
            MsgBox(txtPosiID.LabelText & " 不能为空！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            bCancel = True
            txtPosiID.EditorSelect()
        ElseIf txtCashMentionValue.ValueIsEmpty Then
            MsgBox(txtCashMentionValue.LabelText & " 不能为空！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            bCancel = True
            txtCashMentionValue.EditorSelect()
        ElseIf txtCashMentionType.ValueIsEmpty Then
            MsgBox("提成类型：不能为空！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            bCancel = True
            txtCashMentionType.EditorSelect()
        Else

        End If
    End Sub
    Private Sub AC_GetBackRecordEvent(ByVal sender As Object, ByRef e As lbDataAccessHelper.lbnDataAccess.DataAction.DataActionGetBackRecordArgs) Handles AC.GetBackRecordEvent
        ' This hands the stored grid row back to AC so the saved record can be tied to it.
        e.GetBackGridRow = m_GridRow
    End Sub
    '查找
    Private Sub m_ProductSearch_ExecUserFunc(ByVal sender As Object, ByVal e As Object) Handles m_ProductSearch.ExecUserFunc
        ' The search form passes the chosen product ID as e. The validation handler is then called
        ' directly to fill in the code and name.
        txtProductID.EditorValue = CInt(e)
        txtProductID_Validated(Nothing, Nothing)
    End Sub
    '根据商品的ID查找商品
    Private Sub txtProductID_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProductID.Validated
        '根据商品的ID查找商品
        Dim oProductRecord As VIPCardLibrary.Products.CProductTbl.CProductRecord = m_ProductTbl.NewRecord(lbeRecordState.rsModified)
        ' The ID is taken from the editor text through TxtToNum, and GetDetail loads the product's
        ' code and name into the record.
        oProductRecord.ProductID = CInt(TxtToNum(CStr(txtProductID.EditorValue)))
        oProductRecord.GetDetail()

        '将查询到的商品赋于记录
        Me.txtProductCode.Text = oProductRecord.ProductCode
        '把新商品的信息显示出来
        Me.txtProductName.EditorValue = oProductRecord.ProductName
    End Sub
    ' 查找产品
    Private Sub txtProductCode_btnSearchClickButton() Handles txtProductCode.btnSearchClickButton
        ' The search form is built once and shown again on later clicks.
        If m_ProductSearch Is Nothing Then
            m_ProductSearch = New frmProductSearch(Me, VIPCardLibrary.Enums.lbeProductViewMode.lbViewAllProduct)
        End If
        txtProductCode.ShowInsightWindow(m_ProductSearch)
    End Sub
    Private Sub txtProductCode_TextBoxValidating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles txtProductCode.TextBoxValidating
        '根据输入的商品代码查找商品
        Dim strProductCode As String = txtProductCode.Text
        Dim oProductRecord As VIPCardLibrary.Products.CProductTbl.CProductRecord

        oProductRecord = m_ProductTbl.NewRecord(lbeRecordState.rsModified)
        ' GetDetailExtend looks the product up by the typed code. The ID, code and name are all
        ' overwritten from the result, so the typed text is replaced by what the lookup returns.
        oProductRecord.GetDetailExtend(strProductCode)
        txtProductID.EditorValue = oProductRecord.ProductID
        Me.txtProductCode.Text = oProductRecord.ProductCode
        Me.txtProductName.EditorValue = oProductRecord.ProductName
    End Sub
    Private Sub txtShopID_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtShopID.EditorSelectedIndexChanged
        Try
            ' The position combo is refilled with the positions for the selected shop. Errors are
            ' shown in a message box instead of being thrown.
            Dim intShopID As Integer = txtShopID.GetComboxEditorKey
            m_EmployeeConsumeMentionTbl.Fields.Item("PosiID").RefreshComboBoxFillItems(VIPCardLibrary.HumanResources.CWKTypeTbl.gPosiComboBoxFillItems(g_App, intShopID))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        End Try
    End Sub
End Class
