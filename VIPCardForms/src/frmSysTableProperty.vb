' Edits five editor-layout fields of a system table record in a dialog. The parameterized
' constructor stores the table, edit status and record. Load runs InitMe inside a database task,
' binding the fields to text boxes and filling them from the record. OK copies the boxes back into
' the record, submits it and closes with DialogResult.OK.
Imports VipCardResDll
Imports VIPCardLibrary.Sys
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio.lbnCommon

Public Class frmSysTableProperty
    Dim m_SysTableRecord As CSysTableTbl.CSysTableRecord = Nothing
    Dim m_SysTableTbl As CSysTableTbl = Nothing
    Dim m_GridRow As ExportedRow
    Dim m_CurAction As lbeEditStatus

#Region "init"
    '新建
    Public Sub New(ByVal oSysTableTbl As CSysTableTbl, ByVal e As lbDataAccessHelper.lbnDataAccess.lbeEditStatus, ByVal oSysTableRecord As CSysTableTbl.CSysTableRecord)
        Me.m_CurAction = e
        Me.m_SysTableRecord = oSysTableRecord
        Me.m_SysTableTbl = oSysTableTbl

        ' The record is checked before InitializeComponent, so a missing record throws before any
        ' controls are built.
        If Me.m_SysTableRecord Is Nothing Then
            Throw New Exception("SysTableRecord is nothing.")
        End If

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' This constructor leaves the table and record as Nothing, so InitMe throws on Load and the
    ''' catch branch runs.
    ''' </summary>
    Public Sub New()
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
    End Sub

    Private Sub frmSysTableProperty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmSysTableProperty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            g_App.DB.BeginTask()
            Call InitMe()
        Catch exp As Exception
            ' On any failure the controls are switched off before the message; the Finally still
            ' calls EndTask.
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(exp.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    Private Sub InitMe()
        With Me.m_SysTableTbl.Fields
            .Item("EditorColumns").AttachControl(Me.txtEditorColumns)
            .Item("DefaultEditorHeight").AttachControl(Me.txtDefaultEditorHeight)
            .Item("EditorRowSep").AttachControl(Me.txtEditorRowSep)
            .Item("EditorColumnSep").AttachControl(Me.txtEditorColumnSep)
            .Item("EditorLabelWidth").AttachControl(Me.txtEditorLabelWidth)
        End With

        Me.m_SysTableTbl.AdjustTabIndex(0)

        ' Must follow the AttachControl calls, since values are written into the attached
        ' controls.
        Me.m_SysTableRecord.SetValuesToControls()

    End Sub
#End Region

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Controls are read into the record before Submit; errors here are not caught, unlike in
        ' Load.
        Me.m_SysTableRecord.GetValuesFromControls()
        Me.m_SysTableRecord.Submit(True)

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
End Class
