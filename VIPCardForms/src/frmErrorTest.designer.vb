<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmErrorTest
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.txtError = New System.Windows.Forms.TextBox
        Me.grd = New beldeLio.NetGrid
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(115, 186)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(177, 37)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(331, 185)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(149, 37)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(24, 12)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(536, 142)
        Me.TextBox1.TabIndex = 4
        '
        'txtError
        '
        Me.txtError.ForeColor = System.Drawing.Color.Red
        Me.txtError.Location = New System.Drawing.Point(24, 239)
        Me.txtError.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtError.Multiline = True
        Me.txtError.Name = "txtError"
        Me.txtError.Size = New System.Drawing.Size(536, 142)
        Me.txtError.TabIndex = 5
        '
        'grd
        '
        Me.grd.AllowDrop = True
        Me.grd.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd.CurrentColumnIndex = -1
        Me.grd.CurrentRowIndex = -1
        Me.grd.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd.Dock = System.Windows.Forms.DockStyle.Right
        Me.grd.EditMode = beldeLio.Enums.NetGridEditMode.EditProgrammatically
        Me.grd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.grd.GridID = "NetGrid2"
        Me.grd.ImageList = Nothing
        Me.grd.Location = New System.Drawing.Point(565, 0)
        Me.grd.Margin = New System.Windows.Forms.Padding(1)
        Me.grd.Name = "grd"
        Me.grd.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd.SelectionMode = beldeLio.Enums.NetGridSelectionMode.None
        Me.grd.Size = New System.Drawing.Size(289, 404)
        Me.grd.StopValidateGrid = False
        Me.grd.TabIndex = 11
        Me.grd.Zoom = 1.0!
        '
        'frmErrorTest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(854, 404)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.txtError)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frmErrorTest"
        Me.Text = "frmErrorTest"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents txtError As System.Windows.Forms.TextBox
    Friend WithEvents grd As beldeLio.NetGrid
End Class
