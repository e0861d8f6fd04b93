' Edits one record of CEmployeeSaleCardMentionTbl in a form that opens in new, modify or search
' mode. The constructor stores the table, the mode and an optional grid row, and InitMe reads them
' on Load to bind six table fields to their editors and start the action that matches the mode.
' The handlers then check required values before saving, set ShopID on new records, and either
' offer to add another record or refresh the grid row and close. Choosing a shop reloads the
' position choices for that shop.
Imports lbBasicFunctions_V1.lbnUtilities
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.HumanResources
Imports beldeLio.lbnCommon
Public Class frmEmployeeSaleCardMention
#Region "定义变量"
    ''' <summary>
    ''' If the caller passes Nothing, InitMe creates a new table, so this is set once Load has run.
    ''' </summary>
    Private m_EmployeeSaleCardMentionTbl As CEmployeeSaleCardMentionTbl = Nothing
    ''' <summary>
    ''' Handed back in GetBackRecordEvent and refreshed after a modify; it stays Nothing when the
    ''' caller gives no row.
    ''' </summary>
    Private m_GridRow As ExportedRow
    ''' <summary>
    ''' Any value other than esNew, esModify or esSearch leaves the title unchanged and starts no
    ''' action.
    ''' </summary>
    Private m_CurAction As lbDataAccessHelper.lbnDataAccess.lbeEditStatus
    Private m_FormCommonOp As VIPCardLibrary.TFormCommonOp = New VIPCardLibrary.TFormCommonOp(g_App, Me)
#End Region
#Region "初始化"

    ''' <summary>
    ''' The fields are assigned before InitializeComponent, because the Load handler reads them.
    ''' </summary>
    Public Sub New(ByVal oEmployeeSaleCardMentionTbl As CEmployeeSaleCardMentionTbl, ByVal e As lbeEditStatus, Optional ByVal oGridRow As ExportedRow = Nothing)
        m_CurAction = e
        m_GridRow = oGridRow
        m_EmployeeSaleCardMentionTbl = oEmployeeSaleCardMentionTbl

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' This constructor leaves the table and the grid row as Nothing, so InitMe builds a fresh
    ''' table.
    ''' </summary>
    Public Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
    End Sub

    Private Sub frmEmployeeSaleCardMention_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' BeginTask is paired with EndTask in Finally, so the task is closed even when InitMe
            ' throws.
            g_App.DB.BeginTask()
            InitMe()
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try

    End Sub

    Private Sub InitMe()
        Me.KeyPreview = True
        Dim Fs As TFieldList
        If m_EmployeeSaleCardMentionTbl Is Nothing Then
            m_EmployeeSaleCardMentionTbl = New CEmployeeSaleCardMentionTbl(g_App)
        End If
        Fs = m_EmployeeSaleCardMentionTbl.Fields
        ' Each AttachControl ties a table field to its editor by field name, so the names must
        ' match the table's fields.
        Fs.Item("ShopID").AttachControl(Me.txtShopID)
        Fs.Item("MemberGradeID").AttachControl(Me.txtMemberGradeID)
        Fs.Item("PosiID").AttachControl(Me.txtPosiID)
        Fs.Item("MentionType").AttachControl(Me.txtMentionType)
        Fs.Item("MentionValue").AttachControl(Me.txtMentionValue)
        Fs.Item("State").AttachControl(Me.txtState)
        Fs = Nothing
        AC.OnlyOneButtonMode = True
        AC.AttachTableOperater(m_EmployeeSaleCardMentionTbl.TableOperater)
        m_EmployeeSaleCardMentionTbl.TableOperater.AdjustTabIndex(0)
        AC.TabIndex = m_EmployeeSaleCardMentionTbl.Fields.Count + 1
        ' Each known mode adds a suffix to the title and starts the matching button action.
        If m_CurAction = lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esNew Then
            Text = Text & "->新增"
            AC.ExecAction(lbeButtonType.btNew)
        ElseIf m_CurAction = lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esModify Then
            Text = Text & "->修改"
            AC.ExecAction(lbeButtonType.btModify)
        ElseIf m_CurAction = lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esSearch Then
            Text = Text & "->查询"
            AC.ExecAction(lbeButtonType.btSearch)
        End If
    End Sub
