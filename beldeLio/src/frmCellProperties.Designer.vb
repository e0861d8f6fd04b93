<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCellProperties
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.InnerCtl_Common1 = New InnerCtl_Common()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.InnerCtl_TextBox1 = New InnerCtl_TextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.InnerCtl_Fill1 = New InnerCtl_Fill()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.InnerCtl_Border1 = New InnerCtl_Border()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.cmdApply = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(520, 258)
        Me.TabControl1.TabIndex = 19
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.InnerCtl_Common1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(512, 232)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Common"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'InnerCtl_Common1
        '
        Me.InnerCtl_Common1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InnerCtl_Common1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InnerCtl_Common1.Location = New System.Drawing.Point(3, 3)
        Me.InnerCtl_Common1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.InnerCtl_Common1.Name = "InnerCtl_Common1"
        Me.InnerCtl_Common1.Size = New System.Drawing.Size(506, 226)
        Me.InnerCtl_Common1.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.InnerCtl_TextBox1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(512, 232)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "TextBox"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'InnerCtl_TextBox1
        '
        Me.InnerCtl_TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InnerCtl_TextBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InnerCtl_TextBox1.Location = New System.Drawing.Point(3, 3)
        Me.InnerCtl_TextBox1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.InnerCtl_TextBox1.Name = "InnerCtl_TextBox1"
        Me.InnerCtl_TextBox1.Size = New System.Drawing.Size(506, 226)
        Me.InnerCtl_TextBox1.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.InnerCtl_Fill1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(512, 232)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Colors"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'InnerCtl_Fill1
        '
        Me.InnerCtl_Fill1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InnerCtl_Fill1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InnerCtl_Fill1.Location = New System.Drawing.Point(3, 3)
        Me.InnerCtl_Fill1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.InnerCtl_Fill1.Name = "InnerCtl_Fill1"
        Me.InnerCtl_Fill1.Size = New System.Drawing.Size(506, 226)
        Me.InnerCtl_Fill1.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.InnerCtl_Border1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(512, 232)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Border"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'InnerCtl_Border1
        '
        Me.InnerCtl_Border1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InnerCtl_Border1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InnerCtl_Border1.Location = New System.Drawing.Point(3, 3)
        Me.InnerCtl_Border1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.InnerCtl_Border1.Name = "InnerCtl_Border1"
        Me.InnerCtl_Border1.Size = New System.Drawing.Size(506, 226)
        Me.InnerCtl_Border1.TabIndex = 0
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(448, 264)
        Me.cmdExit.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(69, 25)
        Me.cmdExit.TabIndex = 22
        Me.cmdExit.Text = "取消"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdApply
        '
        Me.cmdApply.Location = New System.Drawing.Point(369, 264)
        Me.cmdApply.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(71, 25)
        Me.cmdApply.TabIndex = 21
        Me.cmdApply.Text = "应用"
        Me.cmdApply.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(284, 264)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(77, 25)
        Me.cmdOK.TabIndex = 20
        Me.cmdOK.Text = "确定"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'frmCellProperties
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 299)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.TabControl1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCellProperties"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmCellProperties"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents InnerCtl_Common1 As beldeLio.InnerCtl_Common
    Friend WithEvents InnerCtl_TextBox1 As beldeLio.InnerCtl_TextBox
    Friend WithEvents InnerCtl_Fill1 As beldeLio.InnerCtl_Fill
    Friend WithEvents InnerCtl_Border1 As beldeLio.InnerCtl_Border
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdApply As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
End Class
