' Collects a company's registration details by binding each field of a registry table to an editor
' on the form. A data-action control drives the new, modify or browse mode chosen by the
' constructor. On load the form attaches the editors, fills the profession choices and triggers
' the matching action. The control's events then check that the password matches its confirmation,
' stamp the database settings before an update, and refresh the caller's grid row after a modify.
' The OK button takes a separate path: it validates the editors, copies their values into the
' current record and passes it to a confirmation dialog.
Imports VIPCardLibrary.VIPServer.Registry
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio.lbnCommon
Imports VIPCardLibrary.Enums
Public Class frmRegistry

    ''' <summary>
    ''' Registry table whose field list and table operator the form binds to; it is supplied by the
    ''' constructor or created on load.
    ''' </summary>
    Private m_RegistryTbl As CRegistryTbl = Nothing
    ''' <summary>
    ''' The caller's grid row, handed back through the get-back event and refreshed after a modify.
    ''' </summary>
    Private m_GridRow As ExportedRow
    Private m_CurAction As lbDataAccessHelper.lbnDataAccess.lbeEditStatus
    Private m_AppSvr As VIPCardLibrary.TVIPCardSvrApplicationLib

    ''' <summary>
    ''' Set only when the confirmation dialog returns OK, so callers read it after this form closes
    ''' with an OK result.
    ''' </summary>
    Public RegistryRecord As CRegistryTbl.CRegistryRecord

    ''' <summary>
    ''' Takes the application object from the table, so the table argument must not be Nothing;
    ''' binding waits for the Load event because the editors only exist after InitializeComponent.
    ''' </summary>
    Public Sub New(ByVal oRegistryTbl As CRegistryTbl, ByVal e As lbDataAccessHelper.lbnDataAccess.lbeEditStatus, Optional ByVal oGridRow As ExportedRow = Nothing)
        m_CurAction = e
        m_GridRow = oGridRow
        m_RegistryTbl = oRegistryTbl
        m_AppSvr = m_RegistryTbl.App

        InitializeComponent()
    End Sub
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmRegistry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmRegistry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        InitMe()
    End Sub
    ''' <summary>
    ''' Field names must match the table's field list; each AttachControl pairs a field with its
    ''' editor so GetValuesFromControls can later read the values back.
    ''' </summary>
    Private Sub InitMe()
        Dim oProfessionTbl As CProfessionTbl
        Dim voFields As TFieldList

        ' Only reached through the parameterless constructor, where the application object is
        ' still unset.
        If m_RegistryTbl Is Nothing Then
            m_RegistryTbl = New CRegistryTbl(m_AppSvr)
        End If

        oProfessionTbl = New CProfessionTbl(m_AppSvr)

        voFields = m_RegistryTbl.Fields

        With voFields
            .Item("CompanyName").AttachControl(txtCompanyName)

            ' Cleared first so that reloading does not duplicate the profession entries.
            .Item("ProfessionID").ComboBoxFillItems.Clear()
            .Item("ProfessionID").ComboBoxFillItems.AddFrom(oProfessionTbl.ActivedProfessionIDFillItems(), True)
            .Item("ProfessionID").AttachControl(txtProfessionID)

            .Item("AddressLine1").AttachControl(txtAddressLine1)
            .Item("AddressLine2").AttachControl(txtAddressLine2)
            .Item("AddressLine3").AttachControl(txtAddressLine3)
            .Item("AddressLine4").AttachControl(txtAddressLine4)

            .Item("ContactPerson").AttachControl(txtContactPerson)
            .Item("ContactSexID").AttachControl(txtContactSexID)
            .Item("ContactPhoneNo").AttachControl(txtContactPhoneNo)
            .Item("ContactQQ").AttachControl(txtContactQQ)

            .Item("RegAccountID").AttachControl(txtRegAccountID)
            .Item("RegWorkNo").AttachControl(txtRegWorkNo)
            .Item("RegPassword").AttachControl(txtRegPassword)
            .Item("PasswordConfirm").AttachControl(txtPasswordConfirm)

            txtRegPassword.UseSystemPasswordChar(True)
            txtPasswordConfirm.UseSystemPasswordChar(True)
        End With

        voFields = Nothing

        With AC
            .OnlyOneButtonMode = True
            .AttachTableOperater(m_RegistryTbl.TableOperater)

            ' Tab order starts at zero across the bound fields, and the action control comes after
            ' them at the field count plus one.
            m_RegistryTbl.TableOperater.AdjustTabIndex(0)

            .TabIndex = m_RegistryTbl.Fields.Count + 1
        End With

        ' Any other edit status leaves the title unchanged and starts no action.
        If m_CurAction = lbeEditStatus.esNew Then
            Me.Text += "->新增"

            AC.ExecAction(lbeButtonType.btNew)

        ElseIf m_CurAction = lbeEditStatus.esModify Then
            Me.Text += "->修改"

            AC.ExecAction(lbeButtonType.btModify)

        ElseIf m_CurAction = lbeEditStatus.esBrowse Then
            Me.Text += "->查询"

            AC.ExecAction(lbeButtonType.btSearch)
        End If
    End Sub

    Private Sub AC_AfterUpdate(ByVal sender As Object, ByVal e As DataAction.DataActionAfterUpdateArgs) Handles AC.AfterUpdate
        Select Case e.EditStatus
            Case lbeEditStatus.esNew

            ' Pushes the saved values into the grid row inside a Begin/End update pair so the grid
            ' redraws once, then closes the form.
            Case lbeEditStatus.esModify
                With m_GridRow
                    .Grid.BeginUpdate()

                    e.UpdatedRecord.UpdateGridRowValues(e.UpdatedRecord.RelatedGridRow)

                    .Grid.EndUpdate(True)

                End With

                e.CloseForm = True
                MsgBox("注册信息修改成功!")
                Me.Close()

            Case Else
        End Select
    End Sub
    ''' <summary>
    ''' Cancelling stops the transaction and puts focus back on the password editor for retyping.
    ''' </summary>
    Private Sub AC_BeforeTransaction(ByRef bCancel As Boolean) Handles AC.BeforeTransaction
        If txtPasswordConfirm.EditorValue <> txtRegPassword.EditorValue Then
            MsgBox("密码与密码确认不一致！", MsgBoxStyle.Critical, "密码")

            bCancel = True

            txtRegPassword.Select()
        End If
    End Sub
    ''' <summary>
    ''' Runs before each save through the action control and forces the record's engine,
    ''' registration database and testing flag, whatever the user entered.
    ''' </summary>
    Private Sub AC_BeforeUpdate(ByRef bCancel As Boolean) Handles AC.BeforeUpdate
        With CType(AC.TableOperater.CurrentRecord, CRegistryTbl.CRegistryRecord)
            .DatabaseType = VIPCardLibrary.lbeDBEngine.ADO
            .RegDatabase = "VIPCardManagerDB_Test"
            .IsTesting = 1

        End With

    End Sub
    Private Sub AC_GetBackRecordEvent(ByVal sender As Object, ByRef e As DataAction.DataActionGetBackRecordArgs) Handles AC.GetBackRecordEvent
        e.GetBackGridRow = m_GridRow
    End Sub

    Private Sub AC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles AC.Load

    End Sub

