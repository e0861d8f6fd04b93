' Button handlers and reset helpers for the product search dialog. OK either runs the saved search
' picked on the second tab, or builds a filter from the form's current values and passes it to the
' calling form before closing. Save-and-search stores the current criteria, asking for a name only
' when the search is new. Reset clears the product record, the expand record and the criteria
' controls.
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio
Imports VIPCardLibrary
Imports VIPCardLibrary.Products
Imports VIPCardLibrary.Sys
Imports lbDrawEngine_2
Imports lbBasicFunctions_V1
Imports VIPCardIcons
Imports VIPCardLibrary.ValuesDefined

Partial Public Class frmProductSearchList
    Inherits System.Windows.Forms.Form

#Region "部分公共data | MemberArray | ControlList | Selected items"

	Private Sub pAddCtlToList()
		' The list is filled only once, so calling this again never adds the same controls twice.
		If m_ControlList.Count > 0 Then
			Exit Sub
		End If

		m_ControlList.Add(txtState)
		m_ControlList.Add(txtQtyOrderedTo)
		m_ControlList.Add(txtQtyOrderedFrom)
		m_ControlList.Add(txtStoredScoreQtyFrom)
		m_ControlList.Add(txtStoredScoreQtyTo)
		m_ControlList.Add(txtQtyRejectedFrom)
		m_ControlList.Add(txtMentionMoneyTo)
		m_ControlList.Add(txtAmountDiscountFrom)
		m_ControlList.Add(txtQtyRejectedTo)
		m_ControlList.Add(txtMentionMoneyFrom)
		m_ControlList.Add(txtAmountDiscountTo)
		m_ControlList.Add(txtRejectedAmountFrom)
		m_ControlList.Add(txtInsert_DateRecent)
		m_ControlList.Add(txtUnConsumedDays)

		m_ControlList.Add(txtProductCode)
		m_ControlList.Add(txtUnitID)
		m_ControlList.Add(txtPurchasePrice)
		m_ControlList.Add(txtABC)
		m_ControlList.Add(txtCategoryID)

		m_ControlList.Add(txtProductName)
		m_ControlList.Add(txtShortCut)
		m_ControlList.Add(txtSalePrice)
		m_ControlList.Add(txtSafetyStockLevel)
		m_ControlList.Add(txtProductNote)
		m_ControlList.Add(txtSP_IsSpecialProduct)
		m_ControlList.Add(txtSalePriceTo)
		m_ControlList.Add(txtPurchasePriceTo)
		m_ControlList.Add(txtSafetyStockLevelTo)
		m_ControlList.Add(txtRejectedAmountTo)
		m_ControlList.Add(txtOrderDate)
		m_ControlList.Add(txtOrderDateTo)

	End Sub

#End Region


