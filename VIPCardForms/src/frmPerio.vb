' Edits one record of a CPerioTbl table. The constructor stores the table, the requested edit
' status and an optional grid row. On load, the table's five fields are bound to the text editors,
' and the table's TableOperater is attached to AC. The stored status then picks the caption suffix
' and the first AC action. After a commit, a new record marks the table changed and asks whether
' to continue adding, while a modify copies the updated record into its grid row and closes the
' form.
Imports VIPCardLibrary.Sys
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio
Imports VIPCardLibrary.Business
Imports VIPCardLibrary.Application
Public Class frmPerio

    ''' <summary>
    ''' The table being edited. When none was passed in, InitMe creates one, so the handlers that
    ''' run after load can rely on it being set.
    ''' </summary>
    Private m_PerioTbl As CPerioTbl
    ''' <summary>
    ''' The caller's grid row. GetBackRecordEvent returns it, and its grid is wrapped in BeginUpdate
    ''' and EndUpdate after a modify commit.
    ''' </summary>
    Private m_GridRow As lbnCommon.ExportedRow
    Private m_CurAction As lbeEditStatus
    ''' <summary>
    ''' True only while frmPerio_Load runs InitMe, so the editor handlers can tell load-time changes
    ''' from user edits.
    ''' </summary>
    Private m_BeginUpdating As Boolean
    ''' <summary>
    ''' Stores the state that InitMe reads on load. oGridRow defaults to Nothing.
    ''' </summary>
    Public Sub New(ByVal oPerioTbl As CPerioTbl, ByVal e As lbeEditStatus, Optional ByVal oGridRow As lbnCommon.ExportedRow = Nothing)
        m_PerioTbl = Nothing
        m_BeginUpdating = False
        m_CurAction = e
        m_GridRow = oGridRow
        m_PerioTbl = oPerioTbl
        '这个调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
        '在 InitializeComponent() 调用之后添加任何初始化。
    End Sub
    ''' <summary>
    ''' m_CurAction keeps the default value of lbeEditStatus and m_GridRow stays Nothing.
    ''' </summary>
    Public Sub New()

        m_PerioTbl = Nothing
        m_BeginUpdating = False
        '这个调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化。
    End Sub

    ''' <summary>
    ''' Escape closes the form even while a child editor has focus, because InitMe sets KeyPreview.
    ''' </summary>
    Private Sub frmPerio_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub


    Private Sub frmPerio_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load
        m_BeginUpdating = True
        InitMe()
        m_BeginUpdating = False
    End Sub

    Private Sub InitMe()
        With Me
            .KeyPreview = True
            If m_PerioTbl Is Nothing Then
                m_PerioTbl = New CPerioTbl(g_App)
            End If
            With m_PerioTbl.Fields
                .Item("YearID").AttachControl(txtYearID)
                .Item("MonthID").AttachControl(txtMonthID)
                .Item("PeriodStart").AttachControl(txtPeriodStart)
                .Item("PeriodEnd").AttachControl(txtPeriodEnd)
                .Item("PeriodWorkDays").AttachControl(txtPeriodWorkDays)
            End With
            AC.OnlyOneButtonMode = True
            AC.AttachTableOperater(m_PerioTbl.TableOperater)
            ' Field tab indexes start at 0, and AC goes after them at Count + 1, so five fields
            ' put it at 6.
            m_PerioTbl.TableOperater.AdjustTabIndex(0)
            AC.TabIndex = m_PerioTbl.Fields.Count + 1

            ' A status other than these three leaves the caption unchanged and runs no action.
            If m_CurAction = lbeEditStatus.esNew Then
                .Text = .Text & "->新增"
                AC.ExecAction(lbeButtonType.btNew)
            ElseIf m_CurAction = lbeEditStatus.esModify Then
                .Text = .Text & "->修改"
                AC.ExecAction(lbeButtonType.btModify)
            ElseIf m_CurAction = lbeEditStatus.esSearch Then
                .Text = .Text & "->查询"
                AC.ExecAction(lbeButtonType.btSearch)
            End If
        End With
    End Sub

    Private Sub AC_AfterAction(ByVal sender As Object, ByVal e As DataAction.CDataActionParams) Handles AC.AfterAction

    End Sub


    Private Sub AC_AfterCommitTransaction(ByVal sender As Object, ByVal e As DataAction.DataActionAfterUpdateArgs) _
        Handles AC.AfterCommitTransaction
        ' Commits with any other edit status are ignored here.
        Select Case e.EditStatus
            Case lbeEditStatus.esNew
                m_PerioTbl.DataChanged = True
                ' DataChanged is set before asking. Answering Yes keeps the form open for another
                ' new record.
                If MsgBox("是否继续新增记录吗？", MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                    Me.Close()
                End If
            Case lbeEditStatus.esModify
                If True Then
                    m_GridRow.Grid.BeginUpdate()
                    ' Copies the updated record's values into its related grid row, between
                    ' BeginUpdate and EndUpdate on m_GridRow's grid.
                    e.UpdatedRecord.UpdateGridRowValues(e.UpdatedRecord.RelatedGridRow)
                    m_GridRow.Grid.EndUpdate(True)
                    e.CloseForm = True
                    m_PerioTbl.DataChanged = True
                    MsgBox("粮期数据修改成功!")
                    Me.Close()
                End If
        End Select
    End Sub

    Private Sub AC_BeforeTransaction(ByRef bCancel As Boolean) Handles AC.BeforeTransaction

    End Sub

    Private Sub AC_GetBackRecordEvent(ByVal sender As Object, ByRef e As DataAction.DataActionGetBackRecordArgs) _
        Handles AC.GetBackRecordEvent
        ' Returns the row passed to the constructor, or Nothing when none was given.
        e.GetBackGridRow = m_GridRow
    End Sub

    Private Sub txtPeriodStart_EditorValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
         Handles txtPeriodStart.EditorValueChanged
        If m_BeginUpdating Then
        Else

        End If
    End Sub

    Private Sub txtPeriodEnd_EditorValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtPeriodEnd.EditorValueChanged
        If m_BeginUpdating Then
        Else

        End If
    End Sub

    Private Sub txtMonthID_EditorValidated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMonthID.EditorValidated
        Dim OldMonth1, OldMonth2 As Date

        ' Fill-in runs only while the action control is in New status, which is what a new record
        ' starts in. Year 2024, month 2 gives 2024-02-01 to 2024-02-29. DateSerial rolls an
        ' overflowing month, so month 13 becomes January of the next year.
        If AC.EditStatus = lbeButtonType.btNew Then
            ' Both values must convert to positive numbers before CInt runs, so an empty or zero
            ' entry skips the fill-in.
            If TxtToNum(CStr(txtYearID.EditorValue)) > 0 AndAlso TxtToNum(CStr(txtMonthID.EditorValue)) > 0 Then
                OldMonth1 = DateSerial(CInt(txtYearID.EditorValue), CInt(txtMonthID.EditorValue), 1)
                ' Adding a month and then subtracting a day gives the month's last day: 2023-04-01
                ' becomes 2023-05-01, then 2023-04-30.
                OldMonth2 = DateAdd(DateInterval.Month, 1, OldMonth1)
                OldMonth2 = DateAdd(DateInterval.Day, -1, OldMonth2)
                txtPeriodStart.EditorValue = OldMonth1
                txtPeriodEnd.EditorValue = OldMonth2
            End If

        End If

    End Sub
End Class
