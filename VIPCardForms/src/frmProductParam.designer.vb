<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductParam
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
        Me.txtMemberGradeIDList = New lbDataAccessHelper.lbnDataAccess.CtlMultiSelectList()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.AC = New lbDataAccessHelper.lbnDataAccess.DataAction()
        Me.txtProductID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtDiscountFactor = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtScoreFactorExtend = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtApplyToSameCategoryProduct = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtProductCode = New lbDataAccessHelper.lbnDataAccess.CtlSearch()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblProductName = New System.Windows.Forms.Label()
        Me.txtScoreFactorType = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtOnlyProductScore = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.txtScoreFactor = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor()
        Me.TableLayoutPanel2.SuspendLayout
        Me.SuspendLayout
        '
        'txtMemberGradeIDList
        '
        Me.txtMemberGradeIDList.BtnMode = lbDataAccessHelper.lbnDataAccess.CtlMultiSelectList.lbeBtnMode.AddAndRemove
        Me.txtMemberGradeIDList.DataChanged = false
        Me.txtMemberGradeIDList.EditorValue = ""
        Me.txtMemberGradeIDList.LabelHeight = 25
        Me.txtMemberGradeIDList.LabelHeightMode = lbDataAccessHelper.lbnDataAccess.CtlMultiSelectList.lbeLabelHeightMode.SameAsList
        Me.txtMemberGradeIDList.LabelText = "会员等级"
        Me.txtMemberGradeIDList.Location = New System.Drawing.Point(24, 215)
        Me.txtMemberGradeIDList.Name = "txtMemberGradeIDList"
        Me.txtMemberGradeIDList.Size = New System.Drawing.Size(617, 161)
        Me.txtMemberGradeIDList.TabIndex = 4
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel2.Controls.Add(Me.AC, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 392)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(664, 39)
        Me.TableLayoutPanel2.TabIndex = 5
        '
        'AC
        '
        Me.AC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AC.Location = New System.Drawing.Point(296, 3)
        Me.AC.Name = "AC"
        Me.AC.OnlyOneButtonMode = true
        Me.AC.Size = New System.Drawing.Size(72, 33)
        Me.AC.TabIndex = 5
        '
        'txtProductID
        '
        Me.txtProductID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtProductID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtProductID.EditorForeColor = System.Drawing.Color.Black
        Me.txtProductID.EditorLocked = false
        Me.txtProductID.EditorMultiLine = false
        Me.txtProductID.EditorText = ""
        Me.txtProductID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtProductID.EditorValue = CType("",Object)
        Me.txtProductID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtProductID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductID.LabelForeColor = System.Drawing.Color.Black
        Me.txtProductID.LabelText = "txtProductID"
        Me.txtProductID.LabelVisible = true
        Me.txtProductID.LabelWidth = 50
        Me.txtProductID.Location = New System.Drawing.Point(373, 80)
        Me.txtProductID.MarkForeColor = System.Drawing.Color.Red
        Me.txtProductID.MarkText = ""
        Me.txtProductID.MarkWidth = 11
        Me.txtProductID.MaxLength = 0
        Me.txtProductID.MaxValue = 0!
        Me.txtProductID.MinValue = 0!
        Me.txtProductID.Name = "txtProductID"
        Me.txtProductID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtProductID.NoteForeColor = System.Drawing.Color.Black
        Me.txtProductID.NoteLeftIndent = 2
        Me.txtProductID.NoteText = "Note"
        Me.txtProductID.NoteVisible = false
        Me.txtProductID.NoteWidth = 50
        Me.txtProductID.Size = New System.Drawing.Size(123, 23)
        Me.txtProductID.TabIndex = 102
        Me.txtProductID.TabStop = false
        Me.txtProductID.TextFormat = ""
        Me.txtProductID.TextMultiLine = false
        Me.txtProductID.TextWidth = 200
        Me.txtProductID.Visible = false
        '
        'txtDiscountFactor
        '
        Me.txtDiscountFactor.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Width
        Me.txtDiscountFactor.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtDiscountFactor.EditorForeColor = System.Drawing.Color.Black
        Me.txtDiscountFactor.EditorLocked = false
        Me.txtDiscountFactor.EditorMultiLine = false
        Me.txtDiscountFactor.EditorText = ""
        Me.txtDiscountFactor.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtDiscountFactor.EditorValue = CType("",Object)
        Me.txtDiscountFactor.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[Integer]
        Me.txtDiscountFactor.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDiscountFactor.LabelForeColor = System.Drawing.Color.Black
        Me.txtDiscountFactor.LabelText = "DiscountFactor"
        Me.txtDiscountFactor.LabelVisible = true
        Me.txtDiscountFactor.LabelWidth = 100
        Me.txtDiscountFactor.Location = New System.Drawing.Point(24, 52)
        Me.txtDiscountFactor.MarkForeColor = System.Drawing.Color.Red
        Me.txtDiscountFactor.MarkText = ""
        Me.txtDiscountFactor.MarkWidth = 11
        Me.txtDiscountFactor.MaxLength = 0
        Me.txtDiscountFactor.MaxValue = 0!
        Me.txtDiscountFactor.MinValue = 0!
        Me.txtDiscountFactor.Name = "txtDiscountFactor"
        Me.txtDiscountFactor.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtDiscountFactor.NoteForeColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.txtDiscountFactor.NoteLeftIndent = 2
        Me.txtDiscountFactor.NoteText = "90表示打9折，100表示不打折"
        Me.txtDiscountFactor.NoteVisible = true
        Me.txtDiscountFactor.NoteWidth = 50
        Me.txtDiscountFactor.Size = New System.Drawing.Size(617, 22)
        Me.txtDiscountFactor.TabIndex = 1
        Me.txtDiscountFactor.TextFormat = ""
        Me.txtDiscountFactor.TextMultiLine = false
        Me.txtDiscountFactor.TextWidth = 200
        '
        'txtScoreFactorExtend
        '
        Me.txtScoreFactorExtend.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Width
        Me.txtScoreFactorExtend.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtScoreFactorExtend.EditorForeColor = System.Drawing.Color.Black
        Me.txtScoreFactorExtend.EditorLocked = false
        Me.txtScoreFactorExtend.EditorMultiLine = false
        Me.txtScoreFactorExtend.EditorText = ""
        Me.txtScoreFactorExtend.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtScoreFactorExtend.EditorValue = CType("",Object)
        Me.txtScoreFactorExtend.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[Integer]
        Me.txtScoreFactorExtend.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtScoreFactorExtend.LabelForeColor = System.Drawing.Color.Black
        Me.txtScoreFactorExtend.LabelText = "积分系数："
        Me.txtScoreFactorExtend.LabelVisible = true
        Me.txtScoreFactorExtend.LabelWidth = 100
        Me.txtScoreFactorExtend.Location = New System.Drawing.Point(24, 112)
        Me.txtScoreFactorExtend.MarkForeColor = System.Drawing.Color.Red
        Me.txtScoreFactorExtend.MarkText = ""
        Me.txtScoreFactorExtend.MarkWidth = 11
        Me.txtScoreFactorExtend.MaxLength = 0
        Me.txtScoreFactorExtend.MaxValue = 0!
        Me.txtScoreFactorExtend.MinValue = 0!
        Me.txtScoreFactorExtend.Name = "txtScoreFactorExtend"
        Me.txtScoreFactorExtend.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtScoreFactorExtend.NoteForeColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.txtScoreFactorExtend.NoteLeftIndent = 2
        Me.txtScoreFactorExtend.NoteText = "10=10元换1积分,5=5元换1积分,1=1元换1积分"
        Me.txtScoreFactorExtend.NoteVisible = true
        Me.txtScoreFactorExtend.NoteWidth = 50
        Me.txtScoreFactorExtend.Size = New System.Drawing.Size(617, 25)
        Me.txtScoreFactorExtend.TabIndex = 2
        Me.txtScoreFactorExtend.TextFormat = ""
        Me.txtScoreFactorExtend.TextMultiLine = false
        Me.txtScoreFactorExtend.TextWidth = 200
        '
        'txtApplyToSameCategoryProduct
        '
        Me.txtApplyToSameCategoryProduct.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Width
        Me.txtApplyToSameCategoryProduct.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtApplyToSameCategoryProduct.EditorForeColor = System.Drawing.Color.Black
        Me.txtApplyToSameCategoryProduct.EditorLocked = false
        Me.txtApplyToSameCategoryProduct.EditorMultiLine = false
        Me.txtApplyToSameCategoryProduct.EditorText = "ApplyToSameCategoryProduct"
        Me.txtApplyToSameCategoryProduct.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.CheckBox
        Me.txtApplyToSameCategoryProduct.EditorValue = CType(0,Object)
        Me.txtApplyToSameCategoryProduct.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtApplyToSameCategoryProduct.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtApplyToSameCategoryProduct.LabelForeColor = System.Drawing.Color.Black
        Me.txtApplyToSameCategoryProduct.LabelText = ""
        Me.txtApplyToSameCategoryProduct.LabelVisible = false
        Me.txtApplyToSameCategoryProduct.LabelWidth = 100
        Me.txtApplyToSameCategoryProduct.Location = New System.Drawing.Point(123, 177)
        Me.txtApplyToSameCategoryProduct.MarkForeColor = System.Drawing.Color.Red
        Me.txtApplyToSameCategoryProduct.MarkText = ""
        Me.txtApplyToSameCategoryProduct.MarkWidth = 11
        Me.txtApplyToSameCategoryProduct.MaxLength = 0
        Me.txtApplyToSameCategoryProduct.MaxValue = 0!
        Me.txtApplyToSameCategoryProduct.MinValue = 0!
        Me.txtApplyToSameCategoryProduct.Name = "txtApplyToSameCategoryProduct"
        Me.txtApplyToSameCategoryProduct.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtApplyToSameCategoryProduct.NoteForeColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.txtApplyToSameCategoryProduct.NoteLeftIndent = 2
        Me.txtApplyToSameCategoryProduct.NoteText = "如果同类型产品，也设了规则，则以产品规则优先"
        Me.txtApplyToSameCategoryProduct.NoteVisible = true
        Me.txtApplyToSameCategoryProduct.NoteWidth = 50
        Me.txtApplyToSameCategoryProduct.Size = New System.Drawing.Size(508, 23)
        Me.txtApplyToSameCategoryProduct.TabIndex = 3
        Me.txtApplyToSameCategoryProduct.TextFormat = ""
        Me.txtApplyToSameCategoryProduct.TextMultiLine = false
        Me.txtApplyToSameCategoryProduct.TextWidth = 200
        '
        'txtProductCode
        '
        Me.txtProductCode.BackColor = System.Drawing.Color.White
        Me.txtProductCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProductCode.Key = Nothing
        Me.txtProductCode.Location = New System.Drawing.Point(136, 14)
        Me.txtProductCode.MaxLength = 32767
        Me.txtProductCode.Name = "txtProductCode"
        Me.txtProductCode.Size = New System.Drawing.Size(203, 25)
        Me.txtProductCode.TabIndex = 0
        Me.txtProductCode.VisibleOfHistoryButton = false
        Me.txtProductCode.VisibleOfSearchButton = true
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(35, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 26)
        Me.Label2.TabIndex = 169
        Me.Label2.Text = "产品编码："
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProductName
        '
        Me.lblProductName.AutoSize = true
        Me.lblProductName.Location = New System.Drawing.Point(384, 19)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(65, 12)
        Me.lblProductName.TabIndex = 170
        Me.lblProductName.Text = "产品名称："
        Me.lblProductName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtScoreFactorType
        '
        Me.txtScoreFactorType.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Width
        Me.txtScoreFactorType.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtScoreFactorType.EditorForeColor = System.Drawing.Color.Black
        Me.txtScoreFactorType.EditorLocked = false
        Me.txtScoreFactorType.EditorMultiLine = false
        Me.txtScoreFactorType.EditorText = ""
        Me.txtScoreFactorType.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtScoreFactorType.EditorValue = CType("",Object)
        Me.txtScoreFactorType.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[Integer]
        Me.txtScoreFactorType.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtScoreFactorType.LabelForeColor = System.Drawing.Color.Black
        Me.txtScoreFactorType.LabelText = "ScoreFactorType"
        Me.txtScoreFactorType.LabelVisible = true
        Me.txtScoreFactorType.LabelWidth = 100
        Me.txtScoreFactorType.Location = New System.Drawing.Point(24, 81)
        Me.txtScoreFactorType.MarkForeColor = System.Drawing.Color.Red
        Me.txtScoreFactorType.MarkText = ""
        Me.txtScoreFactorType.MarkWidth = 11
        Me.txtScoreFactorType.MaxLength = 0
        Me.txtScoreFactorType.MaxValue = 0!
        Me.txtScoreFactorType.MinValue = 0!
        Me.txtScoreFactorType.Name = "txtScoreFactorType"
        Me.txtScoreFactorType.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtScoreFactorType.NoteForeColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.txtScoreFactorType.NoteLeftIndent = 2
        Me.txtScoreFactorType.NoteText = ""
        Me.txtScoreFactorType.NoteVisible = true
        Me.txtScoreFactorType.NoteWidth = 50
        Me.txtScoreFactorType.Size = New System.Drawing.Size(344, 25)
        Me.txtScoreFactorType.TabIndex = 171
        Me.txtScoreFactorType.TextFormat = ""
        Me.txtScoreFactorType.TextMultiLine = false
        Me.txtScoreFactorType.TextWidth = 200
        '
        'txtOnlyProductScore
        '
        Me.txtOnlyProductScore.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Width
        Me.txtOnlyProductScore.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtOnlyProductScore.EditorForeColor = System.Drawing.Color.Black
        Me.txtOnlyProductScore.EditorLocked = false
        Me.txtOnlyProductScore.EditorMultiLine = false
        Me.txtOnlyProductScore.EditorText = "OnlyProductScore"
        Me.txtOnlyProductScore.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.CheckBox
        Me.txtOnlyProductScore.EditorValue = CType(0,Object)
        Me.txtOnlyProductScore.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtOnlyProductScore.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOnlyProductScore.LabelForeColor = System.Drawing.Color.Black
        Me.txtOnlyProductScore.LabelText = "OnlyProductScore"
        Me.txtOnlyProductScore.LabelVisible = false
        Me.txtOnlyProductScore.LabelWidth = 100
        Me.txtOnlyProductScore.Location = New System.Drawing.Point(123, 143)
        Me.txtOnlyProductScore.MarkForeColor = System.Drawing.Color.Red
        Me.txtOnlyProductScore.MarkText = ""
        Me.txtOnlyProductScore.MarkWidth = 11
        Me.txtOnlyProductScore.MaxLength = 0
        Me.txtOnlyProductScore.MaxValue = 0!
        Me.txtOnlyProductScore.MinValue = 0!
        Me.txtOnlyProductScore.Name = "txtOnlyProductScore"
        Me.txtOnlyProductScore.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtOnlyProductScore.NoteForeColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.txtOnlyProductScore.NoteLeftIndent = 2
        Me.txtOnlyProductScore.NoteText = "选中，表示此(类)产品只按此规则计算积分，不再执行其他规则"
        Me.txtOnlyProductScore.NoteVisible = true
        Me.txtOnlyProductScore.NoteWidth = 50
        Me.txtOnlyProductScore.Size = New System.Drawing.Size(518, 25)
        Me.txtOnlyProductScore.TabIndex = 172
        Me.txtOnlyProductScore.TextFormat = ""
        Me.txtOnlyProductScore.TextMultiLine = false
        Me.txtOnlyProductScore.TextWidth = 150
        '
        'txtScoreFactor
        '
        Me.txtScoreFactor.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtScoreFactor.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtScoreFactor.EditorForeColor = System.Drawing.Color.Black
        Me.txtScoreFactor.EditorLocked = false
        Me.txtScoreFactor.EditorMultiLine = false
        Me.txtScoreFactor.EditorText = ""
        Me.txtScoreFactor.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtScoreFactor.EditorValue = CType("",Object)
        Me.txtScoreFactor.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtScoreFactor.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtScoreFactor.LabelForeColor = System.Drawing.Color.Black
        Me.txtScoreFactor.LabelText = "txtScoreFactor"
        Me.txtScoreFactor.LabelVisible = true
        Me.txtScoreFactor.LabelWidth = 50
        Me.txtScoreFactor.Location = New System.Drawing.Point(526, 80)
        Me.txtScoreFactor.MarkForeColor = System.Drawing.Color.Red
        Me.txtScoreFactor.MarkText = ""
        Me.txtScoreFactor.MarkWidth = 11
        Me.txtScoreFactor.MaxLength = 0
        Me.txtScoreFactor.MaxValue = 0!
        Me.txtScoreFactor.MinValue = 0!
        Me.txtScoreFactor.Name = "txtScoreFactor"
        Me.txtScoreFactor.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtScoreFactor.NoteForeColor = System.Drawing.Color.Black
        Me.txtScoreFactor.NoteLeftIndent = 2
        Me.txtScoreFactor.NoteText = "Note"
        Me.txtScoreFactor.NoteVisible = false
        Me.txtScoreFactor.NoteWidth = 50
        Me.txtScoreFactor.Size = New System.Drawing.Size(115, 23)
        Me.txtScoreFactor.TabIndex = 173
        Me.txtScoreFactor.TabStop = false
        Me.txtScoreFactor.TextFormat = ""
        Me.txtScoreFactor.TextMultiLine = false
        Me.txtScoreFactor.TextWidth = 200
        Me.txtScoreFactor.Visible = false
        '
        'frmProductParam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 12!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(664, 431)
        Me.Controls.Add(Me.txtScoreFactor)
        Me.Controls.Add(Me.txtOnlyProductScore)
        Me.Controls.Add(Me.txtScoreFactorType)
        Me.Controls.Add(Me.lblProductName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtProductCode)
        Me.Controls.Add(Me.txtMemberGradeIDList)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.txtProductID)
        Me.Controls.Add(Me.txtDiscountFactor)
        Me.Controls.Add(Me.txtScoreFactorExtend)
        Me.Controls.Add(Me.txtApplyToSameCategoryProduct)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmProductParam"
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "设置消费项目的折扣积分比例"
        Me.TableLayoutPanel2.ResumeLayout(false)
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents txtMemberGradeIDList As lbDataAccessHelper.lbnDataAccess.CtlMultiSelectList
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AC As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents txtProductID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtDiscountFactor As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtScoreFactorExtend As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtApplyToSameCategoryProduct As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtProductCode As lbDataAccessHelper.lbnDataAccess.CtlSearch
    Friend WithEvents Label2 As Label
    Friend WithEvents lblProductName As Label
    Friend WithEvents txtScoreFactorType As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtOnlyProductScore As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtScoreFactor As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
