''' <summary>
''' Lets the user pick an output format with five radio buttons and a destination path with a save
''' dialog, then exposes both through the public FileName and FileType fields. The constructor
''' checks the radio button that matches the format passed in. The OK handler reads the selection
''' back, limits the save dialog filter to that format's extension, and closes with DialogResult.OK
''' only when a path was chosen. Callers read FileName and FileType after the form returns OK.
''' </summary>
Public Class frmToFile

    ''' <summary>
    ''' Holds a path only after the user confirms the save dialog with a non-empty name, and is
    ''' cleared at the start of every OK click.
    ''' </summary>
    Public FileName As String
    Public FileType As lbeFileType = lbeFileType.ftTextFile
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim sFileName As String
        sFileName = ""
        ' Cleared first so that a cancelled save dialog leaves no path from an earlier click.
        Me.FileName = ""
        If (Me.rdo1.Checked) Then
            FileType = lbeFileType.ftTextFile
        ElseIf (Me.rdo2.Checked) Then
            FileType = lbeFileType.ftExcel97_2003
        ElseIf (Me.rdo3.Checked) Then
            FileType = lbeFileType.ftExcel2007NoMacro
        ElseIf (Me.rdo4.Checked) Then
            FileType = lbeFileType.ftExcel2007MacroEnabled
        ElseIf (Me.rdo5.Checked) Then
            FileType = lbeFileType.ftPDFFile
        Else
            FileType = lbeFileType.ftTextFile
        End If
        ' Each filter holds a single pattern, so the dialog offers only the chosen format's
        ' extension; for example, checking rdo4 limits it to *.xlsm.
        Select Case FileType
            Case lbeFileType.ftTextFile
                Me.SaveFileDlg.Filter = "Text files (*.txt)|*.txt"
            Case lbeFileType.ftExcel97_2003
                Me.SaveFileDlg.Filter = "Excel 97-2003 files (*.xls)|*.xls"
            Case lbeFileType.ftExcel2007NoMacro
                Me.SaveFileDlg.Filter = "Excel 2007 files (*.xlsx)|*.xlsx"
            Case lbeFileType.ftExcel2007MacroEnabled
                Me.SaveFileDlg.Filter = "Excel 2007 files (*.xlsm)|*.xlsm"
            Case lbeFileType.ftPDFFile
                Me.SaveFileDlg.Filter = "PDF files (*.pdf)|*.pdf"
            Case Else
                Me.SaveFileDlg.Filter = ""
        End Select
        If (Me.SaveFileDlg.ShowDialog = Windows.Forms.DialogResult.OK) Then
            sFileName = Me.SaveFileDlg.FileName
        End If
        ' If the save dialog is cancelled, sFileName stays empty and the form stays open, so the
        ' user can change the format or press Cancel.
        If (Len(sFileName) > 0) Then
            Me.FileName = sFileName
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The Case Else branch checks rdo1 for any value not listed, so one format button is checked
    ''' when the form opens.
    ''' </summary>
    Public Sub New(ByVal eFileType As lbeFileType)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.FileType = eFileType
        Select Case FileType
            Case lbeFileType.ftTextFile
                Me.rdo1.Checked = True
            Case lbeFileType.ftExcel97_2003
                Me.rdo2.Checked = True
            Case lbeFileType.ftExcel2007NoMacro
                Me.rdo3.Checked = True
            Case lbeFileType.ftExcel2007MacroEnabled
                Me.rdo4.Checked = True
            Case lbeFileType.ftPDFFile
                Me.rdo5.Checked = True
            Case Else
                Me.rdo1.Checked = True
        End Select

    End Sub
End Class
