<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTimeFrameH
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents txtTFName As lbDataAccessHelper.lbnDataAccess.CtlTextEditor
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.AC = New lbDataAccessHelper.lbnDataAccess.DataAction
        Me.txtTFName = New lbDataAccessHelper.lbnDataAccess.CtlTextEditor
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
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(33, 63)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(326, 44)
        Me.TableLayoutPanel2.TabIndex = 7
        '
        'AC
        '
        Me.AC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AC.Location = New System.Drawing.Point(127, 3)
        Me.AC.Name = "AC"
        Me.AC.OnlyOneButtonMode = True
        Me.AC.Size = New System.Drawing.Size(72, 38)
        Me.AC.TabIndex = 10
        '
        'txtTFName
        '
        Me.txtTFName.AutoSizeOption = lbDataAccessHelper.lbnDataAccess.lbeAutoSizeOption.Both
        Me.txtTFName.EditorMultiLine = False
        Me.txtTFName.EditorText = ""
        Me.txtTFName.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.TextBox
        Me.txtTFName.EditorValue = ""
        Me.txtTFName.LabelBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTFName.LabelForeColor = System.Drawing.Color.Black
        Me.txtTFName.LabelText = "txtTFName"
        Me.txtTFName.LabelVisible = True
        Me.txtTFName.LabelWidth = 100
        Me.txtTFName.Location = New System.Drawing.Point(33, 22)
        Me.txtTFName.MarkForeColor = System.Drawing.Color.Red
        Me.txtTFName.MarkText = ""
        Me.txtTFName.MarkWidth = 9
        Me.txtTFName.MaxLength = 0
        Me.txtTFName.Name = "txtTFName"
        Me.txtTFName.NoteBorderStyle = System.Windows.Forms.ButtonBorderStyle.None
        Me.txtTFName.NoteForeColor = System.Drawing.Color.Black
        Me.txtTFName.NoteLeftIndent = 2
        Me.txtTFName.NoteText = ""
        Me.txtTFName.NoteVisible = True
        Me.txtTFName.NoteWidth = 50
        Me.txtTFName.Size = New System.Drawing.Size(350, 25)
        Me.txtTFName.TabIndex = 4
        Me.txtTFName.TextMultiLine = False
        Me.txtTFName.TextWidth = 200
        '
        'frmTimeFrameH
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(390, 125)
        Me.Controls.Add(Me.txtTFName)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTimeFrameH"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "时段类型"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AC As lbDataAccessHelper.lbnDataAccess.DataAction
End Class
