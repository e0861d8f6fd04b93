Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGroupRights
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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblUnSelect = New System.Windows.Forms.LinkLabel
        Me.lblSelectAll = New System.Windows.Forms.LinkLabel
        Me.lblGroupName = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.DTV = New lbDataAccessHelper.lbnUserRight.DragDropFuncTree
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblUnSelect)
        Me.Panel1.Controls.Add(Me.lblSelectAll)
        Me.Panel1.Controls.Add(Me.lblGroupName)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.btnExit)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(805, 41)
        Me.Panel1.TabIndex = 5
        '
        'lblUnSelect
        '
        Me.lblUnSelect.AutoSize = True
        Me.lblUnSelect.Location = New System.Drawing.Point(273, 13)
        Me.lblUnSelect.Name = "lblUnSelect"
        Me.lblUnSelect.Size = New System.Drawing.Size(34, 13)
        Me.lblUnSelect.TabIndex = 8
        Me.lblUnSelect.TabStop = True
        Me.lblUnSelect.Text = "反选 "
        '
        'lblSelectAll
        '
        Me.lblSelectAll.AutoSize = True
        Me.lblSelectAll.Location = New System.Drawing.Point(233, 13)
        Me.lblSelectAll.Name = "lblSelectAll"
        Me.lblSelectAll.Size = New System.Drawing.Size(34, 13)
        Me.lblSelectAll.TabIndex = 7
        Me.lblSelectAll.TabStop = True
        Me.lblSelectAll.Text = "全选 "
        '
        'lblGroupName
        '
        Me.lblGroupName.AutoSize = True
        Me.lblGroupName.Location = New System.Drawing.Point(411, 13)
        Me.lblGroupName.Name = "lblGroupName"
        Me.lblGroupName.Size = New System.Drawing.Size(64, 13)
        Me.lblGroupName.TabIndex = 6
        Me.lblGroupName.Text = "GroupName"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(359, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "组名称:"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(114, 4)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(98, 31)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "退出"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(10, 4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(98, 31)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "保存"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'DTV
        '
        Me.DTV.Changed = False
        Me.DTV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DTV.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTV.Location = New System.Drawing.Point(0, 41)
        Me.DTV.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DTV.Name = "DTV"
        Me.DTV.Size = New System.Drawing.Size(805, 499)
        Me.DTV.TabIndex = 2
        '
        'frmGroupRights
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(805, 540)
        Me.Controls.Add(Me.DTV)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGroupRights"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "用户组赋权（相同组的用户，只需设置一次即可）"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents DTV As lbDataAccessHelper.lbnUserRight.DragDropFuncTree
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblGroupName As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblUnSelect As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSelectAll As System.Windows.Forms.LinkLabel
End Class
