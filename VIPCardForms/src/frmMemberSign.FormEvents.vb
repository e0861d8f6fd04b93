' Runs the member sign-up form. On load it initialises the form inside a database task. While the
' form is open, F5 triggers the save handler and F2 reads a card number from an IC card dialog. On
' close it stores the form's last-used values. The fields hold the form helper, an edit status
' that starts as new, two member tables built with different flags, and a worker table for the
' current user.
Imports VIPCardLibrary

Partial Public Class frmMemberSign
    Inherits System.Windows.Forms.Form

    '所有处理变量和子程序
    Private m_FormCommonOp As TFormCommonOp = New TFormCommonOp(g_App, Me)
    ';AC,通过对AC的操作完成数据库和缓冲中数据同步
    Private m_CurAction As lbDataAccessHelper.lbnDataAccess.lbeEditStatus = lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esNew
    '表格
    Private m_MemberTbl As Sales.CMemberTbl = New Sales.CMemberTbl(g_App, True, True)
    Private m_CheckMemberTbl As Sales.CMemberTbl = New Sales.CMemberTbl(g_App, False, False)

    Private m_WorkerTbl As HumanResources.CWorkerTbl = New HumanResources.CWorkerTbl(g_App, False, g_App.CurrentUser, True)
    ''' <summary>
    ''' ID or Card No
    ''' </summary>
    ''' <remarks></remarks>
    Private m_FindByIDOrCard As Boolean = False


    ''' <summary>
    ''' KeyPreview lets the form see keystrokes before the focused control does, which
    ''' frmMemberSign_KeyDown needs for F5 and F2.
    ''' </summary>
    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        KeyPreview = True
    End Sub


    Public Sub SetRelatedGrid(ByVal oGrid As beldeLio.NetGrid)
        m_MemberTbl.RelatedNetGrid = oGrid
    End Sub

    Private Sub frmMemberSign_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Any exception from storing last values is caught and dropped, so closing shows no error.
        Try
            m_FormSetting.StoreLastValues()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmMemberSign_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F5 Then
            ' F5 runs the same handler as the save button.
            btnSave_Click(sender, e)
        ElseIf e.KeyCode = Keys.F2 Then
            ' Card reading is offered only when AllowICDevice is above zero, so a value of 0 makes
            ' F2 do nothing.
            If g_App.ObjectManager.OwnerConfigRecord.AllowICDevice > 0 Then
                Using oReadCard As New frmICCardRead(True)
                If oReadCard.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    txtCardNo.EditorValue = oReadCard.ICCardNumber
                    Dim myRecord As Sales.CMemberTbl.CMemberRecord = CType(AC.TableOperater.CurrentRecord, Sales.CMemberTbl.CMemberRecord)
                    Dim strCardNo As String = CStr(txtCardNo.EditorValue)

                    ' An empty or unused card number locks the card field and moves focus to the
                    ' name field, while a number already in use gives a warning and reselects the
                    ' field.
                    If ((Len(strCardNo) <= 0) OrElse (Not myRecord.CheckCardNoExist(strCardNo))) Then
                        txtCardNo.Enabled = False
                        txtMemberName.EditorSelect()
                    Else
                        MsgBox("卡号已经存在", MsgBoxStyle.Critical Or vbOKOnly, "警告")
                        txtCardNo.EditorSelect()
                    End If
                End If
                End Using
            End If
        End If
    End Sub

    Private Sub frmMemberSign_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' EndTask in Finally closes the task even when InitMe fails, and a failure also
            ' disables every control on the form.
            g_App.DB.BeginTask()
            InitMe()
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Critical Or vbOKOnly, g_App.MsgBoxTitle)
            Arithmetic.CFormOp.EnabledFormControls(Me, False)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

End Class
