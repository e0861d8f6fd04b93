' Collects an export path, a page range and an output format, then runs the export through the
' INetPages object given to the constructor. The constructor fills the format list and checks the
' radio button for the requested range. Changing the format switches the path box between a file
' name and a folder, and keeps the earlier file name so it can be put back. OK turns the controls
' into UserChooseOption and UserExportType, calls ExportToPdf or ExportToImages by list position,
' and closes the dialog.
Option Strict On

Namespace lbDrawEngine
Friend Class frmExportOption
    Public UserChooseOption As Enums.NetRptPrintOption = Enums.NetRptPrintOption.AllOpenedPages
    Public UserExportType As Enums.NetRptExportType = Enums.NetRptExportType.PdfFile
    Public FileName As String = ""
    Private m_NetPagesCtl As dorteVel.INetPages
    Private m_OldFileName As String = ""

    Private Sub frmPrintExportOption_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' This reset means that if no radio button is checked, the range stays AllOpenedPages.
        UserChooseOption = Enums.NetRptPrintOption.AllOpenedPages
        FileName = Me.txtFileName.Text

        If RadioButton1.Checked = True Then
            UserChooseOption = Enums.NetRptPrintOption.AllOpenedPages
        ElseIf RadioButton2.Checked = True Then
            UserChooseOption = Enums.NetRptPrintOption.AllPages
        ElseIf RadioButton3.Checked = True Then
            UserChooseOption = Enums.NetRptPrintOption.CurrentPage
        ElseIf RadioButton4.Checked = True Then
            UserChooseOption = Enums.NetRptPrintOption.CurrentPackage
        End If

        If cboExportType.SelectedIndex >= 0 Then
            ' The list position is cast straight to the enum, so the order of items in the list
            ' must follow the numeric values of NetRptExportType.
            UserExportType = CType(cboExportType.SelectedIndex, Enums.NetRptExportType)
        Else
            UserExportType = Enums.NetRptExportType.PdfFile
        End If

        ' Bitmap is used only when rdoBmp is checked; otherwise JPEG. Only the image export uses
        ' this value.
        Dim eImgFormat As Enums.NetRptImageFormat = CType(IIf(Me.rdoBmp.Checked = True, Enums.NetRptImageFormat.Bmp, Enums.NetRptImageFormat.Jpeg), Enums.NetRptImageFormat)

        ' Position 2 (the third item) falls to Case Else, which shows a message and exports
        ' nothing.
        Select Case cboExportType.SelectedIndex
            Case 0
                m_NetPagesCtl.ExportToPdf(Me.FileName, Me.UserChooseOption, True)

            Case 1
                m_NetPagesCtl.ExportToImages(Me.FileName, Me.UserChooseOption, eImgFormat, True)

            Case Else
                MsgBox("No Completed!")

        End Select
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Function GetTempPath() As String
        ' Dir returns an empty string when the folder does not exist, so Len < 1 means the folder
        ' must be created. If MkDir throws, the current directory is used instead.
        Dim sPath As String = MdlFunctions.SafePath(System.Environment.CurrentDirectory) & "Exported"

        If Len(Dir(sPath, FileAttribute.Directory)) < 1 Then
            Try
                MkDir(sPath)
            Catch ex As Exception
                sPath = System.Environment.CurrentDirectory
            End Try
        End If
        Return sPath
    End Function

    Private Function GetCurrentDirectory() As String
        Return System.Environment.CurrentDirectory
    End Function

    Public Sub New(ByVal oNetPagesCtl As dorteVel.INetPages, Optional ByVal eExportType As Enums.NetRptExportType = Enums.NetRptExportType.PdfFile, Optional ByVal e As Enums.NetRptPrintOption = Enums.NetRptPrintOption.AllOpenedPages)

        ' The control is stored before the list is filled, because filling it raises
        ' SelectedIndexChanged.
        m_NetPagesCtl = oNetPagesCtl

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Dim sPath As String = MdlFunctions.SafePath(GetTempPath()) & "xxx.pdf"
        Me.txtFileName.Text = sPath
        Me.RadioButton1.Checked = True

        Me.cboExportType.Items.Clear()
        Me.cboExportType.Items.Add("Pdf 文件")
        Me.cboExportType.Items.Add("Image 文件")
        Me.cboExportType.Items.Add("Word 文件")
        ' Setting 0 first and then the requested type fires the change handler when the type
        ' differs. For example, with type 1 the default path ending in xxx.pdf is reduced to its
        ' folder, and the full path is kept in m_OldFileName.
        Me.cboExportType.SelectedIndex = 0
        Me.cboExportType.SelectedIndex = CType(eExportType, Integer)

        ' JPEG is the default image format.
        Me.rdoJpeg.Checked = True

        Select Case e
            Case Enums.NetRptPrintOption.AllOpenedPages
                Me.RadioButton1.Checked = True
            Case Enums.NetRptPrintOption.AllPages
                Me.RadioButton2.Checked = True
            Case Enums.NetRptPrintOption.CurrentPage
                Me.RadioButton3.Checked = True
            Case Enums.NetRptPrintOption.CurrentPackage
                Me.RadioButton4.Checked = True

        End Select
    End Sub


    Private Sub cboExportType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExportType.SelectedIndexChanged
        Dim sPath As String

        Select Case cboExportType.SelectedIndex
            Case 1
                ' The name is stripped only when the text contains a dot. The full text is saved
                ' first so that choosing a file format again restores it.
                If InStr(Me.txtFileName.Text, ".") > 0 Then
                    m_OldFileName = Me.txtFileName.Text
                    sPath = MdlFunctions.RightString(Me.txtFileName.Text, "\")
                    Me.txtFileName.Text = MdlFunctions.LeftString(Me.txtFileName.Text, sPath)
                End If
                Me.lblFileName.Text = "目录名:"
                Me.TableLayoutPanel1.Visible = True

            Case Else
                Me.lblFileName.Text = "文件名:"
                ' The saved path is restored only if an earlier switch to the folder mode stored
                ' one.
                If Len(m_OldFileName) > 0 Then
                    Me.txtFileName.Text = m_OldFileName
                End If
                Me.TableLayoutPanel1.Visible = False
        End Select

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Select Case cboExportType.SelectedIndex
            Case 1
                ' Cancelling either browse dialog clears the path box instead of keeping the old
                ' value.
                If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                    Me.txtFileName.Text = FolderBrowserDialog1.SelectedPath
                Else
                    Me.txtFileName.Text = ""
                End If
            Case Else
                If Me.SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                    Me.txtFileName.Text = Me.SaveFileDialog1.FileName
                Else
                    Me.txtFileName.Text = ""
                End If
        End Select

    End Sub
End Class
End Namespace
