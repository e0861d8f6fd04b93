Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio.lbnCommon

Imports VIPCardLibrary

''' <summary>
''' The small edit forms over one table row (unit, worker, position, template file, member file):
''' one text editor per named field (a combo box where the field has fill items), saved by the
''' data action button; a new row leaves the form open for the next one, a changed row closes it.
''' </summary>
Public Class frmTableEdit

    Protected m_Tbl As TTableBase
    Protected m_GridRow As ExportedRow
    Protected m_CurAction As lbeEditStatus
    Private ReadOnly m_FieldNames() As String
    Protected ReadOnly m_Editors As New Dictionary(Of String, CtlTextEditor)

    Public Sub New()
        Me.New(Nothing, lbeEditStatus.esNone, Nothing)
    End Sub

    Public Sub New(ByVal oTbl As TTableBase, ByVal e As lbeEditStatus, ByVal oGridRow As ExportedRow, ByVal ParamArray sFieldNames() As String)
        m_Tbl = oTbl
        m_CurAction = e
        m_GridRow = oGridRow
        m_FieldNames = sFieldNames
        InitializeComponent()
        KeyPreview = True
        Dim y As Integer = 12
        For Each sName As String In sFieldNames
            Dim ed As New CtlTextEditor
            ed.Name = "txt" & sName
            ed.Location = New System.Drawing.Point(12, y)
            ed.Size = New System.Drawing.Size(420, 23)
            ed.LabelWidth = 100
            ed.TextWidth = 300
            pnlFields.Controls.Add(ed)
            m_Editors.Add(sName, ed)
            y += 30
        Next
        ClientSize = New System.Drawing.Size(450, y + 60)
    End Sub

    Private Sub frmTableEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If m_Tbl Is Nothing Then Return
        Try
            g_App.DB.BeginTask()
            InitMe()
        Catch exp As System.Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(exp.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    Private Sub InitMe()
        For Each sName As String In m_FieldNames
            Dim f As TField = m_Tbl.Fields(sName)
            Dim ed As CtlTextEditor = m_Editors(sName)
            ' A flag is ticked even where its field names its values for the lists.
            If f.MyDataCategory = MyDataCategory.Flag Then
                ed.EditorType = lbeEditorType.CheckBox
            ElseIf f.HasComboBoxFillItems Then
                ed.EditorType = lbeEditorType.ComboBox
            ElseIf f.MyDataCategory = MyDataCategory.Date OrElse f.MyDataCategory = MyDataCategory.DateTime Then
                ed.EditorType = lbeEditorType.DateTime
            ElseIf f.MyDataCategory = MyDataCategory.Numeric OrElse f.MyDataCategory = MyDataCategory.Money OrElse f.MyDataCategory = MyDataCategory.Integer Then
                ed.EditorType = lbeEditorType.Numeric
            End If
            f.AttachControl(ed)
        Next
        btnFile.Visible = (FileFieldName <> "")
        AC.OnlyOneButtonMode = True
        AC.AttachTableOperater(m_Tbl.TableOperater)
        m_Tbl.TableOperater.AdjustTabIndex(0)
        AC.TabIndex = m_Tbl.Fields.Count + 1

        If m_CurAction = lbeEditStatus.esNew Then
            Me.Text = Me.Text & "->新增"
            AC.ExecAction(lbeButtonType.btNew)
        ElseIf m_CurAction = lbeEditStatus.esModify Then
            Me.Text = Me.Text & "->修改"
            AC.ExecAction(lbeButtonType.btModify)
        End If
    End Sub

    Private Sub AC_AfterCommitTransaction(ByVal sender As Object, ByVal e As DataAction.DataActionAfterUpdateArgs) Handles AC.AfterCommitTransaction
        m_Tbl.DataChanged = True
        If e.EditStatus = lbeEditStatus.esModify Then
            e.CloseForm = True
            MsgBox(m_Tbl.TableText & "修改成功!")
        End If
    End Sub

    ''' <summary>A binary field filled from a file the user picks (its name goes to FileTitle when empty).</summary>
    Protected Property FileFieldName As String = ""
    Private m_FileBytes As Byte()

    Private Sub btnFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFile.Click
        Using dlg As New OpenFileDialog
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            m_FileBytes = System.IO.File.ReadAllBytes(dlg.FileName)
            If m_Editors.ContainsKey("FileTitle") AndAlso CStr(m_Editors("FileTitle").EditorValue & "") = "" Then
                m_Editors("FileTitle").EditorValue = System.IO.Path.GetFileName(dlg.FileName)
            End If
        End Using
    End Sub

    Private Sub AC_BeforeUpdate(ByRef bCancel As Boolean) Handles AC.BeforeUpdate
        If FileFieldName = "" Then Return
        If m_FileBytes IsNot Nothing Then
            m_Tbl.TableOperater.CurrentRecord.FieldValue(FileFieldName) = m_FileBytes
        ElseIf m_CurAction = lbeEditStatus.esNew Then
            MsgBox("请选择文件！", MsgBoxStyle.Critical)
            bCancel = True
        End If
    End Sub

    ''' <summary>A new row takes the tenant (RegisterID) when the table has one.</summary>
    Protected Overridable Sub OnNewRecord(ByVal oRecord As TRecordBase)
        If m_Tbl.Fields.ContainsKey("RegisterID") AndAlso Val(oRecord.FieldValue("RegisterID") & "") = 0 Then oRecord.FieldValue("RegisterID") = g_App.RegisterID
    End Sub

    Private Sub AC_AfterNewRecord(ByVal eEditStatus As lbeEditStatus, ByVal oCurRecord As TRecordBase) Handles AC.AfterNewRecord
        If eEditStatus = lbeEditStatus.esNew Then OnNewRecord(oCurRecord)
    End Sub

    Private Sub AC_GetBackRecordEvent(ByVal sender As Object, ByRef e As DataAction.DataActionGetBackRecordArgs) Handles AC.GetBackRecordEvent
        e.GetBackGridRow = m_GridRow
    End Sub

End Class
