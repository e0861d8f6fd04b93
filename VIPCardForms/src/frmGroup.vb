' Edits one group record, with its text fields bound to text boxes and six on/off flags carried by
' checkboxes. The caller passes the table, the edit mode and, for edits, the grid row, and Load
' binds everything inside a database task. The flags are copied from the record into the
' checkboxes after New or Modify, and back before the transaction. After a commit, a new record
' sets DataChanged on the table, while a modification rewrites the grid row and closes the form.
Imports VIPCardLibrary.HumanResources
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio.lbnCommon
Imports VIPCardLibrary
Public Class frmGroup
  Private m_GroupTbl As CUGroupTbl = Nothing
  Private m_GridRow As ExportedRow
  Private m_CurAction As lbeEditStatus
  Private m_FormCommonOp As New TFormCommonOp(g_App, Me)

  ''' <summary>
  ''' Only stores the arguments; binding waits for Load, so oGroupTbl may be Nothing and is then
  ''' created in InitMe.
  ''' </summary>
  Public Sub New(ByVal oGroupTbl As CUGroupTbl, ByVal e As lbeEditStatus, Optional ByVal oGridRow As ExportedRow = Nothing)

    m_CurAction = e
    m_GridRow = oGridRow
    m_GroupTbl = oGroupTbl
    InitializeComponent()
  End Sub
  Public Sub New()
    InitializeComponent()
  End Sub

