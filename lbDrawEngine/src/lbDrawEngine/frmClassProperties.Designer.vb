Namespace lbDrawEngine
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClassProperties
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
        Me.components = New System.ComponentModel.Container
        Me.grdMethod = New System.Windows.Forms.DataGridView
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MDelete = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.MemberText = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdoMethod = New System.Windows.Forms.RadioButton
        Me.rdoProperty = New System.Windows.Forms.RadioButton
        Me.MemberName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MemberVisible = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.MemberType = New System.Windows.Forms.DataGridViewImageColumn
        Me.grdProperty = New System.Windows.Forms.DataGridView
        Me.Delete = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.cmdUpdateFrom = New System.Windows.Forms.Button
        Me.chkVisibleAll = New System.Windows.Forms.CheckBox
        Me.cmdExit = New System.Windows.Forms.Button
        Me.cmdApply = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.miEditText = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.grdMethod, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdProperty, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdMethod
        '
        Me.grdMethod.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdMethod.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewImageColumn1, Me.DataGridViewCheckBoxColumn1, Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.MDelete})
        Me.grdMethod.Location = New System.Drawing.Point(16, 55)
        Me.grdMethod.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grdMethod.Name = "grdMethod"
        Me.grdMethod.RowHeadersVisible = False
        Me.grdMethod.Size = New System.Drawing.Size(577, 243)
        Me.grdMethod.TabIndex = 10
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.HeaderText = "Icon"
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.HeaderText = "Visible"
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Description"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'MDelete
        '
        Me.MDelete.HeaderText = "Delete"
        Me.MDelete.Name = "MDelete"
        '
        'MemberText
        '
        Me.MemberText.HeaderText = "Description"
        Me.MemberText.Name = "MemberText"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdoMethod)
        Me.GroupBox1.Controls.Add(Me.rdoProperty)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 5)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.GroupBox1.Size = New System.Drawing.Size(316, 44)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        '
        'rdoMethod
        '
        Me.rdoMethod.AutoSize = True
        Me.rdoMethod.Location = New System.Drawing.Point(176, 9)
        Me.rdoMethod.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.rdoMethod.Name = "rdoMethod"
        Me.rdoMethod.Size = New System.Drawing.Size(72, 18)
        Me.rdoMethod.TabIndex = 1
        Me.rdoMethod.TabStop = True
        Me.rdoMethod.Text = "Method"
        Me.rdoMethod.UseVisualStyleBackColor = True
        '
        'rdoProperty
        '
        Me.rdoProperty.AutoSize = True
        Me.rdoProperty.Location = New System.Drawing.Point(31, 9)
        Me.rdoProperty.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.rdoProperty.Name = "rdoProperty"
        Me.rdoProperty.Size = New System.Drawing.Size(79, 18)
        Me.rdoProperty.TabIndex = 0
        Me.rdoProperty.TabStop = True
        Me.rdoProperty.Text = "Property"
        Me.rdoProperty.UseVisualStyleBackColor = True
        '
        'MemberName
        '
        Me.MemberName.HeaderText = "Name"
        Me.MemberName.Name = "MemberName"
        '
        'MemberVisible
        '
        Me.MemberVisible.HeaderText = "Visible"
        Me.MemberVisible.Name = "MemberVisible"
        '
        'MemberType
        '
        Me.MemberType.HeaderText = "Icon"
        Me.MemberType.Name = "MemberType"
        '
        'grdProperty
        '
        Me.grdProperty.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdProperty.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.MemberType, Me.MemberVisible, Me.MemberName, Me.MemberText, Me.Delete})
        Me.grdProperty.Location = New System.Drawing.Point(16, 55)
        Me.grdProperty.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grdProperty.Name = "grdProperty"
        Me.grdProperty.RowHeadersVisible = False
        Me.grdProperty.Size = New System.Drawing.Size(577, 243)
        Me.grdProperty.TabIndex = 9
        '
        'Delete
        '
        Me.Delete.HeaderText = "Delete"
        Me.Delete.Name = "Delete"
        '
        'cmdUpdateFrom
        '
        Me.cmdUpdateFrom.Location = New System.Drawing.Point(454, 15)
        Me.cmdUpdateFrom.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdUpdateFrom.Name = "cmdUpdateFrom"
        Me.cmdUpdateFrom.Size = New System.Drawing.Size(139, 25)
        Me.cmdUpdateFrom.TabIndex = 8
        Me.cmdUpdateFrom.Text = "Update From"
        Me.cmdUpdateFrom.UseVisualStyleBackColor = True
        '
        'chkVisibleAll
        '
        Me.chkVisibleAll.AutoSize = True
        Me.chkVisibleAll.Location = New System.Drawing.Point(344, 19)
        Me.chkVisibleAll.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkVisibleAll.Name = "chkVisibleAll"
        Me.chkVisibleAll.Size = New System.Drawing.Size(102, 18)
        Me.chkVisibleAll.TabIndex = 7
        Me.chkVisibleAll.Text = "Visible Of All"
        Me.chkVisibleAll.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(524, 313)
        Me.cmdExit.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(69, 25)
        Me.cmdExit.TabIndex = 15
        Me.cmdExit.Text = "取消"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdApply
        '
        Me.cmdApply.Location = New System.Drawing.Point(445, 313)
        Me.cmdApply.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(71, 25)
        Me.cmdApply.TabIndex = 14
        Me.cmdApply.Text = "应用"
        Me.cmdApply.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(360, 313)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(77, 25)
        Me.cmdOK.TabIndex = 13
        Me.cmdOK.Text = "确定"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miEditText})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(153, 48)
        '
        'miEditText
        '
        Me.miEditText.Name = "miEditText"
        Me.miEditText.Size = New System.Drawing.Size(152, 22)
        Me.miEditText.Text = "编辑描述"
        '
        'frmClassProperties
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(606, 353)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdUpdateFrom)
        Me.Controls.Add(Me.chkVisibleAll)
        Me.Controls.Add(Me.grdProperty)
        Me.Controls.Add(Me.grdMethod)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmClassProperties"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Class Members"
        CType(Me.grdMethod, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdProperty, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdMethod As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MemberText As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoMethod As System.Windows.Forms.RadioButton
    Friend WithEvents rdoProperty As System.Windows.Forms.RadioButton
    Friend WithEvents MemberName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MemberVisible As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents MemberType As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents grdProperty As System.Windows.Forms.DataGridView
    Friend WithEvents cmdUpdateFrom As System.Windows.Forms.Button
    Friend WithEvents chkVisibleAll As System.Windows.Forms.CheckBox
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdApply As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents MDelete As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Delete As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents miEditText As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
