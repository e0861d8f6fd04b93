''' <summary>
''' Remembers the last values of chosen controls of a form in MySetting.ini, section = form name,
''' key = control name (text boxes their text, check boxes their state).
''' </summary>
Public Class TFormSetting
    Private m_App As TCommonApplicationLib
    Private m_Form As Form
    Private m_Controls As New List(Of Control)

    Public Sub New(ByVal oApp As TCommonApplicationLib, ByVal oForm As Form)
        m_App = oApp
        m_Form = oForm
    End Sub

    Public Sub Add(ByVal oControl As Control)
        m_Controls.Add(oControl)
    End Sub

    Public Sub ReadlastValues()
        For Each c As Control In m_Controls
            Dim s As String = m_App.FileManager.Ini.ReadValue(m_Form.Name, c.Name, Nothing)
            If s Is Nothing Then Continue For
            If TypeOf c Is CheckBox Then
                CType(c, CheckBox).Checked = (s = "1" OrElse String.Equals(s, "True", StringComparison.OrdinalIgnoreCase))
            Else
                c.Text = s
            End If
        Next
    End Sub

    Public Sub StoreLastValues()
        For Each c As Control In m_Controls
            If TypeOf c Is CheckBox Then
                m_App.FileManager.Ini.WriteValue(m_Form.Name, c.Name, If(CType(c, CheckBox).Checked, "1", "0"))
            Else
                m_App.FileManager.Ini.WriteValue(m_Form.Name, c.Name, c.Text)
            End If
        Next
    End Sub
End Class