#Region "Form Events"

  ''' <summary>
  ''' The Finally block pairs EndTask with BeginTask even when InitMe throws.
  ''' </summary>
  Private Sub frmGroup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Try
      '开始事务
      g_App.DB.BeginTask()

      '初始化数据
      InitMe()

    Catch ex As Exception
      ' On failure the form stays open with its controls disabled, so no half-bound record can be
      ' edited.
      TCommonOperation.EnabledFormControls(Me, False, True)
      MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
      Return
    Finally
      '结束事务
      g_App.DB.EndTask()
    End Try
  End Sub
#End Region

#Region "init form event"
  Private Sub InitMe()
    '-----------------------
    '初始化表操作
    If m_GroupTbl Is Nothing Then
      ' A table is created only when the caller supplied none.
      m_GroupTbl = New CUGroupTbl(g_App, True)
    End If
    With m_GroupTbl.Fields
      .Item("GroupName").AttachControl(txtGroupName)
      .Item("GroupNote").AttachControl(txtGroupNote)
      .Item("ZeroMoneyAmount").AttachControl(txtZeroMoneyAmount)
      .Item("MinDiscountRate").AttachControl(txtMinDiscountRate)
      .Item("NavigateIDList").AttachControl(txtNavigateIDList)
      .Item("MemberAccessRight").AttachControl(txtMemberAccessRight)
    End With

    AC.OnlyOneButtonMode = True
    AC.AttachTableOperater(m_GroupTbl.TableOperater)

    '--------------------
    '初始化TAB
    m_GroupTbl.TableOperater.AdjustTabIndex(0)
    ' Places AC after the field controls in tab order; for example, a table with 6 fields gives 7.
    AC.TabIndex = m_GroupTbl.Fields.Count + 1

    ' Appends the mode to the caption and starts the matching action; any other status leaves the
    ' form idle.
    If m_CurAction = lbeEditStatus.esNew Then
      Text &= "->新增"
      AC.ExecAction(lbeButtonType.btNew)
    ElseIf m_CurAction = lbeEditStatus.esModify Then
      Text &= "->修改"
      AC.ExecAction(lbeButtonType.btModify)
    ElseIf m_CurAction = lbeEditStatus.esBrowse Then
      Text &= "->查询"
      AC.ExecAction(lbeButtonType.btSearch)
    End If

  End Sub
#End Region

#Region "ac event"
  ''' <summary>
  ''' The flags have no bound controls, so the checkboxes are loaded from the current record after
  ''' New or Modify.
  ''' </summary>
  Private Sub AC_AfterAction(ByVal sender As Object, ByVal e As DataAction.CDataActionParams) Handles AC.AfterAction
    Select Case e.ClickButton
      Case lbeButtonType.btNew, lbeButtonType.btModify
        Dim oRec As CUGroupTbl.CUGroupRecord = AC.TableOperater.CurrentRecord
        chkEnableOrderLineDiscount.Checked = oRec.EnableOrderLineDiscount
        chkEnableWholeOrderDiscount.Checked = oRec.EnableWholeOrderDiscount
        chkEnableOrderZeroAmount.Checked = oRec.EnableOrderZeroAmount
        chkEnablePresentFunc.Checked = oRec.EnablePresentFunc
        chkAllowModifySalesPerson.Checked = oRec.AllowModifySalesPerson
        chkStopInputCardNoManually.Checked = oRec.StopInputCardNoManually
    End Select
  End Sub

  ''' <summary>
  ''' For a modification, m_GridRow must be set, because its grid is locked while the edited row is
  ''' rewritten.
  ''' </summary>
  Private Sub AC_AfterCommitTransaction(ByVal sender As Object, ByVal e As DataAction.DataActionAfterUpdateArgs) Handles AC.AfterCommitTransaction
    Select Case e.EditStatus
      Case lbeEditStatus.esNew
        m_GroupTbl.DataChanged = True
      Case lbeEditStatus.esModify
        Dim bClose As Boolean = True
        If bClose Then
          m_GridRow.Grid.BeginUpdate()
          e.UpdatedRecord.UpdateGridRowValues(e.UpdatedRecord.RelatedGridRow)
          m_GridRow.Grid.EndUpdate(True)
          With DirectCast(e.UpdatedRecord, CUGroupTbl.CUGroupRecord)
            ' When the edited group is the current user's group, it is reloaded so the running
            ' session sees the new settings.
            If .GroupID = g_App.CurrentUser.CurrentGroup.GroupID Then
              g_App.CurrentUser.CurrentGroup.Refresh()
            End If
          End With

          e.CloseForm = True
          MsgBox("用户信息修改成功!")
          Me.Close()
        End If
    End Select
  End Sub
  ''' <summary>
  ''' The flags are written to the record before SetValuesToFields, so the fields take the checkbox
  ''' values and not stale ones.
  ''' </summary>
  Private Sub AC_BeforeTransaction(ByRef bCancel As Boolean) Handles AC.BeforeTransaction
    With DirectCast(AC.TableOperater.CurrentRecord, CUGroupTbl.CUGroupRecord)
      .EnableOrderLineDiscount = chkEnableOrderLineDiscount.Checked
      .EnableWholeOrderDiscount = chkEnableWholeOrderDiscount.Checked
      .EnableOrderZeroAmount = chkEnableOrderZeroAmount.Checked
      .EnablePresentFunc = chkEnablePresentFunc.Checked
      .AllowModifySalesPerson = chkAllowModifySalesPerson.Checked
      .StopInputCardNoManually = chkStopInputCardNoManually.Checked
      .SetValuesToFields()
    End With
  End Sub
  Private Sub AC_GetBackRecord(ByVal sender As Object, ByRef e As DataAction.DataActionGetBackRecordArgs) Handles AC.GetBackRecordEvent
    e.GetBackGridRow = m_GridRow
  End Sub
#End Region

#Region "控件事件"

  Private Sub AC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles AC.Load

  End Sub

  ''' <summary>
  ''' Accepts 0 to 1 inclusive: 0.85 passes, while 1.2 or -0.1 shows a message and keeps focus in
  ''' the editor.
  ''' </summary>
  Private Sub txtMinDiscountRate_EditorValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMinDiscountRate.EditorValidating
    Dim decMinDiscountRate As Single = CSng(txtMinDiscountRate.EditorNumericValue)
    If decMinDiscountRate > 1.0 Then
      MsgBox("最低折扣不能大于1.0！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
      e.Cancel = True
    ElseIf decMinDiscountRate < 0 Then
      MsgBox("最低折扣不能小于0！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
      e.Cancel = True
    End If
  End Sub
#End Region

End Class
