' Stand-ins for the shop devices of VIPCardHardwareLib that 013 drives and that are not here:
' the customer display and the cash drawer on a serial port (TCustomerDisplayFunc), the cash
' drawer on the printer port (LPT), the display test dialog, and the keyboard-device filter that
' stops typed input from a chosen input device (raw input of Windows; TStopInputDevice and its
' choosing dialog). Nothing is sent to any port: the last command sent is only kept, no input
' device can be listed or stopped, so typed input always passes.
Imports System.Windows.Forms

Namespace lbnDevices.Display
    Public Class TCustomerDisplayFunc
        ''' <summary>The last command "sent": type, text, port and baud rate.</summary>
        Public Shared LastCommand As String = ""
        Public Shared Sub SendTestData(ByVal oPort As System.IO.Ports.SerialPort, ByVal eType As CustomerDispiayType, ByVal sText As String, ByVal sPortName As String, ByVal nBaudRate As Integer)
            LastCommand = eType.ToString() & ":" & sText & "@" & sPortName & "," & nBaudRate
        End Sub
    End Class

    ''' <summary>Sends a chosen display command with a text to a port, to try the display.</summary>
    Public Class frmCustomerDisplayTest
        Inherits Form
        Private ReadOnly cboType As New ComboBox
        Private ReadOnly txtText As New TextBox
        Private ReadOnly txtPort As New TextBox
        Private ReadOnly txtBaudRate As New TextBox
        Private WithEvents btnSend As New Button
        Public Sub New()
            Text = "客显测试"
            Dim oPanel As New FlowLayoutPanel With {.Dock = DockStyle.Fill}
            cboType.DropDownStyle = ComboBoxStyle.DropDownList
            cboType.Items.AddRange(CType([Enum].GetNames(GetType(CustomerDispiayType)), Object()))
            cboType.SelectedIndex = 0
            txtPort.Text = "COM1"
            txtBaudRate.Text = "2400"
            btnSend.Text = "发送"
            oPanel.Controls.AddRange(New Control() {cboType, txtText, txtPort, txtBaudRate, btnSend})
            Controls.Add(oPanel)
        End Sub
        Private Sub btnSend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSend.Click
            TCustomerDisplayFunc.SendTestData(Nothing, CType([Enum].Parse(GetType(CustomerDispiayType), cboType.Text), CustomerDispiayType), txtText.Text, txtPort.Text, CInt(Val(txtBaudRate.Text)))
        End Sub
    End Class
End Namespace

Namespace lbnDevices
    Public Class LPT
        ''' <summary>The last port the drawer was opened on.</summary>
        Public Shared LastPort As String = ""
        Public Shared Sub OpenMoneyBox(ByVal sPortName As String)
            LastPort = sPortName
        End Sub
    End Class
End Namespace

''' <summary>Filters the keys of one input device out of a form: no device can be found here.</summary>
Public Class TStopInputDevice
    Public Class TInputDevice
        Public Sub ProcessMessage(ByRef message As Message)
        End Sub
    End Class
    Public ReadOnly InputDevice As New TInputDevice
    Private ReadOnly m_DeviceName As String
    Public Sub New(ByVal oForm As Form, ByVal sDeviceName As String, ByVal bStopInputManually As Boolean)
        m_DeviceName = sDeviceName
    End Sub
    ''' <summary>Whether the named device was found and hooked.</summary>
    Public ReadOnly Property IsPrepared() As Boolean
        Get
            Return False
        End Get
    End Property
    ''' <summary>Whether the key being handled came from the stopped device.</summary>
    Public ReadOnly Property IsStoppingInput() As Boolean
        Get
            Return False
        End Get
    End Property
End Class

''' <summary>Chooses the input device to stop: OK with a device, Abort clears it, Cancel keeps it.</summary>
Public Class frmSelectStopInputDevice
    Inherits Form
    Private ReadOnly lstDevices As New ListBox With {.Dock = DockStyle.Fill}
    Public Sub New()
        Text = "停用输入设备"
        Dim oButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 32}
        Dim btnOK As New Button With {.Text = "确定", .DialogResult = DialogResult.OK}
        Dim btnClear As New Button With {.Text = "清除", .DialogResult = DialogResult.Abort}
        Dim btnCancel As New Button With {.Text = "取消", .DialogResult = DialogResult.Cancel}
        oButtons.Controls.AddRange(New Control() {btnOK, btnClear, btnCancel})
        Controls.Add(lstDevices)
        Controls.Add(oButtons)
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub
    Public ReadOnly Property StopDeviceName() As String
        Get
            Return CStr(lstDevices.SelectedItem & "")
        End Get
    End Property
End Class
