Imports VIPCardLibrary
Imports VIPCardLibrary.Sys
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' Database backup set-up: whether the program backs the database up by itself once a day
''' (core parameter BackupSetup.AutoRunFlag), and a backup made now.
''' </summary>
Public Class frmBackupSetup

    Private Sub frmBackupSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chkAutoRun.Checked = g_App.ObjectManager.BackupSetupRecord.AutoRunFlag > 0
        lblFolder.Text = "备份目录：" & g_App.AppPath & "Backup\"
    End Sub

    Private Sub btnBackupNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackupNow.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            g_App.AutoTask.MakeBackup(True)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim oTbl As New CCoreParameterTbl(g_App)
        Dim oRec As TRecordBase = oTbl.NewRecord()
        oRec.FieldValue("RegisterID") = g_App.RegisterID
        oRec.FieldValue("ParamGroup") = "BackupSetup"
        oRec.FieldValue("ParamName") = "AutoRunFlag"
        oRec.RecordState = If(oRec.CheckExist(), lbeRecordState.rsModified, lbeRecordState.rsAdded)
        oRec.FieldValue("ParamValue") = If(chkAutoRun.Checked, "1", "0")
        oRec.FieldValue("Modify_Date") = Now
        If Not oRec.Submit() Then
            g_App.DB.DisplayErrorMsgIfExist()
            Return
        End If
        g_App.CoreParameter.Refresh()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
