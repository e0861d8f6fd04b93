<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNavigateHeader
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
        Me.AC = New lbDataAccessHelper.lbnDataAccess.DataAction
        Me.txtNavigateName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.txtRelatedFuncID = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.txtGroupIDList = New lbDataAccessHelper.lbnDataAccess.CtlMultiSelectList
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'AC
        '
        Me.AC.Location = New System.Drawing.Point(287, 3)
        Me.AC.Name = "AC"
        Me.AC.OnlyOneButtonMode = True
        Me.AC.Size = New System.Drawing.Size(72, 33)
        Me.AC.TabIndex = 10
        '
        'txtNavigateName
        '
        Me.txtNavigateName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtNavigateName.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtNavigateName.EditorForeColor = System.Drawing.Color.Black
        Me.txtNavigateName.EditorLocked = False
        Me.txtNavigateName.EditorMultiLine = False
        Me.txtNavigateName.EditorText = ""
        Me.txtNavigateName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtNavigateName.EditorValue = ""
        Me.txtNavigateName.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtNavigateName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtNavigateName.LabelForeColor = System.Drawing.Color.Black
        Me.txtNavigateName.LabelText = "NavigateName"
        Me.txtNavigateName.LabelVisible = True
        Me.txtNavigateName.LabelWidth = 100
        Me.txtNavigateName.Location = New System.Drawing.Point(44, 12)
        Me.txtNavigateName.MarkForeColor = System.Drawing.Color.Red
        Me.txtNavigateName.MarkText = "*"
        Me.txtNavigateName.MarkWidth = 9
        Me.txtNavigateName.MaxLength = 0
        Me.txtNavigateName.MaxValue = 0!
        Me.txtNavigateName.MinValue = 0!
        Me.txtNavigateName.Name = "txtNavigateName"
        Me.txtNavigateName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtNavigateName.NoteForeColor = System.Drawing.Color.Black
        Me.txtNavigateName.NoteLeftIndent = 2
        Me.txtNavigateName.NoteText = ""
        Me.txtNavigateName.NoteVisible = False
        Me.txtNavigateName.NoteWidth = 50
        Me.txtNavigateName.Size = New System.Drawing.Size(305, 27)
        Me.txtNavigateName.TabIndex = 12
        Me.txtNavigateName.TextFormat = ""
        Me.txtNavigateName.TextMultiLine = False
        Me.txtNavigateName.TextWidth = 200
        '
        'txtRelatedFuncID
        '
        Me.txtRelatedFuncID.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.txtRelatedFuncID.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.txtRelatedFuncID.EditorForeColor = System.Drawing.Color.Black
        Me.txtRelatedFuncID.EditorLocked = False
        Me.txtRelatedFuncID.EditorMultiLine = False
        Me.txtRelatedFuncID.EditorText = ""
        Me.txtRelatedFuncID.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        Me.txtRelatedFuncID.EditorValue = ""
        Me.txtRelatedFuncID.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.txtRelatedFuncID.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRelatedFuncID.LabelForeColor = System.Drawing.Color.Black
        Me.txtRelatedFuncID.LabelText = "RelatedFuncID"
        Me.txtRelatedFuncID.LabelVisible = True
        Me.txtRelatedFuncID.LabelWidth = 100
        Me.txtRelatedFuncID.Location = New System.Drawing.Point(44, 50)
        Me.txtRelatedFuncID.MarkForeColor = System.Drawing.Color.Red
        Me.txtRelatedFuncID.MarkText = "*"
        Me.txtRelatedFuncID.MarkWidth = 9
        Me.txtRelatedFuncID.MaxLength = 0
        Me.txtRelatedFuncID.MaxValue = 0!
        Me.txtRelatedFuncID.MinValue = 0!
        Me.txtRelatedFuncID.Name = "txtRelatedFuncID"
        Me.txtRelatedFuncID.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtRelatedFuncID.NoteForeColor = System.Drawing.Color.Black
        Me.txtRelatedFuncID.NoteLeftIndent = 2
        Me.txtRelatedFuncID.NoteText = ""
        Me.txtRelatedFuncID.NoteVisible = False
        Me.txtRelatedFuncID.NoteWidth = 50
        Me.txtRelatedFuncID.Size = New System.Drawing.Size(305, 27)
        Me.txtRelatedFuncID.TabIndex = 13
        Me.txtRelatedFuncID.TextFormat = ""
        Me.txtRelatedFuncID.TextMultiLine = False
        Me.txtRelatedFuncID.TextWidth = 200
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.AC, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 317)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(647, 48)
        Me.TableLayoutPanel1.TabIndex = 14
        '
        'txtGroupIDList
        '
        Me.txtGroupIDList.BtnMode = lbDataAccessHelper.lbnDataAccess.CtlMultiSelectList.lbeBtnMode.AddAndRemove
        Me.txtGroupIDList.DataChanged = False
        Me.txtGroupIDList.EditorValue = ""
        Me.txtGroupIDList.LabelHeight = 25
        Me.txtGroupIDList.LabelHeightMode = lbDataAccessHelper.lbnDataAccess.CtlMultiSelectList.lbeLabelHeightMode.Fixed
        Me.txtGroupIDList.LabelText = "行业组"
        Me.txtGroupIDList.Location = New System.Drawing.Point(20, 99)
        Me.txtGroupIDList.Name = "txtGroupIDList"
        Me.txtGroupIDList.Size = New System.Drawing.Size(609, 200)
        Me.txtGroupIDList.TabIndex = 15
        '
        'frmNavigateHeader
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(647, 365)
        Me.Controls.Add(Me.txtGroupIDList)
        Me.Controls.Add(Me.txtNavigateName)
        Me.Controls.Add(Me.txtRelatedFuncID)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNavigateHeader"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "导航头信息"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AC As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents txtNavigateName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents txtRelatedFuncID As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtGroupIDList As lbDataAccessHelper.lbnDataAccess.CtlMultiSelectList
End Class
