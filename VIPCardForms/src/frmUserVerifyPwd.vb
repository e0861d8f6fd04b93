Option Explicit On

Imports VIPCardLibrary

Public Class frmUserVerifyPwd

    ''' <summary>
    ''' Working user record: built blank in the constructor, optionally loaded from the default
    ''' user's UserID, then reloaded by worker number in OK_Button_Click and handed back through
    ''' m_VerifyArgs once every check passes.
    ''' </summary>
    Private m_UserRecord As VIPCardLibrary.HumanResources.CUserTbl.CUserRecord
    ''' <summary>
    ''' Carries the requested right and its value into the dialog and takes the verified user record
    ''' back out.
    ''' </summary>
    Private m_VerifyArgs As CUserVerifyPwdArgs

    ''' <summary>
    ''' Picks which check OK_Button_Click runs: the two clear types only test membership of the
    ''' register group, while the others test flags and limits on the user's current group record.
    ''' </summary>
    Enum lbeVerifyRightType As Byte
        None = 0
        ClearData = 1                   '清除数据
        ClearDataDetail = 2             '清除数据明细
        OrderLineDiscount = 3           '商品折扣
        WholeOrderDiscount = 4          '整单折扣
        ZeroMoneyAmount = 5             '抹零金额
        SetPresentQty = 6               '赠送商品
    End Enum

    Public ReadOnly Property Verifytype() As lbeVerifyRightType
        Get
            Return m_VerifyArgs.VerifyType
        End Get
    End Property

    ''' <summary>
    ''' Steps run in order: both fields required, worker number looked up, password compared, right
    ''' checked. Any failure shows a message, selects a field and leaves the dialog open; only full
    ''' success stores the user and closes with OK.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim oGroupRecord As HumanResources.CUGroupTbl.CUGroupRecord
        If Not txtWorkerNo.HasValue Then txtWorkerNo.EditorSelect() : Exit Sub
        If Not txtPassword.HasValue Then txtPassword.EditorSelect() : Exit Sub

        m_UserRecord.WorkerNo = txtWorkerNo.EditorValue
        ' A false result means no user matches the typed worker number.
        If Not m_UserRecord.GetDetailExtend(txtWorkerNo.EditorValue) Then
            MsgBox("用户工号不存在！", MsgBoxStyle.Critical, g_App.MsgBoxTitle) : txtWorkerNo.EditorSelectAll() : Exit Sub
        End If

        ' Plain string comparison of the stored password with the typed text.
        If m_UserRecord.Password <> txtPassword.EditorValue Then
            MsgBox("用户密码不正确！", MsgBoxStyle.Critical, g_App.MsgBoxTitle) : txtPassword.EditorSelectAll() : Exit Sub
        Else
            Select Case Verifytype
                Case lbeVerifyRightType.ClearData, lbeVerifyRightType.ClearDataDetail
                    If Not m_UserRecord.BelongToRegisterGroup Then
                        MsgBox("用户没权清除数据！", MsgBoxStyle.Critical, g_App.MsgBoxTitle) : txtWorkerNo.EditorSelectAll() : Exit Sub
                    End If
                Case Else
                    ' The group detail is loaded before any flag or limit is read. None also
                    ' reaches this branch and passes once the group is loaded, since the inner
                    ' Select has no case for it.
                    m_UserRecord.CurrentGroup.GetDetail() : oGroupRecord = m_UserRecord.CurrentGroup
                    Select Case Verifytype
                        Case lbeVerifyRightType.OrderLineDiscount
                            If Not oGroupRecord.EnableOrderLineDiscount Then
                                MsgBox("用户无权对具体商品打折！", MsgBoxStyle.Critical, g_App.MsgBoxTitle) : txtWorkerNo.EditorSelectAll() : Exit Sub
                            End If
                            ' Both sides are rounded to 4 places, and the requested rate must not
                            ' fall below the group minimum, e.g. 0.8 against a minimum of 0.85 is
                            ' refused, while 0.9 passes.
                            If Math.Round(m_VerifyArgs.VerifyValue, 4) < Math.Round(oGroupRecord.MinDiscountRate, 4) Then
                                MsgBox("用户无权对商品打" & ToDiscountText(m_VerifyArgs.VerifyValue), MsgBoxStyle.Critical, g_App.MsgBoxTitle) : txtWorkerNo.EditorSelectAll() : Exit Sub
                            End If
                        Case lbeVerifyRightType.SetPresentQty
                            If Not oGroupRecord.EnablePresentFunc Then
                                MsgBox("用户无权赠品！", MsgBoxStyle.Critical, g_App.MsgBoxTitle) : txtWorkerNo.EditorSelectAll() : Exit Sub
                            End If
                        Case lbeVerifyRightType.WholeOrderDiscount
                            If Not oGroupRecord.EnableWholeOrderDiscount Then
                                MsgBox("用户无权整单折扣！", MsgBoxStyle.Critical, g_App.MsgBoxTitle) : txtWorkerNo.EditorSelectAll() : Exit Sub
                            End If
                            If Math.Round(m_VerifyArgs.VerifyValue, 4) < Math.Round(oGroupRecord.MinDiscountRate, 4) Then
                                MsgBox("用户无权对整单打" & ToDiscountText(m_VerifyArgs.VerifyValue), MsgBoxStyle.Critical, g_App.MsgBoxTitle) : txtWorkerNo.EditorSelectAll() : Exit Sub
                            End If
                        Case lbeVerifyRightType.ZeroMoneyAmount
                            If Not oGroupRecord.EnableOrderZeroAmount Then
                                MsgBox("用户无权抹零金额！", MsgBoxStyle.Critical, g_App.MsgBoxTitle) : txtWorkerNo.EditorSelectAll() : Exit Sub
                            End If
                            ' Only an amount above the group limit is refused: 0.5 against a limit
                            ' of 1 passes, and so does exactly 1.
                            If m_VerifyArgs.VerifyValue > oGroupRecord.ZeroMoneyAmount Then
                                MsgBox("用户无权对整单抹零：" & m_VerifyArgs.VerifyValue & "元！", MsgBoxStyle.Critical, g_App.MsgBoxTitle) : txtWorkerNo.EditorSelectAll() : Exit Sub
                            End If
                    End Select
                    oGroupRecord = Nothing
            End Select
            ' Stores the verified user in the args, so the caller can read who granted the right
            ' from DefaultUserRecord after OK.
            m_VerifyArgs.ChangeUserRecord(m_UserRecord)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Shows the rate as tenths with the 折 suffix, e.g. 0.8 gives "8折！".
    ''' </summary>
    Private Function ToDiscountText(ByVal vValue As Double) As String
        Return vValue * 10 & "折！"
    End Function
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' With a worker number already filled in, it returns early so the password box keeps the focus
    ''' the constructor gave it; otherwise the worker number box gets the focus.
    ''' </summary>
    Private Sub frmUserVerifyPwd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtPassword.UseSystemPasswordChar(True)
        txtWorkerNo.Enabled = True
        If Len(m_UserRecord.WorkerNo) > 0 Then Exit Sub
        txtWorkerNo.EditorSelect()
    End Sub

    ''' <summary>
    ''' For the clear types, fills in the application's current user when that user belongs to the
    ''' register group.
    ''' </summary>
    Private Sub SetControls()
        Dim oCurrentUser As HumanResources.CUserTbl.CUserRecord = g_App.CurrentUser
        Select Case Verifytype
            Case lbeVerifyRightType.ClearData, lbeVerifyRightType.ClearDataDetail
                If oCurrentUser.BelongToRegisterGroup Then
                    m_UserRecord = oCurrentUser : txtWorkerNo.EditorValue = m_UserRecord.WorkerNo
                End If
            Case lbeVerifyRightType.OrderLineDiscount
            Case lbeVerifyRightType.SetPresentQty
            Case lbeVerifyRightType.WholeOrderDiscount
            Case lbeVerifyRightType.ZeroMoneyAmount
        End Select
        If oCurrentUser.BelongToRegisterGroup Then

        End If
    End Sub
    ''' <summary>
    ''' The args are stored first because Verifytype reads them. A blank record in added state is
    ''' filled from the default user's UserID when one is given. The editors are touched only after
    ''' InitializeComponent, and a filled worker number sends the focus to the password.
    ''' </summary>
    Public Sub New(ByVal eVerifyArgs As CUserVerifyPwdArgs)
        m_VerifyArgs = eVerifyArgs
        Dim oUserTbl As New HumanResources.CUserTbl(g_App, False)
        m_UserRecord = oUserTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsAdded)
        If Not eVerifyArgs.DefaultUserRecord Is Nothing Then
            m_UserRecord.UserID = eVerifyArgs.DefaultUserRecord.UserID : m_UserRecord.GetDetail()
        End If
        InitializeComponent()
        txtWorkerNo.EditorValue = m_UserRecord.WorkerNo
        txtPassword.EditorValue = "" : If txtWorkerNo.HasValue Then txtPassword.EditorSelect()
    End Sub
    ''' <summary>
    ''' Request and result holder: the caller builds it with the right, an optional default user and
    ''' a value, passes it to the constructor, and reads DefaultUserRecord after OK.
    ''' </summary>
    Class CUserVerifyPwdArgs
        Public Sub New(ByVal eVerifyType As lbeVerifyRightType, Optional ByVal oDefaultUserRecord As VIPCardLibrary.HumanResources.CUserTbl.CUserRecord = Nothing, Optional ByVal vVerifyValue As Double = 0)
            m_VerifyType = eVerifyType : m_DefaultUserRecord = oDefaultUserRecord : m_VerifyValue = vVerifyValue
        End Sub
        Private m_VerifyType As lbeVerifyRightType
        Public ReadOnly Property VerifyType() As lbeVerifyRightType
            Get
                Return m_VerifyType
            End Get
        End Property
        Private m_DefaultUserRecord As VIPCardLibrary.HumanResources.CUserTbl.CUserRecord
        Public ReadOnly Property DefaultUserRecord() As VIPCardLibrary.HumanResources.CUserTbl.CUserRecord
            Get
                Return m_DefaultUserRecord
            End Get
        End Property
        ''' <summary>
        ''' Replaces the default user with the record that passed verification.
        ''' </summary>
        Public Sub ChangeUserRecord(ByVal oUserRecord As VIPCardLibrary.HumanResources.CUserTbl.CUserRecord)
            m_DefaultUserRecord = oUserRecord
        End Sub
        Private m_VerifyValue As Double
        ''' <summary>
        ''' Returned rounded to 4 places, e.g. 0.123456 gives 0.1235.
        ''' </summary>
        Public ReadOnly Property VerifyValue() As Double
            Get
                Return Math.Round(m_VerifyValue, 4)
            End Get
        End Property
    End Class
End Class
