' Provides the edit form for one field definition of a system table, bound to a CSysFieldTbl and
' driven by the AC action control. The constructor takes the field table, an edit status and an
' optional grid row. Load runs InitMe inside a database task: InitMe binds each field to its
' editor, then starts the new, modify or search action. After a new field is saved, the parent
' table is created in the database if it does not exist yet, and the column is added to it. After
' a modify, the grid row is refreshed. The combo handlers enable or disable the editors that
' depend on them.
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper
Imports VIPCardLibrary.Sys
Imports beldeLio.lbnCommon
Imports lbBasicFunctions_V1

Public Class frmSysField

    Private m_SysFieldRecord As CSysFieldTbl.CSysFieldRecord = Nothing
    Private m_SysFieldTbl As CSysFieldTbl = Nothing
    Private m_GridRow As ExportedRow
    ''' <summary>
    ''' Decides which AC action InitMe starts and which branch of AC_AfterUpdate runs.
    ''' </summary>
    Private m_CurAction As lbeEditStatus
    ''' <summary>
    ''' Parent table record, taken from the field table. AC_AfterUpdate reads TableType, TableID and
    ''' TableCreated from it and writes TableCreated.
    ''' </summary>
    Private m_SysTableRecord As CSysTableTbl.CSysTableRecord

    Public Sub New(ByVal oSysFieldTbl As CSysFieldTbl, ByVal e As lbeEditStatus, Optional ByVal oGridRow As ExportedRow = Nothing)

        m_CurAction = e
        m_GridRow = oGridRow
        m_SysFieldTbl = oSysFieldTbl
        m_SysTableRecord = oSysFieldTbl.SysTableRecord
        ' Fails early here so that AC_AfterUpdate can use m_SysTableRecord without a null check.
        If m_SysTableRecord Is Nothing Then Throw New Exception("SysTableRecord is nothing.")

        ' 此调用是设计器所必需的。
        InitializeComponent()
    End Sub

    Public Sub New()


        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    Private Sub frmSysField_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmSysField_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The Finally block ends the task that this line begins, even when InitMe throws.
            g_App.DB.BeginTask()
            InitMe()
        Catch ex As Exception
            ' If binding fails, the form's controls are disabled so no edit can start on a
            ' half-initialised form.
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()


        End Try
    End Sub

    Private Sub InitMe()
        ' Each name passed to Item must match a field of m_SysFieldTbl, because AttachControl
        ' binds that field to the editor named here.
        With m_SysFieldTbl.Fields
            .Item("FieldType").AttachControl(txtFieldType)
            .Item("FieldText").AttachControl(txtFieldText)
            .Item("DataLength").AttachControl(txtDataLength)
            .Item("CanRepeated").AttachControl(txtCanRepeated)
            .Item("AllowNull").AttachControl(txtAllowNull)
            .Item("ShowInGrid").AttachControl(txtShowInGrid)
            .Item("IsSearchField").AttachControl(txtIsSearchField)
            .Item("EditorType").AttachControl(txtEditorType)
            .Item("EditorWidthMode").AttachControl(txtEditorWidthMode)
            .Item("EditorWidth").AttachControl(txtEditorWidth)
            .Item("EditorHeightMode").AttachControl(txtEditorHeightMode)
            .Item("EditorHeight").AttachControl(txtEditorHeight)
            .Item("ValueList").AttachControl(txtValueList)
        End With
        AC.OnlyOneButtonMode = True
        AC.AttachTableOperater(m_SysFieldTbl.TableOperater)
        ' Field editors get tab indices starting at 0, and the action control is placed after all
        ' of them at Count + 1.
        m_SysFieldTbl.TableOperater.AdjustTabIndex(0)
        AC.TabIndex = m_SysFieldTbl.Fields.Count + 1

        ' The title gets a suffix for the mode. Any other edit status leaves AC with no starting
        ' action.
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

    Private Sub AC_AfterAction(ByVal sender As Object, ByVal e As lbnDataAccess.DataAction.CDataActionParams) Handles AC.AfterAction
        If e.ClickButton = lbeButtonType.btCancel Then
            Exit Sub
        End If
    End Sub

    Private Sub AC_AfterCommitTransaction(ByVal sender As Object, ByVal e As lbnDataAccess.DataAction.DataActionAfterUpdateArgs) Handles AC.AfterCommitTransaction

    End Sub

    Private Sub AC_AfterUpdate(ByVal sender As Object, ByVal e As lbnDataAccess.DataAction.DataActionAfterUpdateArgs) Handles AC.AfterUpdate
        Select Case e.EditStatus
            Case lbeEditStatus.esNew
                ' Flags the field table as changed before any schema script runs.
                m_SysFieldTbl.DataChanged = True
                Dim oSql As New CCreateTableSql(g_App, m_SysTableRecord.TableType, m_SysTableRecord.TableID)
                ' A TableCreated value below 1 means the physical table does not exist yet. For
                ' the first field of a new table, the value 0 leads to the create and primary key
                ' scripts, and TableCreated becomes 1 and is submitted. The second field skips
                ' this block.
                If m_SysTableRecord.TableCreated < 1 Then
                    g_App.DB.ExecSql(oSql.GetCreateScript)
                    If Len(oSql.PrimaryKeyScript) > 0 Then g_App.DB.ExecSql(oSql.PrimaryKeyScript)
                    ' TableCreated is set and saved only if the database reports no errors, so a
                    ' failed create is tried again on the next new field.
                    If g_App.DB.Errors.Count < 1 Then
                        m_SysTableRecord.TableCreated = 1
                        m_SysTableRecord.Submit(True)
                    End If
                End If
                ' The record that was just saved supplies the column definition for the add-field
                ' script.
                Dim oField As CSysFieldTbl.CSysFieldRecord = AC.TableOperater.CurrentRecord
                g_App.DB.ExecSql(oSql.GetAddFieldScript(oField))
                g_App.DB.DisplayErrorMsgIfExist()
                ' The form closes only after error-free scripts, so on an error it stays open with
                ' the entered data.
                If g_App.DB.Errors.Count < 1 Then
                    Me.Close()
                End If
            Case lbeEditStatus.esModify
                ' The modify path does nothing unless a grid row was passed to the constructor.
                ' BeginUpdate and EndUpdate wrap the refresh of the row's values.
                If Not m_GridRow Is Nothing Then
                    m_GridRow.Grid.BeginUpdate()
                    e.UpdatedRecord.UpdateGridRowValues(e.UpdatedRecord.RelatedGridRow)
                    m_GridRow.Grid.EndUpdate(True)
                    e.CloseForm = True
                    If g_App.DB.Errors.Count < 1 Then
                        MsgBox("时段信息修改成功!")
                        Me.Close()
                    End If
                End If
        End Select
    End Sub

    Private Sub AC_BeforeTransaction(ByRef bCancel As Boolean) Handles AC.BeforeTransaction

    End Sub

    Private Sub AC_GetBackRecordEvent(ByVal sender As Object, ByRef e As lbnDataAccess.DataAction.DataActionGetBackRecordArgs) Handles AC.GetBackRecordEvent
        ' Gives AC the grid row this form was opened from.
        e.GetBackGridRow = m_GridRow
    End Sub

    Private Sub AC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AC.Load
    End Sub

    Private Sub txtFieldType_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFieldType.EditorSelectedIndexChanged
        Dim enm As lbDataAccessHelper.lbnDataAccess.MyDataTEnum
        ' Maps the displayed type back to its MyDataTEnum key. The key's data category decides
        ' whether a length can be edited.
        enm = m_SysFieldTbl.Fields("FieldType").ComboBoxFillItems.GetKey(txtFieldType.EditorValue)
        Select Case lbDataAccessHelper.lbnDBConvert.DataTypes.TMyDataType.GetDataCategory(enm)
            Case MyDataCategory.Money, MyDataCategory.[Integer], _
                MyDataCategory.General

                txtDataLength.Enabled = True
                ' Money, Integer and General types need a length. A length that converts to 0,
                ' such as an empty box, is set to 10.
                If TxtToNum(txtDataLength.EditorValue) = 0 Then txtDataLength.EditorValue = 10
            Case MyDataCategory.[Date]
                txtDataLength.Enabled = False
            Case MyDataCategory.Numeric
                txtDataLength.Enabled = False
            Case MyDataCategory.Identity, MyDataCategory.Identity
                txtDataLength.Enabled = False
            Case Else
                txtDataLength.Enabled = False
        End Select
    End Sub

    Private Sub txtFieldType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFieldType.Load

    End Sub

    Private Sub txtEditorWidthMode_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEditorWidthMode.EditorSelectedIndexChanged
        Dim lbeEditorWidthMode As lbeEditorWidthMode
        lbeEditorWidthMode = m_SysFieldTbl.Fields("EditorWidthMode").ComboBoxFillItems.GetKey(txtEditorWidthMode.EditorValue)
        ' The width editor is enabled only when the width mode is lbeFixWidth.
        txtEditorWidth.Enabled = lbeEditorWidthMode = lbeEditorWidthMode.lbeFixWidth
    End Sub

    Private Sub txtEditorHeightMode_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEditorHeightMode.EditorSelectedIndexChanged
        Dim lbeEditorHeightMode As lbeEditorHeightMode
        lbeEditorHeightMode = m_SysFieldTbl.Fields("EditorHeightMode").ComboBoxFillItems.GetKey(txtEditorHeightMode.EditorValue)
        ' The height editor follows the same rule, enabled only for lbeFixHeight.
        txtEditorHeight.Enabled = lbeEditorHeightMode = lbeEditorHeightMode.lbeFixHeight
    End Sub
End Class
