' A Windows form that turns the text in txtSource into generated code by running a user-chosen
' conversion formula through VBCodeConvertor. At construction it loads the saved formulas from
' VBConvertFormulaList into lstFormulas, keyed by numeric ID. Adding and editing a formula both go
' through NetPagesCtl.OnEditConvertFormulaEvt, and changes are saved only when the formula reports
' TextChanged. The source text lives in a file under the application path: the constructor loads
' it and FormClosed writes it back, both through the nested CTextW_R helper. The menu items and
' the generate button call the button and double-click handlers instead of repeating their logic.
Namespace lbDrawEngine.LbnCodeHelper.CodeConvert
''' <summary>
''' VB代码帮助，用于转换文本
''' </summary>
Public Class frmVBCodeConvert
    ''' <summary>
    ''' A new convertor is built for each run. The source line type comes from the radio buttons and
    ''' the destination type is always DeclareLine. Parse receives the separator exactly as shown in
    ''' the combo box, for example the word vbCrLf rather than the line-break characters, and it is
    ''' called before ConvertByUserFuncEx.
    ''' </summary>
    Private Sub ExecConvert(ByVal sFormulaText As String)
        Dim cvt As VBCodeConvertor = New VBCodeConvertor
        cvt.SoureLineType = GetSourCodeType()
        cvt.DestinationLineType = VBCodeConvertor.VBCodeLineType.DeclareLine
        cvt.RemoveAllEmptyLines = Me.chkRemoveAllEmptyLines.Checked
        cvt.AllowHasNote = Me.chkAllowHasNote.Checked
        cvt.Parse(Me.txtSource.Text, Me.cboRowChars.Text)
        Me.txtDestination.Text = cvt.ConvertByUserFuncEx(sFormulaText)

    End Sub
    ''' <summary>
    ''' Returns DeclareLine when neither radio button is checked. The constructor checks rdSour0, so
    ''' one option is normally selected.
    ''' </summary>
    Public Function GetSourCodeType() As VBCodeConvertor.VBCodeLineType
        If rdSour0.Checked Then
            Return VBCodeConvertor.VBCodeLineType.DeclareLine
        ElseIf rdSour1.Checked Then
            Return VBCodeConvertor.VBCodeLineType.BinaryReader_Read
        End If
        Return VBCodeConvertor.VBCodeLineType.DeclareLine
    End Function
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub


    Private m_AppPath As String = ""
    Private m_RootFile As priraRex.lbnFiles.FRootFile = Nothing
    Private m_NetPagesCtl As NetPagesCtl = Nothing
    Private m_Formulas As VBConvertFormulaList
    ''' <param name="sConvertingText">待转换文本</param>
    Public Sub New(ByVal oNetPagesCtl As NetPagesCtl, ByVal sConvertingText As String)
        m_NetPagesCtl = oNetPagesCtl
        m_AppPath = oNetPagesCtl.AppPath
        m_RootFile = oNetPagesCtl.RootFile
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        m_Formulas = New VBConvertFormulaList(m_NetPagesCtl.RootFile)

        Me.chkAllowHasNote.Checked = True
        Me.chkRemoveAllEmptyLines.Checked = False
        Me.rdSour0.Checked = True
        ' The saved source text is loaded first and then replaced by sConvertingText when that
        ' text is non-empty. Whatever is in txtSource when the form closes overwrites the file.
        Me.txtSource.Text = CTextW_R.ReadFromFile(GetSourFile)
        Me.cboRowChars.Items.Add("vbCrLf")
        Me.cboRowChars.Items.Add("vbLf")
        Me.cboRowChars.Items.Add(",")
        Me.cboRowChars.Items.Add(";")
        ' Index 0 makes vbCrLf the default separator.
        Me.cboRowChars.SelectedIndex = 0

        ' The loop runs up to UBound inclusive. Column 0 holds the ID as text, which the edit,
        ' delete and double-click handlers parse back into a Long.
        For i As Integer = 0 To m_Formulas.UBound
            Dim oItem As VBConvertFormula = m_Formulas.Values(i)
            Dim oIt As ListViewItem = Me.lstFormulas.Items.Add(CStr(oItem.FormulaID))
            oIt.SubItems.Add(oItem.Name)
        Next
        If Len(sConvertingText) > 0 Then
            Me.txtSource.Text = sConvertingText
        End If
        lstFormulas.ContextMenuStrip = ContextMenuStrip1
    End Sub
    Private Sub cmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        ' The clipboard is cleared even when the output is empty, so copying empty output leaves
        ' the clipboard empty.
        Clipboard.Clear()
        If Len(Me.txtDestination.Text) > 0 Then
            Clipboard.SetText(Me.txtDestination.Text)
        End If
    End Sub

    Private Sub frmVBCodeConvert_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CTextW_R.SaveToFile(Me.txtSource.Text, GetSourFile)
    End Sub
    ''' <summary>
    ''' Without an app path the bare file name is used, so it resolves against the current working
    ''' directory.
    ''' </summary>
    Private Function GetSourFile() As String
        If Len(m_AppPath) < 1 Then
            Return "VBCodeConvert_Sour.txt"
        Else
            Return SafePath(m_AppPath) & "VBCodeConvert_Sour.txt"
        End If
    End Function
    Private Sub DoWithTemplateLines(ByVal sLines As String)
        Dim SplitChar As String = "__***__***__"

    End Sub
    Private Sub btnAddFormula_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFormula.Click
        '执行编辑
        Dim oNew As VBConvertFormula = New VBConvertFormula
        oNew.FormulaText = VBCodeHelperBase.gDefaultClassText
        m_NetPagesCtl.OnEditConvertFormulaEvt(1, oNew)
        ' A new ID is one more than the current maximum, so a maximum of 7 gives 8. The list index
        ' is saved, then the formula text, then the list view row is added.
        If oNew.TextChanged Then
            oNew.FormulaID = m_Formulas.GetMaxID + 1L
            m_Formulas.Add(oNew.FormulaID, oNew)
            m_Formulas.SaveTo()
            m_Formulas.SaveFormulaText(oNew)
            Dim oIt As ListViewItem = Me.lstFormulas.Items.Add(CStr(oNew.FormulaID))
            oIt.SubItems.Add(oNew.Name)
        End If
    End Sub

    Private Sub btnEditFormula_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditFormula.Click
        ' Exits unless at least one row is selected. Only the first selected row is used.
        If ((Me.lstFormulas.SelectedItems.Count > 0) And (Me.lstFormulas.Items.Count > 0)) Then
        Else
            Exit Sub
        End If
        Dim oIt As ListViewItem = Me.lstFormulas.SelectedItems(0)
        Dim nFormulaID As Long = CLng(TxtToNum(Me.lstFormulas.SelectedItems(0).Text))
        If m_Formulas.ContainsKey(nFormulaID) Then
            Dim oEdit As VBConvertFormula = Me.m_Formulas.Item(nFormulaID)
            ' The text is reloaded from storage before each edit. Empty text is replaced with the
            ' default template so the editor never opens blank.
            oEdit.FormulaText = Me.m_Formulas.GetFormulaText(oEdit)
            If Len(oEdit.FormulaText) < 1 Then
                oEdit.FormulaText = VBCodeHelperBase.gDefaultClassText
            End If
            m_NetPagesCtl.OnEditConvertFormulaEvt(2, oEdit)
            ' When the text changed, the text is saved before the list, and the displayed name is
            ' refreshed.
            If oEdit.TextChanged Then
                m_Formulas.SaveFormulaText(oEdit)
                m_Formulas.SaveTo()
                oIt.SubItems(1).Text = oEdit.Name
            End If
        End If

    End Sub
    Private Sub btnDeleteFormula_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteFormula.Click
        If ((Me.lstFormulas.SelectedItems.Count > 0) And (Me.lstFormulas.Items.Count > 0)) Then
        Else
            Exit Sub
        End If
        Dim oIt As ListViewItem = Me.lstFormulas.SelectedItems(0)
        Dim nFormulaID As Long = CLng(TxtToNum(oIt.Text))
        ' The row is removed from the list view only when its ID is found in the formula list.
        If m_Formulas.ContainsKey(nFormulaID) Then
            m_Formulas.Remove(nFormulaID)
            m_Formulas.SaveTo()
            Me.lstFormulas.Items.Remove(oIt)
        End If
    End Sub

    Private Sub lstFormulas_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFormulas.DoubleClick
        If ((Me.lstFormulas.SelectedItems.Count > 0) And (Me.lstFormulas.Items.Count > 0)) Then
        Else
            Exit Sub
        End If
        Dim nFormulaID As Long = CLng(TxtToNum(Me.lstFormulas.SelectedItems(0).Text))
        If m_Formulas.ContainsKey(nFormulaID) Then
            Dim oEdit As VBConvertFormula = Me.m_Formulas.Item(nFormulaID)
            oEdit.FormulaText = Me.m_Formulas.GetFormulaText(oEdit)
            ' An empty formula shows an error message instead of running the conversion.
            If Len(oEdit.FormulaText) > 0 Then
                ExecConvert(oEdit.FormulaText)
            Else
                MsgBox("公式内容为空!", MsgBoxStyle.Critical)
            End If
        End If
    End Sub

    Private Sub btnGenCodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenCodes.Click
        ' Both the button and this menu item pass their own sender and e, which the double-click
        ' handler does not read.
        Call lstFormulas_DoubleClick(sender, e)

    End Sub

    Private Sub miGenCodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miGenCodes.Click
        Call lstFormulas_DoubleClick(sender, e)
    End Sub

    Private Sub miEditFormula_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miEditFormula.Click
        Call btnEditFormula_Click(sender, e)
    End Sub

    Private Sub miDeleteFormula_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miDeleteFormula.Click
        Call btnDeleteFormula_Click(sender, e)
    End Sub

    Private Sub miAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miAddNew.Click
        Call btnAddFormula_Click(sender, e)
    End Sub


    Public Class CTextW_R
        ''' <summary>
        ''' An existing file is truncated and a missing one is created. Any error is shown in a
        ''' message box instead of being raised, so closing the form still goes ahead.
        ''' </summary>
        Public Shared Sub SaveToFile(ByVal sText As String, ByVal sFile As String)
            Try
                Dim sWriter As System.IO.StreamWriter
                Dim oFStream As System.IO.Stream = Nothing
                If System.IO.File.Exists(sFile) Then
                    oFStream = System.IO.File.Open(sFile, IO.FileMode.Truncate)
                Else
                    oFStream = System.IO.File.Open(sFile, IO.FileMode.CreateNew)
                End If
                sWriter = New IO.StreamWriter(oFStream)
                ' Write stores the text as is, so ReadFromFile returns exactly what was saved.
                sWriter.Write(sText)
                sWriter.Flush()
                sWriter.Close()
                oFStream.Close()
                oFStream.Dispose()
                oFStream = Nothing
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
        End Sub
        ''' <summary>
        ''' A missing file yields an empty string, so the first run starts with a blank source box.
        ''' The result is assigned through the function name before the stream is closed.
        ''' </summary>
        Public Shared Function ReadFromFile(ByVal sFile As String) As String
            If System.IO.File.Exists(sFile) Then
                Dim sReader As System.IO.StreamReader
                Dim oFStream As System.IO.Stream = Nothing
                oFStream = System.IO.File.Open(sFile, IO.FileMode.Open)
                sReader = New IO.StreamReader(oFStream)
                ReadFromFile = sReader.ReadToEnd
                oFStream.Close()
                oFStream.Dispose()
                oFStream = Nothing
            Else
                Return ""
            End If
        End Function
    End Class

End Class
End Namespace
