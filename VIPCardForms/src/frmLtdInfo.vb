' Edits the single company-information record: its name, web address, phone number and two image
' file IDs. On load, the record's fields are bound to the text controls and filled from the
' database, or the record is set up as new if none exists. The two image controls raise read and
' write events, which this form answers by loading or storing file bodies in the file table.
' Saving copies the control values back, submits the record and stores the name in the INI file.
' Two buttons also back up or restore system rights after a yes/no prompt.
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Sys
Imports beldeLio.lbnCommon

Public Class frmLtdInfo

#Region "私有变量定义"
    Private m_LtdInfoTbl As CLtdInfoTbl = Nothing
    Private m_GridRow As ExportedRow
    Private m_CurAction As lbeEditStatus
    Private m_LtdInfoRecord As CLtdInfoTbl.CLtdInfoRecord
    Private m_OldShopID As Integer = 0
#End Region

    Public Sub New()
        '此调用是设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化。
    End Sub

    ''' <summary>
    ''' Escape closes the form even when a child control has focus, because InitMe turns on
    ''' KeyPreview.
    ''' </summary>
    Private Sub frmLtdInfo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmLtdInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call InitMe()
    End Sub

    ''' <summary>
    ''' The fields must be attached to controls before SetValuesToControls, or no control would
    ''' receive a value.
    ''' </summary>
    Private Sub InitMe()

        KeyPreview = True
        m_LtdInfoTbl = New CLtdInfoTbl(g_App)
        m_LtdInfoRecord = CType(m_LtdInfoTbl.NewRecord(lbeRecordState.rsAdded), CLtdInfoTbl.CLtdInfoRecord)
        '连接属性和控件
        With m_LtdInfoTbl.Fields
            .Item("LtdName").AttachControl(Me.txtLtdName)
            .Item("LtdURL").AttachControl(Me.txtLtdURL)
            .Item("LtdPhoneNo").AttachControl(Me.txtLtdPhoneNo)
            .Item("LogoFileID").AttachControl(Me.txtLogoFileID)
            .Item("SmallIconFileID").AttachControl(Me.txtSmallIconFileID)
        End With
        ' If the record is found in the database, later submits update it. Otherwise the first
        ' submit inserts it.
        If m_LtdInfoRecord.GetDetail Then
            m_LtdInfoRecord.SetModified()
        Else
            m_LtdInfoRecord.SetAdded()
        End If
        m_LtdInfoRecord.SetValuesToControls()
    End Sub

    ''' <summary>
    ''' The logo control asks for the bytes and title of a stored file. An ID of 0 or less skips the
    ''' database lookup entirely, and it returns Nothing with an empty title, as a missing record
    ''' does.
    ''' </summary>
    Private Sub txtLogoFileID_ReadFileBodyEvent(ByVal sender As Object, ByVal e As CReadImageFileBodyArgs) Handles txtLogoFileID.ReadFileBodyEvent
        Dim tFileTbl As New CFileTbl(g_App)
        Dim tFileRecord As CFileTbl.CFileRecord

        tFileRecord = CType(tFileTbl.NewRecord(lbeRecordState.rsModified), CFileTbl.CFileRecord)

        tFileRecord.FileID = e.FileID

        If tFileRecord.FileID > 0 AndAlso tFileRecord.GetDetail Then
            e.FileBytes = tFileRecord.FileBody
            e.FileTitle = tFileRecord.FileTitle
        Else
            e.FileBytes = Nothing
            e.FileTitle = ""
        End If

    End Sub

    ''' <summary>
    ''' A FileID of 0 is always inserted. A nonzero ID is updated if it exists and inserted
    ''' otherwise. The record's FileID is then returned through e.rtFileID, so the control learns
    ''' the ID it now refers to.
    ''' </summary>
    Private Sub txtLogoFileID_WriteFileBodyEvent(ByVal sender As Object, ByVal e As CWriteImageFileBodyArgs) Handles txtLogoFileID.WriteFileBodyEvent
        Dim tFileTbl As New CFileTbl(g_App)
        Dim tFileRecord As CFileTbl.CFileRecord

        tFileRecord = CType(tFileTbl.NewRecord(lbeRecordState.rsAdded), CFileTbl.CFileRecord)
        tFileRecord.FileID = e.rtFileID
        If tFileRecord.FileID = 0 Then
            tFileRecord.SetAdded()
        Else
            If tFileRecord.CheckExist(True) Then
                tFileRecord.SetModified()
            Else
                tFileRecord.SetAdded()
            End If
        End If
        tFileRecord.FileBody = e.FileBytes
        tFileRecord.FileTitle = e.FileTitle
        tFileRecord.SubmitExtend(True)
        e.rtFileID = tFileRecord.FileID

    End Sub

    ''' <summary>
    ''' Same lookup as the logo reader, for the small icon control.
    ''' </summary>
    Private Sub txtSmallIconFileID_ReadFileBodyEvent(ByVal sender As Object, ByVal e As CReadImageFileBodyArgs) Handles txtSmallIconFileID.ReadFileBodyEvent
        Dim tFileTbl As New CFileTbl(g_App)
        Dim tFileRecord As CFileTbl.CFileRecord

        tFileRecord = CType(tFileTbl.NewRecord(lbeRecordState.rsModified), CFileTbl.CFileRecord)

        tFileRecord.FileID = e.FileID

        If tFileRecord.FileID > 0 AndAlso tFileRecord.GetDetail Then
            e.FileBytes = tFileRecord.FileBody
            e.FileTitle = tFileRecord.FileTitle
        Else
            e.FileBytes = Nothing
            e.FileTitle = ""
        End If
    End Sub

    ''' <summary>
    ''' Same insert-or-update rule as the logo writer, for the small icon file.
    ''' </summary>
    Private Sub txtSmallIconFileID_WriteFileBodyEvent(ByVal sender As Object, ByVal e As CWriteImageFileBodyArgs) Handles txtSmallIconFileID.WriteFileBodyEvent
        Dim tFileTbl As New CFileTbl(g_App)
        Dim tFileRecord As CFileTbl.CFileRecord

        tFileRecord = CType(tFileTbl.NewRecord(lbeRecordState.rsAdded), CFileTbl.CFileRecord)
        tFileRecord.FileID = e.rtFileID
        If tFileRecord.FileID = 0 Then
            tFileRecord.SetAdded()
        Else
            If tFileRecord.CheckExist(True) Then
                tFileRecord.SetModified()
            Else
                tFileRecord.SetAdded()
            End If
        End If
        tFileRecord.FileBody = e.FileBytes
        tFileRecord.FileTitle = e.FileTitle
        tFileRecord.SubmitExtend(True)
        e.rtFileID = tFileRecord.FileID
    End Sub

    ''' <summary>
    ''' After the first submit of a new record, marking it modified makes any later save from this
    ''' form an update rather than a second insert. The name is also written to the LtdInfo section
    ''' of the INI file. DialogResult OK tells the caller that a save happened.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' 把控件中的值赋值到表中
        m_LtdInfoRecord.GetValuesFromControls()
        m_LtdInfoRecord.SubmitExtend(True)
        m_LtdInfoRecord.SetModified()
        g_App.FileManager.Ini.WriteValue("LtdInfo", "LtdName", CType(txtLtdName.EditorValue, String))
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Any database error from the backup is shown before the completion message.
    ''' </summary>
    Private Sub btnBackupRights_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackupRights.Click

        If MsgBox("要备份系统权限吗？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            g_App.AutoTask.BackupSysRights()

            g_App.DB.DisplayErrorMsgIfExist()

            MsgBox("备份完成")
        End If
    End Sub

    ''' <summary>
    ''' Restore follows the same confirm, run, show-errors, report sequence as backup.
    ''' </summary>
    Private Sub btnRestoreRights_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestoreRights.Click
        If MsgBox("要恢复系统权限吗？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            g_App.AutoTask.RestoreSysRights()

            g_App.DB.DisplayErrorMsgIfExist()

            MsgBox("恢复完成")
        End If

    End Sub

    Private Sub txtLogoFileID_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLogoFileID.Load
    End Sub
End Class