#Region "检查登录帐号"
    ''' <summary>
    ''' Lets the user check an account ID before submitting; an empty editor is reported rather than
    ''' queried.
    ''' </summary>
    Private Sub cmdCheckAccountNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCheckAccountNo.Click
        Dim sAccountNo As String
        Dim bExist As Boolean

        sAccountNo = txtRegAccountID.EditorValue

        If Len(sAccountNo) > 0 Then
            'just by account_id
            bExist = m_RegistryTbl.CheckRegAccountIDExist(sAccountNo)

            If bExist Then
                MsgBox("登录帐号：" + sAccountNo + "已经在用了!", MsgBoxStyle.Critical)
            Else
                MsgBox("登录帐号:" + sAccountNo + " 可以使用!")
            End If
        Else
            MsgBox("登录帐号为空！", MsgBoxStyle.Critical)
        End If


    End Sub

#End Region

#Region "确定"
    ''' <summary>
    ''' Checks editors in form order and stops at the first empty one; the contact sex and QQ
    ''' editors are not required. It ends with the same uniqueness check as the check button, so a
    ''' taken ID blocks submission even if the user never checked it.
    ''' </summary>
    Private Function OnValid() As Boolean
        Dim sAccountNo As String
        Dim bExist As Boolean

        If Not OnValidEditor(txtCompanyName) Then Return False
        If Not OnValidEditor(txtProfessionID) Then Return False

        If Not OnValidEditor(txtAddressLine1) Then Return False
        If Not OnValidEditor(txtAddressLine2) Then Return False
        If Not OnValidEditor(txtAddressLine3) Then Return False
        If Not OnValidEditor(txtAddressLine4) Then Return False

        If Not OnValidEditor(txtContactPerson) Then Return False
        If Not OnValidEditor(txtContactPhoneNo) Then Return False

        If Not OnValidEditor(txtRegAccountID) Then Return False
        If Not OnValidEditor(txtRegWorkNo) Then Return False
        If Not OnValidEditor(txtRegPassword) Then Return False
        If Not OnValidEditor(txtPasswordConfirm) Then Return False

        sAccountNo = txtRegAccountID.EditorValue

        If Len(sAccountNo) > 0 Then
            'just by account_id
            bExist = m_RegistryTbl.CheckRegAccountIDExist(sAccountNo)

            If bExist Then
                MsgBox("登录帐号：" + sAccountNo + "已经在用了!", MsgBoxStyle.Critical)
                txtRegAccountID.EditorSelect()

                Return False
            End If
        Else
            MsgBox("登录帐号为空！", MsgBoxStyle.Critical)
            Return False
        End If

        Return True
    End Function


    ''' <summary>
    ''' Names the editor by its own label in the message, then selects it so the user lands on the
    ''' missing field.
    ''' </summary>
    Private Function OnValidEditor(ByVal oTxt As CtlTextEditor) As Boolean


        If oTxt.ValueIsEmpty Then
            MsgBox(oTxt.LabelText + " 不能为空！", MsgBoxStyle.Critical)
            oTxt.EditorSelect()
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Bypasses the action control: it fills the current record from the editors, marks it
    ''' unconfirmed and hands it to the confirmation dialog.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim oRegRecord As CRegistryTbl.CRegistryRecord
        Dim frmConfirm As frmRegistryConfirm


        If Not OnValid() Then Exit Sub

        oRegRecord = CType(AC.TableOperater.CurrentRecord, CRegistryTbl.CRegistryRecord)

        With oRegRecord
            .GetValuesFromControls()

            .RegDatabase = "VIPCardManagerDB_Test"
            .IsTesting = 1
            .RegState = lbeRegState.Unconfirm

        End With


        frmConfirm = New frmRegistryConfirm(oRegRecord)

        With frmConfirm
            ' OK exposes the record and closes this form with an OK result. Cancel keeps the form
            ' open for editing. Retry reports that manual review is pending and also keeps the
            ' form open.
            Select Case .ShowDialog
                Case DialogResult.OK

                    Me.RegistryRecord = oRegRecord

                    MsgBox("注册完成，请记住下面注册信息！")

                    Me.DialogResult = Windows.Forms.DialogResult.OK

                    Me.Close()

                Case DialogResult.Cancel

                Case DialogResult.Retry

                    MsgBox("等待客服人员人工审核开通")
            End Select
        End With

        ' Disposed after every outcome, since ShowDialog does not dispose a modal form when it
        ' closes.
        frmConfirm.Dispose()

    End Sub

#End Region
End Class
