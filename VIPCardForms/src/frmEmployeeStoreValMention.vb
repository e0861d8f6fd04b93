' Edits one CEmployeeStoreValMentionTbl record (shop, position, a ReceiveMoneyFrom–ReceiveMoneyTo
' range, mention type and value, state) in the new, modify or search mode given to the
' constructor. On load the table's fields are bound to the form's editors, AC receives the table
' operator, and the action for the mode is run. AC_BeforeTransaction checks the inputs before a
' save. After commit the table is marked as changed, and a modified row is redrawn in the caller's
' grid when one was given. Choosing a shop reloads the position list.
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.HumanResources


Public Class frmEmployeeStoreValMention
    Private m_EmployeeStoreValMentionTbl As CEmployeeStoreValMentionTbl
    Private m_GridRow As beldeLio.lbnCommon.ExportedRow

    Private m_CurAction As lbeEditStatus
    Private m_FormCommonOp As VIPCardLibrary.TFormCommonOp
    ''' <summary>
    ''' oGridRow is the caller's grid row for the record. It is handed back through
    ''' AC_GetBackRecordEvent and repainted after a modify. It may be Nothing.
    ''' </summary>
    Public Sub New(ByVal oEmployeeStoreValMentionTbl As CEmployeeStoreValMentionTbl, ByVal e As lbeEditStatus, Optional ByVal oGridRow As beldeLio.lbnCommon.ExportedRow = Nothing)
        MyBase.New()

        m_EmployeeStoreValMentionTbl = Nothing
        m_FormCommonOp = New VIPCardLibrary.TFormCommonOp(g_App, Me)
        Me.m_CurAction = e
        m_GridRow = oGridRow
        m_EmployeeStoreValMentionTbl = oEmployeeStoreValMentionTbl
        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' This constructor leaves the grid row unset and does not set the mode. InitMe then makes a
    ''' new table.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        m_EmployeeStoreValMentionTbl = Nothing
        m_FormCommonOp = New VIPCardLibrary.TFormCommonOp(g_App, Me)

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
    End Sub
    Private Sub frmEmployeeStoreValMention_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' BeginTask runs before InitMe and EndTask runs in Finally, so each start is paired
            ' with an end even when initialisation throws. On failure the form's controls are
            ' disabled and the error is shown instead of raised.
            g_App.DB.BeginTask()
            InitMe()
        Catch ex As Exception
            EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try

    End Sub

    Private Sub InitMe()
        KeyPreview = True

        ' Provides a table when the caller gave none, so the field bindings below always have a
        ' target.
        If m_EmployeeStoreValMentionTbl Is Nothing Then m_EmployeeStoreValMentionTbl = New CEmployeeStoreValMentionTbl(g_App)
        With m_EmployeeStoreValMentionTbl.Fields
            '附加可视化编辑控件
            .Item("ShopID").AttachControl(txtShopID)
            .Item("PosiID").AttachControl(txtPosiID)
            .Item("ReceiveMoneyFrom").AttachControl(txtReceiveMoneyFrom)
            .Item("ReceiveMoneyTo").AttachControl(txtReceiveMoneyTo)
            .Item("MentionType").AttachControl(txtMentionType)
            .Item("MentionValue").AttachControl(txtMentionValue)
            .Item("State").AttachControl(txtState)


        End With
        AC.OnlyOneButtonMode = True

        AC.AttachTableOperater(m_EmployeeStoreValMentionTbl.TableOperater)

        '窗体内可视化编辑空间布局，或者Tab顺序调整
        m_EmployeeStoreValMentionTbl.TableOperater.AdjustTabIndex(0)

        ' Places AC after the field editors in the tab order.
        AC.TabIndex = m_EmployeeStoreValMentionTbl.Fields.Count + 1

        ' A mode other than these three runs no action and leaves the title as it is.
        If m_CurAction = lbeEditStatus.esNew Then
            Me.Text = Me.Text & "->" & "新增"

            AC.ExecAction(lbeButtonType.btNew)
        ElseIf m_CurAction = lbeEditStatus.esModify Then
            Me.Text = Me.Text & "->" & "修改"

            AC.ExecAction(lbeButtonType.btModify)
        ElseIf m_CurAction = lbeEditStatus.esSearch Then
            Me.Text = Me.Text & "->" & "查询"

            AC.ExecAction(lbeButtonType.btSearch)
        End If

    End Sub

    Private Sub AC_AfterAction(ByVal sender As Object, ByVal e As DataAction.CDataActionParams) Handles AC.AfterAction

    End Sub

    Private Sub AC_AfterNewRecord(ByVal eEditStatus As lbeEditStatus, ByVal oCurRecord As TRecordBase) Handles AC.AfterNewRecord
        ' Only a brand-new record gets its ShopID from the global "SelectedShopID" value. Modified
        ' records keep their own.
        If eEditStatus = lbeEditStatus.esNew Then
            With CType(oCurRecord, CEmployeeStoreValMentionTbl.CEmployeeStoreValMentionRecord)
                .ShopID = g_App.AppService.GlobalValue("SelectedShopID")
            End With

        End If
    End Sub


    Private Sub AC_AfterCommitTransaction(ByVal sender As Object, ByVal e As DataAction.DataActionAfterUpdateArgs) Handles AC.AfterCommitTransaction
        Select Case e.EditStatus
            Case lbeEditStatus.esNew
                ' DataChanged tells the caller that the table needs reloading. It is set before
                ' the prompt, so it holds whether the user goes on adding or closes.
                m_EmployeeStoreValMentionTbl.DataChanged = True

                If MsgBox("是否继续新增记录吗？", MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                    Me.Close()
                End If
            Case lbeEditStatus.esModify
                ' When the dialog was given a grid row, the edited row is
                ' redrawn through m_GridRow.Grid; BeginUpdate/EndUpdate keep the grid from
                ' repainting until the row values are written.
                If True Then
                    If m_GridRow IsNot Nothing Then
                        m_GridRow.Grid.BeginUpdate()
                        e.UpdatedRecord.UpdateGridRowValues(e.UpdatedRecord.RelatedGridRow)
                        m_GridRow.Grid.EndUpdate(True)
                    End If
                    ' CloseForm is set and Close is called, so the dialog ends after every
                    ' successful modify.
                    e.CloseForm = True
                    m_EmployeeStoreValMentionTbl.DataChanged = True
                    MsgBox(m_EmployeeStoreValMentionTbl.TableText & "修改成功!")
                    Me.Close()
                End If
        End Select
    End Sub

    Private Sub AC_BeforeTransaction(ByRef bCancel As Boolean) Handles AC.BeforeTransaction
        ' The checks run in a fixed order, and each failure sets bCancel, focuses the offending
        ' editor and exits, so only the first problem is reported. Both range ends must be above
        ' zero.
        If ((TxtToNum(txtReceiveMoneyFrom.EditorValue)) <= 0) Then

            MsgBox(txtReceiveMoneyFrom.LabelText + " 不能为零！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            bCancel = True
            txtReceiveMoneyFrom.EditorSelect()
            Exit Sub
        End If

        If TxtToNum(txtReceiveMoneyTo.EditorValue) <= 0 Then

            MsgBox(txtReceiveMoneyTo.LabelText + " 不能为零！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            bCancel = True
            txtReceiveMoneyTo.EditorSelect()
            Exit Sub
        End If

        ' The comparison is strict, so equal bounds pass. From=100 and To=50 cancels here and puts
        ' focus back on ReceiveMoneyFrom.
        If TxtToNum(txtReceiveMoneyTo.EditorValue) < TxtToNum(txtReceiveMoneyFrom.EditorValue) Then
            MsgBox("充值金额上限<充值金额下限！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            bCancel = True
            txtReceiveMoneyFrom.EditorSelect()
            Exit Sub
        End If
        ' The required text fields are checked only after the money range is valid.
        If txtShopID.ValueIsEmpty Then

            MsgBox(txtShopID.LabelText + " 不能为空！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            bCancel = True
            txtShopID.EditorSelect()
            Exit Sub

        End If
        If txtPosiID.ValueIsEmpty Then

            MsgBox(txtPosiID.LabelText + " 不能为空！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            bCancel = True
            txtPosiID.EditorSelect()
            Exit Sub
        End If

        If txtMentionValue.ValueIsEmpty Then

            MsgBox(txtMentionValue.LabelText + " 不能为空！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            bCancel = True
            txtMentionValue.EditorSelect()
            Exit Sub
        End If
        If txtMentionType.ValueIsEmpty Then
            MsgBox("提成类型：不能为空！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            bCancel = True
            txtMentionType.EditorSelect()
            Exit Sub
        End If

    End Sub

    Private Sub AC_GetBackRecordEvent(ByVal sender As Object, ByRef e As DataAction.DataActionGetBackRecordArgs) Handles AC.GetBackRecordEvent
        ' Returns the grid row given to the constructor, or Nothing if none was given.
        e.GetBackGridRow = m_GridRow

    End Sub


    Private Sub txtShopID_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtShopID.EditorSelectedIndexChanged
        '取得下拉控件选择的索引（主键值）
        Try
            Dim iPosiID As Integer
            ' The key of the chosen shop selects which position items gPosiComboBoxFillItems
            ' returns for the PosiID editor. A failure is shown in a message box, so a bad
            ' selection does not stop the form.
            iPosiID = txtShopID.GetComboxEditorKey
            m_EmployeeStoreValMentionTbl.Fields.Item("PosiID").RefreshComboBoxFillItems(VIPCardLibrary.HumanResources.CWKTypeTbl.gPosiComboBoxFillItems(g_App, iPosiID))

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)

        End Try

    End Sub

End Class
