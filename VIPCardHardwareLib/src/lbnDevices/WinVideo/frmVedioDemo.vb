Imports System.Runtime.InteropServices
Namespace lbnDevices.WinVideo
Public Class frmVedioDemo
    Public wcam As webcam = Nothing

    Private Delegate Sub delegateKinescope()

#Region "Constructor"
    'Preconditions: 
    'Initializes form 

    'Parameters:
    'None

    'Variables used in method:
    '(Pass)

    'Called by:
    '(Pass)

    Public Sub New()
        MyBase.New() 'Call to parent constructor
        InitializeComponent() 'Initialize Form's components
        ' This button has no Handles clause, so its click is wired here.
        AddHandler btnKinescopeBegin.Click, AddressOf btnKinescopeBegin_Click
    End Sub
#End Region

#Region "Methods"

#Region "Frame Loader - Form Load"
    'Preconditions: 
    'Frame loads

    'Parameters:
    'None

    'Variables used in method:
    '(Pass)

    'Called by:
    'Event Handler

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load 'Handle Frame_Load event
        start()
        ' Stopping a recording stays disabled until a recording has begun.
        btnKinescopeStop.Enabled = False
        Call pSetButtonsStatus()
    End Sub
#End Region

#Region "Start Button - Click"
    'Preconditions: 
    'Start Button is clicked

    'Parameters:
    'None

    'Variables used in method:
    '(Pass)

    'Called by:
    'Event Handler

    Private Sub btnStar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click 'Handle Start Button Click Event 
        wcam.Start()
        Call pSetButtonsStatus()
    End Sub
#End Region

#Region "Stop Button - Click"
    'Preconditions: 
    'Stop Button is clicked

    'Parameters:
    'None

    'Variables used in method:
    '(Pass)

    'Called by:
    'Event Handler

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click 'Handle Stop Button Click Event
        wcam.Stop()
        Call pSetButtonsStatus()
    End Sub
#End Region

#Region "Set Buttons Enabled/Disabled"
    'Preconditions:
    'Sets Start/Stop Buttons' enabled state 

    'Parameters: 
    'None
     
    'Variables used in method: 
    'Object wcam 
    'wcam.IsStart: Test is Start 

    'Called by:
    'Sub Form1_Load

    Private Sub pSetButtonsStatus()
        If wcam IsNot Nothing Then 'if wcam does have something 
            ' Start and Stop are always enabled opposite each other, following IsStart.
            btnStart.Enabled = Not wcam.IsStart() 'set Start Button status
            btnStop.Enabled = wcam.IsStart() 'set Stop Button status
        End If 'end check 
    End Sub 'end subroutine
#End Region

    Private Sub btnSnapPic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSnapPic.Click
        Dim sFileName As String
        Dim oPic As System.Drawing.Image

        sFileName = txtPath.Text
        If sFileName = "" Then
            MessageBox.Show("必须填写路径！")
            Exit Sub
        End If
        ' This must be set before GrabImage below, which takes no path of its own.
        wcam.GrabImagePath = sFileName

        '释放picSnap的内存
        oPic = picSnap.Image
        If oPic IsNot Nothing Then
            oPic.Dispose()
            oPic = Nothing
        End If

        ' The old thumbnail is disposed first so that repeated snapshots do not leave earlier
        ' images undisposed. The new image is a copy scaled to the box's size.
        picSnap.Image = wcam.CreateImageCopy(wcam.GrabImage(), picSnap.Size)

        MessageBox.Show("截图成功！")
    End Sub

    Sub start()

        ' Video is drawn into panel1's window at the panel's current size.
        wcam = New webcam(panel1.Handle, 0, 0, panel1.Width, panel1.Height)
        wcam.Start()

    End Sub

    Private Sub panel1_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panel1.SizeChanged
        ' SizeChanged can fire while the layout is built, before Load creates wcam.
        If wcam IsNot Nothing Then
            ' A running preview is stopped and restarted so that it picks up the new panel size.
            Dim bWasStarted As Boolean = wcam.IsStart()
            wcam.Stop()
            wcam.Height = panel1.Height
            wcam.Width = panel1.Width
            If bWasStarted Then wcam.Start()
        End If
    End Sub

#Region "btnKinescopeBegin_Click"

    Private Sub btnKinescopeBegin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '录像在后台进行
        Dim oKinescope As New delegateKinescope(AddressOf wcam.StartKinescope)
        oKinescope.BeginInvoke(Nothing, Nothing)

        btnKinescopeBegin.Enabled = False
        btnKinescopeStop.Enabled = True
    End Sub
#End Region

#Region "btnKinescopeStop_Click"

    Private Sub btnKinescopeStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKinescopeStop.Click
        wcam.StopKinescope()

        btnKinescopeBegin.Enabled = True
        btnKinescopeStop.Enabled = False
    End Sub
#End Region


#End Region 'End Methods

    
End Class
End Namespace
