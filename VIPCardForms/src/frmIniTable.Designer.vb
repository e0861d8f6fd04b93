<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIniTable
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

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
        Me.grd = New beldeLio.NetGrid
        Me.tblLayoutMain = New System.Windows.Forms.Panel
        Me.CtlTextEditor1 = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
        Me.TKey = New System.Windows.Forms.TextBox
        Me.AC = New lbDataAccessHelper.lbnDataAccess.DataAction
        Me.SECTIONKEY = New System.Windows.Forms.TextBox
        Me.ValueType = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TValue = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.tblLayoutMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'grd
        '
        Me.grd.AllowDrop = True
        Me.grd.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.grd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grd.CurrentColumnIndex = -1
        Me.grd.CurrentRowIndex = -1
        Me.grd.DefaultDateFormat = "yyyy-MM-dd"
        Me.grd.EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit
        Me.grd.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.grd.GridID = "NetGrid2"
        Me.grd.ImageList = Nothing
        Me.grd.Location = New System.Drawing.Point(14, 271)
        Me.grd.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grd.Name = "grd"
        Me.grd.PrimaryColumnBackColor = System.Drawing.Color.LightCyan
        Me.grd.ReadOnlyColumnBackColor = System.Drawing.Color.LightGray
        Me.grd.SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
        Me.grd.Size = New System.Drawing.Size(597, 334)
        Me.grd.StopValidateGrid = False
        Me.grd.TabIndex = 5
        Me.grd.Zoom = 1.0!
        '
        'tblLayoutMain
        '
        Me.tblLayoutMain.Controls.Add(Me.CtlTextEditor1)
        Me.tblLayoutMain.Controls.Add(Me.TKey)
        Me.tblLayoutMain.Controls.Add(Me.grd)
        Me.tblLayoutMain.Controls.Add(Me.AC)
        Me.tblLayoutMain.Controls.Add(Me.SECTIONKEY)
        Me.tblLayoutMain.Controls.Add(Me.ValueType)
        Me.tblLayoutMain.Controls.Add(Me.Label1)
        Me.tblLayoutMain.Controls.Add(Me.TValue)
        Me.tblLayoutMain.Controls.Add(Me.Label2)
        Me.tblLayoutMain.Controls.Add(Me.Label3)
        Me.tblLayoutMain.Controls.Add(Me.Label9)
        Me.tblLayoutMain.Location = New System.Drawing.Point(12, 12)
        Me.tblLayoutMain.Name = "tblLayoutMain"
        Me.tblLayoutMain.Size = New System.Drawing.Size(626, 608)
        Me.tblLayoutMain.TabIndex = 1
        '
        'CtlTextEditor1
        '
        Me.CtlTextEditor1.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.None
        Me.CtlTextEditor1.CharCase = lbDataAccessHelper.lbnDataAccess.lbeCharCase.Normal
        Me.CtlTextEditor1.EditorForeColor = System.Drawing.Color.Black
        Me.CtlTextEditor1.EditorLocked = False
        Me.CtlTextEditor1.EditorMultiLine = False
        Me.CtlTextEditor1.EditorText = ""
        Me.CtlTextEditor1.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.CtlTextEditor1.EditorValue = ""
        Me.CtlTextEditor1.EditorValueType = lbDataAccessHelper.lbnDataAccess.lbeEditorValueType.[String]
        Me.CtlTextEditor1.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.CtlTextEditor1.LabelForeColor = System.Drawing.Color.Black
        Me.CtlTextEditor1.LabelText = "Label"
        Me.CtlTextEditor1.LabelVisible = True
        Me.CtlTextEditor1.LabelWidth = 50
        Me.CtlTextEditor1.Location = New System.Drawing.Point(103, 91)
        Me.CtlTextEditor1.MarkForeColor = System.Drawing.Color.Black
        Me.CtlTextEditor1.MarkText = ""
        Me.CtlTextEditor1.MarkWidth = 9
        Me.CtlTextEditor1.MaxLength = 0
        Me.CtlTextEditor1.MaxValue = CType(0, Single)
        Me.CtlTextEditor1.MinValue = CType(0, Single)
        Me.CtlTextEditor1.Name = "CtlTextEditor1"
        Me.CtlTextEditor1.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.CtlTextEditor1.NoteForeColor = System.Drawing.Color.Black
        Me.CtlTextEditor1.NoteLeftIndent = 2
        Me.CtlTextEditor1.NoteText = "Note"
        Me.CtlTextEditor1.NoteVisible = True
        Me.CtlTextEditor1.NoteWidth = 50
        Me.CtlTextEditor1.Size = New System.Drawing.Size(370, 138)
        Me.CtlTextEditor1.TabIndex = 16
        Me.CtlTextEditor1.TextFormat = ""
        Me.CtlTextEditor1.TextMultiLine = False
        Me.CtlTextEditor1.TextWidth = 100
        '
        'TKey
        '
        Me.TKey.Location = New System.Drawing.Point(89, 37)
        Me.TKey.Name = "TKey"
        Me.TKey.Size = New System.Drawing.Size(527, 20)
        Me.TKey.TabIndex = 15
        '
        'AC
        '
        Me.AC.Location = New System.Drawing.Point(15, 222)
        Me.AC.Name = "AC"
        Me.AC.OnlyOneButtonMode = False
        Me.AC.Size = New System.Drawing.Size(458, 33)
        Me.AC.TabIndex = 4
        '
        'SECTIONKEY
        '
        Me.SECTIONKEY.Location = New System.Drawing.Point(89, 12)
        Me.SECTIONKEY.Name = "SECTIONKEY"
        Me.SECTIONKEY.Size = New System.Drawing.Size(527, 20)
        Me.SECTIONKEY.TabIndex = 0
        '
        'ValueType
        '
        Me.ValueType.Location = New System.Drawing.Point(89, 65)
        Me.ValueType.Name = "ValueType"
        Me.ValueType.Size = New System.Drawing.Size(94, 20)
        Me.ValueType.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "数据值类型："
        '
        'TValue
        '
        Me.TValue.Location = New System.Drawing.Point(89, 95)
        Me.TValue.Multiline = True
        Me.TValue.Name = "TValue"
        Me.TValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TValue.Size = New System.Drawing.Size(527, 112)
        Me.TValue.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "段名称："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "数据名称："
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 132)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(58, 13)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = " 数据值："
        '
        'frmIniTable
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(642, 628)
        Me.Controls.Add(Me.tblLayoutMain)
        Me.Name = "frmIniTable"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TabText = "frmIniTable"
        Me.Text = "INI信息表"
        Me.tblLayoutMain.ResumeLayout(False)
        Me.tblLayoutMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grd As beldeLio.NetGrid
    Friend WithEvents tblLayoutMain As System.Windows.Forms.Panel
    Friend WithEvents AC As lbDataAccessHelper.lbnDataAccess.DataAction
    Friend WithEvents SECTIONKEY As System.Windows.Forms.TextBox
    Friend WithEvents ValueType As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TValue As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TKey As System.Windows.Forms.TextBox
    Friend WithEvents CtlTextEditor1 As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
End Class
