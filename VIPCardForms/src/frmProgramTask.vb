' Edits one program task record. InitMe binds each task field to a text box, then sets the caption
' and starting action from the edit status given to the constructor. pReadFileBodys then loads the
' two file bodies named by FileID and SovledFileID into rich text boxes. Two flags, set when those
' boxes' text changes, decide in AC_BeforeUpdate whether each body is written back as a new or
' modified file record, with the resulting ID copied into the task. After each commit the flags
' are cleared and, for new or modified records, the table is marked as changed.
Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnDataAccess
Imports System.Drawing.Drawing2D
Imports beldeLio
Imports beldeLio.lbnCommon
Imports VIPCardLibrary.Sys
Imports VIPCardLibrary.Arithmetic
Imports lbBasicFunctions
Public Class frmProgramTask

    ' 定义窗体需要用到的变量。
    Private m_ProgramTaskTbl As Sys.CProgramTaskTbl = Nothing
    ''' <summary>
    ''' Row returned through AC_GetBackRecordEvent, whose grid is redrawn after a modify commit.
    ''' </summary>
    Private m_GridRow As ExportedRow
    ' 当前操作
    Private m_CurAction As lbeEditStatus
    Private m_FormCommonOp As New VIPCardLibrary.TFormCommonOp(g_App, Me)
    ''' <summary>
    ''' e chooses the caption suffix and starting action; the esModify path after commit uses
    ''' oGridRow's Grid.
    ''' </summary>
    Public Sub New(ByVal oProgramTaskTbl As Sys.CProgramTaskTbl, ByVal e As lbeEditStatus, Optional ByVal oGridRow As ExportedRow = Nothing)
        m_CurAction = e
        ' 所操作的表。
        m_GridRow = oGridRow
        m_ProgramTaskTbl = oProgramTaskTbl
        InitializeComponent()
    End Sub
    Public Sub New()
        ' 调用设计器所必需的。
        InitializeComponent()

    End Sub
    Private Sub frmProgramTask_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        '
        '==========================================================================================================
        ' 目的说明：标准化初始化函数，将对应表的操作分配给相应的窗口。
        '==========================================================================================================
        '
        g_App.DB.BeginTask()
        Try
            InitMe()
        Catch ex As Exception
            ' On failure the form's controls are disabled, so no editing continues on a
            ' half-initialised form.
            CFormOp.EnabledFormControls(Me, False)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub
    Private Sub InitMe()
        Me.KeyPreview = True
        If m_ProgramTaskTbl Is Nothing Then
            '测试
            m_ProgramTaskTbl = New CProgramTaskTbl(g_App)
        End If

        With m_ProgramTaskTbl.Fields
            .Item("TaskName").AttachControl(Me.txtTaskName)
            .Item("TaskTypeID").AttachControl(Me.txtTaskTypeID)
            .Item("SharedWithAll").AttachControl(Me.txtSharedWithAll)
            .Item("TaskState").AttachControl(Me.txtTaskState)
            .Item("TaskStartDate").AttachControl(Me.txtTaskStartDate)
            .Item("TaskDays").AttachControl(Me.txtTaskDays)
            .Item("TaskNote").AttachControl(Me.txtTaskNote)


        End With
        Me.AC.OnlyOneButtonMode = True

        Me.AC.AttachTableOperater(m_ProgramTaskTbl.TableOperater)
        m_ProgramTaskTbl.TableOperater.AdjustTabIndex(0)


        ' Places AC after the bound fields in tab order; for example, a table with 10 fields gives
        ' AC a tab index of 11.
        Me.AC.TabIndex = m_ProgramTaskTbl.Fields.Count + 1


        ' Only esNew, esModify and esSearch start an action; any other status leaves the caption
        ' unchanged and starts nothing.
        If Me.m_CurAction = lbeEditStatus.esNew Then
            Me.Text &= "->新增"
            AC.ExecAction(lbeButtonType.btNew)
            '
        ElseIf m_CurAction = lbeEditStatus.esModify Then
            Me.Text &= "->修改"
            AC.ExecAction(lbeButtonType.btModify)
        ElseIf m_CurAction = lbeEditStatus.esSearch Then
            Me.Text &= "->查询"
            AC.ExecAction(lbeButtonType.btSearch)
        End If
        ' File bodies are read from whichever record is current once the starting action has run.
        pReadFileBodys()
    End Sub
    Private Sub pReadFileBodys()
        Dim rcTask As CProgramTaskTbl.CProgramTaskRecord = Me.AC.TableOperater.CurrentRecord
        ' Each file ID above zero is looked up. A failed lookup empties the box, while an ID of
        ' zero or less leaves the box untouched.
        If Not rcTask Is Nothing Then
            If rcTask.FileID > 0 Then
                Dim Tbl As New CFileTbl(g_App)
                Dim Rc As CFileTbl.CFileRecord = Tbl.NewRecord(lbeRecordState.rsModified)
                Rc.FileID = rcTask.FileID
                If Rc.GetDetail Then
                    Rc.FileBodyToRichTextBox(Me.txtFileID)
                Else
                    Me.txtFileID.Text = ""
                End If
            End If
            If rcTask.SovledFileID > 0 Then
                Dim Tbl As New CFileTbl(g_App)
                Dim Rc As CFileTbl.CFileRecord = Tbl.NewRecord(lbeRecordState.rsModified)
                Rc.FileID = rcTask.SovledFileID
                If Rc.GetDetail Then
                    Rc.FileBodyToRichTextBox(Me.txtSovledFileID)
                Else
                    Me.txtSovledFileID.Text = ""
                End If
            End If
        End If
        ' Filling the boxes can raise TextChanged, so the flags are reset here; otherwise
        ' unchanged bodies would be saved again on the next update.
        m_FileChanged = False
        Me.m_SovledFileChanged = False
    End Sub
    Private Sub AC_AfterAction(ByVal sender As Object, ByVal e As DataAction.CDataActionParams) Handles AC.AfterAction

    End Sub

    ''' <summary>
    ''' A new record marks the table changed and asks whether to keep adding, and answering No
    ''' closes the form. A modified record refreshes its grid row between BeginUpdate and EndUpdate,
    ''' reports success and closes.
    ''' </summary>
    Private Sub AC_AfterCommitTransaction(ByVal sender As Object, ByVal e As DataAction.DataActionAfterUpdateArgs) Handles AC.AfterCommitTransaction
        '
        Select Case e.EditStatus
            Case lbeEditStatus.esNew
                ' 提交之后，数据改变了，需要标记所操作表的DataChanged属性为真。
                m_ProgramTaskTbl.DataChanged = True
                g_App.ObjectManager.EnumComboItems.gUnitChanged = True
                If MsgBox("是否继续新增记录吗？", vbQuestion + vbYesNo) <> MsgBoxResult.Yes Then
                    Me.Close()
                End If
                '
            Case lbeEditStatus.esModify
                If True Then


                    Me.m_GridRow.Grid.BeginUpdate()
                    e.UpdatedRecord.UpdateGridRowValues(e.UpdatedRecord.RelatedGridRow)
                    Me.m_GridRow.Grid.EndUpdate(True)
                    e.CloseForm = True
                    m_ProgramTaskTbl.DataChanged = True
                    g_App.ObjectManager.EnumComboItems.gUnitChanged = True

                    MsgBox("任务名称修改成功!")
                    Me.Close()
                End If

        End Select
        ' 文件
        m_FileChanged = False
        Me.m_SovledFileChanged = False
    End Sub

    ''' <summary>
    ''' Runs before the task is written, so the file records are submitted first and their IDs are
    ''' stored in the task's FileID and SovledFileID.
    ''' </summary>
    Private Sub AC_BeforeUpdate(ByRef bCancel As Boolean) Handles AC.BeforeUpdate
        Dim Rc As CProgramTaskTbl.CProgramTaskRecord = Me.AC.TableOperater.CurrentRecord
        If m_FileChanged Then
            Dim Tbl As New CFileTbl(g_App)
            Dim rcFile As CFileTbl.CFileRecord = Tbl.NewRecord(lbeRecordState.rsModified)
            rcFile.FileID = Rc.FileID
            ' An existing file (ID above zero and found by GetDetail) is updated; anything else,
            ' such as FileID 0, is added as a new file.
            If rcFile.FileID > 0 AndAlso rcFile.GetDetail Then
                rcFile.SetModified()
            Else
                rcFile.SetAdded()
            End If
            rcFile.FileBodyFromRichTextBox(Me.txtFileID)
            rcFile.SubmitExtend(True)
            Rc.FileID = rcFile.FileID
            Rc.FieldValue("FileID") = rcFile.FileID
        End If
        If m_SovledFileChanged Then
            '文件
            Dim Tbl As New CFileTbl(g_App)
            Dim rcFile As CFileTbl.CFileRecord = Tbl.NewRecord(lbeRecordState.rsModified)
            rcFile.FileID = Rc.SovledFileID
            ' Applies the same update-or-add choice to the solution file.
            If rcFile.FileID > 0 AndAlso rcFile.GetDetail Then
                rcFile.SetModified()
            Else
                rcFile.SetAdded()
            End If
            rcFile.FileBodyFromRichTextBox(Me.txtSovledFileID)
            rcFile.SubmitExtend(True)
            Rc.SovledFileID = rcFile.FileID
            Rc.FieldValue("SovledFileID") = rcFile.FileID
        End If

    End Sub

    Private Sub AC_GetBackRecordEvent(ByVal sender As Object, ByRef e As DataAction.DataActionGetBackRecordArgs) Handles AC.GetBackRecordEvent
        ' Hands back the row given to the constructor, which is Nothing when none was passed.
        e.GetBackGridRow = m_GridRow
    End Sub
    ''' <summary>
    ''' Set by edits to txtFileID, cleared after loading and after each commit, and read in
    ''' AC_BeforeUpdate.
    ''' </summary>
    Private m_FileChanged As Boolean = False
    Private Sub txtFileID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFileID.TextChanged

        m_FileChanged = True
    End Sub
    ''' <summary>
    ''' Works like m_FileChanged, but for txtSovledFileID.
    ''' </summary>
    Private m_SovledFileChanged As Boolean = False
    Private Sub txtSovledFileID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSovledFileID.TextChanged
        Me.m_SovledFileChanged = True
    End Sub

    Private Sub AC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AC.Load

    End Sub
End Class
