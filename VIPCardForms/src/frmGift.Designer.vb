<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGift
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
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.AC = New lbDataAccessHelper.lbnDataAccess.DataAction
        Me.txtPhotoFileID = New lbDataAccessHelper.lbnDataAccess.CtlPictureBox
        Me.txtGiftName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtShopID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtGiftCategoryID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtNeedScoreQty = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtCutOffDate = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtQuantity = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtMaxExchangeQty = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.AC, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 256)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(561, 44)
        Me.TableLayoutPanel2.TabIndex = 8
        '
        'AC
        '
        Me.AC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AC.Location = New System.Drawing.Point(244, 3)
        Me.AC.Name = "AC"
        Me.AC.OnlyOneButtonMode = True
        Me.AC.Size = New System.Drawing.Size(72, 38)
        Me.AC.TabIndex = 8
        '
        'txtPhotoFileID
        '
        Me.txtPhotoFileID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPhotoFileID.DataChanged = False
        Me.txtPhotoFileID.FileID = CType(0, Long)
        Me.txtPhotoFileID.Image = Nothing
        Me.txtPhotoFileID.Location = New System.Drawing.Point(363, 42)
        Me.txtPhotoFileID.Name = "txtPhotoFileID"
        Me.txtPhotoFileID.Size = New System.Drawing.Size(175, 149)
        Me.txtPhotoFileID.TabIndex = 7
        Me.txtPhotoFileID.TabStop = False
        '
        'txtGiftName
        '
        Me.txtGiftName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtGiftName.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtGiftName.EditorForeColor = System.Drawing.Color.Black
        Me.txtGiftName.EditorLocked = False
        Me.txtGiftName.EditorMultiLine = False
        Me.txtGiftName.EditorText = ""
        Me.txtGiftName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtGiftName.EditorValue = ""
        Me.txtGiftName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtGiftName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGiftName.LabelForeColor = System.Drawing.Color.Black
        Me.txtGiftName.LabelText = "GiftName"
        Me.txtGiftName.LabelVisible = True
        Me.txtGiftName.LabelWidth = 100
        Me.txtGiftName.Location = New System.Drawing.Point(27, 82)
        Me.txtGiftName.MarkForeColor = System.Drawing.Color.Red
        Me.txtGiftName.MarkText = ""
        Me.txtGiftName.MarkWidth = 9
        Me.txtGiftName.MaxLength = 0
        Me.txtGiftName.MaxValue = 0.0!
        Me.txtGiftName.MinValue = 0.0!
        Me.txtGiftName.Name = "txtGiftName"
        Me.txtGiftName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGiftName.NoteForeColor = System.Drawing.Color.Black
        Me.txtGiftName.NoteLeftIndent = 2
        Me.txtGiftName.NoteText = "Note"
        Me.txtGiftName.NoteVisible = False
        Me.txtGiftName.NoteWidth = 50
        Me.txtGiftName.Size = New System.Drawing.Size(317, 27)
        Me.txtGiftName.TabIndex = 2
        Me.txtGiftName.TextFormat = ""
        Me.txtGiftName.TextMultiLine = False
        Me.txtGiftName.TextWidth = 200
        '
        'txtShopID
        '
        Me.txtShopID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtShopID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtShopID.EditorForeColor = System.Drawing.Color.Black
        Me.txtShopID.EditorLocked = False
        Me.txtShopID.EditorMultiLine = False
        Me.txtShopID.EditorText = ""
        Me.txtShopID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtShopID.EditorValue = ""
        Me.txtShopID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtShopID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID.LabelForeColor = System.Drawing.Color.Black
        Me.txtShopID.LabelText = "txtShopID"
        Me.txtShopID.LabelVisible = True
        Me.txtShopID.LabelWidth = 100
        Me.txtShopID.Location = New System.Drawing.Point(27, 22)
        Me.txtShopID.MarkForeColor = System.Drawing.Color.Red
        Me.txtShopID.MarkText = ""
        Me.txtShopID.MarkWidth = 9
        Me.txtShopID.MaxLength = 0
        Me.txtShopID.MaxValue = 0.0!
        Me.txtShopID.MinValue = 0.0!
        Me.txtShopID.Name = "txtShopID"
        Me.txtShopID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtShopID.NoteForeColor = System.Drawing.Color.Black
        Me.txtShopID.NoteLeftIndent = 2
        Me.txtShopID.NoteText = "Note"
        Me.txtShopID.NoteVisible = False
        Me.txtShopID.NoteWidth = 50
        Me.txtShopID.Size = New System.Drawing.Size(317, 27)
        Me.txtShopID.TabIndex = 0
        Me.txtShopID.TextFormat = ""
        Me.txtShopID.TextMultiLine = False
        Me.txtShopID.TextWidth = 200
        '
        'txtGiftCategoryID
        '
        Me.txtGiftCategoryID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtGiftCategoryID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtGiftCategoryID.EditorForeColor = System.Drawing.Color.Black
        Me.txtGiftCategoryID.EditorLocked = False
        Me.txtGiftCategoryID.EditorMultiLine = False
        Me.txtGiftCategoryID.EditorText = ""
        Me.txtGiftCategoryID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtGiftCategoryID.EditorValue = ""
        Me.txtGiftCategoryID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtGiftCategoryID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGiftCategoryID.LabelForeColor = System.Drawing.Color.Black
        Me.txtGiftCategoryID.LabelText = "txtGiftCategoryID"
        Me.txtGiftCategoryID.LabelVisible = True
        Me.txtGiftCategoryID.LabelWidth = 100
        Me.txtGiftCategoryID.Location = New System.Drawing.Point(27, 52)
        Me.txtGiftCategoryID.MarkForeColor = System.Drawing.Color.Red
        Me.txtGiftCategoryID.MarkText = ""
        Me.txtGiftCategoryID.MarkWidth = 9
        Me.txtGiftCategoryID.MaxLength = 0
        Me.txtGiftCategoryID.MaxValue = 0.0!
        Me.txtGiftCategoryID.MinValue = 0.0!
        Me.txtGiftCategoryID.Name = "txtGiftCategoryID"
        Me.txtGiftCategoryID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtGiftCategoryID.NoteForeColor = System.Drawing.Color.Black
        Me.txtGiftCategoryID.NoteLeftIndent = 2
        Me.txtGiftCategoryID.NoteText = "Note"
        Me.txtGiftCategoryID.NoteVisible = False
        Me.txtGiftCategoryID.NoteWidth = 50
        Me.txtGiftCategoryID.Size = New System.Drawing.Size(317, 27)
        Me.txtGiftCategoryID.TabIndex = 1
        Me.txtGiftCategoryID.TextFormat = ""
        Me.txtGiftCategoryID.TextMultiLine = False
        Me.txtGiftCategoryID.TextWidth = 200
        '
        'txtNeedScoreQty
        '
        Me.txtNeedScoreQty.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtNeedScoreQty.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtNeedScoreQty.EditorForeColor = System.Drawing.Color.Black
        Me.txtNeedScoreQty.EditorLocked = False
        Me.txtNeedScoreQty.EditorMultiLine = False
        Me.txtNeedScoreQty.EditorText = ""
        Me.txtNeedScoreQty.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtNeedScoreQty.EditorValue = ""
        Me.txtNeedScoreQty.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtNeedScoreQty.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtNeedScoreQty.LabelForeColor = System.Drawing.Color.Black
        Me.txtNeedScoreQty.LabelText = "txtNeedScoreQty"
        Me.txtNeedScoreQty.LabelVisible = True
        Me.txtNeedScoreQty.LabelWidth = 100
        Me.txtNeedScoreQty.Location = New System.Drawing.Point(27, 113)
        Me.txtNeedScoreQty.MarkForeColor = System.Drawing.Color.Red
        Me.txtNeedScoreQty.MarkText = ""
        Me.txtNeedScoreQty.MarkWidth = 9
        Me.txtNeedScoreQty.MaxLength = 0
        Me.txtNeedScoreQty.MaxValue = 0.0!
        Me.txtNeedScoreQty.MinValue = 0.0!
        Me.txtNeedScoreQty.Name = "txtNeedScoreQty"
        Me.txtNeedScoreQty.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtNeedScoreQty.NoteForeColor = System.Drawing.Color.Black
        Me.txtNeedScoreQty.NoteLeftIndent = 2
        Me.txtNeedScoreQty.NoteText = "Note"
        Me.txtNeedScoreQty.NoteVisible = False
        Me.txtNeedScoreQty.NoteWidth = 50
        Me.txtNeedScoreQty.Size = New System.Drawing.Size(317, 27)
        Me.txtNeedScoreQty.TabIndex = 3
        Me.txtNeedScoreQty.TextFormat = ""
        Me.txtNeedScoreQty.TextMultiLine = False
        Me.txtNeedScoreQty.TextWidth = 200
        '
        'txtCutOffDate
        '
        Me.txtCutOffDate.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtCutOffDate.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtCutOffDate.EditorForeColor = System.Drawing.Color.Black
        Me.txtCutOffDate.EditorLocked = False
        Me.txtCutOffDate.EditorMultiLine = False
        Me.txtCutOffDate.EditorText = ""
        Me.txtCutOffDate.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.DateTime
        Me.txtCutOffDate.EditorValue = New Date(2012, 11, 29, 15, 5, 14, 172)
        Me.txtCutOffDate.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtCutOffDate.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCutOffDate.LabelForeColor = System.Drawing.Color.Black
        Me.txtCutOffDate.LabelText = "txtCutOffDate"
        Me.txtCutOffDate.LabelVisible = True
        Me.txtCutOffDate.LabelWidth = 100
        Me.txtCutOffDate.Location = New System.Drawing.Point(27, 204)
        Me.txtCutOffDate.MarkForeColor = System.Drawing.Color.Red
        Me.txtCutOffDate.MarkText = ""
        Me.txtCutOffDate.MarkWidth = 9
        Me.txtCutOffDate.MaxLength = 0
        Me.txtCutOffDate.MaxValue = 0.0!
        Me.txtCutOffDate.MinValue = 0.0!
        Me.txtCutOffDate.Name = "txtCutOffDate"
        Me.txtCutOffDate.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtCutOffDate.NoteForeColor = System.Drawing.Color.Black
        Me.txtCutOffDate.NoteLeftIndent = 2
        Me.txtCutOffDate.NoteText = "Note"
        Me.txtCutOffDate.NoteVisible = False
        Me.txtCutOffDate.NoteWidth = 50
        Me.txtCutOffDate.Size = New System.Drawing.Size(317, 27)
        Me.txtCutOffDate.TabIndex = 6
        Me.txtCutOffDate.TextFormat = ""
        Me.txtCutOffDate.TextMultiLine = False
        Me.txtCutOffDate.TextWidth = 200
        '
        'txtQuantity
        '
        Me.txtQuantity.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtQuantity.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtQuantity.EditorForeColor = System.Drawing.Color.Black
        Me.txtQuantity.EditorLocked = False
        Me.txtQuantity.EditorMultiLine = False
        Me.txtQuantity.EditorText = ""
        Me.txtQuantity.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtQuantity.EditorValue = ""
        Me.txtQuantity.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtQuantity.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQuantity.LabelForeColor = System.Drawing.Color.Black
        Me.txtQuantity.LabelText = "txtQuantity"
        Me.txtQuantity.LabelVisible = True
        Me.txtQuantity.LabelWidth = 100
        Me.txtQuantity.Location = New System.Drawing.Point(27, 143)
        Me.txtQuantity.MarkForeColor = System.Drawing.Color.Red
        Me.txtQuantity.MarkText = ""
        Me.txtQuantity.MarkWidth = 9
        Me.txtQuantity.MaxLength = 0
        Me.txtQuantity.MaxValue = 0.0!
        Me.txtQuantity.MinValue = 0.0!
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtQuantity.NoteForeColor = System.Drawing.Color.Black
        Me.txtQuantity.NoteLeftIndent = 2
        Me.txtQuantity.NoteText = "Note"
        Me.txtQuantity.NoteVisible = False
        Me.txtQuantity.NoteWidth = 50
        Me.txtQuantity.Size = New System.Drawing.Size(317, 27)
        Me.txtQuantity.TabIndex = 4
        Me.txtQuantity.TextFormat = ""
        Me.txtQuantity.TextMultiLine = False
        Me.txtQuantity.TextWidth = 200
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(422, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "礼品图片"
        '
        'txtMaxExchangeQty
        '
        Me.txtMaxExchangeQty.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtMaxExchangeQty.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtMaxExchangeQty.EditorForeColor = System.Drawing.Color.Black
        Me.txtMaxExchangeQty.EditorLocked = False
        Me.txtMaxExchangeQty.EditorMultiLine = False
        Me.txtMaxExchangeQty.EditorText = ""
        Me.txtMaxExchangeQty.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtMaxExchangeQty.EditorValue = ""
        Me.txtMaxExchangeQty.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtMaxExchangeQty.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMaxExchangeQty.LabelForeColor = System.Drawing.Color.Black
        Me.txtMaxExchangeQty.LabelText = "MaxExchangeQty"
        Me.txtMaxExchangeQty.LabelVisible = True
        Me.txtMaxExchangeQty.LabelWidth = 100
        Me.txtMaxExchangeQty.Location = New System.Drawing.Point(27, 173)
        Me.txtMaxExchangeQty.MarkForeColor = System.Drawing.Color.Red
        Me.txtMaxExchangeQty.MarkText = ""
        Me.txtMaxExchangeQty.MarkWidth = 9
        Me.txtMaxExchangeQty.MaxLength = 0
        Me.txtMaxExchangeQty.MaxValue = 0.0!
        Me.txtMaxExchangeQty.MinValue = 0.0!
        Me.txtMaxExchangeQty.Name = "txtMaxExchangeQty"
        Me.txtMaxExchangeQty.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtMaxExchangeQty.NoteForeColor = System.Drawing.Color.Black
        Me.txtMaxExchangeQty.NoteLeftIndent = 2
        Me.txtMaxExchangeQty.NoteText = "Note"
        Me.txtMaxExchangeQty.NoteVisible = False
        Me.txtMaxExchangeQty.NoteWidth = 50
        Me.txtMaxExchangeQty.Size = New System.Drawing.Size(317, 27)
        Me.txtMaxExchangeQty.TabIndex = 5
        Me.txtMaxExchangeQty.TextFormat = ""
        Me.txtMaxExchangeQty.TextMultiLine = False
        Me.txtMaxExchangeQty.TextWidth = 200
        '
        'frmGift
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(561, 300)
        Me.Controls.Add(Me.txtMaxExchangeQty)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtPhotoFileID)
        Me.Controls.Add(Me.txtGiftName)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.txtShopID)
        Me.Controls.Add(Me.txtGiftCategoryID)
        Me.Controls.Add(Me.txtNeedScoreQty)
        Me.Controls.Add(Me.txtCutOffDate)
        Me.Controls.Add(Me.txtQuantity)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGift"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "礼品"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AC As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtShopID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtGiftCategoryID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtNeedScoreQty As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtCutOffDate As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtQuantity As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtGiftName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtPhotoFileID As lbDataAccessHelper.lbnDataAccess.CtlPictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMaxExchangeQty As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
