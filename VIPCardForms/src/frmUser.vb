' A Windows form that creates, modifies or searches one user record: each user field is bound to
' an editor control, and the AC control runs the data actions. The constructor stores the
' requested edit status, the optional grid row and the table. Load opens a database task around
' InitMe, which creates any missing tables, binds the controls, runs the matching AC button action
' and then sets which controls are enabled. AC events then fill in defaults for new records, check
' the passwords and empty fields before the transaction, and after commit flag the user change,
' write a system log and close the form or carry on.
Imports lbDataAccessHelper.lbnCommon
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio.Enums
Public Class frmUser
    Implements IGetWorkerRecord

    ''' <summary>
    ''' Supplied by the caller or created in InitMe; its Fields are bound to the controls and its
    ''' TableOperater is what AC acts on.
    ''' </summary>
    Private m_UserTbl As VIPCardLibrary.HumanResources.CUserTbl = Nothing
    ''' <summary>
    ''' Returned to AC in AC_GetBackRecordEvent; it is Nothing unless the first constructor received
    ''' a row.
    ''' </summary>
    Private m_GridRow As beldeLio.lbnCommon.ExportedRow
    ''' <summary>
    ''' Set only by the first constructor; it chooses the AC action in InitMe and whether the user
    ''' type can be edited.
    ''' </summary>
    Private m_CurAction As lbeEditStatus
    Private m_ShopTbl As VIPCardLibrary.Sales.CShopTbl
    Private m_ShopChanged As Boolean = False
    Private m_FormCommonOp As VIPCardLibrary.TFormCommonOp

    ''' <summary>
    ''' The arguments are stored before InitializeComponent, so they are in place by the time Load
    ''' calls InitMe.
    ''' </summary>
    Public Sub New(ByVal oUserTbl As VIPCardLibrary.HumanResources.CUserTbl, ByVal e As lbeEditStatus, Optional ByVal oGridRow As beldeLio.lbnCommon.ExportedRow = Nothing)
        m_FormCommonOp = New VIPCardLibrary.TFormCommonOp(g_App, Me)
        m_CurAction = e
        m_GridRow = oGridRow
        m_UserTbl = oUserTbl
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

    Public Sub New()

        m_FormCommonOp = New VIPCardLibrary.TFormCommonOp(g_App, Me)
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

    Private Sub frmUser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' BeginTask is paired with EndTask in Finally, so the task is closed even when InitMe
            ' throws.
            g_App.DB.BeginTask()
            InitMe()
        Catch ex As Exception
            ' On any initialisation error, the form's controls go through EnabledFormControls with
            ' False and the message is shown.
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    Private Sub InitMe()
        ' Tables are created only when none was supplied; the shop table is also loaded
        ' immediately with LoadFromTable.
        If m_UserTbl Is Nothing Then
            m_UserTbl = New VIPCardLibrary.HumanResources.CUserTbl(g_App, True)
        End If

        If m_ShopTbl Is Nothing Then
            m_ShopTbl = New VIPCardLibrary.Sales.CShopTbl(g_App, True)
            m_ShopTbl.LoadFromTable()
        End If

        With m_UserTbl.Fields
            .Item("WorkerNo").AttachControl(txtWorkerNo)
            ' The user-type choices are refilled according to whether the current user is a shop
            ' owner.
            m_UserTbl.ReFillUserTypeComboItems(g_App.CurrentUser.IsShopOwner)
            .Item("Name").AttachControl(txtName)
            .Item("UserType").AttachControl(txtUserType)
            .Item("GroupID").AttachControl(txtGroupID)
            .Item("Password").AttachControl(txtPassword)
            ' Both password editors mask their input.
            txtPassword.UseSystemPasswordChar(True)
            .Item("ConfirmPassword").AttachControl(txtConfirmPassword)
            txtConfirmPassword.UseSystemPasswordChar(True)
            .Item("MobilePhoneNo").AttachControl(txtMobilePhoneNo)
            .Item("PhoneNo").AttachControl(txtPhoneNo)
            .Item("OpShopID").AttachControl(txtOpShopID)
            .Item("SetShopRange").AttachControl(txtSetShopRange)
            .Item("StartSafeLogon").AttachControl(txtStartSafeLogon)
            .Item("StartCountTimeProduct").AttachControl(txtStartCountTimeProduct)
        End With

        ' AC must be attached to the table's operator before ExecAction, because the action works
        ' on that operator.
        AC.OnlyOneButtonMode = True
        AC.AttachTableOperater(m_UserTbl.TableOperater)

        ' For example, esModify appends "->修改" to the title and runs btModify; any other status
        ' leaves the title alone and runs no action.
        If m_CurAction = lbeEditStatus.esNew Then
            Me.Text = Me.Text & "->新增"
            AC.ExecAction(lbeButtonType.btNew)
        ElseIf m_CurAction = lbeEditStatus.esModify Then
            Me.Text = Me.Text & "->修改"
            AC.ExecAction(lbeButtonType.btModify)
        ElseIf m_CurAction = lbeEditStatus.esSearch Then
            Me.Text = Me.Text & "->查询"
            AC.ExecAction(lbeButtonType.btSearch)
        End If

        CGridFormat.InitNetGrid(grdAuthorizeCode)

        LoadShops()
        m_ShopChanged = False
        ' The confirmation editor starts equal to the password, so an unchanged password passes
        ' the equality check in AC_BeforeTransaction.
        txtConfirmPassword.EditorValue = txtPassword.EditorValue
        pManangeControls()
    End Sub

    Private Sub pManangeControls()
        Dim oRecord As VIPCardLibrary.HumanResources.CUserTbl.CUserRecord
        oRecord = AC.TableOperater.CurrentRecord
        If Not oRecord Is Nothing Then
            ' A registry user gets the group, worker number, shop and lookup button disabled; a
            ' shop owner gets group and worker number disabled but the shop enabled. Other users
            ' are left as they are.
            If oRecord.IsRegistryUser Then
                txtGroupID.Enabled = False
                txtWorkerNo.Enabled = False
                txtOpShopID.Enabled = False
                btnGetWorkerNo.Enabled = False
            ElseIf oRecord.IsShopOwner Then
                txtGroupID.Enabled = False
                txtWorkerNo.Enabled = False
                txtOpShopID.Enabled = True
            End If
        End If

        ' The user type can be changed only while creating a record.
        txtUserType.Enabled = IIf(m_CurAction = lbeEditStatus.esNew, True, False)

        ' The worker number gets focus only if it can take it, for example not after being
        ' disabled above.
        If txtWorkerNo.CanSelect AndAlso txtWorkerNo.CanFocus Then
            txtWorkerNo.EditorSelect()
        End If
    End Sub

    Private Sub LoadShops()

    End Sub

    Private Sub AC_AfterAction(ByVal sender As Object, ByVal e As DataAction.CDataActionParams) Handles AC.AfterAction

    End Sub

    Private Sub AC_AfterUpdate(ByVal sender As Object, ByVal e As DataAction.DataActionAfterUpdateArgs) Handles AC.AfterUpdate
        Select Case e.EditStatus
            Case lbeEditStatus.esNew
            Case lbeEditStatus.esModify
        End Select
    End Sub

    Private Sub AC_AfterCommitTransaction(ByVal sender As Object, ByVal e As DataAction.DataActionAfterUpdateArgs) Handles AC.AfterCommitTransaction
        Select Case e.EditStatus
            Case lbeEditStatus.esNew
                ' For a new record, the table and the global user-changed flag are set and a log
                ' entry is written; answering anything but Yes to the prompt closes the form.
                m_UserTbl.DataChanged = True
                g_App.gUserChanged = True
                g_App.AddSysLog(CType(33, VIPCardLibrary.Enums.lbeLogOpType), AC.TableOperater.CurrentRecord.GetSysLogText)

                If MsgBox("是否继续新增记录吗？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, g_App.MsgBoxTitle) <> MsgBoxResult.Yes Then
                    Close()
                End If

            Case lbeEditStatus.esModify
                Dim ok As Boolean
                ok = True
                If ok Then
                    ' For a modified record, e.CloseForm is set, the change is flagged and logged
                    ' as Modify, and a success message is shown before closing.
                    e.CloseForm = True
                    g_App.gUserChanged = True

                    g_App.AddSysLog(VIPCardLibrary.Enums.lbeLogOpType.Modify, AC.TableOperater.CurrentRecord.GetSysLogText)
                    MsgBox("用户信息修改成功!")
                    Close()
                End If
        End Select
    End Sub

    Private Sub AC_AfterNewRecord(ByVal eEditStatus As lbeEditStatus, ByVal oCurRecord As TRecordBase) Handles AC.AfterNewRecord
        Dim oRecord As VIPCardLibrary.HumanResources.CUserTbl.CUserRecord

        ' OpShopID and GroupID default to the application's selected shop and group, converted
        ' through TxtToNum and then CInt.
        oRecord = CType(oCurRecord, VIPCardLibrary.HumanResources.CUserTbl.CUserRecord)
        If eEditStatus = lbeEditStatus.esNew Then
            oRecord.OpShopID = CInt(TxtToNum(CStr(g_App.AppService.GlobalValue("SelectedShopID"))))
            oRecord.GroupID = CInt(TxtToNum(CStr(g_App.AppService.GlobalValue("SelectedGroupID"))))

            ' A new record starts with an empty confirmation, both in the record and in the
            ' editor.
            oRecord.FieldValue("ConfirmPassword") = ""
            oRecord.ConfirmPassword = ""
            txtConfirmPassword.EditorValue = ""
        ElseIf eEditStatus = lbeEditStatus.esModify Then
            ' For a modification, the confirmation is copied from the stored password so that the
            ' two match.
            oRecord.FieldValue("ConfirmPassword") = oRecord.Password
            oRecord.ConfirmPassword = oRecord.Password
        End If
    End Sub

    ''' <summary>
    ''' Setting bCancel to True stops the transaction. The checks run in order, password match first
    ''' and then empty required controls, and each shows or triggers its own error.
    ''' </summary>
    Private Sub AC_BeforeTransaction(ByRef bCancel As Boolean) Handles AC.BeforeTransaction
        If (AC.EditStatus = lbeButtonType.btNew OrElse AC.EditStatus = lbeButtonType.btModify) _
            AndAlso txtPassword.EditorValue <> txtConfirmPassword.EditorValue Then
            bCancel = True
            MsgBox("密码与密码确认不一致!", MsgBoxStyle.Critical)
            Exit Sub
        End If

        If Not m_UserTbl.ValidateCtlsEmpty Then
            bCancel = True
            Exit Sub
        End If

        If g_App.RegistryInfo.AllowOtherJoinMe > 0 Then
            Dim oRecord As VIPCardLibrary.HumanResources.CUserTbl.CUserRecord
            Dim nTotal_MaxJoinedCount As Integer, nTotal_MaxJoinedCount_SO As Integer, nMaxJoinedCount As Integer
            oRecord = CType(m_UserTbl.TableOperater.CurrentRecord, VIPCardLibrary.HumanResources.CUserTbl.CUserRecord)
            ' When joining is allowed and the record is a shop owner, the control values are
            ' copied into the record first and the join limits are read; the total limit is read
            ' only for a registry user.
            oRecord.GetValuesFromControls()
            If oRecord.UserType = VIPCardLibrary.Enums.lbeUserType.ecutShopOwner Then
                nTotal_MaxJoinedCount = 0
                nTotal_MaxJoinedCount_SO = 0
                nMaxJoinedCount = m_UserTbl.GetJoinedShopOwnerCount
                With g_App.RegistryInfo
                    If g_App.CurrentUser.IsRegistryUser Then
                        nTotal_MaxJoinedCount = .TotalMaxJoinedCount
                    End If
                    nTotal_MaxJoinedCount_SO = .MaxJoinedMeCount
                End With
            End If
        End If
    End Sub

    Private Sub AC_GetBackRecordEvent(ByVal sender As Object, ByRef e As DataAction.DataActionGetBackRecordArgs) Handles AC.GetBackRecordEvent
        ' Returns the grid row that was given to the constructor.
        e.GetBackGridRow = m_GridRow
    End Sub

    Private Sub AC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles AC.Load
    End Sub

    Private Sub btnGetWorkerNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetWorkerNo.Click
        ' The search dialog receives this form, which exposes ExecTask and GetCallerForm through
        ' IGetWorkerRecord; the worker number text is selected once the dialog closes.
        Dim oFrm As New frmWorkerSearch(Me)
        oFrm.ShowDialog()
        txtWorkerNo.EditorSelectAll()
    End Sub

    Public Function ExecTask(ByVal oWorkerRecord As VIPCardLibrary.HumanResources.CWorkerTbl.CWorkerRecord) As Object Implements IGetWorkerRecord.ExecTask
        ' Writes the worker number and name into the editors only, not into the record, and always
        ' returns True.
        txtWorkerNo.EditorValue = oWorkerRecord.WorkerNo
        txtName.EditorValue = oWorkerRecord.WorkerName
        Return True
    End Function

    Public Function GetCallerForm() As System.Windows.Forms.Form Implements IGetWorkerRecord.GetCallerForm
        Return Me
    End Function

    Private Sub TabPage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage1.Click

    End Sub
End Class
