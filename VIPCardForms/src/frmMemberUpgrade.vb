' Edit form for member upgrade rules: it binds four fields of a CMemberUpgradeTbl (grade before,
' stored score, grade after, deducted score) to text boxes and passes the table's operator to AC.
' The edit status given to the constructor is acted on only at Load, where it picks the title
' suffix (add, modify, or query) and the action AC starts. After a commit, a new record marks the
' table changed and asks whether to keep adding. A modified record refreshes its grid row, marks
' the table changed and closes the form.
Imports VIPCardLibrary.Sales
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio.lbnCommon
Imports lbDataAccessHelper.lbnUtilities

Public Class frmMemberUpgrade
    ''' <summary>
    ''' Stays Nothing after the parameterless constructor; InitMe then builds a table from g_App.
    ''' </summary>
    Dim m_MemberUpgradeTbl As CMemberUpgradeTbl = Nothing
    ''' <summary>
    ''' Grid row the record came from; handed back to AC on request and refreshed after a modify
    ''' commit.
    ''' </summary>
    Dim m_GridRow As ExportedRow

    Dim m_CurAction As lbeEditStatus

    ''' <summary>
    ''' Only stores the arguments; the edit status takes effect when InitMe runs at Load.
    ''' </summary>
    Public Sub New(ByVal oMemberUpgradeTbl As CMemberUpgradeTbl, ByVal e As lbeEditStatus, Optional ByVal oGridRow As ExportedRow = Nothing)
        MyBase.New()
        m_MemberUpgradeTbl = Nothing

        m_CurAction = e
        m_GridRow = oGridRow
        m_MemberUpgradeTbl = oMemberUpgradeTbl
        InitializeComponent()
    End Sub
    Public Sub New()
        MyBase.New()
        m_MemberUpgradeTbl = Nothing
        InitializeComponent()
    End Sub

    Private Sub frmMemberUpgrade_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmMemberUpgrade_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        InitMe()
    End Sub
    Private Sub InitMe()
        ' Lets the form's KeyDown see Escape even while a text box has focus.
        Me.KeyPreview = True
        Dim Fds As TFieldList
        If m_MemberUpgradeTbl Is Nothing Then
            m_MemberUpgradeTbl = New CMemberUpgradeTbl(g_App)
        End If
        Fds = m_MemberUpgradeTbl.Fields
        Fds("MemberGradeIDBefore").AttachControl(txtMemberGradeIDBefore)
        Fds("StoredScoreQty").AttachControl(txtStoredScoreQty)
        Fds("MemberGradeIDAfter").AttachControl(txtMemberGradeIDAfter)
        Fds("DeductScoreQty").AttachControl(txtDeductScoreQty)

        Fds = Nothing

        AC.OnlyOneButtonMode = True
        AC.AttachTableOperater(m_MemberUpgradeTbl.TableOperater)
        m_MemberUpgradeTbl.TableOperater.AdjustTabIndex(0)

        ' Puts AC after the table's fields in tab order; for example, a count of 4 gives TabIndex
        ' 5.
        AC.TabIndex = m_MemberUpgradeTbl.Fields.Count + 1

        ' Any other status leaves the title unchanged and starts no action.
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


    End Sub

    Private Sub AC_AfterAction(ByVal sender As Object, ByVal e As DataAction.CDataActionParams) Handles AC.AfterAction

    End Sub

    Private Sub AC_AfterCommitTransaction(ByVal sender As Object, ByVal e As DataAction.DataActionAfterUpdateArgs) Handles AC.AfterCommitTransaction
        Select Case e.EditStatus
            Case lbeEditStatus.esNew
                m_MemberUpgradeTbl.DataChanged = True
                ' Answering Yes keeps the form open for another new record; any other answer
                ' closes it.
                If MsgBox("是否继续新增记录吗？", MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                    Me.Close()
                End If
            Case lbeEditStatus.esModify
                Dim bSuccess As Boolean
                bSuccess = True
                If bSuccess Then
                    ' The refresh is bracketed on m_GridRow's grid, so opening in modify mode
                    ' needs the grid row passed to the constructor.
                    m_GridRow.Grid.BeginUpdate()
                    e.UpdatedRecord.UpdateGridRowValues(e.UpdatedRecord.RelatedGridRow)
                    m_GridRow.Grid.EndUpdate(True)

                    e.CloseForm = True
                    m_MemberUpgradeTbl.DataChanged = True
                    MsgBox("会员升级规则修改成功!")
                    Me.Close()
                End If
        End Select
    End Sub

    Private Sub AC_BeforeTransaction(ByRef bCancel As Boolean) Handles AC.BeforeTransaction

    End Sub

    Private Sub AC_GetBackRecordEvent(ByVal sender As Object, ByRef e As DataAction.DataActionGetBackRecordArgs) Handles AC.GetBackRecordEvent
        ' Returns the row given at construction, or Nothing when none was passed.
        e.GetBackGridRow = m_GridRow
    End Sub

    Private Sub AC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles AC.Load

    End Sub

    Private Sub txtStoredScoreQty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStoredScoreQty.Load

    End Sub
End Class
