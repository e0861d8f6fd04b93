' Edits an introducer-rule record through a form whose four text boxes are bound to fields of a
' CIntroducerRuleTbl and driven by the AC action control. Load calls InitMe, which binds the
' fields, gives the table's TableOperater to AC and then runs the button action matching the
' status passed to the constructor. After a commit, AC_AfterCommitTransaction marks the table as
' changed and then either offers another insert or refreshes the grid and closes. The caller's
' grid row is shared with AC through AC_GetBackRecordEvent.
Imports lbDataAccessHelper.lbnDataAccess
Public Class frmIntroducerRule

    Private m_IntroducerRuleTbl As VIPCardLibrary.Sales.CIntroducerRuleTbl
    Private m_GridRow As beldeLio.lbnCommon.ExportedRow
    Private m_CurAction As lbeEditStatus


    ''' <summary>
    ''' Only stores the table, status and optional grid row; InitMe uses them when the form loads,
    ''' so a supplied table is used as given rather than replaced.
    ''' </summary>
    Public Sub New(ByVal oIntroducerRuleTbl As VIPCardLibrary.Sales.CIntroducerRuleTbl, _
                   ByVal e As lbeEditStatus, _
                   Optional ByVal oGridRow As beldeLio.lbnCommon.ExportedRow = Nothing)
        m_IntroducerRuleTbl = Nothing
        m_CurAction = e
        m_GridRow = oGridRow
        m_IntroducerRuleTbl = oIntroducerRuleTbl
        ' 该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Leaves the table Nothing, so InitMe creates its own table on load.
    ''' </summary>
    Public Sub New()
        m_IntroducerRuleTbl = Nothing
        ' 该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
    End Sub
    Private Sub frmIntroducerRule_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmIntroducerRule_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call InitMe()
    End Sub
    Private Sub InitMe()
        Dim oFields As TFieldList

        ' KeyPreview lets the form see Escape before the focused text box does, so the KeyDown
        ' handler can close the form from any control.
        Me.KeyPreview = True
        If m_IntroducerRuleTbl Is Nothing Then
            ' Created only when the caller supplied no table, as with the parameterless
            ' constructor.
            m_IntroducerRuleTbl = New VIPCardLibrary.Sales.CIntroducerRuleTbl(g_App, True)
        End If
        With m_IntroducerRuleTbl
            oFields = .Fields

            oFields("Lvl").AttachControl(Me.txtLvl)
            oFields("MinSalesAmountLtd").AttachControl(Me.txtMinSalesAmountLtd)
            oFields("MemtionType").AttachControl(Me.txtMemtionType)
            oFields("MemtionValue").AttachControl(Me.txtMemtionValue)

            oFields = Nothing
            Me.AC.OnlyOneButtonMode = True
            Me.AC.AttachTableOperater(.TableOperater)
            .TableOperater.AdjustTabIndex(0)
            ' Places the action control's tab index past the field count, after the bound fields.
            Me.AC.TabIndex = .Fields.Count + 1
            ' Only esNew, esModify and esSearch start an action; any other status leaves the form
            ' idle with the plain title.
            If m_CurAction = lbeEditStatus.esNew Then
                Me.Text = Me.Text & "->新增"
                Me.AC.ExecAction(lbeButtonType.btNew)
            ElseIf m_CurAction = lbeEditStatus.esModify Then
                Me.Text = Me.Text & "->修改"
                Me.AC.ExecAction(lbeButtonType.btModify)
            ElseIf m_CurAction = lbeEditStatus.esSearch Then
                Me.Text = Me.Text & "->查询"
                Me.AC.ExecAction(lbeButtonType.btSearch)
            End If

        End With

    End Sub

    Private Sub AC_AfterAction(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.DataAction.CDataActionParams) Handles AC.AfterAction

    End Sub

    Private Sub AC_AfterCommitTransaction(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.DataAction.DataActionAfterUpdateArgs) Handles AC.AfterCommitTransaction
        Select Case e.EditStatus
            Case lbeEditStatus.esNew
                ' The caller can read DataChanged on the table it passed in, so it learns of the
                ' insert even if the user keeps adding.
                m_IntroducerRuleTbl.DataChanged = True
                ' Any answer other than Yes closes the form; Yes keeps it open for the next new
                ' record.
                If MsgBox("是否继续新增记录吗？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                    Me.Close()
                End If
            Case lbeEditStatus.esModify
                If True Then
                    ' The modify path reads m_GridRow without a Nothing check, so a caller opening
                    ' the form with esModify must pass the grid row to the constructor.
                    With m_GridRow
                        .Grid.BeginUpdate()
                        ' Copies the saved values into the grid row linked to the updated record,
                        ' inside BeginUpdate and EndUpdate on m_GridRow's grid.
                        e.UpdatedRecord.UpdateGridRowValues(e.UpdatedRecord.RelatedGridRow)
                        .Grid.EndUpdate(True)
                        e.CloseForm = True

                        m_IntroducerRuleTbl.DataChanged = True

                        MsgBox("推荐制度修改成功!")
                        Me.Close()
                    End With
                End If
        End Select

    End Sub

    Private Sub AC_BeforeTransaction(ByRef bCancel As Boolean) Handles AC.BeforeTransaction

    End Sub

    Private Sub AC_GetBackRecordEvent(ByVal sender As Object, ByRef e As lbDataAccessHelper.lbnDataAccess.DataAction.DataActionGetBackRecordArgs) Handles AC.GetBackRecordEvent
        ' Gives AC the row the caller passed in, or Nothing when none was passed.
        e.GetBackGridRow = m_GridRow
    End Sub

    Private Sub AC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AC.Load

    End Sub
End Class
