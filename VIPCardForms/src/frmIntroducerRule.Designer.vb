<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIntroducerRule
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
        Me.txtLvl = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.AC = New lbDataAccessHelper.lbnDataAccess.DataAction
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.txtMemtionType = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtMemtionValue = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtMinSalesAmountLtd = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtLvl
        '
        Me.txtLvl.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtLvl.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtLvl.EditorForeColor = System.Drawing.Color.Black
        Me.txtLvl.EditorLocked = False
        Me.txtLvl.EditorMultiLine = False
        Me.txtLvl.EditorText = ""
        Me.txtLvl.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtLvl.EditorValue = ""
        Me.txtLvl.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtLvl.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtLvl.LabelForeColor = System.Drawing.Color.Black
        Me.txtLvl.LabelText = "Lvl"
        Me.txtLvl.LabelVisible = True
        Me.txtLvl.LabelWidth = 110
        Me.txtLvl.Location = New System.Drawing.Point(27, 12)
        Me.txtLvl.MarkForeColor = System.Drawing.Color.Red
        Me.txtLvl.MarkText = ""
        Me.txtLvl.MarkWidth = 9
        Me.txtLvl.MaxLength = 0
        Me.txtLvl.MaxValue = 0
        Me.txtLvl.MinValue = 0
        Me.txtLvl.Name = "txtLvl"
        Me.txtLvl.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtLvl.NoteForeColor = System.Drawing.Color.Black
        Me.txtLvl.NoteLeftIndent = 2
        Me.txtLvl.NoteText = ""
        Me.txtLvl.NoteVisible = False
        Me.txtLvl.NoteWidth = 50
        Me.txtLvl.Size = New System.Drawing.Size(350, 25)
        Me.txtLvl.TabIndex = 0
        Me.txtLvl.TextFormat = ""
        Me.txtLvl.TextMultiLine = False
        Me.txtLvl.TextWidth = 200
        '
        'AC
        '
        Me.AC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AC.Location = New System.Drawing.Point(196, 3)
        Me.AC.Name = "AC"
        Me.AC.OnlyOneButtonMode = True
        Me.AC.Size = New System.Drawing.Size(72, 46)
        Me.AC.TabIndex = 4
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.AC, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 172)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(464, 52)
        Me.TableLayoutPanel2.TabIndex = 6
        '
        'txtMemtionType
        '
        Me.txtMemtionType.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Height
        Me.txtMemtionType.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMemtionType.EditorForeColor = System.Drawing.Color.Black
        Me.txtMemtionType.EditorLocked = False
        Me.txtMemtionType.EditorMultiLine = False
        Me.txtMemtionType.EditorText = ""
        Me.txtMemtionType.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtMemtionType.EditorValue = ""
        Me.txtMemtionType.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMemtionType.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemtionType.LabelForeColor = System.Drawing.Color.Black
        Me.txtMemtionType.LabelText = "MemtionType"
        Me.txtMemtionType.LabelVisible = True
        Me.txtMemtionType.LabelWidth = 110
        Me.txtMemtionType.Location = New System.Drawing.Point(27, 91)
        Me.txtMemtionType.MarkForeColor = System.Drawing.Color.Red
        Me.txtMemtionType.MarkText = ""
        Me.txtMemtionType.MarkWidth = 9
        Me.txtMemtionType.MaxLength = 0
        Me.txtMemtionType.MaxValue = 0
        Me.txtMemtionType.MinValue = 0
        Me.txtMemtionType.Name = "txtMemtionType"
        Me.txtMemtionType.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemtionType.NoteForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtMemtionType.NoteLeftIndent = 2
        Me.txtMemtionType.NoteText = "赠送积分计算方式"
        Me.txtMemtionType.NoteVisible = True
        Me.txtMemtionType.NoteWidth = 50
        Me.txtMemtionType.Size = New System.Drawing.Size(388, 28)
        Me.txtMemtionType.TabIndex = 2
        Me.txtMemtionType.TextFormat = ""
        Me.txtMemtionType.TextMultiLine = False
        Me.txtMemtionType.TextWidth = 100
        '
        'txtMemtionValue
        '
        Me.txtMemtionValue.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMemtionValue.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMemtionValue.EditorForeColor = System.Drawing.Color.Black
        Me.txtMemtionValue.EditorLocked = False
        Me.txtMemtionValue.EditorMultiLine = False
        Me.txtMemtionValue.EditorText = ""
        Me.txtMemtionValue.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtMemtionValue.EditorValue = ""
        Me.txtMemtionValue.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMemtionValue.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemtionValue.LabelForeColor = System.Drawing.Color.Black
        Me.txtMemtionValue.LabelText = "MemtionValue"
        Me.txtMemtionValue.LabelVisible = True
        Me.txtMemtionValue.LabelWidth = 110
        Me.txtMemtionValue.Location = New System.Drawing.Point(27, 131)
        Me.txtMemtionValue.MarkForeColor = System.Drawing.Color.Red
        Me.txtMemtionValue.MarkText = ""
        Me.txtMemtionValue.MarkWidth = 9
        Me.txtMemtionValue.MaxLength = 0
        Me.txtMemtionValue.MaxValue = 0
        Me.txtMemtionValue.MinValue = 0
        Me.txtMemtionValue.Name = "txtMemtionValue"
        Me.txtMemtionValue.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMemtionValue.NoteForeColor = System.Drawing.Color.Black
        Me.txtMemtionValue.NoteLeftIndent = 2
        Me.txtMemtionValue.NoteText = ""
        Me.txtMemtionValue.NoteVisible = False
        Me.txtMemtionValue.NoteWidth = 50
        Me.txtMemtionValue.Size = New System.Drawing.Size(350, 30)
        Me.txtMemtionValue.TabIndex = 3
        Me.txtMemtionValue.TextFormat = ""
        Me.txtMemtionValue.TextMultiLine = False
        Me.txtMemtionValue.TextWidth = 200
        '
        'txtMinSalesAmountLtd
        '
        Me.txtMinSalesAmountLtd.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Height
        Me.txtMinSalesAmountLtd.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMinSalesAmountLtd.EditorForeColor = System.Drawing.Color.Black
        Me.txtMinSalesAmountLtd.EditorLocked = False
        Me.txtMinSalesAmountLtd.EditorMultiLine = False
        Me.txtMinSalesAmountLtd.EditorText = ""
        Me.txtMinSalesAmountLtd.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.Numeric
        Me.txtMinSalesAmountLtd.EditorValue = ""
        Me.txtMinSalesAmountLtd.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMinSalesAmountLtd.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMinSalesAmountLtd.LabelForeColor = System.Drawing.Color.Black
        Me.txtMinSalesAmountLtd.LabelText = "MinSalesAmountLtd"
        Me.txtMinSalesAmountLtd.LabelVisible = True
        Me.txtMinSalesAmountLtd.LabelWidth = 110
        Me.txtMinSalesAmountLtd.Location = New System.Drawing.Point(27, 49)
        Me.txtMinSalesAmountLtd.MarkForeColor = System.Drawing.Color.Red
        Me.txtMinSalesAmountLtd.MarkText = ""
        Me.txtMinSalesAmountLtd.MarkWidth = 9
        Me.txtMinSalesAmountLtd.MaxLength = 0
        Me.txtMinSalesAmountLtd.MaxValue = 0
        Me.txtMinSalesAmountLtd.MinValue = 0
        Me.txtMinSalesAmountLtd.Name = "txtMinSalesAmountLtd"
        Me.txtMinSalesAmountLtd.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMinSalesAmountLtd.NoteForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtMinSalesAmountLtd.NoteLeftIndent = 2
        Me.txtMinSalesAmountLtd.NoteText = "当销售金额大于此值才赠送"
        Me.txtMinSalesAmountLtd.NoteVisible = True
        Me.txtMinSalesAmountLtd.NoteWidth = 50
        Me.txtMinSalesAmountLtd.Size = New System.Drawing.Size(403, 30)
        Me.txtMinSalesAmountLtd.TabIndex = 1
        Me.txtMinSalesAmountLtd.TextFormat = ""
        Me.txtMinSalesAmountLtd.TextMultiLine = False
        Me.txtMinSalesAmountLtd.TextWidth = 100
        '
        'frmIntroducerRule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(464, 224)
        Me.Controls.Add(Me.txtMinSalesAmountLtd)
        Me.Controls.Add(Me.txtMemtionValue)
        Me.Controls.Add(Me.txtMemtionType)
        Me.Controls.Add(Me.txtLvl)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIntroducerRule"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "推荐制度"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtLvl As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents AC As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtMemtionType As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMemtionValue As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtMinSalesAmountLtd As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
