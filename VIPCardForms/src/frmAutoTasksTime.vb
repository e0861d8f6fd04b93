''' <summary>
''' A dialog that edits six fields of the global auto-task time record. On load it links each field
''' to a control and then fills the controls from the record. OK reads the controls back into the
''' record and closes only if the submit succeeds. Cancel closes without reading the controls back.
''' </summary>
Public Class frmAutoTasksTime

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        With g_App.AutoTask.AutoTasksTimeRecord
            .GetValuesFromControls()
            ' If SubmitExtend returns False, the dialog stays open with the user's edits, so they
            ' can be corrected and resubmitted.
            If .SubmitExtend(True) Then
                .SetModified()
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End With
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmAutoTasksTime_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The formats are set before the values are filled in, so times appear as hours and
        ' minutes and the management fee time also shows a day of month.
        Me.txtRuleStoreValTime.TextFormat = "HH:mm"
        Me.txtServicePlanTime.TextFormat = "HH:mm"
        Me.txtManageFeeTime.TextFormat = "dd日 HH:mm"
        With g_App.AutoTask.AutoTasksTimeRecord.Table
            .Fields("RuleStoreValTime").AttachControl(Me.txtRuleStoreValTime)
            .Fields("AutoStoreVal").AttachControl(Me.txtAutoStoreVal)
            .Fields("ServicePlanTime").AttachControl(Me.txtServicePlanTime)
            .Fields("AutoServicePlan").AttachControl(Me.txtAutoServicePlan)
            .Fields("ManageFeeTime").AttachControl(Me.txtManageFeeTime)
            .Fields("AutoManageFee").AttachControl(Me.txtAutoManageFee)
        End With

        ' This must come after the AttachControl calls so that each field has a control to write
        ' to.
        g_App.AutoTask.AutoTasksTimeRecord.SetValuesToControls()

    End Sub

End Class
