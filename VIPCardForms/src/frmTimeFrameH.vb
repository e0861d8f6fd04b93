' Windows form for adding, editing or browsing one time-frame header record through a single text
' box bound to the TFName field. The constructor stores the table, edit mode and grid row; on
' Load, InitMe binds the field, wires the AC action control to the table's operator and fires the
' button matching the mode. After a commit, the handler flags the table as changed, refreshes the
' grid row for edits, and closes the form.
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports beldeLio

Public Class frmTimeFrameH
    Dim m_TimeFrameHTbl As CTimeFrameHTbl = Nothing
    Dim m_GridRow As lbnCommon.ExportedRow
    Dim m_CurAction As lbeEditStatus

    Dim m_FormCommonOp As New TFormCommonOp(g_App, Me)

    ''' <summary>
    ''' In modify mode oGridRow must be supplied, because the commit handler and GetBackRecordEvent
    ''' both use m_GridRow.
    ''' </summary>
    Public Sub New(ByVal oTimeFrameHTbl As CTimeFrameHTbl, ByVal e As lbeEditStatus, Optional ByVal oGridRow As lbnCommon.ExportedRow = Nothing)
        m_CurAction = e
        m_GridRow = oGridRow
        m_TimeFrameHTbl = oTimeFrameHTbl
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' With this constructor m_TimeFrameHTbl stays Nothing, so InitMe builds a new table.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmTimeFrameH_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' EndTask sits in Finally, so the task is closed even when InitMe throws.
            g_App.DB.BeginTask()
            InitMe()
        Catch exp As Exception
            ' A failed load disables the form's controls so a half-bound form cannot be edited.
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(exp.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    Private Sub InitMe()
        If m_TimeFrameHTbl Is Nothing Then m_TimeFrameHTbl = New CTimeFrameHTbl(g_App)
        With m_TimeFrameHTbl.Fields
            .Item("TFName").AttachControl(txtTFName)
        End With

        AC.OnlyOneButtonMode = True
        AC.AttachTableOperater(m_TimeFrameHTbl.TableOperater)

        ' Field controls take tab indexes from 0, and AC is placed after them at field count plus
        ' one.
        m_TimeFrameHTbl.TableOperater.AdjustTabIndex(0)
        AC.TabIndex = m_TimeFrameHTbl.Fields.Count + 1

        ' Any other edit status adds no title suffix and fires no action.
        If m_CurAction = lbeEditStatus.esNew Then
            Me.Text = Me.Text & "->新增"
            AC.ExecAction(lbeButtonType.btNew)
        ElseIf m_CurAction = lbeEditStatus.esModify Then
            Me.Text = Me.Text & "->修改"
            AC.ExecAction(lbeButtonType.btModify)
        ElseIf m_CurAction = lbeEditStatus.esBrowse Then
            Me.Text = Me.Text & "->查询"
            AC.ExecAction(lbeButtonType.btSearch)
        End If

    End Sub

    Private Sub AC_AfterAction(ByVal sender As Object, ByVal e As lbnDataAccess.DataAction.CDataActionParams) Handles AC.AfterAction

    End Sub


    Private Sub AC_AfterCommitTransaction(ByVal sender As Object, ByVal e As lbnDataAccess.DataAction.DataActionAfterUpdateArgs) Handles AC.AfterCommitTransaction
        Select Case e.EditStatus
            Case lbeEditStatus.esNew
                m_TimeFrameHTbl.DataChanged = True
                Me.Close()
            Case lbeEditStatus.esModify
                ' BeginUpdate and EndUpdate bracket the row refresh so the grid redraws once.
                m_GridRow.Grid.BeginUpdate()
                e.UpdatedRecord.UpdateGridRowValues(e.UpdatedRecord.RelatedGridRow)
                m_GridRow.Grid.EndUpdate(True)
                e.CloseForm = True
                m_TimeFrameHTbl.DataChanged = True
                MsgBox("时段信息修改成功!")
                Me.Close()
            Case Else
                Exit Sub
        End Select
    End Sub

    Private Sub AC_BeforeTransaction(ByRef bCancel As Boolean) Handles AC.BeforeTransaction
    End Sub

    Private Sub AC_GetBackRecordEvent(ByVal sender As Object, ByRef e As lbnDataAccess.DataAction.DataActionGetBackRecordArgs) Handles AC.GetBackRecordEvent
        ' Tells AC which grid row the edited record belongs to.
        e.GetBackGridRow = m_GridRow
    End Sub

End Class
