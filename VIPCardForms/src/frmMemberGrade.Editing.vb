' Edits member grades. A read-only header grid lists the grades. Selecting a row makes
' TMemberGradeOp load that grade into bound text boxes and four child grids: initial products,
' stored-value rules, quick stored-value bands and management fees. The Load handler runs
' OnMyFormLoad inside a database task, which builds the tables, attaches controls and binds grids,
' and then applies tab-page rights. Toolbar commands add, delete, save, open the upgrade list or
' refresh. The score factor is shown as its reciprocal in txtScoreFactorExtend and converted back
' by pConvertScoreFactor before every save, including the save offered when the form closes.
#Region "Imports "
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUserRight
Imports lbDataAccessHelper.lbnUtilities
Imports lbBasicFunctions

Imports beldeLio
Imports beldeLio.lbnCommon

Imports VIPCardLibrary
Imports VIPCardLibrary.Enums

Imports VIPCardHardwareLib
Imports VIPCardLibrary.Products
Imports VIPCardLibrary.Sales
#End Region


Partial Public Class frmMemberGrade
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

#Region "Member Variables"

    ''' <summary>
    ''' Holds the edit state used across the form: DataChanged, MainTableRecord and the indexed
    ''' per-child operations. Its AfterCommitTransactionEvent keeps the header grid in step after
    ''' inserts and deletes.
    ''' </summary>
    Private WithEvents m_MemberGradeOp As TMemberGradeOp
    Private WithEvents m_ProductSearch As frmProductSearch
#End Region

#Region "VariryMyForm"


    ''' <summary>
    ''' Refresh calls this again through the Load handler. The toolbar is therefore filled only
    ''' while it has fewer than two items, and the tab page manager is created only once, while the
    ''' tables and the TMemberGradeOp are rebuilt on every call.
    ''' </summary>
    Public Sub OnMyFormLoad()

        With Me.CtlToolBar1
            If .GetItemsCount < 2 Then
                .AttachUserRecord(g_App.CurrentUser)
                Dim oParent As lbDataAccessHelper.lbnUserRight.CFunc = g_App.UR.Funcs.Find(C_FuncKey)
                ' When no function matches C_FuncKey for the current user rights, no command
                ' buttons are added.
                If Not oParent Is Nothing Then
                    Dim oSubFuncArgs As New CGetSubFuncsArgs(oParent.FuncID, True, CFuncTypeList.ToolStripMenuItem)
                    Dim oSubFuncs As CFuncCollection = oParent.GetSubFuncs(True)
                    .AddButtons(g_App.UR.Funcs.GetSubFuncs(oSubFuncArgs), New CAddButtonArgs(lbeCreateButtonMode.AddAll))
                End If
            End If
        End With
        With Me.grd2
            .GridID = "memMemberGradeList"
            .RowHeaders.Visible = False
        End With

        m_MemberGradeTbl = New Sales.CMemberGradeTbl(g_App)
        g_App.AutoSynchronizeTable(m_MemberGradeTbl.TableName)
        m_MenuManager = New TVIPMenuManager(g_App)
        m_MemberGradeOp = New TMemberGradeOp(m_MemberGradeTbl)
        Me.m_ProductTbl = New CProductTbl(g_App, lbeProductType.AllProduct, False)
        If m_TabPageManager Is Nothing Then m_TabPageManager = New CTabPageManager(g_App, Me.TabControl1)


        With m_MemberGradeTbl.Fields
            .Item("GradeName").AttachControl(txtGradeName)
            .Item("PeriodOfValidity").AttachControl(txtPeriodOfValidity)
            .Item("ValidityType").AttachControl(txtValidityType)
            .Item("DiccountFactor").AttachControl(txtDiccountFactor)
            ' Discount entry is limited to the range from the configured minimum member-grade
            ' discount up to 100.
            With txtDiccountFactor
                .MaxValue = 100
                .MinValue = g_App.CoreParameter.ConsumeParams.会员级别最低折扣
            End With
            .Item("ScoreFactor").AttachControl(txtScoreFactor)
            .Item("InitStoredValueAmount").AttachControl(txtInitStoredValueAmount)
            .Item("InitStoredScoreQty").AttachControl(txtInitStoredScoreQty)
            .Item("CardSalePrice").AttachControl(txtCardSalePrice)
            .Item("GradeNote").AttachControl(txtGradeNote)

        End With

        With m_MemberGradeTbl.MemberGradeInitTbl.Fields
            .Item("ProductCode").AttachControl(txtProductCode)
            .Item("InitProductValue").AttachControl(txtInitProductValue)
            .Item("PeriodOfValidity").AttachControl(txtPeriodOfValidity_B)
            .Item("ValidityType").AttachControl(txtValidityTypeB)
        End With
        g_App.AutoSynchronizeTable(m_MemberGradeTbl.MemberGradeInitTbl.TableName)

        With m_MemberGradeTbl.MemberGradeStoreValueRuleTbl.Fields
            .Item("StoredValueAmount").AttachControl(txtStoredValueAmount)
            .Item("FirstGiveAmount").AttachControl(txtFirstGiveAmount)
            .Item("FirstGiveScoreQty").AttachControl(txtFirstGiveScoreQty)
            .Item("SeperateDays").AttachControl(txtSeperateDays)
            .Item("GiveAmountEveryTime").AttachControl(txtGiveAmountEveryTime)
            .Item("GiveTotalCount").AttachControl(txtGiveTotalCount)
        End With
        g_App.AutoSynchronizeTable(m_MemberGradeTbl.MemberGradeStoreValueRuleTbl.TableName)

        With m_MemberGradeTbl.MemberGradeQuickStoreValueTbl.Fields
            .Item("StoredValueAmountFrom").AttachControl(txtStoredValueAmountFrom)
            .Item("StoredValueAmountTo").AttachControl(txtStoredValueAmountTo)
            .Item("GivePercent").AttachControl(txtGivePercent)

        End With
        g_App.AutoSynchronizeTable(m_MemberGradeTbl.MemberGradeQuickStoreValueTbl.TableName)

        With m_MemberGradeTbl.MemberManagementFeeTbl.Fields
            .Item("DeductType").AttachControl(txtDeductType)
            .Item("DayOfWeek").AttachControl(txtDayOfWeek)
            .Item("DeductDateTime").AttachControl(txtDeductDateTime)
            .Item("DeductActionType").AttachControl(txtDeductActionType)
            .Item("DeductValue").AttachControl(txtDeductValue)

        End With
        g_App.AutoSynchronizeTable(m_MemberGradeTbl.MemberManagementFeeTbl.TableName)


        ' Stays disabled until a header row is selected or AddNew runs; pStartModify and the
        ' AddNew branch re-enable it.
        Me.TabControl1.Enabled = False

        ' Each child table is bound to its grid before the operation object formats the binding
        ' grids and adjusts tab order.
        Me.m_MemberGradeTbl.MemberGradeInitTbl.BindingGrid = grd2
        Me.m_MemberGradeTbl.MemberGradeStoreValueRuleTbl.BindingGrid = grd3
        Me.m_MemberGradeTbl.MemberGradeQuickStoreValueTbl.BindingGrid = grd4
        Me.m_MemberGradeTbl.MemberManagementFeeTbl.BindingGrid = grd5

        With m_MemberGradeOp
            .FormuatBindingGrids()
            .AdjustTabIndex()

        End With

        Me.LoadGrid()
        Me.grd2.ExpandLastSecondColumnWidth = True

        ' Puts the reciprocal score-factor box into the tab order at the position held by
        ' txtInitStoredValueAmount.
        txtScoreFactorExtend.TabIndex = txtInitStoredValueAmount.TabIndex
    End Sub
    Private Sub frmMemberGrade_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        m_TabPageManager.SafeDispose()
    End Sub

    ''' <summary>
    ''' Unsaved changes are offered for saving. Combining AbortRetryIgnore (2) with YesNoCancel (3)
    ''' gives 3, so the box shows Yes, No and Cancel. Yes saves, No closes without saving, and
    ''' Cancel keeps the form open.
    ''' </summary>
    Private Sub frmMemberGrade_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If Not (m_MemberGradeOp Is Nothing) Then
            If m_MemberGradeOp.DataChanged Then
                Dim ret As MsgBoxResult
                ret = MsgBox("数据已改变，要保存吗？", MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question)
                If ret = MsgBoxResult.Yes Then
                    g_App.DB.BeginTask()
                    Try

                        g_App.DB.BeginTransaction()

                        ' The score factor must be converted from the reciprocal box before
                        ' SaveData, or the old or unconverted value would be stored.
                        pConvertScoreFactor()


                        m_MemberGradeOp.SaveData()

                        ' Database errors are reported through HasError rather than thrown. They
                        ' roll back, show the message and cancel the close so the user keeps the
                        ' edits.
                        If g_App.DB.HasError Then
                            g_App.DB.RollbackTransaction()
                            g_App.DB.DisplayErrorMsgIfExist()
                            e.Cancel = True
                            Exit Sub
                        Else

                            g_App.DB.CommitTransaction()
                            m_MemberGradeOp.ResetDataChanged()
                        End If



                    Catch ex As Exception

                        ' An exception can occur before or after the transaction starts, so
                        ' rollback happens only while one is open; the close is cancelled either
                        ' way.
                        If g_App.DB.isTransacting Then
                            g_App.DB.RollbackTransaction()
                        End If

                        MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                        e.Cancel = True
                        Exit Sub
                    Finally

                        g_App.DB.EndTask()

                    End Try
                ElseIf ret = MsgBoxResult.Cancel Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If


        ' The product search window is closed together with this form.
        If Not m_ProductSearch Is Nothing Then
            m_ProductSearch.Tag = "1"
            m_ProductSearch.Close()
        End If
    End Sub

    ''' <summary>
    ''' A failure while loading shows the error and disables the whole form; tab rights are applied
    ''' only after a successful load.
    ''' </summary>
    Private Sub frmMemberGrade_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            g_App.DB.BeginTask()
            OnMyFormLoad()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Me.Enabled = False
            Exit Sub
        Finally
            g_App.DB.EndTask()
        End Try

        pManageTabPages()
    End Sub

    ''' <summary>
    ''' Walks the tabs from the last down to index 1, so tab 0 is never checked. Tab 3, for example,
    ''' is checked under the key "mgTbr3".
    ''' </summary>
    Private Sub pManageTabPages()
        Dim sKey As String = ""
        For i As Integer = TabControl1.TabCount - 1 To 1 Step -1
            sKey = "mgTbr" & i
            m_TabPageManager.CheckTabPageRight(sKey, i)
        Next
    End Sub
    ''' <summary>
    ''' Maps indexes 0 to 4 to the form's tab pages; any other index returns Nothing.
    ''' </summary>
    Public Function GetTabPage(ByVal nTabIndex As Integer) As TabPage
        Select Case nTabIndex
            Case 0
                Return TabPage0
            Case 1
                Return TabPage1
            Case 2
                Return TabPage2
            Case 3
                Return TabPage3
            Case 4
                Return TabPage4
            Case Else

        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' The function key is matched by case-insensitive substring in branch order, and the first
    ''' match wins. For example, any key containing "AddNew" is handled as an add.
    ''' </summary>
    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        Dim oDialog As frmWorker = Nothing
        Dim sKey As String
        sKey = e.Func.KeyValue
        If InStr(sKey, "AddNew", CompareMethod.Text) > 0 Then

            ' Starts a new grade with the tabs enabled and the auto-consume option cleared.
            m_MemberGradeOp.AddNew()
            Me.TabControl1.Enabled = True
            Me.chkAutoConsumeAfterReadCard.Checked = False

        ElseIf InStr(sKey, "Modify", CompareMethod.Text) > 0 Then

            ' Modify has no action here; a grade enters editing when its header row is selected
            ' (pStartModify).
            Exit Sub


        ElseIf InStr(sKey, "Delete", CompareMethod.Text) > 0 Then
            ' Delete needs a valid current header cell and confirmation. After a successful
            ' PutToRecycle, the row at the current index is loaded again.
            If grdHeader.CurrentCell.IsValid Then
                If MsgBox("你确定要删除此会员级别吗？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                    If m_MemberGradeOp.PutToRecycle() Then
                        pStartModify(grdHeader.CurrentRowIndex)
                    End If
                End If
            End If

        ElseIf InStr(sKey, "Save", CompareMethod.Text) > 0 Then
            ' Unlike the save on closing, this path opens no transaction here. It raises the
            ' application-wide gMemberGradeChanged flag after saving.
            pConvertScoreFactor()

            m_MemberGradeOp.SaveData()
            m_MemberGradeOp.ResetDataChanged()
            g_App.gMemberGradeChanged = True
        ElseIf InStr(sKey, "mgUpgrade", CompareMethod.Text) > 0 Then
            Dim oDialog2 As New frmMemberUpgradeList
            oDialog2.ShowDialog(g_App.MainForm)
        ElseIf InStr(sKey, "mgRefresh", CompareMethod.Text) > 0 Then
            ' Refresh reruns the Load handler with Nothing as event args; that handler does not
            ' read them.
            g_App.OnBeforeRefresh(m_MemberGradeTbl)
            frmMemberGrade_Load(Me, Nothing)
        End If
    End Sub


    ''' <summary>
    ''' Stores 100 divided by the reciprocal box, rounded to 2 decimals, with SafeDiv handling the
    ''' division. An entry of 8 gives 12.5, and 3 gives 33.33. The auto-consume checkbox is then
    ''' written to the current record, and its bit-array field is updated.
    ''' </summary>
    Private Sub pConvertScoreFactor()
        Me.txtScoreFactor.EditorValue = Math.Round(mdlFuncs.SafeDiv(1, txtScoreFactorExtend.EditorNumericValue) * 100, 2)

        Dim Rcd As CMemberGradeTbl.CMemberGradeRecord

        Rcd = m_MemberGradeOp.MainTableRecord


        If Not Rcd Is Nothing Then
            Rcd.AutoConsumeAfterReadCard = Me.chkAutoConsumeAfterReadCard.Checked
            Rcd.UpdateBitArrayFieldVal(0)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the header grid and tries to keep the selected row.
    ''' </summary>
    Private Sub LoadGrid()

        With Me.grdHeader
            Dim nCurRow As Integer = Me.grdHeader.CurrentRowIndex
            ' A current row of 0 or less falls back to the row saved globally under the form name
            ' plus ".NetGridH".
            If nCurRow <= 0 Then nCurRow = g_App.AppService.GlobalValue(Me.Name & ".NetGridH")

            .BeginUpdate()
            .Clear()
            CGridFormat.InitNetGrid(Me.grdHeader)
            CGridFormat.SetGridReadOnly(Me.grdHeader)
            .RowHeaders.Visible = False
            Me.m_MemberGradeTbl.FillGrid(Me.grdHeader, True)
            ' Clamps the restored row. For example, saved row 7 with 5 rows (UBound 4) selects row
            ' 4, and any other invalid index selects row 0.
            If .RowIsValid(nCurRow) Then
                .CurrentCell = .Cells(nCurRow, 0)
            ElseIf nCurRow > .Rows.UBound Then
                .CurrentCell = .Cells(.Rows.UBound, 0)
            Else
                .CurrentCell = .Cells(0, 0)
            End If

            .EndUpdate(True)
        End With

    End Sub

    ''' <summary>
    ''' Entering a header row loads that grade for editing.
    ''' </summary>
    Private Sub grdH_AfterRowEnter(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.RowAfterArgs) Handles grdHeader.AfterRowEnter
        pStartModify(e.RowIndex)

    End Sub

    ''' <summary>
    ''' A valid row is loaded through StartModify and enables the tabs; otherwise the child grids
    ''' are cleared and the tabs disabled.
    ''' </summary>
    Private Sub pStartModify(ByVal nRowIndex As Integer)
        g_App.DB.BeginTask()
        Try
            Dim Rcd As CMemberGradeTbl.CMemberGradeRecord = Nothing
            If Me.grdHeader.Rows.Count > 0 AndAlso Me.grdHeader.RowIsValid(nRowIndex) Then
                Rcd = m_MemberGradeOp.StartModify(Me.grdHeader.Rows(nRowIndex))
                TabControl1.Enabled = True
            Else
                m_MemberGradeOp.ClearBindingGrids()
                TabControl1.Enabled = False
            End If
            ' Loading is not an edit, so the change flag is cleared before the form is filled
            ' further.
            m_MemberGradeOp.ResetDataChanged()
            ' Inverse of pConvertScoreFactor, rounded to whole numbers. A score factor of 12.5
            ' shows as 8, and 33.33 shows as 3 (about 3.0003), so an entry of 3 survives the round
            ' trip.
            Me.txtScoreFactorExtend.EditorValue = Math.Round(mdlFuncs.SafeDiv(1, Me.txtScoreFactor.EditorNumericValue) * 100, 0)
            If Not Rcd Is Nothing Then
                Me.chkAutoConsumeAfterReadCard.Checked = Rcd.AutoConsumeAfterReadCard
            Else
                Me.chkAutoConsumeAfterReadCard.Checked = False
            End If

        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)

        Finally

            g_App.DB.EndTask()

        End Try
    End Sub
    ''' <summary>
    ''' Keeps the header grid in step after a commit. An insert appends and selects a row filled
    ''' from the record, a delete reloads the whole grid, and other actions leave it as is.
    ''' </summary>
    Private Sub m_MemberGradeOp_AfterCommitTransactionEvent(ByVal oMainTableRecord As TVIPCardRecord, ByVal eAction As lbDataAccessHelper.lbnDataAccess.lbeExpandEditStatus) _
    Handles m_MemberGradeOp.AfterCommitTransactionEvent

        Select Case eAction


            Case lbeExpandEditStatus.dsInsert
                With grdHeader
                    Dim oRow As ExportedRow
                    .BeginUpdate()
                    oRow = .Rows.Add("")
                    oMainTableRecord.SetValuesToGridRow(oRow)
                    .CurrentRowIndex = oRow.RowIndex

                    .EndUpdate(True)
                End With

            Case lbeExpandEditStatus.dsDelete
                LoadGrid()
        End Select
    End Sub

    ''' <summary>
    ''' Adds an initial-product line. It requires a product code and a value above zero.
    ''' </summary>
    Private Sub btnAdd_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd_B.Click
        If Len(txtProductCode.Text) < 1 Then
            MsgBox("请先输入消费项目！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtProductCode.TextBoxSelect()
            Exit Sub
        End If

        If Me.txtInitProductValue.EditorNumericValue <= 0 Then
            MsgBox("数量必须大于零！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtInitProductValue.EditorSelect()
            Exit Sub
        End If

        Dim rcd As Sales.CMemberGradeInitTbl.CMemberGradeInitTblRecord
        rcd = Me.m_MemberGradeTbl.MemberGradeInitTbl.NewRecord(lbeRecordState.rsAdded)


        ' The new record takes its values from the controls attached to the init table in
        ' OnMyFormLoad.
        rcd.GetValuesFromControls()


        With Me.grd2
            Dim oRow As ExportedRow
            .BeginUpdate()
            oRow = .Rows.Add("")
            rcd.SetValuesToGridRow(oRow)
            ' The product ID, code and name cells come from the product box's Key, Text and Tag.
            oRow.Item("ProductID").Value = Me.txtProductCode.Key
            oRow.Item("ProductCode").Value = Me.txtProductCode.Text
            oRow.Item("ProductName").Value = Me.txtProductCode.Tag
            .EndUpdate(True)
            ' Index 0 is flagged for grd2 here, as index 1 is for grd3 and index 2 for grd4, so
            ' closing will offer to save.
            Me.m_MemberGradeOp(0).DataChanged = True
        End With

    End Sub

    ''' <summary>
    ''' Adds a stored-value rule; only the stored amount is required to be above zero.
    ''' </summary>
    Private Sub btnAdd_C_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd_C.Click
        If txtStoredValueAmount.EditorNumericValue <= 0 Then
            MsgBox("充值金额必须大于零！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Me.txtStoredValueAmount.EditorSelect()
            Exit Sub
        End If

        Dim rcd As Sales.CMemberGradeStoreValueRuleTbl.CMemberGradeStoreValueRuleRecord
        rcd = m_MemberGradeTbl.MemberGradeStoreValueRuleTbl.NewRecord(lbeRecordState.rsAdded)

        rcd.GetValuesFromControls()

        With Me.grd3
            Dim oRow As ExportedRow
            .BeginUpdate()
            oRow = .Rows.Add("")
            rcd.SetValuesToGridRow(oRow)
            .EndUpdate(True)
            Me.m_MemberGradeOp(1).DataChanged = True
        End With
    End Sub

    ''' <summary>
    ''' Adds a quick stored-value band. Only the upper amount is checked to be above zero.
    ''' </summary>
    Private Sub btnAdd_D_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd_D.Click
        If txtStoredValueAmountTo.EditorNumericValue <= 0 Then
            MsgBox("快速充值金额必须大于零！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Me.txtStoredValueAmountTo.EditorSelect()
            Exit Sub
        End If

        Dim rcd As Sales.CMemberGradeQuickStoreValueTbl.CMemberGradeQuickStoreValueRecord
        rcd = Me.m_MemberGradeTbl.MemberGradeQuickStoreValueTbl.NewRecord(lbeRecordState.rsAdded)


        rcd.GetValuesFromControls()


        With Me.grd4
            Dim oRow As ExportedRow
            .BeginUpdate()
            oRow = .Rows.Add("")
            rcd.SetValuesToGridRow(oRow)
            .EndUpdate(True)
            Me.m_MemberGradeOp(2).DataChanged = True
        End With
    End Sub
#End Region
End Class
