Namespace lbDrawEngine
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTableProperties
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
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

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkVisibleAll = New System.Windows.Forms.CheckBox()
        Me.cmdUpdateFrom = New System.Windows.Forms.Button()
        Me.grdTable = New System.Windows.Forms.DataGridView()
        Me.MemberType = New System.Windows.Forms.DataGridViewImageColumn()
        Me.MemberVisible = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.MemberName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MemberText = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Delete = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.cmdApply = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        CType(Me.grdTable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkVisibleAll
        '
        Me.chkVisibleAll.AutoSize = True
        Me.chkVisibleAll.Location = New System.Drawing.Point(343, 10)
        Me.chkVisibleAll.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkVisibleAll.Name = "chkVisibleAll"
        Me.chkVisibleAll.Size = New System.Drawing.Size(102, 18)
        Me.chkVisibleAll.TabIndex = 9
        Me.chkVisibleAll.Text = "Visible Of All"
        Me.chkVisibleAll.UseVisualStyleBackColor = True
        '
        'cmdUpdateFrom
        '
        Me.cmdUpdateFrom.Location = New System.Drawing.Point(475, 6)
        Me.cmdUpdateFrom.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdUpdateFrom.Name = "cmdUpdateFrom"
        Me.cmdUpdateFrom.Size = New System.Drawing.Size(110, 25)
        Me.cmdUpdateFrom.TabIndex = 10
        Me.cmdUpdateFrom.Text = "Update From"
        Me.cmdUpdateFrom.UseVisualStyleBackColor = True
        '
        'grdTable
        '
        Me.grdTable.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdTable.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.MemberType, Me.MemberVisible, Me.MemberName, Me.MemberText, Me.Delete})
        Me.grdTable.Location = New System.Drawing.Point(8, 46)
        Me.grdTable.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grdTable.Name = "grdTable"
        Me.grdTable.RowHeadersVisible = False
        Me.grdTable.Size = New System.Drawing.Size(577, 243)
        Me.grdTable.TabIndex = 11
        '
        'MemberType
        '
        Me.MemberType.HeaderText = "Icon"
        Me.MemberType.Name = "MemberType"
        '
        'MemberVisible
        '
        Me.MemberVisible.HeaderText = "Visible"
        Me.MemberVisible.Name = "MemberVisible"
        '
        'MemberName
        '
        Me.MemberName.HeaderText = "Name"
        Me.MemberName.Name = "MemberName"
        '
        'MemberText
        '
        Me.MemberText.HeaderText = "Description"
        Me.MemberText.Name = "MemberText"
        '
        'Delete
        '
        Me.Delete.HeaderText = "Delete"
        Me.Delete.Name = "Delete"
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(513, 302)
        Me.cmdExit.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(69, 25)
        Me.cmdExit.TabIndex = 18
        Me.cmdExit.Text = "取消"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdApply
        '
        Me.cmdApply.Location = New System.Drawing.Point(434, 302)
        Me.cmdApply.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(71, 25)
        Me.cmdApply.TabIndex = 17
        Me.cmdApply.Text = "应用"
        Me.cmdApply.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(349, 302)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(77, 25)
        Me.cmdOK.TabIndex = 16
        Me.cmdOK.Text = "确定"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'frmTableProperties
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(597, 339)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.grdTable)
        Me.Controls.Add(Me.chkVisibleAll)
        Me.Controls.Add(Me.cmdUpdateFrom)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTableProperties"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmTableProperties"
        CType(Me.grdTable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkVisibleAll As System.Windows.Forms.CheckBox
    Friend WithEvents cmdUpdateFrom As System.Windows.Forms.Button
    Friend WithEvents grdTable As System.Windows.Forms.DataGridView
    Friend WithEvents MemberType As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents MemberVisible As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents MemberName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MemberText As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Delete As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdApply As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
End Class
End Namespace
