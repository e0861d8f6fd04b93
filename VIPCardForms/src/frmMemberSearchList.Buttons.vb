' Button handlers for a member search dialog that either runs a search built from the input boxes
' or replays a saved search chosen from a grid. Searches built from the inputs go through one
' path: ensure a search header record exists, copy the form values into it, generate a filter,
' then hand the filter and button text to the caller form's SearchBy. The save button stores the
' current search, asking for a name first when it is new. m_SearchHeaderRecord, m_EditStatus and
' m_CallerForm are state shared with the rest of the class.
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary
Imports VIPCardLibrary.Def
Imports VIPCardLibrary.Sys
Imports lbDrawEngine
Imports beldeLio
Imports beldeLio.lbnCommon
Imports Microsoft.Office.Interop
Imports VIPCardLibrary.Utility
Imports lbBasicFunctions_V1.Functions
Partial Public Class frmMemberSearchList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills m_ControlList with the search input boxes in the order of the Add calls; the Count
    ''' guard makes repeat calls do nothing, so controls are never added twice.
    ''' </summary>
    Private Sub pAddCtlToList()
        With m_ControlList
            If m_ControlList.Count > 0 Then
                Exit Sub
            End If
            .Add(txtCardNo)
            .Add(txtMemberName)
            .Add(txtMemberGradeID)
            .Add(txtAddressLine4)
            .Add(txtAddressLine1)
            .Add(txtAddressLine3)
            .Add(txtAddressLine2)
            .Add(txtBirthdayCalc)
            .Add(txtShopID)
            .Add(txtSex)
            .Add(txtState)
            .Add(txtPhoneNo)
            .Add(txtMobilePhoneNo)
            .Add(txtEmailAddress)
            .Add(txtQQ)
            .Add(txtStoredValueAmountTo)
            .Add(txtStoredValueAmountFrom)
            .Add(txtStoredScoreQtyFrom)
            .Add(txtStoredScoreQtyTo)
            .Add(txtUnConsumedDays)
            .Add(txtConsumedAmountTo)
            .Add(txtConsumedAmountFrom)
            .Add(txtCut_Off_DateDaysFrom)
            .Add(txtCut_Off_DateDaysTo)
            .Add(txtConsumedCountTo)
            .Add(txtConsumedCountFrom)
            .Add(txtRegisterDateTo)
            .Add(txtRegisterDateFrom)
            .Add(txtRegisterDateRecent)
        End With
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim strSearch As String
        ' On the saved-searches tab, the current row's search button click is replayed through
        ' grd_CellButtonClick instead of reading the inputs; an invalid row runs nothing, and Exit
        ' Sub keeps the form open either way.
        If (TabControl1.SelectedTab Is TabPage2) Then
            If (grd.RowIsValid(grd.CurrentRowIndex)) Then
                Dim args As PositionEventArgs = New PositionEventArgs(grd.CurrentRowIndex, grd.Columns("btnSearch").Index)
                Me.grd_CellButtonClick(Me, args)
            End If
            Exit Sub
        End If
        ' The record is created on first use and made the table's current record, so
        ' pUpdateCurSearchFromForm has a target to copy the form values into.
        If m_SearchHeaderRecord Is Nothing Then
            m_SearchHeaderRecord = m_SearchHeaderTbl.NewRecord(lbeRecordState.rsAdded)
            m_SearchHeaderTbl.CurRecord = m_SearchHeaderRecord
        End If
        pUpdateCurSearchFromForm()

        ' The where clause is generated only after the copy, so it reflects what is on screen now.
        strSearch = m_SearchHeaderRecord.GenUserFilterWhere(m_MemberTbl)
        ' An unsaved search gets a blank name before GetSearchButtonText is read for the caller.
        If m_EditStatus = lbeEditStatus.esNew Then
            m_SearchHeaderRecord.SearchName = ""
        End If

        m_CallerForm.SearchBy(m_SearchHeaderRecord.GetSearchButtonText, strSearch)

    End Sub

    ''' <summary>
    ''' Same two paths as btnOK_Click, except the dialog then always closes with OK, even when an
    ''' invalid grid row meant no search ran.
    ''' </summary>
    Private Sub btnOKAndClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOKAndClose.Click

        Dim strSearch As String
        If (TabControl1.SelectedTab Is TabPage2) Then
            If (grd.RowIsValid(grd.CurrentRowIndex)) Then
                Dim args As PositionEventArgs = New PositionEventArgs(grd.CurrentRowIndex, grd.Columns("btnSearch").Index)
                Me.grd_CellButtonClick(Me, args)
            End If
        Else

            If m_SearchHeaderRecord Is Nothing Then
                m_SearchHeaderRecord = m_SearchHeaderTbl.NewRecord(lbeRecordState.rsAdded)
                m_SearchHeaderTbl.CurRecord = m_SearchHeaderRecord
            End If
            pUpdateCurSearchFromForm()

            strSearch = m_SearchHeaderRecord.GenUserFilterWhere(m_MemberTbl)
            If m_EditStatus = lbeEditStatus.esNew Then
                m_SearchHeaderRecord.SearchName = ""
            End If

            m_CallerForm.SearchBy(m_SearchHeaderRecord.GetSearchButtonText, strSearch)
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub btnSaveAndSerch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAndSerch.Click
        Dim strName As String = ""
        ' A new search must be named first; cancelling the prompt or entering an empty name saves
        ' nothing.
        If m_EditStatus = lbeEditStatus.esNew Then
            Using dlg As New frmGetEnterName("搜索名称：")
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                strName = dlg.EnterName
                If Len(strName) > 0 Then
                    Dim saveStatus As lbeEditStatus = m_EditStatus
                    If pSave(strName, True) Then
                        If saveStatus = lbeEditStatus.esNew Then
                            ' The saved-searches grid is reloaded only after a new search saves
                            ' successfully, so the new entry shows up.
                            LoadGrid_Searchs()
                        End If
                    End If
                End If
            End If
            End Using
            'then add as a new search header
        Else
            ' An existing search is saved again under its current name; with no header record,
            ' nothing is saved.
            If Not m_SearchHeaderRecord Is Nothing Then
                pSave(m_SearchHeaderRecord.SearchName, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clearing the inputs is left entirely to pResetCurSearch.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        pResetCurSearch()
    End Sub
End Class
