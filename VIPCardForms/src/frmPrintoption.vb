''' <summary>
''' Dialog that turns the strings passed to its constructor into a column of radio buttons and
''' reports which one the user picked. On load it sizes the group box and form to the option count
''' and adds one button per option, named "r" plus its index, with the first checked. OK reads the
''' index back from the checked button's name into SelectedRdoIndex. Callers read that field after
''' the dialog closes with OK. With no options it stays 0, and Cancel leaves it unchanged.
''' </summary>
Public Class frmPrintOption

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Starts at 0 so that, with no options or no checked button, the first option is reported.
        SelectedRdoIndex = 0
        If m_arrOption IsNot Nothing Then
            For Each oRdo As RadioButton In GroupBox1.Controls
                If oRdo.Checked Then
                    ' The name set during load carries the option's position, such as r2 for the
                    ' third option.
                    SelectedRdoIndex = GetID(oRdo.Name)
                    Exit For
                End If
            Next
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private m_arrOption() As String
    Public SelectedRdoIndex As Integer = 0

    Public Sub New(ByVal ParamArray arrReportOption() As String)

        m_arrOption = arrReportOption


        SelectedRdoIndex = 0

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

    Private Sub frmPrintOption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        Try
            If m_arrOption IsNot Nothing Then
                Dim icount As Integer = m_arrOption.GetLength(0)
                Dim iHeight As Integer = OK_Button.Height
                Dim interv As Integer = 10
                ' For example, 3 options with 23-pixel buttons give a box 3*(23+5)+30 = 114 high and a
                ' form 10+114+20+23+30 = 197 high.
                GroupBox1.Height = icount * (iHeight + 5) + interv * 2 + interv
                Me.Height = GroupBox1.Top + GroupBox1.Height + interv * 2 + iHeight + interv * 3

                ' Buttons start 20 pixels in from the box's corner, each placed iHeight+5 below
                ' the last, matching the per-option height used for the box.
                Dim intTop As Integer = interv * 2
                Dim intLeft As Integer = interv * 2
                For i As Integer = 0 To m_arrOption.GetUpperBound(0)
                    Dim oRdo As New RadioButton
                    oRdo.Name = "r" + i.ToString
                    oRdo.AutoSize = True
                    oRdo.Location = New System.Drawing.Point(intLeft, intTop)
                    oRdo.Size = New System.Drawing.Size(71, 16)
                    oRdo.TabIndex = i
                    oRdo.TabStop = True
                    oRdo.Text = m_arrOption(i)
                    oRdo.UseVisualStyleBackColor = True
                    GroupBox1.Controls.Add(oRdo)
                    If i = 0 Then
                        ' Checking the first button means one option is already chosen if OK is
                        ' pressed without a click.
                        oRdo.Checked = True
                    End If
                    intTop = intTop + iHeight + 5
                Next
            End If

        Catch ex As Exception

        End Try
        ' Layout was suspended so the size changes and added buttons are laid out once here.
        GroupBox1.ResumeLayout()
        Me.ResumeLayout()
    End Sub

End Class
