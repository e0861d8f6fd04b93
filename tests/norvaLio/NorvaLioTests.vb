Imports System.IO
Imports System.Reflection
Imports norvaLio.valtaTia

Public Class NorvaLioTests
    Private Shared Function Field(o As Object, sName As String) As Object
        Dim t As Type = o.GetType
        Do While t.GetField(sName, BindingFlags.NonPublic Or BindingFlags.Instance) Is Nothing
            t = t.BaseType
        Loop
        Return t.GetField(sName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o)
    End Function

    ' OK on frmRegisterApply writes the request file (encrypted) from the entered data and the
    ' machine ids; it reads back, and frmDisplayUserInfo shows it.
    <Fact>
    Public Sub RegisterApplyWritesRequestFileAndDisplayShowsIt()
        Dim sFile As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString("N") & ".uif")
        Using f As New frmRegisterApply
            f.Show()
            CType(f.Controls.Find("txtUserName", True)(0), TextBox).Text = "张三"
            CType(f.Controls.Find("txtYears", True)(0), TextBox).Text = "2"
            CType(f.Controls.Find("rdoBuy", True)(0), RadioButton).Checked = True
            ' Answer the save dialog with the file name and close the two message boxes.
            Dim oDialog As SaveFileDialog = Field(f, "_SaveFileDialog1")
            Dim oTimer As New Timer With {.Interval = 200}
            AddHandler oTimer.Tick,
                Sub()
                    Dim btnSave As Button = Field(oDialog, "openSaveButton")
                    If btnSave.FindForm IsNot Nothing AndAlso btnSave.FindForm.Visible Then
                        CType(Field(oDialog, "fileNameComboBox"), ComboBox).Text = sFile
                        btnSave.PerformClick()
                    End If
                    For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList
                        If frm.GetType.Name = "MessageBoxForm" Then frm.Close()
                    Next
                End Sub
            oTimer.Start()
            CType(f.Controls.Find("OK_Button", True)(0), Button).PerformClick()
            oTimer.Dispose()
            Assert.Equal(sFile, f.Controls.Find("lblStatus", True)(0).Text)
        End Using

        Dim oInfo As New CUserRegisterInfo With {.FileName = sFile}
        Assert.DoesNotContain("张三", File.ReadAllText(sFile))
        oInfo.LoadFromFile()
        Assert.Equal("张三", oInfo.UserName)
        Assert.Equal(1, oInfo.BuyInfo.TestOrBuy)
        Assert.Equal(2.0F, oInfo.BuyInfo.BuyYears)
        Assert.NotEqual("", oInfo.CpuProcessorText)
        Assert.NotEqual("", oInfo.NetworkSerial)
        File.Delete(sFile)

        Dim tDisplay = GetType(CUserRegisterInfo).Assembly.GetType("norvaLio.frmDisplayUserInfo")
        Using frm As Form = Activator.CreateInstance(tDisplay, oInfo.GetDebugInfo)
            frm.Show()
            Assert.Contains("UserName: 张三", frm.Controls.Find("txt", True)(0).Text)
        End Using
    End Sub
End Class