#Region "业务函数"
	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		Dim aStr As String
		Dim oEventArgs As beldeLio.lbnCommon.PositionEventArgs

		' On the saved-searches tab, OK acts as if the row's btnSearch cell button were clicked,
		' but only when the current row is valid.
		If TabControl1.SelectedTab Is TabPage2 Then
			If grd.RowIsValid(grd.CurrentRowIndex) = True Then
				oEventArgs = New beldeLio.lbnCommon.PositionEventArgs( _
				grd.CurrentRowIndex, grd.Columns("btnSearch").Index())
				grd_CellButtonClick(Me, oEventArgs)

			End If

		Else
			' A header record is created on demand, so OK works even if no saved search was
			' loaded.
			If m_SearchHeaderRecord Is Nothing Then
				m_SearchHeaderRecord = m_SearchHeaderTbl.NewRecord(lbeRecordState.rsAdded)
				m_SearchHeaderTbl.CurRecord = m_SearchHeaderRecord
			End If


			' The form values must be copied into the record before GenUserFilterWhere builds the
			' filter string from it.
			Me.pUpdateCurSearchFromForm()

			aStr = m_SearchHeaderRecord.GenUserFilterWhere(m_ProductTbl)
			' A new search keeps no name.
			If m_EditStatus = lbeEditStatus.esNew Then
				m_SearchHeaderRecord.SearchName = ""

			End If

			m_CallerForm.SearchBy(m_SearchHeaderRecord.GetSearchButtonText, aStr)
		End If
		' Both branches end here, so the dialog closes with OK even when the grid row is not
		' valid.
		Me.DialogResult = DialogResult.OK
		Me.Close()
	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

	Private Sub btnSaveAndSerch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAndSerch.Click
		Dim aStr As String = ""
		Dim frmGet As frmGetEnterName
		Dim lastStatus As lbeEditStatus

		If m_EditStatus = lbeEditStatus.esNew Then
			frmGet = New frmGetEnterName("搜索名称：")
			If frmGet.ShowDialog(Me) = DialogResult.OK Then
				aStr = frmGet.EnterName
				' An empty name or a cancelled prompt saves nothing.
				If Len(aStr) > 0 Then
					' The status is captured before pSave runs, so the grid reload does not depend
					' on what pSave leaves in m_EditStatus.
					lastStatus = m_EditStatus
					If pSave(aStr, True) = True Then
						If (lastStatus = lbeEditStatus.esNew) Then
							LoadGrid_Searchs()
						End If
					End If
				End If
			End If
		Else
			' An existing search is saved again under its current name without asking.
			If Not m_SearchHeaderRecord Is Nothing Then
				pSave(m_SearchHeaderRecord.SearchName, True)
			End If
		End If

	End Sub

	Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
		pResetCurSearch()
	End Sub
	Private Sub pResetCurSearch()
		m_ProductRecord.EmptyValues()
		m_ProductRecord.SetValuesToControls()

		Me.pResetGroupControls(Me.TableLayoutPanelMid)
		Me.pResetGroupControls(Me.TableLayoutPanelMid2)
		' The expand record is created on first reset, only when the product table has an expand
		' table. Later resets just empty it.
		If m_ProductExpandRecord Is Nothing Then
			If m_ProductTbl.HasExpandTable() = True Then
				m_ProductExpandRecord = m_ProductTbl.ExpandTable.NewRecord(lbeRecordState.rsAdded)
				m_ProductExpandRecord.SetValuesToControls()
			End If
		Else
			m_ProductExpandRecord.EmptyValues()
		End If

		' These range-end fields and txtInsert_DateRecent are cleared directly, since emptying the
		' product record does not reach them.
		txtSafetyStockLevelTo.EmptyValue()
		txtPurchasePriceTo.EmptyValue()
		txtSalePriceTo.EmptyValue()

		txtInsert_DateRecent.EmptyValue()

	End Sub

	Private Sub pResetGroupControls(ByVal oGroup As GroupBox)
		Dim oMemberControl As Control

		' Only direct children are visited. Controls that are neither CtlTextEditor nor CtlSearch
		' keep their values.
		For Each oMemberControl In oGroup.Controls
			If TypeOf oMemberControl Is CtlTextEditor Then
				CType(oMemberControl, CtlTextEditor).EditorValue = ""
			ElseIf TypeOf oMemberControl Is CtlSearch Then
				CType(oMemberControl, CtlSearch).Text = ""
			End If
		Next
	End Sub

	''' <summary>
	''' Does the same as the GroupBox overload. pResetCurSearch calls this version for its
	''' TableLayoutPanels.
	''' </summary>
	Private Sub pResetGroupControls(ByVal oGroup As TableLayoutPanel)
		Dim oMemberControl As Control

		For Each oMemberControl In oGroup.Controls
			If TypeOf oMemberControl Is CtlTextEditor Then
				CType(oMemberControl, CtlTextEditor).EditorValue = ""
			ElseIf TypeOf oMemberControl Is CtlSearch Then
				CType(oMemberControl, CtlSearch).Text = ""
			End If
		Next
	End Sub
#End Region

End Class