#End Region
#Region "AC数据提交"
    Private Sub AC_AfterAction(ByVal sender As Object, ByVal e As DataAction.CDataActionParams) Handles AC.AfterAction
    End Sub
    Private Sub AC_AfterNewRecord(ByVal eEditStatus As lbDataAccessHelper.lbnDataAccess.lbeEditStatus, ByVal oCurRecord As TRecordBase) Handles AC.AfterNewRecord
        If eEditStatus = lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esNew Then
            With CType(oCurRecord, CEmployeeSaleCardMentionTbl.CEmployeeSaleCardMentionRecord)
                ' Only new records take their default shop from the app global value
                ' "SelectedShopID". Modified records keep their stored shop.
                .ShopID = g_App.AppService.GlobalValue("SelectedShopID")
            End With
        End If
    End Sub
    Private Sub AC_AfterCommitTransaction(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.DataAction.DataActionAfterUpdateArgs) Handles AC.AfterCommitTransaction
        ' After an insert, DataChanged is set. Answering Yes keeps the form open for another
        ' record, and any other answer closes it.
        Select Case e.EditStatus
            Case lbeEditStatus.esNew
                m_EmployeeSaleCardMentionTbl.DataChanged = True
                If MsgBox("是否继续新增记录吗？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Else
                    Me.Close()
                End If
            Case lbeEditStatus.esModify
                ' The modify branch refreshes the grid row passed to the constructor; opening in
                ' modify mode without one skips the grid refresh.
                If True Then
                    If m_GridRow IsNot Nothing Then
                        m_GridRow.Grid.BeginUpdate()
                        e.UpdatedRecord.UpdateGridRowValues(e.UpdatedRecord.RelatedGridRow)
                        m_GridRow.Grid.EndUpdate(True)
                    End If
                    e.CloseForm = True
                    m_EmployeeSaleCardMentionTbl.DataChanged = True
                    MsgBox(m_EmployeeSaleCardMentionTbl.TableText & "修改成功!")
                    Me.Close()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' The checks run in a fixed order: MemberGradeID, ShopID, PosiID, MentionValue, then
    ''' MentionType. The first empty value cancels the save and moves focus to its editor. For
    ''' example, if both ShopID and PosiID are empty, only ShopID is reported.
    ''' </summary>
    Private Sub AC_BeforeTransaction(ByRef bCancel As Boolean) Handles AC.BeforeTransaction
        If txtMemberGradeID.ValueIsEmpty Then
            MsgBox(txtMemberGradeID.LabelText & " 不能为空！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            bCancel = True
            txtMemberGradeID.EditorSelect()
            Exit Sub
        End If
        If txtShopID.ValueIsEmpty Then
            MsgBox(txtShopID.LabelText & " 不能为空！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            bCancel = True
            txtShopID.EditorSelect()
            Exit Sub
        End If
        If txtPosiID.ValueIsEmpty Then
            MsgBox(txtPosiID.LabelText & " 不能为空！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            bCancel = True
            txtPosiID.EditorSelect()
            Exit Sub
        End If
        If txtMentionValue.ValueIsEmpty Then
            MsgBox(txtMentionValue.LabelText & " 不能为空！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            bCancel = True
            txtMentionValue.EditorSelect()
            Exit Sub
        End If
        If txtMentionType.ValueIsEmpty Then
            ' Unlike the other checks, this message uses fixed text instead of the editor's
            ' LabelText.
            MsgBox("提成类型：不能为空！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            bCancel = True
            txtMentionType.EditorSelect()
            Exit Sub
        End If
    End Sub
    Private Sub AC_GetBackRecordEvent(ByVal sender As Object, ByRef e As DataAction.DataActionGetBackRecordArgs) Handles AC.GetBackRecordEvent
        ' This returns the grid row given to the constructor, which is Nothing when none was
        ' passed.
        e.GetBackGridRow = m_GridRow
    End Sub

    Private Sub txtShopID_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtShopID.EditorSelectedIndexChanged
        Try
            ' The selected key is converted to Integer. If that conversion fails, the catch shows
            ' the error and the position list is left as it was.
            Dim ShopID As Integer = txtShopID.GetComboxEditorKey()
            ' The position choices are rebuilt for the chosen shop, so PosiID only offers
            ' positions of that shop.
            m_EmployeeSaleCardMentionTbl.Fields("PosiID").RefreshComboBoxFillItems(CWKTypeTbl.gPosiComboBoxFillItems(g_App, ShopID))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        End Try

    End Sub

#End Region

End Class
