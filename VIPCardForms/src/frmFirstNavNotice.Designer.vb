<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFirstNavNotice
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.UmlEditor = New lbDrawEngine.NetPageCtl
        Me.UmlAllNavigates = New lbDrawEngine.NetPageCtl
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnPrevStep = New System.Windows.Forms.Button
        Me.btnNextStep = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chkNotAppear = New System.Windows.Forms.CheckBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UmlEditor
        '
        Me.UmlEditor.AppPath = ""
        Me.UmlEditor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UmlEditor.Changed = False
        Me.UmlEditor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UmlEditor.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UmlEditor.Language = lbDrawEngine.Enums.NetRptLanguage.Invariant
        Me.UmlEditor.Location = New System.Drawing.Point(188, 3)
        Me.UmlEditor.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.UmlEditor.Name = "UmlEditor"
        Me.UmlEditor.PaperBackColor = System.Drawing.Color.White
        Me.UmlEditor.ReadOnly = False
        Me.UmlEditor.Size = New System.Drawing.Size(714, 421)
        Me.UmlEditor.TabIndex = 15
        Me.UmlEditor.VisibleOfHRuler = False
        Me.UmlEditor.VisibleOfVRuler = False
        Me.UmlEditor.Zoom = 1.0!
        '
        'UmlAllNavigates
        '
        Me.UmlAllNavigates.AppPath = ""
        Me.UmlAllNavigates.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UmlAllNavigates.Changed = False
        Me.UmlAllNavigates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UmlAllNavigates.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UmlAllNavigates.Language = lbDrawEngine.Enums.NetRptLanguage.Invariant
        Me.UmlAllNavigates.Location = New System.Drawing.Point(4, 3)
        Me.UmlAllNavigates.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.UmlAllNavigates.Name = "UmlAllNavigates"
        Me.UmlAllNavigates.PaperBackColor = System.Drawing.Color.White
        Me.UmlAllNavigates.ReadOnly = False
        Me.UmlAllNavigates.Size = New System.Drawing.Size(176, 421)
        Me.UmlAllNavigates.TabIndex = 16
        Me.UmlAllNavigates.VisibleOfHRuler = False
        Me.UmlAllNavigates.VisibleOfVRuler = False
        Me.UmlAllNavigates.Zoom = 1.0!
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 184.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.UmlAllNavigates, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.UmlEditor, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(906, 467)
        Me.TableLayoutPanel1.TabIndex = 17
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.btnExit, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnPrevStep, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnNextStep, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(187, 430)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(716, 34)
        Me.TableLayoutPanel2.TabIndex = 17
        '
        'btnExit
        '
        Me.btnExit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnExit.Location = New System.Drawing.Point(629, 3)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(84, 28)
        Me.btnExit.TabIndex = 0
        Me.btnExit.Text = "退出"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnPrevStep
        '
        Me.btnPrevStep.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPrevStep.Location = New System.Drawing.Point(409, 3)
        Me.btnPrevStep.Name = "btnPrevStep"
        Me.btnPrevStep.Size = New System.Drawing.Size(104, 28)
        Me.btnPrevStep.TabIndex = 1
        Me.btnPrevStep.Text = "上一步"
        Me.btnPrevStep.UseVisualStyleBackColor = True
        '
        'btnNextStep
        '
        Me.btnNextStep.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnNextStep.Location = New System.Drawing.Point(519, 3)
        Me.btnNextStep.Name = "btnNextStep"
        Me.btnNextStep.Size = New System.Drawing.Size(104, 28)
        Me.btnNextStep.TabIndex = 2
        Me.btnNextStep.Text = "下一步"
        Me.btnNextStep.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkNotAppear)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 430)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(178, 34)
        Me.Panel1.TabIndex = 18
        '
        'chkNotAppear
        '
        Me.chkNotAppear.AutoSize = True
        Me.chkNotAppear.Location = New System.Drawing.Point(17, 8)
        Me.chkNotAppear.Name = "chkNotAppear"
        Me.chkNotAppear.Size = New System.Drawing.Size(98, 17)
        Me.chkNotAppear.TabIndex = 0
        Me.chkNotAppear.Text = "以后不再出现"
        Me.chkNotAppear.UseVisualStyleBackColor = True
        '
        'frmFirstNavNotice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(906, 467)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFirstNavNotice"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "首次使用向导"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UmlEditor As lbDrawEngine.NetPageCtl
    Friend WithEvents UmlAllNavigates As lbDrawEngine.NetPageCtl
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnPrevStep As System.Windows.Forms.Button
    Friend WithEvents btnNextStep As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkNotAppear As System.Windows.Forms.CheckBox
End Class
