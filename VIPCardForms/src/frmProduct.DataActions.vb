' Edits one consumption product and its child data in a dialog. On load, InitMe creates or reuses
' m_ProductTbl, binds its fields and its child tables' fields to editors, and hands the table
' operator to AC for the new, modify or search action in m_CurAction. It then applies registry and
' user-group settings and clears the change flags. Later, AC's events validate before a
' transaction, build child records after each non-save action, save them after an update, and
' close or repeat after a commit. DataIsChanged and ClearDataChanged share the DataChanged flags
' with the editor handlers, and the closing prompt reads them.
Option Strict Off
Option Explicit On

Imports VIPCardLibrary
Imports VIPCardLibrary.Products
Imports VIPCardLibrary.Enums

Partial Public Class frmProduct
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The save question is asked only when AC.EditStatus is btModify and DataIsChanged reports a
    ''' change. Yes or Ok saves through AC.ExecAction, No closes without saving, and Cancel keeps
    ''' the window open.
    ''' </summary>
    Private Sub frmProduct_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If AC.EditStatus = lbDataAccessHelper.lbnDataAccess.lbeButtonType.btModify AndAlso DataIsChanged() Then
            Dim rt As DialogResult = MsgBox("内容已修改，要保存吗？", MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel, "保存")
            Select Case rt
                Case MsgBoxResult.Yes, MsgBoxResult.Ok
                    AC.ExecAction(lbDataAccessHelper.lbnDataAccess.lbeButtonType.btSave)
                    ' If g_App.DB.HasError is set after the save, closing is cancelled, so the
                    ' unsaved edits stay on screen.
                    If g_App.DB.HasError Then
                        e.Cancel = True
                    End If
                Case MsgBoxResult.No
                Case MsgBoxResult.Cancel
                    e.Cancel = True
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Returns True as soon as either flag is set. The expand table is consulted only when
    ''' HasExpandTable is true, so a product without one depends on the main table's flag alone.
    ''' </summary>
    Private Function DataIsChanged() As Boolean
        If m_ProductTbl.DataChanged Then Return True

        If m_ProductTbl.HasExpandTable Then
            If m_ProductTbl.ExpandTable.DataChanged Then Return True
        End If

        Return False
    End Function

    ''' <summary>The two tables that DataIsChanged reads hold no change of the user's.</summary>
    Private Sub ClearDataChanged()
        m_ProductTbl.DataChanged = False
        If m_ProductTbl.HasExpandTable Then m_ProductTbl.ExpandTable.DataChanged = False
    End Sub

    ''' <summary>
    ''' Escape goes through Close, so the FormClosing save question still applies.
    ''' </summary>
    Private Sub frmProduct_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Keys.Escape) Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' EndTask sits in Finally, so it pairs with BeginTask even when InitMe throws. On failure the
    ''' form's controls are disabled and the message is shown, but the form stays open.
    ''' </summary>
    Private Sub frmProduct_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            g_App.DB.BeginTask()
            InitMe()
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    ''' <summary>
    ''' m_ProductTbl is created only when it is Nothing, so a table assigned before Load is kept and
    ''' bound as it is.
    ''' </summary>
    Private Sub InitMe()
        If m_ProductTbl Is Nothing Then
            m_ProductTbl = New CProductTbl(g_App, lbeProductType.ptConsumptionProduct, False)
        End If
        '不使用缓存，以便随时取得最新的产品信息。
        m_ProductTbl.StopUsingCache = True
        m_ProductTbl.ProductMentionTbl.StopUsingCache = True

        With m_ProductTbl.Fields
            .Item("ProductCode").AttachControl(txtProductCode)
            .Item("ProductName").AttachControl(txtProductName)
            .Item("Specification").AttachControl(txtSpecification)
            .Item("ShortCut").AttachControl(txtShortCut)
            .Item("CategoryID").AttachControl(txtCategoryID)
            .Item("ABC").AttachControl(txtABC)
            .Item("UnitID").AttachControl(txtUnitID)
            .Item("PurchasePrice").AttachControl(txtPurchasePrice)
            .Item("SalePrice").AttachControl(txtSalePrice)
            .Item("SalePrice1").AttachControl(txtSalePrice1)
            .Item("SalePrice2").AttachControl(txtSalePrice2)
            .Item("SafetyStockLevel").AttachControl(txtSafetyStockLevel)
            .Item("ProductNote").AttachControl(txtProductNote)

            .Item("SP_IsSpecialProduct").AttachControl(txtSP_IsSpecialProduct)
            .Item("SP_SpecialPrice").AttachControl(txtSP_SpecialPrice)
            .Item("AllowDiscount").AttachControl(txtSP_AllowDiscount)
            .Item("AllowScore").AttachControl(txtSP_AllowScore)

            .Item("CT_ChargeUnit").AttachControl(txtCT_ChargeUnit)
            .Item("CT_FirstPeriodTakeAll").AttachControl(txtCT_FirstPeriodTakeAll)
            .Item("PhotoFileID").AttachControl(txtPhotoFileID)
        End With
        ' The user's edits in the product's own editors mark it changed, for the question on closing.
        For i As Integer = 0 To m_ProductTbl.Fields.UBound
            ' The loop runs from 0 to UBound inclusive. Fields whose bound control is missing or
            ' is not a CtlTextEditor are skipped and never raise the flag.
            If m_ProductTbl.Fields(i).HasBindedControl AndAlso TypeOf m_ProductTbl.Fields(i).BindedControl.FormControl Is lbDataAccessHelper.lbnDataAccess.CtlTextEditor Then
                AddHandler CType(m_ProductTbl.Fields(i).BindedControl.FormControl, lbDataAccessHelper.lbnDataAccess.CtlTextEditor).EditorValueChanged, Sub() m_ProductTbl.DataChanged = True
            End If
        Next

        ' These child-table bindings come after the hook loop, so edits in the overtime and
        ' mention editors never set m_ProductTbl.DataChanged.
        With m_ProductTbl.OverTimeRule.Fields
            .Item("LessThanTimePeriod").AttachControl(txtLessThanTimePeriod)
            .Item("ChargeTimePeriod").AttachControl(txtChargeTimePeriod)
        End With
        With m_ProductTbl.ProductMentionTbl.Fields
            .Item("MentionName").AttachControl(txtMentionName)
            .Item("DeductFromTotal").AttachControl(txtDeductFromTotal)
            .Item("MentionType").AttachControl(txtMentionType)
            .Item("MentionValue").AttachControl(txtMentionValue)
            .Item("MentionValue2").AttachControl(txtMentionValue2)
        End With

        ' Expand editors are generated on tabPageExpand only when an expand table exists. Its own
        ' DataChanged flag is the second one DataIsChanged reads.
        If m_ProductTbl.HasExpandTable Then
            m_ProductTbl.ExpandTable.CreateEditorControls(tabPageExpand, False, 6)
        End If

        CGridFormat.InitNetGrid(grdOverTime)
        CGridFormat.InitNetGrid(grdProductMention)

        GroupBoxOverTime.Enabled = False

        AC.OnlyOneButtonMode = True
        AC.AttachTableOperater(m_ProductTbl.TableOperater)
        m_ProductTbl.TableOperater.AdjustTabIndex(0)
        ' Places AC after every field editor in tab order; with 20 fields, for example, AC gets
        ' TabIndex 21.
        AC.TabIndex = m_ProductTbl.Fields.Count + 1

        ' A value other than the three checked leaves both the title and AC untouched. This runs
        ' before pDoWithProdInv_Read, which reads the current record through AC.TableOperater.
        If m_CurAction = lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esNew Then
            Me.Text = Me.Text & "->新增"
            AC.ExecAction(lbDataAccessHelper.lbnDataAccess.lbeButtonType.btNew)
        ElseIf m_CurAction = lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esModify Then
            Me.Text = Me.Text & "->修改"
            AC.ExecAction(lbDataAccessHelper.lbnDataAccess.lbeButtonType.btModify)
        ElseIf m_CurAction = lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esSearch Then
            Me.Text = Me.Text & "->查询"
            AC.ExecAction(lbDataAccessHelper.lbnDataAccess.lbeButtonType.btSearch)
        End If

        If Not g_App.UR.CheckUserRight("pdCategory") Then
            btnCategoryID.Enabled = False
        End If
        If Not g_App.UR.CheckUserRight("pdUnit") Then
            btnUnitID.Enabled = False
        End If

        pDoWithProdInv_Read()

        ' The removed page is kept in m_RemovedTabPage rather than discarded.
        If Not g_App.RegistryInfo.MustMultiMention Then
            m_RemovedTabPage = tabPageMultiMention
            TabControl1.TabPages.Remove(tabPageMultiMention)
        End If

        If g_App.RegistryInfo.IsServiceProfession Then
            txtMentionValue2.Visible = True
        Else
            txtMentionValue2.Visible = False
        End If

        ' The pdModify right is checked only in modify mode. Without it, every control on the
        ' three tab pages and AC itself are disabled, which leaves the record read-only.
        If m_CurAction = lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esModify Then
            Dim right As String = "pdModify"
            If Not g_App.UR.CheckUserRight(right) Then
                TCommonOperation.gEnableSubControls(TabPage1, False)
                TCommonOperation.gEnableSubControls(Me.tabPageMultiMention, False)
                TCommonOperation.gEnableSubControls(Me.tabPageExpand, False)
                Me.AC.Enabled = False
            End If
        End If

        ' Every group except the three listed sees the purchase price disabled and masked.
        Select Case g_App.CurrentUser.CurrentGroup.GroupType
            Case lbeUserGroupType.ugtAdmin, lbeUserGroupType.ugtAssetManager, lbeUserGroupType.ugtSuperStock
                '可以看到
            Case Else
                txtPurchasePrice.Enabled = False
                txtPurchasePrice.UseSystemPasswordChar(True)
        End Select

        ' Filling in the record (and a save made before in the list's table) is no change of the user's.
        ClearDataChanged()
    End Sub

    ''' <summary>
    ''' The inventory editor starts hidden. A new record shows 0. An existing one reads its quantity
    ''' only when StopProductInventory is above 0, using the current product's ID and the user's
    ''' OpShopID, both set on the record before GetDetail.
    ''' </summary>
    Private Sub pDoWithProdInv_Read()
        Me.txtProductInventory.Visible = False
        If m_CurAction = lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esNew Then
            Me.txtProductInventory.EditorValue = 0
        Else
            If g_App.RegistryInfo.StopProductInventory > 0 Then
                Dim tDbp As New CProductInventoryTbl(g_App, False)
                Dim tRec As CProductInventoryTbl.CProductInventoryRecord = tDbp.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsModified)
                tRec.ProductID = CType(AC.TableOperater.CurrentRecord, CProductTbl.CProductRecord).ProductID
                tRec.ShopID = g_App.CurrentUser.OpShopID
                tRec.GetDetail()
                Me.txtProductInventory.EditorValue = tRec.Quantity
            End If
        End If

        If g_App.RegistryInfo.StopProductInventory > 0 Then
            Me.txtProductInventory.Visible = True
            Me.txtProductInventory.TabIndex = Me.txtProductNote.TabIndex
        Else
            ' When inventory is off, the note takes the inventory editor's place and keeps its own
            ' right edge. For example, a note at Left 300, Width 200 with inventory at Left 100
            ' becomes Left 100, Width 400.
            Dim dWidth As Integer = txtProductNote.Left + txtProductNote.Width - txtProductInventory.Left
            Me.txtProductNote.Location = txtProductInventory.Location
            Me.txtProductNote.Width = dWidth
        End If
    End Sub

    ''' <summary>
    ''' Save clicks are ignored here. For new or modify status, the special-price controls other
    ''' than the checkbox are disabled for a new record. For an existing record they are enabled
    ''' only when the checkbox value is above 0: value 1 gives bEnabled False, so the controls are
    ''' enabled. Fresh child records are then built and the controls refreshed.
    ''' </summary>
    Private Sub AC_AfterAction(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.DataAction.CDataActionParams) Handles AC.AfterAction
        If e.ClickButton <> lbDataAccessHelper.lbnDataAccess.lbeButtonType.btSave Then
            Select Case AC.EditStatus
                Case lbDataAccessHelper.lbnDataAccess.lbeButtonType.btNew, lbDataAccessHelper.lbnDataAccess.lbeButtonType.btModify
                    Dim bEnabled As Boolean = False
                    If m_CurAction = lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esNew Then
                        bEnabled = True
                    Else
                        ' The empty branch keeps bEnabled False for a special product, which
                        ' enables its controls.
                        If txtSP_IsSpecialProduct.EditorValue > 0 Then
                        Else
                            bEnabled = True
                        End If
                    End If
                    For Each tCtl As Control In GroupBoxSpecial.Controls
                        If tCtl IsNot txtSP_IsSpecialProduct Then
                            tCtl.Enabled = Not bEnabled
                        End If
                    Next

                    Dim tPr As CProductTbl.CProductRecord = AC.TableOperater.CurrentRecord
                    m_ProductTbl.CurRecord = tPr
                    pCreateChildRecords()
                    '因为pCreateChildRecords会隐式的创建子记录，里面有对控件的赋值，
                    '因此要再次更新控件。
                    OnSetValuesToControls()
            End Select

        End If
    End Sub

    ''' <summary>
    ''' After a new record commits, the flag is set. With an expand table, e.RelatedGridRow is kept
    ''' in m_GridRow, which AC_GetBackRecordEvent hands back later. Its grid row is refreshed from
    ''' m_ProductExpandRecord inside BeginUpdate/EndUpdate. The form closes unless the user chooses
    ''' to continue adding.
    ''' </summary>
    Private Sub AC_AfterCommitTransaction(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.DataAction.DataActionAfterUpdateArgs) Handles AC.AfterCommitTransaction
        Select Case e.EditStatus
            Case lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esNew
                m_ProductTbl.DataChanged = True
                If m_ProductTbl.HasExpandTable Then
                    m_GridRow = e.RelatedGridRow
                    If m_GridRow IsNot Nothing Then
                        m_GridRow.Grid.BeginUpdate()
                        m_ProductExpandRecord.UpdateGridRowValues(e.UpdatedRecord.RelatedGridRow)
                        m_GridRow.Grid.EndUpdate(True)
                    End If
                End If
                If MsgBox("是否继续新增记录吗？", MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                    Me.Close()
                End If


            ' The modify branch uses whatever m_GridRow already holds, because this handler
            ' assigns it only for new records.
            Case lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esModify
                If True Then
                    If m_ProductTbl.HasExpandTable Then
                        m_GridRow.Grid.BeginUpdate()
                        m_ProductExpandRecord.UpdateGridRowValues(e.UpdatedRecord.RelatedGridRow)
                        m_GridRow.Grid.EndUpdate(True)
                    End If
                    e.CloseForm = True
                    ' What is saved leaves no change to ask about when the window closes.
                    ClearDataChanged()
                    MsgBox(m_ProductTbl.TableText + "修改成功!")
                    Me.Close()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' A new record's CategoryID defaults to the global value InitCategoryID, converted by
    ''' mdlFuncs.TxtToNum.
    ''' </summary>
    Private Sub AC_AfterNewRecord(ByVal eEditStatus As lbDataAccessHelper.lbnDataAccess.lbeEditStatus, ByVal oCurRecord As lbDataAccessHelper.lbnDataAccess.TRecordBase) Handles AC.AfterNewRecord
        If eEditStatus = lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esNew Then
            Dim InitCategoryID As String = g_App.AppService.GlobalValue("InitCategoryID")
            With CType(oCurRecord, CProductTbl.CProductRecord)
                .CategoryID = mdlFuncs.TxtToNum(InitCategoryID)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Child records are saved after both new and modify updates, but not after a search.
    ''' </summary>
    Private Sub AC_AfterUpdate(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.DataAction.DataActionAfterUpdateArgs) Handles AC.AfterUpdate
        Select Case e.EditStatus
            Case lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esNew, lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esModify
                OnSaveChildRecords()
        End Select
    End Sub

    ''' <summary>
    ''' The limit applies only to a testing version in new status. The count is compared with &gt;=,
    ''' so with a limit of 50 and 50 existing records the fiftieth-first is refused.
    ''' </summary>
    Private Function CheckRightForTestVer() As Boolean
        If TVersionInfo.gTestingVersion AndAlso AC.EditStatus = lbDataAccessHelper.lbnDataAccess.lbeButtonType.btNew Then
            If m_ProductTbl.GetRecordCount >= TVersionInfo.gTestVerProductLtd Then
                MsgBox("此为测试版本，最多允许" & TVersionInfo.gTestVerProductLtd & "个消费项目！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' The checks run in order, and the first failure cancels, shows its message and selects that
    ''' editor. Later checks are skipped, so only one message appears per attempt.
    ''' </summary>
    Private Sub AC_BeforeTransaction(ByRef bCancel As Boolean) Handles AC.BeforeTransaction
        If Not CheckRightForTestVer() Then
            bCancel = True
        ElseIf txtProductCode.ValueIsEmpty Then
            MsgBox("产品编码不能为空！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            bCancel = True
            txtProductCode.EditorSelect()
        ElseIf txtProductName.ValueIsEmpty Then
            MsgBox("产品名称不能为空！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            bCancel = True
            txtProductName.EditorSelect()
        ElseIf txtCategoryID.ValueIsEmpty Then
            MsgBox("产品类别不能为空！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            bCancel = True
            txtCategoryID.EditorSelect()
        End If

    End Sub

    ''' <summary>
    ''' Returns the grid row stored when a new record was committed, or whatever m_GridRow last
    ''' held.
    ''' </summary>
    Private Sub AC_GetBackRecordEvent(ByVal sender As System.Object, ByRef e As lbDataAccessHelper.lbnDataAccess.DataAction.DataActionGetBackRecordArgs) Handles AC.GetBackRecordEvent
        e.GetBackGridRow = m_GridRow
    End Sub

    ''' <summary>
    ''' Enables the other special-price controls only when the checkbox value is above 0. This is
    ''' the rule AC_AfterAction applies to existing records.
    ''' </summary>
    Private Sub txtSP_IsSpecialProduct_EditorCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSP_IsSpecialProduct.EditorCheckedChanged
        Dim bEnabled As Boolean
        bEnabled = IIf(txtSP_IsSpecialProduct.EditorValue > 0, True, False)

        For Each tCtl As Control In GroupBoxSpecial.Controls
            If tCtl IsNot txtSP_IsSpecialProduct Then
                tCtl.Enabled = bEnabled
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each call replaces the stored document, expand, overtime-rule and mention records with fresh
    ''' rsAdded records for the current product. The expand record is created only when an expand
    ''' table exists, and AC_AfterCommitTransaction later reads it to refresh grid rows.
    ''' </summary>
    Private Sub pCreateChildRecords()
        Dim tPr As CProductTbl.CProductRecord = AC.TableOperater.CurrentRecord
        m_ProductTbl.CurRecord = tPr
        m_ProductDocumentRecord = m_ProductTbl.DocumentTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsAdded)
        If m_ProductTbl.HasExpandTable Then
            m_ProductExpandRecord = m_ProductTbl.ExpandTable.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsAdded)
        End If
        m_ProductOverTimeRuleRecord = m_ProductTbl.OverTimeRule.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsAdded)
        m_ProductMentionRecord = m_ProductTbl.ProductMentionTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsAdded)

    End Sub

End Class
