''' <summary>
''' 按天数查询：N天内未消费的(CaptionKey)。点常用天数按钮或输入天数回车，ClickDaysButton给出天数。
''' </summary>
Public Class CtlDayCount
    Inherits UserControl

    Public Event ClickDaysButton(ByVal nDays As Integer)

    Private ReadOnly m_Days() As Integer = {7, 15, 30, 60, 90, 180}
    Private ReadOnly m_Buttons As New List(Of Button)
    Private WithEvents txtDays As New TextBox With {.Width = 50}
    Private WithEvents btnDays As New Button With {.Text = "查询", .AutoSize = True}
    Private m_CaptionKey As String = ""

    Public Sub New()
        Dim oPanel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .AutoScroll = True}
        For Each nDays As Integer In m_Days
            Dim btn As New Button With {.Tag = nDays, .AutoSize = True}
            AddHandler btn.Click, AddressOf OnDaysButtonClick
            m_Buttons.Add(btn)
            oPanel.Controls.Add(btn)
        Next
        Dim oLine As New FlowLayoutPanel With {.AutoSize = True, .WrapContents = False}
        oLine.Controls.Add(txtDays)
        oLine.Controls.Add(New Label With {.Text = "天", .AutoSize = True})
        oLine.Controls.Add(btnDays)
        oPanel.Controls.Add(oLine)
        Controls.Add(oPanel)
        CaptionKey = ""
    End Sub

    ''' <summary>按钮上写的对象名，如"商品"。</summary>
    Public Property CaptionKey() As String
        Get
            Return m_CaptionKey
        End Get
        Set(ByVal value As String)
            m_CaptionKey = value
            For Each btn As Button In m_Buttons
                btn.Text = CStr(btn.Tag) & "天未消费" & value
            Next
        End Set
    End Property

    ''' <summary>正在天数框里输入。</summary>
    Public ReadOnly Property IsEditing() As Boolean
        Get
            Return txtDays.Focused
        End Get
    End Property

    Private Sub OnDaysButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent ClickDaysButton(CInt(CType(sender, Button).Tag))
    End Sub

    Private Sub btnDays_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDays.Click
        Dim nDays As Integer
        If Integer.TryParse(txtDays.Text, nDays) Then RaiseEvent ClickDaysButton(nDays)
    End Sub

    Private Sub txtDays_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtDays.KeyDown
        If e.KeyCode = Keys.Enter Then btnDays_Click(sender, e)
    End Sub
End Class
