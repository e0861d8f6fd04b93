Namespace lbDrawEngine.LbnCodeHelper.CodeConvert
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVBCodeConvert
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
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboRowChars = New System.Windows.Forms.ComboBox()
        Me.chkAllowHasNote = New System.Windows.Forms.CheckBox()
        Me.chkRemoveAllEmptyLines = New System.Windows.Forms.CheckBox()
        Me.cmdConvert = New System.Windows.Forms.Button()
        Me.rdSour1 = New System.Windows.Forms.RadioButton()
        Me.rdSour0 = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtSource = New System.Windows.Forms.TextBox()
        Me.txtDestination = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lstFormulas = New System.Windows.Forms.ListView()
        Me.FormulaID = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FormulaName = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnAddFormula = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.btnDeleteFormula = New System.Windows.Forms.Button()
        Me.btnGenCodes = New System.Windows.Forms.Button()
        Me.cmdCopy = New System.Windows.Forms.Button()
        Me.btnEditFormula = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.miGenCodes = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.miAddNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.miEditFormula = New System.Windows.Forms.ToolStripMenuItem()
        Me.miDeleteFormula = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 58.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(965, 718)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cboRowChars)
        Me.GroupBox1.Controls.Add(Me.chkAllowHasNote)
        Me.GroupBox1.Controls.Add(Me.chkRemoveAllEmptyLines)
        Me.GroupBox1.Controls.Add(Me.cmdConvert)
        Me.GroupBox1.Controls.Add(Me.rdSour1)
        Me.GroupBox1.Controls.Add(Me.rdSour0)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(4, 3)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.Size = New System.Drawing.Size(957, 52)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "源代码类型"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(273, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 14)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "换行符"
        '
        'cboRowChars
        '
        Me.cboRowChars.FormattingEnabled = True
        Me.cboRowChars.Location = New System.Drawing.Point(322, 23)
        Me.cboRowChars.Name = "cboRowChars"
        Me.cboRowChars.Size = New System.Drawing.Size(75, 22)
        Me.cboRowChars.TabIndex = 11
        '
        'chkAllowHasNote
        '
        Me.chkAllowHasNote.AutoSize = True
        Me.chkAllowHasNote.Location = New System.Drawing.Point(570, 24)
        Me.chkAllowHasNote.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkAllowHasNote.Name = "chkAllowHasNote"
        Me.chkAllowHasNote.Size = New System.Drawing.Size(98, 18)
        Me.chkAllowHasNote.TabIndex = 10
        Me.chkAllowHasNote.TabStop = False
        Me.chkAllowHasNote.Text = "允许增加备注"
        Me.chkAllowHasNote.UseVisualStyleBackColor = True
        '
        'chkRemoveAllEmptyLines
        '
        Me.chkRemoveAllEmptyLines.AutoSize = True
        Me.chkRemoveAllEmptyLines.Location = New System.Drawing.Point(452, 24)
        Me.chkRemoveAllEmptyLines.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkRemoveAllEmptyLines.Name = "chkRemoveAllEmptyLines"
        Me.chkRemoveAllEmptyLines.Size = New System.Drawing.Size(110, 18)
        Me.chkRemoveAllEmptyLines.TabIndex = 9
        Me.chkRemoveAllEmptyLines.TabStop = False
        Me.chkRemoveAllEmptyLines.Text = "是否移除空白行"
        Me.chkRemoveAllEmptyLines.UseVisualStyleBackColor = True
        '
        'cmdConvert
        '
        Me.cmdConvert.Location = New System.Drawing.Point(682, 14)
        Me.cmdConvert.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdConvert.Name = "cmdConvert"
        Me.cmdConvert.Size = New System.Drawing.Size(86, 36)
        Me.cmdConvert.TabIndex = 4
        Me.cmdConvert.TabStop = False
        Me.cmdConvert.Text = "转换"
        Me.cmdConvert.UseVisualStyleBackColor = True
        '
        'rdSour1
        '
        Me.rdSour1.AutoSize = True
        Me.rdSour1.Location = New System.Drawing.Point(150, 24)
        Me.rdSour1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.rdSour1.Name = "rdSour1"
        Me.rdSour1.Size = New System.Drawing.Size(76, 18)
        Me.rdSour1.TabIndex = 8
        Me.rdSour1.Text = "BinRead"
        Me.rdSour1.UseVisualStyleBackColor = True
        '
        'rdSour0
        '
        Me.rdSour0.AutoSize = True
        Me.rdSour0.Location = New System.Drawing.Point(31, 23)
        Me.rdSour0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.rdSour0.Name = "rdSour0"
        Me.rdSour0.Size = New System.Drawing.Size(102, 18)
        Me.rdSour0.TabIndex = 7
        Me.rdSour0.Text = "Declare Line"
        Me.rdSour0.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.txtSource, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtDestination, 1, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 61)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(959, 316)
        Me.TableLayoutPanel4.TabIndex = 8
        '
        'txtSource
        '
        Me.txtSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSource.Location = New System.Drawing.Point(4, 3)
        Me.txtSource.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtSource.Multiline = True
        Me.txtSource.Name = "txtSource"
        Me.txtSource.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtSource.Size = New System.Drawing.Size(471, 310)
        Me.txtSource.TabIndex = 6
        Me.txtSource.TabStop = False
        '
        'txtDestination
        '
        Me.txtDestination.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDestination.Location = New System.Drawing.Point(483, 3)
        Me.txtDestination.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtDestination.Multiline = True
        Me.txtDestination.Name = "txtDestination"
        Me.txtDestination.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtDestination.Size = New System.Drawing.Size(472, 310)
        Me.txtDestination.TabIndex = 5
        Me.txtDestination.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lstFormulas)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 399)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(959, 316)
        Me.Panel1.TabIndex = 9
        '
        'lstFormulas
        '
        Me.lstFormulas.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.FormulaID, Me.FormulaName})
        Me.lstFormulas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstFormulas.FullRowSelect = True
        Me.lstFormulas.HideSelection = False
        Me.lstFormulas.Location = New System.Drawing.Point(0, 0)
        Me.lstFormulas.Name = "lstFormulas"
        Me.lstFormulas.Size = New System.Drawing.Size(863, 316)
        Me.lstFormulas.TabIndex = 15
        Me.lstFormulas.UseCompatibleStateImageBehavior = False
        Me.lstFormulas.View = System.Windows.Forms.View.Details
        '
        'FormulaID
        '
        Me.FormulaID.Text = "ID"
        Me.FormulaID.Width = 71
        '
        'FormulaName
        '
        Me.FormulaName.Text = "Formula Name"
        Me.FormulaName.Width = 512
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnAddFormula)
        Me.Panel2.Controls.Add(Me.cmdExit)
        Me.Panel2.Controls.Add(Me.btnDeleteFormula)
        Me.Panel2.Controls.Add(Me.btnGenCodes)
        Me.Panel2.Controls.Add(Me.cmdCopy)
        Me.Panel2.Controls.Add(Me.btnEditFormula)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(863, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(96, 316)
        Me.Panel2.TabIndex = 17
        '
        'btnAddFormula
        '
        Me.btnAddFormula.Location = New System.Drawing.Point(4, 3)
        Me.btnAddFormula.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnAddFormula.Name = "btnAddFormula"
        Me.btnAddFormula.Size = New System.Drawing.Size(85, 28)
        Me.btnAddFormula.TabIndex = 12
        Me.btnAddFormula.TabStop = False
        Me.btnAddFormula.Text = "增加公式"
        Me.btnAddFormula.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(4, 254)
        Me.cmdExit.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(85, 28)
        Me.cmdExit.TabIndex = 5
        Me.cmdExit.TabStop = False
        Me.cmdExit.Text = "退出"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'btnDeleteFormula
        '
        Me.btnDeleteFormula.Location = New System.Drawing.Point(4, 69)
        Me.btnDeleteFormula.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnDeleteFormula.Name = "btnDeleteFormula"
        Me.btnDeleteFormula.Size = New System.Drawing.Size(85, 28)
        Me.btnDeleteFormula.TabIndex = 13
        Me.btnDeleteFormula.TabStop = False
        Me.btnDeleteFormula.Text = "删除公式"
        Me.btnDeleteFormula.UseVisualStyleBackColor = True
        '
        'btnGenCodes
        '
        Me.btnGenCodes.Location = New System.Drawing.Point(4, 202)
        Me.btnGenCodes.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnGenCodes.Name = "btnGenCodes"
        Me.btnGenCodes.Size = New System.Drawing.Size(85, 28)
        Me.btnGenCodes.TabIndex = 16
        Me.btnGenCodes.TabStop = False
        Me.btnGenCodes.Text = "产生代码"
        Me.btnGenCodes.UseVisualStyleBackColor = True
        '
        'cmdCopy
        '
        Me.cmdCopy.Location = New System.Drawing.Point(4, 115)
        Me.cmdCopy.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(85, 35)
        Me.cmdCopy.TabIndex = 6
        Me.cmdCopy.TabStop = False
        Me.cmdCopy.Text = "拷贝代码"
        Me.cmdCopy.UseVisualStyleBackColor = True
        '
        'btnEditFormula
        '
        Me.btnEditFormula.Location = New System.Drawing.Point(4, 36)
        Me.btnEditFormula.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnEditFormula.Name = "btnEditFormula"
        Me.btnEditFormula.Size = New System.Drawing.Size(85, 28)
        Me.btnEditFormula.TabIndex = 14
        Me.btnEditFormula.TabStop = False
        Me.btnEditFormula.Text = "编辑公式"
        Me.btnEditFormula.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miGenCodes, Me.ToolStripMenuItem1, Me.miAddNew, Me.miEditFormula, Me.miDeleteFormula})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(119, 98)
        '
        'miGenCodes
        '
        Me.miGenCodes.Name = "miGenCodes"
        Me.miGenCodes.Size = New System.Drawing.Size(118, 22)
        Me.miGenCodes.Text = "产生代码"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(115, 6)
        '
        'miAddNew
        '
        Me.miAddNew.Name = "miAddNew"
        Me.miAddNew.Size = New System.Drawing.Size(118, 22)
        Me.miAddNew.Text = "新增公式"
        '
        'miEditFormula
        '
        Me.miEditFormula.Name = "miEditFormula"
        Me.miEditFormula.Size = New System.Drawing.Size(118, 22)
        Me.miEditFormula.Text = "编辑公式"
        '
        'miDeleteFormula
        '
        Me.miDeleteFormula.Name = "miDeleteFormula"
        Me.miDeleteFormula.Size = New System.Drawing.Size(118, 22)
        Me.miDeleteFormula.Text = "删除公式"
        '
        'frmVBCodeConvert
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(965, 718)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frmVBCodeConvert"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VB代码帮助"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdConvert As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents rdSour0 As System.Windows.Forms.RadioButton
    Friend WithEvents rdSour1 As System.Windows.Forms.RadioButton
    Friend WithEvents chkAllowHasNote As System.Windows.Forms.CheckBox
    Friend WithEvents chkRemoveAllEmptyLines As System.Windows.Forms.CheckBox
    Friend WithEvents cmdCopy As System.Windows.Forms.Button
    Friend WithEvents txtDestination As System.Windows.Forms.TextBox
    Friend WithEvents txtSource As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cboRowChars As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnDeleteFormula As System.Windows.Forms.Button
    Friend WithEvents btnAddFormula As System.Windows.Forms.Button
    Friend WithEvents btnEditFormula As System.Windows.Forms.Button
    Friend WithEvents lstFormulas As System.Windows.Forms.ListView
    Friend WithEvents FormulaID As System.Windows.Forms.ColumnHeader
    Friend WithEvents FormulaName As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnGenCodes As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents miGenCodes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents miEditFormula As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miAddNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miDeleteFormula As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
End Class
End Namespace
