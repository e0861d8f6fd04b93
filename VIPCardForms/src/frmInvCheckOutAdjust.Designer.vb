<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvCheckOutAdjust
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

    '注意:                         
    '以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.txtSpecification = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtProductCode = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtProductName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtUnitID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtPurchasePrice = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtProductInventory = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtAdjustNote = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtQtyAdjusted = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(119, 271)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(184, 33)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(86, 27)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.TabStop = False
        Me.OK_Button.Text = "确定"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel_Button.Location = New System.Drawing.Point(95, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(86, 27)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.TabStop = False
        Me.Cancel_Button.Text = "取消"
        '
        'txtSpecification
        '
        Me.txtSpecification.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtSpecification.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtSpecification.EditorForeColor = System.Drawing.Color.Black
        Me.txtSpecification.EditorLocked = True
        Me.txtSpecification.EditorMultiLine = False
        Me.txtSpecification.EditorText = ""
        Me.txtSpecification.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtSpecification.EditorValue = ""
        Me.txtSpecification.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtSpecification.Enabled = False
        Me.txtSpecification.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSpecification.LabelForeColor = System.Drawing.Color.Black
        Me.txtSpecification.LabelText = "Specification"
        Me.txtSpecification.LabelVisible = True
        Me.txtSpecification.LabelWidth = 100
        Me.txtSpecification.Location = New System.Drawing.Point(33, 72)
        Me.txtSpecification.MarkForeColor = System.Drawing.Color.Red
        Me.txtSpecification.MarkText = ""
        Me.txtSpecification.MarkWidth = 9
        Me.txtSpecification.MaxLength = 0
        Me.txtSpecification.MaxValue = 0
        Me.txtSpecification.MinValue = 0
        Me.txtSpecification.Name = "txtSpecification"
        Me.txtSpecification.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtSpecification.NoteForeColor = System.Drawing.Color.Black
        Me.txtSpecification.NoteLeftIndent = 2
        Me.txtSpecification.NoteText = ""
        Me.txtSpecification.NoteVisible = False
        Me.txtSpecification.NoteWidth = 50
        Me.txtSpecification.Size = New System.Drawing.Size(350, 25)
        Me.txtSpecification.TabIndex = 2
        Me.txtSpecification.TabStop = False
        Me.txtSpecification.TextFormat = ""
        Me.txtSpecification.TextMultiLine = False
        Me.txtSpecification.TextWidth = 200
        '
        'txtProductCode
        '
        Me.txtProductCode.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtProductCode.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtProductCode.EditorForeColor = System.Drawing.Color.Black
        Me.txtProductCode.EditorLocked = True
        Me.txtProductCode.EditorMultiLine = False
        Me.txtProductCode.EditorText = ""
        Me.txtProductCode.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtProductCode.EditorValue = ""
        Me.txtProductCode.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtProductCode.Enabled = False
        Me.txtProductCode.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductCode.LabelForeColor = System.Drawing.Color.Black
        Me.txtProductCode.LabelText = "txtProductCode"
        Me.txtProductCode.LabelVisible = True
        Me.txtProductCode.LabelWidth = 100
        Me.txtProductCode.Location = New System.Drawing.Point(33, 12)
        Me.txtProductCode.MarkForeColor = System.Drawing.Color.Red
        Me.txtProductCode.MarkText = ""
        Me.txtProductCode.MarkWidth = 9
        Me.txtProductCode.MaxLength = 0
        Me.txtProductCode.MaxValue = 0
        Me.txtProductCode.MinValue = 0
        Me.txtProductCode.Name = "txtProductCode"
        Me.txtProductCode.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductCode.NoteForeColor = System.Drawing.Color.Black
        Me.txtProductCode.NoteLeftIndent = 2
        Me.txtProductCode.NoteText = ""
        Me.txtProductCode.NoteVisible = False
        Me.txtProductCode.NoteWidth = 50
        Me.txtProductCode.Size = New System.Drawing.Size(350, 25)
        Me.txtProductCode.TabIndex = 0
        Me.txtProductCode.TabStop = False
        Me.txtProductCode.TextFormat = ""
        Me.txtProductCode.TextMultiLine = False
        Me.txtProductCode.TextWidth = 200
        '
        'txtProductName
        '
        Me.txtProductName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtProductName.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtProductName.EditorForeColor = System.Drawing.Color.Black
        Me.txtProductName.EditorLocked = True
        Me.txtProductName.EditorMultiLine = False
        Me.txtProductName.EditorText = ""
        Me.txtProductName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtProductName.EditorValue = ""
        Me.txtProductName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtProductName.Enabled = False
        Me.txtProductName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductName.LabelForeColor = System.Drawing.Color.Black
        Me.txtProductName.LabelText = "txtProductName"
        Me.txtProductName.LabelVisible = True
        Me.txtProductName.LabelWidth = 100
        Me.txtProductName.Location = New System.Drawing.Point(33, 42)
        Me.txtProductName.MarkForeColor = System.Drawing.Color.Red
        Me.txtProductName.MarkText = ""
        Me.txtProductName.MarkWidth = 9
        Me.txtProductName.MaxLength = 0
        Me.txtProductName.MaxValue = 0
        Me.txtProductName.MinValue = 0
        Me.txtProductName.Name = "txtProductName"
        Me.txtProductName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductName.NoteForeColor = System.Drawing.Color.Black
        Me.txtProductName.NoteLeftIndent = 2
        Me.txtProductName.NoteText = ""
        Me.txtProductName.NoteVisible = False
        Me.txtProductName.NoteWidth = 50
        Me.txtProductName.Size = New System.Drawing.Size(350, 25)
        Me.txtProductName.TabIndex = 1
        Me.txtProductName.TabStop = False
        Me.txtProductName.TextFormat = ""
        Me.txtProductName.TextMultiLine = False
        Me.txtProductName.TextWidth = 200
        '
        'txtUnitID
        '
        Me.txtUnitID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtUnitID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtUnitID.EditorForeColor = System.Drawing.Color.Black
        Me.txtUnitID.EditorLocked = True
        Me.txtUnitID.EditorMultiLine = False
        Me.txtUnitID.EditorText = ""
        Me.txtUnitID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtUnitID.EditorValue = ""
        Me.txtUnitID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtUnitID.Enabled = False
        Me.txtUnitID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtUnitID.LabelForeColor = System.Drawing.Color.Black
        Me.txtUnitID.LabelText = "txtUnitID"
        Me.txtUnitID.LabelVisible = True
        Me.txtUnitID.LabelWidth = 100
        Me.txtUnitID.Location = New System.Drawing.Point(33, 102)
        Me.txtUnitID.MarkForeColor = System.Drawing.Color.Red
        Me.txtUnitID.MarkText = ""
        Me.txtUnitID.MarkWidth = 9
        Me.txtUnitID.MaxLength = 0
        Me.txtUnitID.MaxValue = 0
        Me.txtUnitID.MinValue = 0
        Me.txtUnitID.Name = "txtUnitID"
        Me.txtUnitID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtUnitID.NoteForeColor = System.Drawing.Color.Black
        Me.txtUnitID.NoteLeftIndent = 2
        Me.txtUnitID.NoteText = ""
        Me.txtUnitID.NoteVisible = False
        Me.txtUnitID.NoteWidth = 50
        Me.txtUnitID.Size = New System.Drawing.Size(350, 25)
        Me.txtUnitID.TabIndex = 6
        Me.txtUnitID.TabStop = False
        Me.txtUnitID.TextFormat = ""
        Me.txtUnitID.TextMultiLine = False
        Me.txtUnitID.TextWidth = 200
        '
        'txtPurchasePrice
        '
        Me.txtPurchasePrice.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtPurchasePrice.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtPurchasePrice.EditorForeColor = System.Drawing.Color.Black
        Me.txtPurchasePrice.EditorLocked = True
        Me.txtPurchasePrice.EditorMultiLine = False
        Me.txtPurchasePrice.EditorText = ""
        Me.txtPurchasePrice.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtPurchasePrice.EditorValue = ""
        Me.txtPurchasePrice.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtPurchasePrice.Enabled = False
        Me.txtPurchasePrice.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPurchasePrice.LabelForeColor = System.Drawing.Color.Black
        Me.txtPurchasePrice.LabelText = "txtPurchasePrice"
        Me.txtPurchasePrice.LabelVisible = True
        Me.txtPurchasePrice.LabelWidth = 100
        Me.txtPurchasePrice.Location = New System.Drawing.Point(33, 132)
        Me.txtPurchasePrice.MarkForeColor = System.Drawing.Color.Red
        Me.txtPurchasePrice.MarkText = ""
        Me.txtPurchasePrice.MarkWidth = 9
        Me.txtPurchasePrice.MaxLength = 0
        Me.txtPurchasePrice.MaxValue = 0
        Me.txtPurchasePrice.MinValue = 0
        Me.txtPurchasePrice.Name = "txtPurchasePrice"
        Me.txtPurchasePrice.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtPurchasePrice.NoteForeColor = System.Drawing.Color.Black
        Me.txtPurchasePrice.NoteLeftIndent = 2
        Me.txtPurchasePrice.NoteText = ""
        Me.txtPurchasePrice.NoteVisible = False
        Me.txtPurchasePrice.NoteWidth = 50
        Me.txtPurchasePrice.Size = New System.Drawing.Size(350, 25)
        Me.txtPurchasePrice.TabIndex = 7
        Me.txtPurchasePrice.TabStop = False
        Me.txtPurchasePrice.TextFormat = ""
        Me.txtPurchasePrice.TextMultiLine = False
        Me.txtPurchasePrice.TextWidth = 200
        '
        'txtProductInventory
        '
        Me.txtProductInventory.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtProductInventory.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtProductInventory.EditorForeColor = System.Drawing.Color.Black
        Me.txtProductInventory.EditorLocked = False
        Me.txtProductInventory.EditorMultiLine = False
        Me.txtProductInventory.EditorText = ""
        Me.txtProductInventory.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtProductInventory.EditorValue = ""
        Me.txtProductInventory.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtProductInventory.Enabled = False
        Me.txtProductInventory.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductInventory.LabelForeColor = System.Drawing.Color.Black
        Me.txtProductInventory.LabelText = "库存数量："
        Me.txtProductInventory.LabelVisible = True
        Me.txtProductInventory.LabelWidth = 100
        Me.txtProductInventory.Location = New System.Drawing.Point(33, 162)
        Me.txtProductInventory.MarkForeColor = System.Drawing.Color.Red
        Me.txtProductInventory.MarkText = ""
        Me.txtProductInventory.MarkWidth = 9
        Me.txtProductInventory.MaxLength = 0
        Me.txtProductInventory.MaxValue = 0
        Me.txtProductInventory.MinValue = 0
        Me.txtProductInventory.Name = "txtProductInventory"
        Me.txtProductInventory.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductInventory.NoteForeColor = System.Drawing.Color.Black
        Me.txtProductInventory.NoteLeftIndent = 2
        Me.txtProductInventory.NoteText = ""
        Me.txtProductInventory.NoteVisible = False
        Me.txtProductInventory.NoteWidth = 50
        Me.txtProductInventory.Size = New System.Drawing.Size(350, 25)
        Me.txtProductInventory.TabIndex = 12
        Me.txtProductInventory.TabStop = False
        Me.txtProductInventory.TextFormat = ""
        Me.txtProductInventory.TextMultiLine = False
        Me.txtProductInventory.TextWidth = 200
        '
        'txtAdjustNote
        '
        Me.txtAdjustNote.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtAdjustNote.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtAdjustNote.EditorForeColor = System.Drawing.Color.Black
        Me.txtAdjustNote.EditorLocked = False
        Me.txtAdjustNote.EditorMultiLine = False
        Me.txtAdjustNote.EditorText = ""
        Me.txtAdjustNote.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtAdjustNote.EditorValue = ""
        Me.txtAdjustNote.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtAdjustNote.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAdjustNote.LabelForeColor = System.Drawing.Color.Black
        Me.txtAdjustNote.LabelText = "原因："
        Me.txtAdjustNote.LabelVisible = True
        Me.txtAdjustNote.LabelWidth = 100
        Me.txtAdjustNote.Location = New System.Drawing.Point(33, 232)
        Me.txtAdjustNote.MarkForeColor = System.Drawing.Color.Red
        Me.txtAdjustNote.MarkText = ""
        Me.txtAdjustNote.MarkWidth = 9
        Me.txtAdjustNote.MaxLength = 0
        Me.txtAdjustNote.MaxValue = 0
        Me.txtAdjustNote.MinValue = 0
        Me.txtAdjustNote.Name = "txtAdjustNote"
        Me.txtAdjustNote.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtAdjustNote.NoteForeColor = System.Drawing.Color.Black
        Me.txtAdjustNote.NoteLeftIndent = 2
        Me.txtAdjustNote.NoteText = ""
        Me.txtAdjustNote.NoteVisible = False
        Me.txtAdjustNote.NoteWidth = 50
        Me.txtAdjustNote.Size = New System.Drawing.Size(350, 25)
        Me.txtAdjustNote.TabIndex = 1
        Me.txtAdjustNote.TextFormat = ""
        Me.txtAdjustNote.TextMultiLine = False
        Me.txtAdjustNote.TextWidth = 200
        '
        'txtQtyAdjusted
        '
        Me.txtQtyAdjusted.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtQtyAdjusted.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtQtyAdjusted.EditorForeColor = System.Drawing.Color.Black
        Me.txtQtyAdjusted.EditorLocked = False
        Me.txtQtyAdjusted.EditorMultiLine = False
        Me.txtQtyAdjusted.EditorText = ""
        Me.txtQtyAdjusted.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtQtyAdjusted.EditorValue = ""
        Me.txtQtyAdjusted.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.String
        Me.txtQtyAdjusted.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQtyAdjusted.LabelForeColor = System.Drawing.Color.Black
        Me.txtQtyAdjusted.LabelText = "实盘数量："
        Me.txtQtyAdjusted.LabelVisible = True
        Me.txtQtyAdjusted.LabelWidth = 100
        Me.txtQtyAdjusted.Location = New System.Drawing.Point(33, 202)
        Me.txtQtyAdjusted.MarkForeColor = System.Drawing.Color.Red
        Me.txtQtyAdjusted.MarkText = ""
        Me.txtQtyAdjusted.MarkWidth = 9
        Me.txtQtyAdjusted.MaxLength = 0
        Me.txtQtyAdjusted.MaxValue = 0
        Me.txtQtyAdjusted.MinValue = 0
        Me.txtQtyAdjusted.Name = "txtQtyAdjusted"
        Me.txtQtyAdjusted.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQtyAdjusted.NoteForeColor = System.Drawing.Color.Black
        Me.txtQtyAdjusted.NoteLeftIndent = 2
        Me.txtQtyAdjusted.NoteText = ""
        Me.txtQtyAdjusted.NoteVisible = False
        Me.txtQtyAdjusted.NoteWidth = 50
        Me.txtQtyAdjusted.Size = New System.Drawing.Size(350, 25)
        Me.txtQtyAdjusted.TabIndex = 0
        Me.txtQtyAdjusted.TextFormat = ""
        Me.txtQtyAdjusted.TextMultiLine = False
        Me.txtQtyAdjusted.TextWidth = 200
        '
        'frmInvCheckOutAdjust
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(418, 325)
        Me.Controls.Add(Me.txtQtyAdjusted)
        Me.Controls.Add(Me.txtAdjustNote)
        Me.Controls.Add(Me.txtPurchasePrice)
        Me.Controls.Add(Me.txtSpecification)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.txtProductInventory)
        Me.Controls.Add(Me.txtProductCode)
        Me.Controls.Add(Me.txtUnitID)
        Me.Controls.Add(Me.txtProductName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInvCheckOutAdjust"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "库存调整"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents txtSpecification As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtProductCode As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtProductName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtUnitID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPurchasePrice As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtProductInventory As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtAdjustNote As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtQtyAdjusted As lbDataAccessHelper.lbnDataAccess.CtlTextEditor

End Class
