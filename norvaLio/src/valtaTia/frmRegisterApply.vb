' Dialog for producing a user registration file. On load, the shared m_RegisterInfo object is
' handed to the user-info control. On OK, that same object receives the control's values, a CPU
' identifier and a network serial, and is then saved to the chosen path.
Imports norvaLio.melvaRix
Imports norvaLio.valtaTia

Namespace valtaTia
Public Class frmRegisterApply
    Private m_RegisterInfo As New CUserRegisterInfo

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        With SaveFileDialog1
            Dim cpuInfo As CpuInfo
            Dim nwCardInfo As NetworkCardInfo
            Dim strSaveFN As String

            .Filter = "User files(*.uif)|*.uif"
            If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                strSaveFN = .FileName
                ' If the name is empty after OK, nothing is written and the status label keeps its
                ' previous text.
                If (Len(strSaveFN) > 0) Then
                    ' Called with True here, while Load calls it with False, so the two calls
                    ' bracket the user's editing.
                    CtlUserInfo1.UpdateData(True)
                    With m_RegisterInfo
                        .FileName = strSaveFN

                        cpuInfo = New CpuInfo
                        ' EnquiryNeccessary is called before ProcessorIdText is read.
                        cpuInfo.EnquiryNeccessary()
                        .CpuProcessorText = cpuInfo.ProcessorIdText

                        nwCardInfo = New NetworkCardInfo()
                        .NetworkSerial = nwCardInfo.GetSerial()
                        .SaveToFile()
                    End With

                    lblStatus.Text = strSaveFN
                    MsgBox("用户注册信息文件,已产生完成!", MsgBoxStyle.OkOnly, "注册")
                    MsgBox("请发送此文件完成申请注册!", MsgBoxStyle.OkOnly, "注册")
                End If
            End If
        End With
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmRegisterApply_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblEmail.Text = g_Seller_Email
        lblStatus.Text = ""

        ' This binds the same instance that OK_Button_Click later fills and saves.
        Me.CtlUserInfo1.Init(m_RegisterInfo, True)
        CtlUserInfo1.UpdateData(False)
    End Sub

End Class
End Namespace
