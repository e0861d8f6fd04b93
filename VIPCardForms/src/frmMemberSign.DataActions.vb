' Drives the member sign-up form: it binds the member table's fields to the editors, starts the
' form in new, modify or search mode, and saves new members either as a plain record or through a
' card sale. For new members, btnSave_Click reads the controls into the current record, then picks
' the path. If the member's grade has a starting stored value, starting points, a card price or
' starting-count rows, it goes through CheckOut. Otherwise it uses SaveMemberInfoOnly. After
' either save it sends the optional message, writes the system log and offers the next step. Every
' save wraps its writes in a g_App.DB task and transaction and judges success by
' g_App.DB.Errors.Count, so InitMe clears that collection first. Edits of existing members go
' through the AC data-action control, whose BeforeTransaction and AfterCommitTransaction handlers
' check the password and introducer, then save child records.
Imports System.Windows.Forms
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports lbDataAccessHelper.lbnUtilities
Imports lbDataAccessHelper
Imports VIPCardForms.Printing.Operations
Imports VIPCardLibrary.Sys.Msg
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary.Formulas


Partial Public Class frmMemberSign
    Inherits System.Windows.Forms.Form

    Private Sub InitMe()
        ' Saves below treat any entry in Errors as failure and roll back, so errors left over from
        ' earlier work must be cleared before this form writes anything.
        g_App.DB.Errors.Clear()
        If g_App.HasCacheApp Then
            If (Not g_App.CacheApp.DB Is Nothing) Then g_App.CacheApp.DB.Errors.Clear()
        End If
        With m_MemberTbl.Fields
            .Item("CardNo").AttachControl(Me.txtCardNo)
            .Item("MemberName").AttachControl(Me.txtMemberName)
            .Item("SubCardNo").AttachControl(Me.txtSubCardNo)
            .Item("wkidno").AttachControl(Me.txtwkidno)
            .Item("MemberGradeID").AttachControl(Me.txtMemberGradeID)
            .Item("Sex").AttachControl(Me.txtSex)
            .Item("PasswordHash").AttachControl(Me.txtPasswordHash)
            .Item("Confirm_Password").AttachControl(Me.txtConfirm_Password)
            .Item("IntroducerCardNo").AttachControl(Me.txtIntroducerCardNo)
            .Item("IntroducerID").AttachControl(Me.txtIntroducerID)
            .Item("State").AttachControl(Me.txtState)
            .Item("Birthday").AttachControl(Me.txtBirthday)
            .Item("BirthdayType").AttachControl(Me.txtBirthdayType)
            .Item("MobilePhoneNo").AttachControl(Me.txtMobilePhoneNo)
            .Item("PhoneNo").AttachControl(Me.txtPhoneNo)
            ' Puts a blank-valued placeholder at index 0 of the sales-person list, so the combo
            ' can show no selection.
            .Item("SalesPersonWorkerID").ComboBoxFillItems.Add(0, "请选择...", "")
            .Item("SalesPersonWorkerID").AttachControl(Me.txtSalesPersonWorkerID)
            .Item("AddressLine1").AttachControl(Me.txtAddressLine1)
            .Item("AddressLine2").AttachControl(Me.txtAddressLine2)
            .Item("AddressLine3").AttachControl(Me.txtAddressLine3)
            .Item("AddressLine4").AttachControl(Me.txtAddressLine4)
            .Item("PostalCode").AttachControl(Me.txtPostalCode)
            .Item("EmailAddress").AttachControl(Me.txtEmailAddress)
            .Item("QQ").AttachControl(Me.txtQQ)

            .Item("PeriodOfValidity").AttachControl(Me.txtPeriodOfValidity)
            .Item("ValidityType").AttachControl(Me.txtValidityType)
            .Item("Cut_Off_Date").AttachControl(Me.txtCut_Off_Date)
            .Item("PhotoFileID").AttachControl(Me.txtPhotoFileID)

            .Item("MemberNote").AttachControl(Me.txtMemberNote)

        End With
        If g_App.ObjectManager.OwnerConfigRecord.AllowICDevice > 0 Then
            txtCardNo.LabelText = "IC卡发卡，按F2"
        End If
        ' Card numbers are forced to upper case as they are typed.
        txtCardNo.CharCase = lbeCharCase.Upper

        If Not Me.m_MemberTbl.ExpandTbl Is Nothing Then
            ' Builds editors for the extension table's fields on the second tab; HasExpandTbl
            ' guards every later read or submit of that record.
            CType(Me.m_MemberTbl.ExpandTbl, VIPCardLibrary.TExpandTableTbl).CreateEditorControls(Me.TabPage2, False, 6)
        End If


        Me.AC.OnlyOneButtonMode = True
        ' Tab order comes from the field list; the action control is placed after all fields.
        Me.AC.AttachTableOperater(m_MemberTbl.TableOperater)
        m_MemberTbl.TableOperater.AdjustTabIndex(0)
        Me.AC.TabIndex = m_MemberTbl.Fields.Count + 1
        ' m_CurAction decides which button is pressed on open. Any other value leaves the form
        ' idle.
        If m_CurAction = lbeEditStatus.esNew Then
            Me.Text &= "->新增"
            AC.ExecAction(lbeButtonType.btNew)
        ElseIf m_CurAction = lbeEditStatus.esModify Then
            Me.Text &= "->修改"
            AC.ExecAction(lbeButtonType.btModify)
        ElseIf m_CurAction = lbeEditStatus.esSearch Then
            Me.Text &= "->查询"
            AC.ExecAction(lbeButtonType.btSearch)
        End If

        pManageControls()
        ' Without the named user rights, the lookup buttons for grade and sales person are
        ' disabled; the text boxes stay usable.
        If Not g_App.UR.CheckUserRight("memMemberGrade") Then
            Me.btnMemberGradeID.Enabled = False
        End If
        If Not g_App.UR.CheckUserRight("wmWorkerList") Then
            Me.btnSalesPersonWorkerID.Enabled = False
        End If
        m_FormSetting = New Global.VIPCardLibrary.TFormSetting(g_App, Me)
        m_FormSetting.Add(Me.chkAutoSendMsg)
        m_FormSetting.Add(Me.chkAutoPrint)
        ' Restores the last saved checked state of the auto-message and auto-print boxes. Both
        ' boxes later decide whether a save sends a message or prints a ticket.
        m_FormSetting.ReadlastValues()

        gSetAotoSendMsgControl(Me.chkAutoSendMsg)

    End Sub

    Private Sub pManageControls()
        txtPasswordHash.UseSystemPasswordChar(True)
        txtConfirm_Password.UseSystemPasswordChar(True)
        ' When sign-up asks for a password, both boxes stay editable. Otherwise both get the
        ' configured initial password and are locked. AC_BeforeTransaction repeats this reset on
        ' modify.
        If g_App.CoreParameter.PasswordParams.会员登记是否输入密码 = lbeYesNo.ynYes Then Return
        txtPasswordHash.EditorValue = g_App.CoreParameter.PasswordParams.会员卡初始密码
        txtConfirm_Password.EditorValue = txtPasswordHash.EditorValue
        txtPasswordHash.Enabled = False
        txtConfirm_Password.Enabled = False
    End Sub

    Private Sub AC_AfterAction(ByVal sender As System.Object, ByVal e As lbnDataAccess.DataAction.CDataActionParams) Handles AC.AfterAction
        ' Searching needs no defaults, so only the other buttons reach the new-record setup below.
        If e.ClickButton = lbnDataAccess.lbeButtonType.btSearch Then Return
        Dim lSetParentInitValue As Boolean
        Select Case Me.AC.EditStatus
            Case lbnDataAccess.lbeButtonType.btNew
                lSetParentInitValue = True
        End Select
        If lSetParentInitValue Then
            ' The record from the table operator becomes m_MemberTbl's current record before
            ' pCreateChildRecords and OnSetValuesToControls run, so both work on the new member.
            Dim mCurMemberRecord As CMemberTbl.CMemberRecord = AC.TableOperater.CurrentRecord
            m_MemberTbl.CurRecord = mCurMemberRecord
            pCreateChildRecords()
            OnSetValuesToControls()
            ' The introducer is looked up through a separate record from m_CheckMemberTbl, so the
            ' new member's own record is not overwritten. If IsFIT is true, the introducer fields
            ' are blanked instead of filled from GetDetail.
            Dim oMemberRecord As CMemberTbl.CMemberRecord = m_CheckMemberTbl.NewRecord(lbeRecordState.rsUnknown)
            oMemberRecord.MemberID = mCurMemberRecord.IntroducerID
            With oMemberRecord
                If .IsFIT Then
                    txtIntroducerCardNo.Text = ""
                    txtIntroducerName.EditorValue = ""
                Else
                    .GetDetail()
                    txtIntroducerCardNo.Text = oMemberRecord.CardNo
                    txtIntroducerName.EditorValue = oMemberRecord.MemberName
                End If
            End With
            ' A new member starts with the cut-off date locked, no photo and the card number
            ' focused for entry.
            txtCut_Off_Date.Enabled = False
            Me.txtPhotoFileID.Clear()
            txtCardNo.Enabled = True
            txtCardNo.EditorSelect()
        End If
    End Sub

    Private Sub AC_AfterCommitTransaction(ByVal sender As Object, ByVal e As lbnDataAccess.DataAction.DataActionAfterUpdateArgs) Handles AC.AfterCommitTransaction
        Select Case e.EditStatus
            Case lbnDataAccess.lbeButtonType.btNew, lbnDataAccess.lbeButtonType.btModify
                Try
                    ' Child records are saved after the main transaction has committed. A failure
                    ' here is only shown; the member row stays saved.
                    OnSaveChildRecords()
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                End Try
            Case Else
        End Select
        Select Case e.EditStatus
            Case lbnDataAccess.lbeButtonType.btNew
                m_MemberTbl.DataChanged = True
                Dim oMemberRecord As CMemberTbl.CMemberRecord = Me.AC.TableOperater.CurrentRecord
                Dim oGradeRecord As CMemberGradeTbl.CMemberGradeRecord = oMemberRecord.GetGradeRecord
                ' Same test as in btnSave_Click, minus the starting-count rows. If CheckOut
                ' returns False, there is no prompt and the form stays open.
                If oGradeRecord.InitStoredValueAmount > 0 OrElse oGradeRecord.InitStoredScoreQty > 0 OrElse oGradeRecord.CardSalePrice > 0 Then
                    If CheckOut(oMemberRecord) Then
                        If MsgBox("是否继续新增会员吗？", MsgBoxStyle.YesNo + MsgBoxStyle.Question) <> MsgBoxResult.Yes Then Me.Close()
                    End If
                Else
                    If MsgBox("是否继续新增会员吗？", MsgBoxStyle.YesNo + MsgBoxStyle.Question) <> MsgBoxResult.Yes Then Me.Close()
                End If
        End Select
    End Sub

    Private Function CheckRightForTestVer() As Boolean
        If gTestingVersion AndAlso m_CurAction = lbeEditStatus.esNew Then
            ' Example: with gTestVerMemberLtd = 50 and 50 members stored, a new sign-up is
            ' refused; 49 members still allow one more. Modify and search are never limited.
            If m_MemberTbl.GetRecordCount >= gTestVerMemberLtd Then
                MsgBox("此为测试版本，最多允许" & gTestVerMemberLtd & "个会员！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                Return False
            End If
        End If
        Return True
    End Function

    Private Sub pAutoPrintSmallTicket(ByVal oMemberGradeTbl As CMemberGradeTbl, ByVal fCardSalePrice As Single)
        ' A card price of 0 or less never prints. Otherwise printing needs auto-print checked and
        ' m_SaleCardHeaderFormula, which only CheckOut sets.
        If fCardSalePrice <= 0 Then Return
        If Me.chkAutoPrint.Checked AndAlso m_SaleCardHeaderFormula IsNot Nothing Then
            Dim oView As New CSalesCardPrint(m_SaleCardHeaderFormula.SalesOrderHeaderRecord)
            Dim oPrintForm As New frmCommonPrint(oView)
            oPrintForm.PrintReportAuto()
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Not Me.CheckRightForTestVer Then
            Return
        End If
        ' The editor values are pulled into the current record and new-record values are generated
        ' before the grade is read, since the grade choice comes from the controls.
        Dim oMemberRecord As CMemberTbl.CMemberRecord = Me.AC.TableOperater.CurrentRecord
        Me.m_MemberTbl.CurRecord = oMemberRecord
        oMemberRecord.GetValuesFromControls()
        If HasExpandTbl() Then oMemberRecord.MemberExpandRecord.GetValuesFromControls()
        oMemberRecord.GenerateValuesForNewRecord()

        Dim oGradeRecord As CMemberGradeTbl.CMemberGradeRecord = oMemberRecord.GetGradeRecord
        Dim oTbl As CMemberGradeTbl = oMemberRecord.GetGradeRecord.Table
        oTbl.CurRecord = oMemberRecord.GetGradeRecord
        ' Loads the grade's starting-count rows. They alone can send a free grade down the
        ' checkout path: e.g. price 0, stored value 0, points 0 but 2 rows → CheckOut.
        oTbl.MemberGradeInitTbl.LoadFromTable()
        If oGradeRecord.InitStoredValueAmount > 0 OrElse oGradeRecord.InitStoredScoreQty > 0 OrElse oGradeRecord.CardSalePrice > 0 OrElse oTbl.MemberGradeInitTbl.Rows.Count > 0 Then
            If CheckOut(oMemberRecord) Then
                Me.pSendMemberMsg(oMemberRecord)
                pAutoPrintSmallTicket(oTbl, oGradeRecord.CardSalePrice)
                pAddLog(oMemberRecord)
                Me.AC.UpdateGridAfterRecordAdded()
                Dim oForm As New frmMemberSignOption
                ' OK starts another new member; Retry closes this form and opens the saved
                ' member's info dialog; any other result just closes.
                Select Case oForm.ShowDialog()
                    Case Windows.Forms.DialogResult.OK
                        Me.AC.RepeatOldOP()
                    Case Windows.Forms.DialogResult.Retry
                        Dim ofrmMemberInfo As New frmMemberInfo(oMemberRecord.MemberID)
                        Me.Close()
                        ofrmMemberInfo.ShowDialog()
                    Case Else
                        Me.Close()
                End Select
            End If
        Else
            ' A grade with no starting values, price or count rows saves only the member record
            ' and its zeroed data row, without an order.
            If SaveMemberInfoOnly(oMemberRecord) Then
                Me.pSendMemberMsg(oMemberRecord)
                pAddLog(oMemberRecord)
                Me.AC.UpdateGridAfterRecordAdded()
                Dim oForm As New frmMemberSignOption
                Select Case oForm.ShowDialog()
                    Case Windows.Forms.DialogResult.OK
                        Me.AC.RepeatOldOP()
                    Case Windows.Forms.DialogResult.Retry
                        Dim ofrmMemberInfo As New frmMemberInfo(oMemberRecord.MemberID)
                        Me.Close()
                        ofrmMemberInfo.ShowDialog()
                    Case Else
                        Me.Close()
                End Select
            End If
        End If
    End Sub

    Private Sub pAddLog(ByVal oMemberRecord As CMemberTbl.CMemberRecord)
        Try
            ' Logging errors are shown but not passed on, so a failed log never undoes a save that
            ' has already committed.
            Dim lText As String = oMemberRecord.GetSysLogText
            g_App.AddSysLog(lbeLogOpType.lotMemberSign, lText)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        End Try
    End Sub

    Private Sub pSendMemberMsg(ByVal oMemberRecord As CMemberTbl.CMemberRecord)
        If Me.chkAutoSendMsg.Checked AndAlso g_App.MsgSupplier.MsgEnabled Then
            ' The sender is created on first use and reused for later members on this form.
            If m_MsgSender Is Nothing Then m_MsgSender = New CMsgSender(g_App)
            m_MsgSender.SendMemberMsg(Me.C_FuncKey, oMemberRecord.MemberID, "")
        End If
    End Sub

    Private Function SaveMemberInfoOnly(ByVal oMemberRecord As CMemberTbl.CMemberRecord) As Boolean
        Try
            ' BeginTask is paired with EndTask in Finally, which runs on every exit, including the
            ' early Return paths.
            g_App.DB.BeginTask()
            g_App.DB.BeginTransaction()
            oMemberRecord.SubmitExtend(False)
            If HasExpandTbl() Then oMemberRecord.MemberExpandRecord.SubmitExtend(False)
            oMemberRecord.MemberDataRecord.SaveZeroData()
            ' Failures are collected in DB.Errors rather than thrown, so the count decides between
            ' commit and rollback. Exceptions roll back only if a transaction is still open.
            If g_App.DB.Errors.Count > 0 Then
                g_App.DB.RollbackTransaction()
                g_App.DB.DisplayErrorMsgIfExist()
                Return False
            Else
                g_App.DB.CommitTransaction()
                Return True
            End If
        Catch ex As Exception
            SaveMemberInfoOnly = False
            If g_App.DB.isTransacting Then g_App.DB.RollbackTransaction()
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Function

    ''' <summary>
    ''' The new member's card sale: a card with a price goes through the payment dialog (which
    ''' saves the member, the grade's starting counts and the order); one without is saved with its
    ''' opening stored value and points. True when saved.
    ''' </summary>
    Private Function CheckOut(ByVal oMemberRecord As CMemberTbl.CMemberRecord) As Boolean
        ' Builds a sale-card order header for the member and computes its totals. The result is
        ' kept in m_SaleCardHeaderFormula for pAutoPrintSmallTicket.
        m_SaleCardHeaderFormula = New CSaleCardHeaderFormula(gNewOrderHeaderRecord(lbeSalesOrderType.SaleCard), oMemberRecord)
        m_SaleCardHeaderFormula.CalculateFts()
        Dim oArgs As New CTermsPaymentArgs(m_SaleCardHeaderFormula, m_SaleCardHeaderFormula.SalesOrderHeaderRecord)
        ' A total after discount of 0 or less skips the payment dialog. Example: a 0-price grade
        ' with 100 in starting stored value goes to SaveSalesCardRecordNoPrice.
        If m_SaleCardHeaderFormula.SalesOrderHeaderRecord.TotalAmountDiscount <= 0 Then Return SaveSalesCardRecordNoPrice(oArgs)
        Dim frm As Form
        ' The core parameter picks the simple or full payment form; both take the same arguments,
        ' and only an OK result counts as saved.
        If g_App.CoreParameter.EnableSimplePayMode Then
            frm = New frmTermsPaymentSimple(oArgs)
        Else
            frm = New frmTermsPayment(oArgs)
        End If
        Return frm.ShowDialog() = DialogResult.OK
    End Function


    Private Function SaveSalesCardRecordNoPrice(ByVal ePaymentArgs As CTermsPaymentArgs) As Boolean
        Try
            g_App.DB.BeginTask()
            Dim oMemberRecord As CMemberTbl.CMemberRecord = ePaymentArgs.MemberRecord
            Dim oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = Nothing
            ' The inventory table is fetched before the transaction starts, with
            ' oSalesOrderHeaderRecord starting as Nothing.
            Dim oMemberProductInvTbl As CMemberProductInventoryTbl = pGetMemberProductInvTbl(oMemberRecord, oSalesOrderHeaderRecord)
            Dim oGradeRecord As CMemberGradeTbl.CMemberGradeRecord = oMemberRecord.GetGradeRecord
            g_App.DB.BeginTransaction()
            oMemberRecord.SubmitExtend(False)
            If HasExpandTbl() Then oMemberRecord.MemberExpandRecord.SubmitExtend(False)
            oMemberRecord.MemberDataRecord.SaveZeroData()
            ' Starting stored value or points are booked by checking out the formula's order with
            ' the member's ID and the grade's amounts, inside the same transaction as the member.
            If (oGradeRecord.InitStoredValueAmount > 0 OrElse oGradeRecord.InitStoredScoreQty > 0) Then
                Dim oFormula As COrderHeaderFormulaBase = ePaymentArgs.OrdHeaderFormula
                oFormula.SalesOrderHeaderRecord.MemberID = oFormula.MemberRecord.MemberID
                oFormula.SalesOrderHeaderRecord.StoredValueAmount = oGradeRecord.InitStoredValueAmount
                oFormula.SalesOrderHeaderRecord.StoredScoreQty = oGradeRecord.InitStoredScoreQty
                oFormula.CheckOutOrder(0)
            End If
            ' Runs only when oSalesOrderHeaderRecord is set after the pGetMemberProductInvTbl
            ' call. Order detail rows are saved only if the header submit returned True.
            If Not oSalesOrderHeaderRecord Is Nothing Then
                oMemberProductInvTbl.SaveAllRecords()
                If oSalesOrderHeaderRecord.SubmitExtend(True) Then
                    oSalesOrderHeaderRecord.OrderDetailTbl.SaveAllRecords()
                End If
            End If
            If g_App.DB.Errors.Count > 0 Then
                g_App.DB.RollbackTransaction()
                g_App.DB.DisplayErrorMsgIfExist()

                Return False
            Else
                g_App.DB.CommitTransaction()
                Return True
            End If
        Catch ex As Exception
            SaveSalesCardRecordNoPrice = False
            If g_App.DB.isTransacting Then g_App.DB.RollbackTransaction()
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Function

    Private Sub AC_AfterNewRecord(ByVal eEditStatus As lbnDataAccess.lbeEditStatus, ByVal oCurRecord As lbnDataAccess.TRecordBase) Handles AC.AfterNewRecord
        If eEditStatus = lbnDataAccess.lbeEditStatus.esNew Then
            ' Both the record field and the editor for the confirmation are blanked on a new
            ' record, so no earlier value carries over.
            CType(oCurRecord, CMemberTbl.CMemberRecord).FieldValue("Confirm_Password") = ""
            txtConfirm_Password.EditorValue = ""
        End If
    End Sub

    Private Sub AC_BeforeTransaction(ByRef bCancel As Boolean) Handles AC.BeforeTransaction
        ' Only edits of existing members are checked here; new members are saved through
        ' btnSave_Click.
        If Me.AC.EditStatus = lbnDataAccess.lbeButtonType.btModify Then
            Dim oMemberRecord As CMemberTbl.CMemberRecord = Me.AC.TableOperater.CurrentRecord
            If g_App.CoreParameter.PasswordParams.会员登记是否输入密码 = lbeYesNo.ynYes Then
                ' Compares the two password editors as they stand; on a mismatch the transaction
                ' is cancelled before anything is written.
                If txtPasswordHash.EditorValue <> txtConfirm_Password.EditorValue Then
                    MsgBox("会员密码与密码确认不一致，请重新输入密码！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                    bCancel = True
                    Exit Sub
                End If
            Else
                txtPasswordHash.EditorValue = g_App.CoreParameter.PasswordParams.会员卡初始密码
                txtConfirm_Password.EditorValue = txtPasswordHash.EditorValue
            End If

            ' Example: introducer ID 12 on member 12 cancels the save. An ID of 0 or less skips
            ' the check.
            Dim lIntroducerMemberID As Integer = CInt(TxtToNum(CStr(txtIntroducerID.EditorValue)))
            If lIntroducerMemberID > 0 AndAlso lIntroducerMemberID = oMemberRecord.MemberID Then
                bCancel = True
                MsgBox("推荐人不能是自已！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                Exit Sub
            End If
            ' The password is set from the editor only after both checks pass.
            oMemberRecord.SetPassword(CStr(txtPasswordHash.EditorValue))
        End If
    End Sub
    Private Sub AC_GetBackRecordEvent(ByVal sender As Object, ByRef e As lbnDataAccess.DataAction.DataActionGetBackRecordArgs) Handles AC.GetBackRecordEvent
        ' Gives the action control the grid row held in m_GridRow, the row tied to the record
        ' being edited.
        e.GetBackGridRow = m_GridRow
    End Sub

    Private Function HasExpandTbl() As Boolean
        Return Not m_MemberTbl.ExpandTbl Is Nothing
    End Function

End Class
