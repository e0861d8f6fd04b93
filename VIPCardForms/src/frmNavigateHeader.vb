' A form for adding, changing or browsing one navigation-header record. Each constructor stores
' the table object, the edit mode and an optional grid row, and loads the user-group table. On
' Load, InitMe binds the record's fields to text boxes, hands the table's operator to the AC
' control and runs the button that matches the mode. After a successful modify, AC_AfterUpdate
' refreshes the grid row and closes the form.
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUtilities
Imports VIPCardLibrary.Sys
Imports VIPCardLibrary.HumanResources
Imports beldeLio.lbnCommon

Public Class frmNavigateHeader
    Private m_NavigateHeaderTbl As CNavigateHeaderTbl
    Private m_GridRow As ExportedRow
    Private m_CurAction As lbeEditStatus
    Private m_ProGroupTbl As CUGroupTbl

    Private Sub pCreateUGroupTbl()
        ' The group table is loaded here, before Load, so that InitMe can copy its combo items
        ' into GroupIDList.
        m_ProGroupTbl = New CUGroupTbl(g_App, False)
        m_ProGroupTbl.LoadFromTable()
    End Sub

    ''' <summary>
    ''' The mode in e picks the button that InitMe runs. In esModify, oGridRow must be given,
    ''' because AC_AfterUpdate uses its grid.
    ''' </summary>
    Sub New(ByVal oNavigateHeaderTbl As CNavigateHeaderTbl, ByVal e As lbeEditStatus, Optional ByVal oGridRow As ExportedRow = Nothing)

        m_NavigateHeaderTbl = Nothing
        m_CurAction = e
        m_GridRow = oGridRow

        m_NavigateHeaderTbl = oNavigateHeaderTbl
        pCreateUGroupTbl()
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' This overload defaults to new-record mode with no grid row.
    ''' </summary>
    Sub New(ByVal oNavigateHeaderTbl As CNavigateHeaderTbl)

        m_NavigateHeaderTbl = Nothing
        m_NavigateHeaderTbl = oNavigateHeaderTbl
        m_CurAction = lbeEditStatus.esNew
        m_GridRow = Nothing

        pCreateUGroupTbl()
        InitializeComponent()

    End Sub

    Private Sub frmNavigateHeader_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmNavigateHeader_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' With KeyPreview on, the form gets Escape even when a child control has focus.
        Me.KeyPreview = True
        Try
            ' InitMe runs inside a DB task, and Finally ends the task even if binding throws. On
            ' failure the controls are disabled and the message is shown.
            g_App.DB.BeginTask()
            Call InitMe()
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    Private Sub InitMe()
        With Me.m_NavigateHeaderTbl.Fields

            .Item("NavigateName").AttachControl(txtNavigateName)
            ' When RelatedFuncID has no combo items, its box is hidden and never bound.
            If .Item("RelatedFuncID").ComboBoxFillItems.Count < 1 Then
                Me.txtRelatedFuncID.Visible = False
            Else
                .Item("RelatedFuncID").AttachControl(txtRelatedFuncID)
            End If
            ' The group choices are added before binding so that the bound control has the list.
            .Item("GroupIDList").ComboBoxFillItems.AddFrom(m_ProGroupTbl.GroupComboBoxFillItems, True)
            .Item("GroupIDList").AttachControl(txtGroupIDList)

        End With

        AC.OnlyOneButtonMode = True
        AC.AttachTableOperater(Me.m_NavigateHeaderTbl.TableOperater)
        Me.m_NavigateHeaderTbl.TableOperater.AdjustTabIndex(0)
        ' The fields' tab order starts at 0, so AC comes after them. For example, 3 fields give AC
        ' the TabIndex 4.
        Me.AC.TabIndex = Me.m_NavigateHeaderTbl.Fields.Count + 1

        ' The title gets a suffix for the mode. Browse runs the search button, and any other mode
        ' runs no action.
        If m_CurAction = lbeEditStatus.esNew Then  '新增
            Me.Text = Me.Text & "->新增"
            Me.AC.ExecAction(lbeButtonType.btNew)
        ElseIf m_CurAction = lbeEditStatus.esModify Then '修改
            Me.Text = Me.Text & "->修改"
            Me.AC.ExecAction(lbeButtonType.btModify)
        ElseIf m_CurAction = lbeEditStatus.esBrowse Then
            Me.Text = Me.Text & "->查询"
            Me.AC.ExecAction(lbeButtonType.btSearch)
        End If
    End Sub

    Private Sub AC_AfterAction(ByVal sender As Object, ByVal e As DataAction.CDataActionParams) Handles AC.AfterAction
    End Sub

    Private Sub AC_AfterUpdate(ByVal sender As Object, ByVal e As DataAction.DataActionAfterUpdateArgs) Handles AC.AfterUpdate
        Select Case e.EditStatus    '编辑模式
            Case lbeEditStatus.esNew   '新建记录
            Case lbeEditStatus.esModify   '修改模式
                ' The grid comes from m_GridRow, but the row that is refreshed is the record's
                ' RelatedGridRow.
                m_GridRow.Grid.BeginUpdate()
                e.UpdatedRecord.UpdateGridRowValues(e.UpdatedRecord.RelatedGridRow)
                m_GridRow.Grid.EndUpdate(True)
                e.CloseForm = True
                MsgBox("导航头个信息修改成功!")
                Me.Close()
            Case lbeEditStatus.esBrowse       '浏览模式
        End Select
    End Sub

    Private Sub AC_BeforeUpdate(ByRef bCancel As Boolean) Handles AC.BeforeUpdate
    End Sub

    Private Sub AC_GetBackRecord(ByVal sender As Object, ByRef e As DataAction.DataActionGetBackRecordArgs) Handles AC.GetBackRecordEvent
        ' AC gets back the constructor's grid row, which is Nothing when the single-argument
        ' constructor was used.
        e.GetBackGridRow = m_GridRow
    End Sub

    Private Sub AC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles AC.Load

    End Sub
End Class
