' Edits the IC-card settings of the owner configuration record. On load, three record fields are
' bound to editor controls, the record's values are copied into them, and the two type fields are
' enabled or disabled to match the allow flag. Saving marks the record, reads the controls back
' into it and submits it. The card-initialisation and card-encoding dialogs open only when the
' record's AllowICDevice value is at least 1.
#Region "Imports..."

Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUtilities


#End Region

''' <summary>
''' IC卡支持设置
''' </summary>
''' <remarks>
''' </remarks>
Public Class frmICConfig

#Region "Methods..."

    Private Sub frmICConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '将控件与字段绑定
        With g_App.ObjectManager.OwnerConfigRecord
            With .Table
                With .Fields
                    .Item("AllowICDevice").AttachControl(txtAllowICDevice)
                    .Item("ICDeviceType").AttachControl(txtICDeviceType)
                    .Item("ICCardType").AttachControl(txtICCardType)
                End With
            End With
            ' Values flow into the controls only after all three fields are attached.
            .SetValuesToControls()
        End With

        ' Called directly so the type fields' enabled state matches the value just loaded.
        txtAllowICDevice_EditorCheckedChanged(sender, e)
        btnICEncoded.Visible = g_App.VersionInfo.ShowAllFuncsForTest
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Only the first tab saves; any other selected tab makes the button do nothing.
        Select Case TabControl1.SelectedIndex
            Case 0
                With g_App.ObjectManager.OwnerConfigRecord
                    ' The GetDetail result decides whether the record is flagged as modified or as
                    ' added before the submit.
                    If .GetDetail Then
                        .SetModified()
                    Else
                        .SetAdded()
                    End If
                    .GetValuesFromControls()
                    .SubmitExtend(True)

                    MsgBox("数据保存成功！", , g_App.MsgBoxTitle)
                End With
        End Select


    End Sub

    Private Sub txtAllowICDevice_EditorCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAllowICDevice.EditorCheckedChanged
        Dim l_EditEnableFlag As Boolean = False
        ' Any nonzero editor value turns on both type fields, and 0 turns them off.
        If CBool(txtAllowICDevice.EditorValue) Then
            l_EditEnableFlag = True
        End If
        txtICDeviceType.Enabled = l_EditEnableFlag
        txtICCardType.Enabled = l_EditEnableFlag

    End Sub

    Private Sub btnInitCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInitCard.Click
        ' Reads the record's value rather than the checkbox, so a tick that has not been saved
        ' does not pass this check.
        If g_App.ObjectManager.OwnerConfigRecord.AllowICDevice < 1 Then
            MsgBox("请启用系统IC卡功能!", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Exit Sub
        End If

        Dim l_frmICCardInit As New frmICCardInit
        l_frmICCardInit.ShowDialog()
    End Sub

    Private Sub btnICEncoded_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnICEncoded.Click
        If g_App.ObjectManager.OwnerConfigRecord.AllowICDevice < 1 Then
            MsgBox("请启用系统IC卡功能!", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Exit Sub
        End If
        Dim l_frmICCardEncode As New frmICCardEncode
        l_frmICCardEncode.ShowDialog()
    End Sub
#End Region
End Class
