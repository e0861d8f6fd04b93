' Runs a single-field edit form for program task type records, binding a CProgramTaskTypeTbl table
' to the AC data action control. The constructor stores the table, the requested edit status and
' an optional grid row. On load, InitMe binds the text box and starts the action that matches the
' status. After a commit, a new record only flags the table as changed, while a modified record
' refreshes its grid row and closes the form. AC asks for the grid row through GetBackRecordEvent.
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Sys
Imports beldeLio.lbnCommon
Imports lbDataAccessHelper.lbnUtilities
Imports System.Windows.Forms

Public Class frmProgramTaskType


#Region "构造和析构函数"
    ''' <summary>
    ''' The edit status picks the action InitMe starts, and the grid row is the one a modify commit
    ''' refreshes and GetBackRecordEvent hands back.
    ''' </summary>
    Public Sub New(ByVal oProgramTaskTypeTbl As CProgramTaskTypeTbl, ByVal e As lbeEditStatus, Optional ByVal oGridRow As ExportedRow = Nothing)

        MyBase.New()


        m_ProgramTaskTypeTbl = Nothing

        m_FormCommonOp = New VIPCardLibrary.TFormCommonOp(g_App, Me)
        m_CurAction = e
        m_GridRow = oGridRow
        m_ProgramTaskTypeTbl = oProgramTaskTypeTbl

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.KeyPreview = True
    End Sub

    ''' <summary>
    ''' This overload sets neither the edit status nor the grid row, and with no table passed,
    ''' InitMe creates one itself.
    ''' </summary>
    Public Sub New()

        MyBase.New()


        m_ProgramTaskTypeTbl = Nothing

        m_FormCommonOp = New VIPCardLibrary.TFormCommonOp(g_App, Me)


        ' 此调用是设计器所必需的。
        InitializeComponent()

    End Sub
#End Region

#Region "私有变量定义"
    Private m_ProgramTaskTypeTbl As CProgramTaskTypeTbl '数据表格变量
    Private m_GridRow As ExportedRow
    Private m_CurAction As lbDataAccessHelper.lbnDataAccess.lbeEditStatus
    Private m_FormCommonOp As VIPCardLibrary.TFormCommonOp

#End Region


#Region "Form Event Handle 窗体事件"

    Private Sub frmProgramTaskType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' BeginTask is paired with EndTask in Finally, so the task is closed even when InitMe
            ' throws.
            g_App.DB.BeginTask()
            InitMe()

        Catch ex As Exception

            ' The form's controls are disabled before the error is shown, so the user cannot edit
            ' through a partly built binding.
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)

        Finally
            g_App.DB.EndTask()

        End Try

    End Sub
#End Region

#Region "Action Event Handle 数据操作事件"

    Private Sub InitMe()
        If m_ProgramTaskTypeTbl Is Nothing Then
            m_ProgramTaskTypeTbl = New CProgramTaskTypeTbl(g_App)
        End If

        With m_ProgramTaskTypeTbl.Fields
            .Item("TaskTypeText").AttachControl(txtTaskTypeText)
        End With


        AC.OnlyOneButtonMode = True
        AC.AttachTableOperater(m_ProgramTaskTypeTbl.TableOperater)
        ' The bound fields get tab indexes starting at 0, and AC goes after them; with the single
        ' field here, AC.TabIndex becomes 2.
        m_ProgramTaskTypeTbl.TableOperater.AdjustTabIndex(0)
        AC.TabIndex = m_ProgramTaskTypeTbl.Fields.Count + 1
        ' Only the new, modify and search statuses add a caption suffix and start an action; any
        ' other status leaves the form waiting for a button.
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

    Private Sub AC_AfterAction(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.DataAction.CDataActionParams) Handles AC.AfterAction
        ' Save clicks return early, and the other statuses have no work in the cases below.
        If e.ClickButton = lbeButtonType.btSave Then Return

        Select Case AC.EditStatus

            Case lbeEditStatus.esNew

            Case lbeEditStatus.esModify

        End Select

    End Sub


    Private Sub AC_AfterCommitTransaction(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.DataAction.DataActionAfterUpdateArgs) Handles AC.AfterCommitTransaction


        Select Case e.EditStatus

            Case lbeEditStatus.esNew

            Case lbeEditStatus.esModify

        End Select

        ' A new record only sets DataChanged and the form stays open for more entries, while a
        ' modify updates the grid row inside BeginUpdate/EndUpdate, confirms and closes.
        Select Case e.EditStatus
            Case lbeEditStatus.esNew
                m_ProgramTaskTypeTbl.DataChanged = True

            Case lbeEditStatus.esModify
                m_GridRow.Grid.BeginUpdate()
                e.UpdatedRecord.UpdateGridRowValues(e.UpdatedRecord.RelatedGridRow)
                m_GridRow.Grid.EndUpdate(True)

                e.CloseForm = True
                m_ProgramTaskTypeTbl.DataChanged = True
                MsgBox("" & m_ProgramTaskTypeTbl.TableText & "修改成功!")
                Me.Close()
        End Select


    End Sub


    Private Sub AC_BeforeTransaction(ByRef bCancel As Boolean) Handles AC.BeforeTransaction

    End Sub

    Private Sub AC_GetBackRecordEvent(ByVal sender As Object, ByRef e As lbDataAccessHelper.lbnDataAccess.DataAction.DataActionGetBackRecordArgs) Handles AC.GetBackRecordEvent
        ' Gives AC the grid row passed to the constructor, which is Nothing when none was given.
        e.GetBackGridRow = m_GridRow
    End Sub
#End Region

End Class
