<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTimeFrameD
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

    '注意:以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.AC = New lbDataAccessHelper.lbnDataAccess.DataAction()
        Me.txtProductID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtStartTime = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtEndTime = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtDiscountFactor = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtScoreFactor = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblProductName = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtProductCode = New lbDataAccessHelper.lbnDataAccess.CtlSearch()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.AC, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtProductID, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(43, 227)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(386, 55)
        Me.TableLayoutPanel2.TabIndex = 9
        '
        'AC
        '
        Me.AC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AC.Location = New System.Drawing.Point(157, 3)
        Me.AC.Name = "AC"
        Me.AC.OnlyOneButtonMode = True
        Me.AC.Size = New System.Drawing.Size(72, 49)
        Me.AC.TabIndex = 10
        '
        'txtProductID
        '
        Me.txtProductID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtProductID.EditorForeColor = System.Drawing.Color.Black
        Me.txtProductID.EditorLocked = False
        Me.txtProductID.EditorMultiLine = False
        Me.txtProductID.EditorText = ""
        Me.txtProductID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtProductID.EditorValue = ""
        Me.txtProductID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductID.LabelForeColor = System.Drawing.Color.Black
        Me.txtProductID.LabelText = "txtProductID"
        Me.txtProductID.LabelVisible = True
        Me.txtProductID.LabelWidth = 30
        Me.txtProductID.Location = New System.Drawing.Point(3, 3)
        Me.txtProductID.MarkForeColor = System.Drawing.Color.Red
        Me.txtProductID.MarkText = ""
        Me.txtProductID.MarkWidth = 9
        Me.txtProductID.MaxLength = 0
        Me.txtProductID.Name = "txtProductID"
        Me.txtProductID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductID.NoteForeColor = System.Drawing.Color.Black
        Me.txtProductID.NoteLeftIndent = 2
        Me.txtProductID.NoteText = ""
        Me.txtProductID.NoteVisible = False
        Me.txtProductID.NoteWidth = 50
        Me.txtProductID.Size = New System.Drawing.Size(112, 25)
        Me.txtProductID.TabIndex = 175
        Me.txtProductID.TextFormat = ""
        Me.txtProductID.TextMultiLine = False
        Me.txtProductID.TextWidth = 200
        Me.txtProductID.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 392.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtStartTime, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtEndTime, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtDiscountFactor, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtScoreFactor, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(473, 285)
        Me.TableLayoutPanel1.TabIndex = 16
        '
        'txtStartTime
        '
        Me.txtStartTime.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtStartTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtStartTime.EditorForeColor = System.Drawing.Color.Black
        Me.txtStartTime.EditorLocked = False
        Me.txtStartTime.EditorMultiLine = False
        Me.txtStartTime.EditorText = ""
        Me.txtStartTime.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtStartTime.EditorValue = ""
        Me.txtStartTime.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStartTime.LabelForeColor = System.Drawing.Color.Black
        Me.txtStartTime.LabelText = "txtStartTime"
        Me.txtStartTime.LabelVisible = True
        Me.txtStartTime.LabelWidth = 100
        Me.txtStartTime.Location = New System.Drawing.Point(43, 3)
        Me.txtStartTime.MarkForeColor = System.Drawing.Color.Red
        Me.txtStartTime.MarkText = ""
        Me.txtStartTime.MarkWidth = 9
        Me.txtStartTime.MaxLength = 0
        Me.txtStartTime.Name = "txtStartTime"
        Me.txtStartTime.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtStartTime.NoteForeColor = System.Drawing.Color.Black
        Me.txtStartTime.NoteLeftIndent = 2
        Me.txtStartTime.NoteText = "Note"
        Me.txtStartTime.NoteVisible = False
        Me.txtStartTime.NoteWidth = 50
        Me.txtStartTime.Size = New System.Drawing.Size(386, 32)
        Me.txtStartTime.TabIndex = 10
        Me.txtStartTime.TextFormat = ""
        Me.txtStartTime.TextMultiLine = False
        Me.txtStartTime.TextWidth = 200
        '
        'txtEndTime
        '
        Me.txtEndTime.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtEndTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtEndTime.EditorForeColor = System.Drawing.Color.Black
        Me.txtEndTime.EditorLocked = False
        Me.txtEndTime.EditorMultiLine = False
        Me.txtEndTime.EditorText = ""
        Me.txtEndTime.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtEndTime.EditorValue = ""
        Me.txtEndTime.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEndTime.LabelForeColor = System.Drawing.Color.Black
        Me.txtEndTime.LabelText = "txtEndTime"
        Me.txtEndTime.LabelVisible = True
        Me.txtEndTime.LabelWidth = 100
        Me.txtEndTime.Location = New System.Drawing.Point(43, 41)
        Me.txtEndTime.MarkForeColor = System.Drawing.Color.Red
        Me.txtEndTime.MarkText = ""
        Me.txtEndTime.MarkWidth = 9
        Me.txtEndTime.MaxLength = 0
        Me.txtEndTime.Name = "txtEndTime"
        Me.txtEndTime.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtEndTime.NoteForeColor = System.Drawing.Color.Black
        Me.txtEndTime.NoteLeftIndent = 2
        Me.txtEndTime.NoteText = "Note"
        Me.txtEndTime.NoteVisible = False
        Me.txtEndTime.NoteWidth = 50
        Me.txtEndTime.Size = New System.Drawing.Size(386, 32)
        Me.txtEndTime.TabIndex = 11
        Me.txtEndTime.TextFormat = ""
        Me.txtEndTime.TextMultiLine = False
        Me.txtEndTime.TextWidth = 200
        '
        'txtDiscountFactor
        '
        Me.txtDiscountFactor.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtDiscountFactor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDiscountFactor.EditorForeColor = System.Drawing.Color.Black
        Me.txtDiscountFactor.EditorLocked = False
        Me.txtDiscountFactor.EditorMultiLine = False
        Me.txtDiscountFactor.EditorText = ""
        Me.txtDiscountFactor.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtDiscountFactor.EditorValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDiscountFactor.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDiscountFactor.LabelForeColor = System.Drawing.Color.Black
        Me.txtDiscountFactor.LabelText = "txtDiscountFactor"
        Me.txtDiscountFactor.LabelVisible = True
        Me.txtDiscountFactor.LabelWidth = 100
        Me.txtDiscountFactor.Location = New System.Drawing.Point(43, 79)
        Me.txtDiscountFactor.MarkForeColor = System.Drawing.Color.Red
        Me.txtDiscountFactor.MarkText = ""
        Me.txtDiscountFactor.MarkWidth = 9
        Me.txtDiscountFactor.MaxLength = 0
        Me.txtDiscountFactor.Name = "txtDiscountFactor"
        Me.txtDiscountFactor.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDiscountFactor.NoteForeColor = System.Drawing.Color.Black
        Me.txtDiscountFactor.NoteLeftIndent = 2
        Me.txtDiscountFactor.NoteText = "Note"
        Me.txtDiscountFactor.NoteVisible = False
        Me.txtDiscountFactor.NoteWidth = 50
        Me.txtDiscountFactor.Size = New System.Drawing.Size(386, 32)
        Me.txtDiscountFactor.TabIndex = 12
        Me.txtDiscountFactor.TextFormat = ""
        Me.txtDiscountFactor.TextMultiLine = False
        Me.txtDiscountFactor.TextWidth = 200
        '
        'txtScoreFactor
        '
        Me.txtScoreFactor.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtScoreFactor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtScoreFactor.EditorForeColor = System.Drawing.Color.Black
        Me.txtScoreFactor.EditorLocked = False
        Me.txtScoreFactor.EditorMultiLine = False
        Me.txtScoreFactor.EditorText = ""
        Me.txtScoreFactor.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtScoreFactor.EditorValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtScoreFactor.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtScoreFactor.LabelForeColor = System.Drawing.Color.Black
        Me.txtScoreFactor.LabelText = "txtScoreFactor"
        Me.txtScoreFactor.LabelVisible = True
        Me.txtScoreFactor.LabelWidth = 100
        Me.txtScoreFactor.Location = New System.Drawing.Point(43, 117)
        Me.txtScoreFactor.MarkForeColor = System.Drawing.Color.Red
        Me.txtScoreFactor.MarkText = ""
        Me.txtScoreFactor.MarkWidth = 9
        Me.txtScoreFactor.MaxLength = 0
        Me.txtScoreFactor.Name = "txtScoreFactor"
        Me.txtScoreFactor.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtScoreFactor.NoteForeColor = System.Drawing.Color.Black
        Me.txtScoreFactor.NoteLeftIndent = 2
        Me.txtScoreFactor.NoteText = "Note"
        Me.txtScoreFactor.NoteVisible = False
        Me.txtScoreFactor.NoteWidth = 50
        Me.txtScoreFactor.Size = New System.Drawing.Size(386, 32)
        Me.txtScoreFactor.TabIndex = 13
        Me.txtScoreFactor.TextFormat = ""
        Me.txtScoreFactor.TextMultiLine = False
        Me.txtScoreFactor.TextWidth = 200
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblProductName)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtProductCode)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(41, 153)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(390, 70)
        Me.Panel1.TabIndex = 14
        '
        'lblProductName
        '
        Me.lblProductName.AutoSize = True
        Me.lblProductName.Location = New System.Drawing.Point(111, 42)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(72, 13)
        Me.lblProductName.TabIndex = 179
        Me.lblProductName.Text = "ProductName"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 178
        Me.Label1.Text = "消费项目："
        '
        'txtProductCode
        '
        Me.txtProductCode.BackColor = System.Drawing.Color.White
        Me.txtProductCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProductCode.Key = Nothing
        Me.txtProductCode.Location = New System.Drawing.Point(114, 1)
        Me.txtProductCode.MaxLength = 32767
        Me.txtProductCode.Name = "txtProductCode"
        Me.txtProductCode.Size = New System.Drawing.Size(273, 27)
        Me.txtProductCode.TabIndex = 177
        Me.txtProductCode.VisibleOfHistoryButton = False
        Me.txtProductCode.VisibleOfSearchButton = True
        '
        'frmTimeFrameD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(473, 285)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTimeFrameD"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "时段明细"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AC As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents txtStartTime As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtEndTime As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtDiscountFactor As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtScoreFactor As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtProductID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtProductCode As lbDataAccessHelper.lbnDataAccess.CtlSearch
End Class
