Namespace lbnDevices.WinVideo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVedioDemo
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnKinescopeBegin = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.btnSnapPic = New System.Windows.Forms.Button()
        Me.btnStop = New System.Windows.Forms.Button()
        Me.btnKinescopeStop = New System.Windows.Forms.Button()
        Me.picSnap = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtPath = New System.Windows.Forms.TextBox()
        Me.panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.picSnap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnKinescopeBegin
        '
        Me.btnKinescopeBegin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnKinescopeBegin.Location = New System.Drawing.Point(3, 83)
        Me.btnKinescopeBegin.Name = "btnKinescopeBegin"
        Me.btnKinescopeBegin.Size = New System.Drawing.Size(226, 34)
        Me.btnKinescopeBegin.TabIndex = 6
        Me.btnKinescopeBegin.Text = "btnKinescopeBegin"
        Me.btnKinescopeBegin.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 238.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(869, 454)
        Me.TableLayoutPanel1.TabIndex = 12
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.btnStart, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSnapPic, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.btnStop, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.btnKinescopeBegin, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.btnKinescopeStop, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.picSnap, 0, 6)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 7
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(232, 448)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'btnStart
        '
        Me.btnStart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnStart.Location = New System.Drawing.Point(3, 3)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(226, 34)
        Me.btnStart.TabIndex = 4
        Me.btnStart.Text = "btnStart"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'btnSnapPic
        '
        Me.btnSnapPic.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnSnapPic.Location = New System.Drawing.Point(3, 163)
        Me.btnSnapPic.Name = "btnSnapPic"
        Me.btnSnapPic.Size = New System.Drawing.Size(226, 33)
        Me.btnSnapPic.TabIndex = 10
        Me.btnSnapPic.Text = "btnSnapPic"
        Me.btnSnapPic.UseVisualStyleBackColor = True
        '
        'btnStop
        '
        Me.btnStop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnStop.Location = New System.Drawing.Point(3, 43)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(226, 34)
        Me.btnStop.TabIndex = 5
        Me.btnStop.Text = "btnStop"
        Me.btnStop.UseVisualStyleBackColor = True
        '
        'btnKinescopeStop
        '
        Me.btnKinescopeStop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnKinescopeStop.Location = New System.Drawing.Point(3, 123)
        Me.btnKinescopeStop.Name = "btnKinescopeStop"
        Me.btnKinescopeStop.Size = New System.Drawing.Size(226, 34)
        Me.btnKinescopeStop.TabIndex = 7
        Me.btnKinescopeStop.Text = "btnKinescopeStop"
        Me.btnKinescopeStop.UseVisualStyleBackColor = True
        '
        'picSnap
        '
        Me.picSnap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picSnap.Location = New System.Drawing.Point(3, 240)
        Me.picSnap.Name = "picSnap"
        Me.picSnap.Size = New System.Drawing.Size(226, 205)
        Me.picSnap.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picSnap.TabIndex = 12
        Me.picSnap.TabStop = False
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.txtPath, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.panel1, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(241, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(625, 448)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'txtPath
        '
        Me.txtPath.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtPath.Location = New System.Drawing.Point(3, 3)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.Size = New System.Drawing.Size(619, 20)
        Me.txtPath.TabIndex = 8
        Me.txtPath.Text = "d:\tmp.bmp"
        '
        'panel1
        '
        Me.panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panel1.Location = New System.Drawing.Point(3, 31)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(619, 414)
        Me.panel1.TabIndex = 9
        '
        'frmVedioDemo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(869, 454)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "frmVedioDemo"
        Me.Text = "frmVedioDemo"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.picSnap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents btnKinescopeBegin As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents btnStart As System.Windows.Forms.Button
    Private WithEvents btnSnapPic As System.Windows.Forms.Button
    Private WithEvents btnStop As System.Windows.Forms.Button
    Private WithEvents btnKinescopeStop As System.Windows.Forms.Button
    Friend WithEvents picSnap As System.Windows.Forms.PictureBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents panel1 As System.Windows.Forms.Panel
End Class
End Namespace
