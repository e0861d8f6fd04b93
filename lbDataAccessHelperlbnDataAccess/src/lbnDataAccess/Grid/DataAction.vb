Imports beldeLio
Imports beldeLio.lbnCommon

''' <summary>
''' The edit buttons of a form bound to a table: ExecAction starts a new record, loads the one to
''' modify (from the grid row the form hands back) or deletes it; the save button takes the values
''' from the controls and submits the record in one transaction, rolled back on any error.
''' </summary>
Public Class DataAction
    Inherits UserControl

    Public Class CDataActionParams
        Inherits EventArgs
        Public ReadOnly ClickButton As lbeButtonType
        Public ReadOnly EditStatus As lbeEditStatus
        Public Sub New(ByVal eButton As lbeButtonType, ByVal eStatus As lbeEditStatus)
            ClickButton = eButton : EditStatus = eStatus
        End Sub
    End Class
    Public Class DataActionAfterUpdateArgs
        Inherits EventArgs
        Public ReadOnly UpdatedRecord As TRecordBase
        Public ReadOnly EditStatus As lbeEditStatus
        Public CloseForm As Boolean = False
        Public RelatedGridRow As ExportedRow
        Public Sub New(ByVal oRecord As TRecordBase, ByVal eStatus As lbeEditStatus)
            UpdatedRecord = oRecord : EditStatus = eStatus : RelatedGridRow = oRecord.RelatedGridRow
        End Sub
    End Class
    Public Class DataActionGetBackRecordArgs
        Inherits EventArgs
        Public GetBackGridRow As ExportedRow
    End Class

    Public Event AfterAction(ByVal sender As Object, ByVal e As CDataActionParams)
    Public Event AfterNewRecord(ByVal eEditStatus As lbeEditStatus, ByVal oCurRecord As TRecordBase)
    Public Event BeforeUpdate(ByRef bCancel As Boolean)
    Public Event BeforeTransaction(ByRef bCancel As Boolean)
    Public Event AfterUpdate(ByVal sender As Object, ByVal e As DataActionAfterUpdateArgs)
    Public Event AfterCommitTransaction(ByVal sender As Object, ByVal e As DataActionAfterUpdateArgs)
    Public Event GetBackRecordEvent(ByVal sender As Object, ByRef e As DataActionGetBackRecordArgs)

    Private m_Operater As TTableOperater
    Private m_EditStatus As lbeEditStatus = lbeEditStatus.esNone
    Private m_ClickButton As lbeButtonType = lbeButtonType.btNone
    Private m_OldOP As lbeButtonType = lbeButtonType.btNone
    Private m_OnlyOne As Boolean = False
    Private m_Buttons As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.RightToLeft, .WrapContents = False}
    Private m_btnSave As New Button With {.Text = "保存(&S)", .Width = 68}
    Private m_btnCancel As New Button With {.Text = "取消", .Width = 60}
    Private m_btnDelete As New Button With {.Text = "删除", .Width = 60}
    Private m_btnModify As New Button With {.Text = "修改", .Width = 60}
    Private m_btnNew As New Button With {.Text = "新增", .Width = 60}
    ''' <summary>Errors are shown in a message box; the last one is kept in LastErrorMessage.</summary>
    Public Property ShowErrorMsg As Boolean = True
    Public Property LastErrorMessage As String = ""

    Public Sub New()
        Controls.Add(m_Buttons)
        m_Buttons.Controls.AddRange(New Control() {m_btnSave, m_btnCancel, m_btnDelete, m_btnModify, m_btnNew})
        AddHandler m_btnSave.Click, Sub(s, e) ExecAction(lbeButtonType.btSave)
        AddHandler m_btnCancel.Click, Sub(s, e) ExecAction(lbeButtonType.btCancel)
        AddHandler m_btnDelete.Click, Sub(s, e) ExecAction(lbeButtonType.btDelete)
        AddHandler m_btnModify.Click, Sub(s, e) ExecAction(lbeButtonType.btModify)
        AddHandler m_btnNew.Click, Sub(s, e) ExecAction(lbeButtonType.btNew)
        Size = New Size(72, 38)
    End Sub
    ''' <summary>Only the save button shows; the form starts the action with ExecAction.</summary>
    Public Property OnlyOneButtonMode() As Boolean
        Get
            Return m_OnlyOne
        End Get
        Set(ByVal value As Boolean)
            m_OnlyOne = value
            m_btnCancel.Visible = Not value : m_btnDelete.Visible = Not value
            m_btnModify.Visible = Not value : m_btnNew.Visible = Not value
        End Set
    End Property
    Public ReadOnly Property TableOperater() As TTableOperater
        Get
            Return m_Operater
        End Get
    End Property
    Public ReadOnly Property EditStatus() As lbeEditStatus
        Get
            Return m_EditStatus
        End Get
    End Property
    Public ReadOnly Property ClickButton() As lbeButtonType
        Get
            Return m_ClickButton
        End Get
    End Property
    Public Sub AttachTableOperater(ByVal oOperater As TTableOperater)
        m_Operater = oOperater
    End Sub
    Private ReadOnly Property Table() As TTableBase
        Get
            Return m_Operater.Table
        End Get
    End Property

    Public Sub ExecAction(ByVal eButton As lbeButtonType)
        If m_Operater Is Nothing Then Return
        m_ClickButton = eButton
        Select Case eButton
            Case lbeButtonType.btNew, lbeButtonType.btSearch
                m_EditStatus = If(eButton = lbeButtonType.btNew, lbeEditStatus.esNew, lbeEditStatus.esSearch)
                Dim r As TRecordBase = Table.NewRecord(lbeRecordState.rsAdded)
                If eButton = lbeButtonType.btSearch Then r.EmptyValues()
                SetCurrent(r)
                RaiseEvent AfterNewRecord(m_EditStatus, r)
                r.SetValuesToControls()
                m_OldOP = eButton
            Case lbeButtonType.btModify
                m_EditStatus = lbeEditStatus.esModify
                Dim r As TRecordBase = GetBackRecord()
                If r Is Nothing Then Return
                r.SetModified()
                SetCurrent(r)
                RaiseEvent AfterNewRecord(m_EditStatus, r)
                r.SetValuesToControls()
                m_OldOP = eButton
            Case lbeButtonType.btSave
                If Not Save() Then Return
            Case lbeButtonType.btDelete
                If Not DeleteCurrent() Then Return
            Case lbeButtonType.btCancel
                m_EditStatus = lbeEditStatus.esNone
        End Select
        RaiseEvent AfterAction(Me, New CDataActionParams(eButton, m_EditStatus))
    End Sub
    ''' <summary>Starts the last New/Modify/Search again.</summary>
    Public Sub RepeatOldOP()
        If m_OldOP <> lbeButtonType.btNone Then ExecAction(m_OldOP)
    End Sub
    Private Sub SetCurrent(ByVal r As TRecordBase)
        m_Operater.CurrentRecord = r
        Table.CurRecord = r
    End Sub
    ''' <summary>The record of the grid row the form hands back, read again from the database.</summary>
    Private Function GetBackRecord() As TRecordBase
        Dim a As New DataActionGetBackRecordArgs
        RaiseEvent GetBackRecordEvent(Me, a)
        If a.GetBackGridRow Is Nothing Then Return m_Operater.CurrentRecord
        Dim r As TRecordBase = Table.NewRecord(lbeRecordState.rsModified)
        r.GetValuesFromGridRow(a.GetBackGridRow, False)
        r.GetDetail()
        Return r
    End Function
    Private Sub ReportError(ByVal sMsg As String)
        LastErrorMessage = sMsg
        If ShowErrorMsg Then MsgBox(sMsg, MsgBoxStyle.Critical)
    End Sub
    Private Function ErrorText(ByVal ex As Exception) As String
        If Table.DB.Errors.Count > 0 Then Return Table.DB.Errors.LastError.Message
        If ex IsNot Nothing Then Return ex.Message
        Return ""
    End Function

    ''' <summary>Submits the current record; the transaction is rolled back on any error.</summary>
    Private Function Save() As Boolean
        Dim r As TRecordBase = m_Operater.CurrentRecord
        If r Is Nothing OrElse (m_EditStatus <> lbeEditStatus.esNew AndAlso m_EditStatus <> lbeEditStatus.esModify) Then Return False
        LastErrorMessage = ""
        r.GetValuesFromControls()
        Dim bCancel As Boolean = False
        RaiseEvent BeforeUpdate(bCancel)
        If bCancel Then Return False
        RaiseEvent BeforeTransaction(bCancel)
        If bCancel Then Return False
        Dim db As lbnDB.lbcDBBase = Table.DB
        Dim eStatus As lbeEditStatus = m_EditStatus
        Dim e As New DataActionAfterUpdateArgs(r, eStatus)
        Dim ok As Boolean
        Dim exErr As Exception = Nothing
        db.BeginTransaction()
        Try
            ok = r.Submit()
            If ok Then RaiseEvent AfterUpdate(Me, e)
            ok = ok AndAlso Not db.HasError
        Catch ex As Exception
            ok = False : exErr = ex
        End Try
        If Not ok Then
            Dim sMsg As String = ErrorText(exErr)
            Try
                db.RollbackTransaction()
            Catch ex As Exception
            End Try
            ReportError(sMsg)
            Return False
        End If
        db.CommitTransaction()
        If eStatus = lbeEditStatus.esNew Then
            UpdateGridAfterRecordAdded()
        ElseIf r.RelatedGridRow IsNot Nothing Then
            r.UpdateGridRowValues(r.RelatedGridRow)
        End If
        r.SetModified()
        e.RelatedGridRow = r.RelatedGridRow
        RaiseEvent AfterCommitTransaction(Me, e)
        If e.CloseForm Then
            Dim f As Form = FindForm()
            If f IsNot Nothing AndAlso Not f.IsDisposed Then f.Close()
        ElseIf eStatus = lbeEditStatus.esNew AndAlso Not IsDisposed AndAlso (FindForm() Is Nothing OrElse FindForm().Visible) Then
            ' the form stays open: the next new record starts
            ExecAction(lbeButtonType.btNew)
        End If
        Return True
    End Function
    ''' <summary>Adds the current record as a row of the table's grid.</summary>
    Public Sub UpdateGridAfterRecordAdded()
        Dim r As TRecordBase = m_Operater.CurrentRecord
        Dim grd As NetGrid = Table.RelatedNetGrid
        If r Is Nothing OrElse grd Is Nothing Then Return
        Table.EnsureGridColumns(grd)
        r.SetValuesToGridRow(grd.Rows.Add())
    End Sub
    ''' <summary>Soft-deletes the current record (the grid row handed back) and removes its row.</summary>
    Private Function DeleteCurrent() As Boolean
        Dim r As TRecordBase = GetBackRecord()
        If r Is Nothing Then Return False
        Dim db As lbnDB.lbcDBBase = Table.DB
        Dim ok As Boolean
        Dim exErr As Exception = Nothing
        db.BeginTransaction()
        Try
            ok = r.PutToRecycle() AndAlso Not db.HasError
        Catch ex As Exception
            ok = False : exErr = ex
        End Try
        If Not ok Then
            Dim sMsg As String = ErrorText(exErr)
            db.RollbackTransaction()
            ReportError(sMsg)
            Return False
        End If
        db.CommitTransaction()
        If r.RelatedGridRow IsNot Nothing Then r.RelatedGridRow.Grid.Rows.Remove(r.RelatedGridRow.RowIndex)
        m_Operater.CurrentRecord = Nothing
        m_EditStatus = lbeEditStatus.esNone
        Return True
    End Function
End Class
