' Imports spreadsheet rows into a TVIPCardTable and can hand the user a template workbook to fill
' in. On OK the workbook is opened, CExcelColumnReader maps its columns to table fields, and
' DoImport turns each row into a record that it checks and submits. Row failures are gathered in
' frmCommonImportFailed and shown once the workbook is closed. g_App.BeginImporting and
' EndImporting bracket the run, and closing the form also calls EndImporting. The download link
' either copies a bundled template (Firebird) or writes one stored in the database for
' m_ReleatedFuncID.
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnDB
Imports VIPCardLibrary
Imports VIPCardLibrary.lbnImport

Public Class frmCommonImport

    Private m_CurTable As TVIPCardTable  '要接数据的表
    ''' <summary>
    ''' Must be at least 1 for the template link to work, and is used as the FuncID of the template
    ''' record.
    ''' </summary>
    Private m_ReleatedFuncID As Integer
    Private m_ExcelReadWrite As CExcelReadWrite
    Private m_ExcelColumnReader As CExcelColumnReader
    ''' <summary>
    ''' Last spreadsheet row DoImport may read, inclusive; testing versions use
    ''' TVersionInfo.gTestVerMemberLtd instead.
    ''' </summary>
    Private Const C_MaxRows As Integer = 50000
    Private m_frmCommonImportFailed As frmCommonImportFailed
    ''' <summary>
    ''' Counts row failures in the current run; a value above zero makes the failure list appear
    ''' after the import.
    ''' </summary>
    Private m_ErrorCount As Integer
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        m_ExcelReadWrite = New CExcelReadWrite(True)
        If Len(txtFileName.EditorValue) < 1 Then
            MsgBox("请先选择文件！", MsgBoxStyle.Critical)
            Exit Sub
        End If
        g_App.BeginImporting()
        ' The reader needs both the target table and the workbook; its ReadColumns must run after
        ' the file opens and before DoImport, which reads ExcelColumnList.
        m_ExcelColumnReader = New CExcelColumnReader(m_CurTable, Me.m_ExcelReadWrite)
        m_ErrorCount = 0
        Try
            If m_ExcelReadWrite.OpenExcelFile(CStr(txtFileName.EditorValue)) Then
                m_ExcelColumnReader.ReadColumns()
                ' A new failure form per run keeps messages from an earlier import out of this
                ' one.
                m_frmCommonImportFailed = New frmCommonImportFailed
                DoImport()
                MsgBox("导入完成！", MsgBoxStyle.Exclamation, g_App.MsgBoxTitle)
            End If
        Catch ex As Exception
            g_App.EndImporting()
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        Finally
            ' Runs whether the import finished or threw, so the workbook is released before any
            ' failure list is shown.
            If m_ExcelReadWrite IsNot Nothing Then
                m_ExcelReadWrite.CloaseExcelFile()
            End If
        End Try
        g_App.EndImporting()
        If m_ErrorCount > 0 Then
            m_frmCommonImportFailed.ShowDialog()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmCommonImport_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Also reached when the form is closed by Escape or Cancel without importing.
        g_App.EndImporting()
    End Sub

    Private Sub frmCommonImport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' A function ID below 1 leaves the template link showing an error instead of producing a file.
    ''' </summary>
    Public Sub New(ByVal nReleatedFuncID As Integer, ByVal oTable As TVIPCardTable)
        m_ReleatedFuncID = 0
        m_frmCommonImportFailed = Nothing
        m_ErrorCount = 0
        m_ReleatedFuncID = nReleatedFuncID
        m_CurTable = oTable
        InitializeComponent()
        lblStatus.Text = ""
    End Sub

    Private Sub lblDownLoad_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblDownLoad.LinkClicked
        If m_ReleatedFuncID < 1 Then
            MsgBox("相关函数ID<1", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Exit Sub
        End If
        SaveFileDialog1.Filter = "(Excel文件)|*.xls"
        Dim sFileName As String = ""
        If Not m_CurTable Is Nothing Then
            SaveFileDialog1.FileName = m_CurTable.TableText & ".xls"
        End If
        Dim sSrcExcel As String

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            sFileName = SaveFileDialog1.FileName()
            If Len(sFileName) > 0 Then
                If g_App.DB.ProviderType = lbeProviderType.lbePTFirebird Then
                    Try
                        sSrcExcel = ""
                        ' The template is chosen by a case-insensitive substring of the table
                        ' name, so a name containing "Sales_Member" gets the member template; any
                        ' other table leaves sSrcExcel empty and nothing is copied, opened or
                        ' reported.
                        If InStr(m_CurTable.TableName, "Prod_Product", CompareMethod.Text) > 0 Then
                            sSrcExcel = SafePath(g_App.FileManager.AppPath) & "TemplateFiles\产品列表模板.xls"
                        ElseIf InStr(m_CurTable.TableName, "Sales_Member", CompareMethod.Text) > 0 Then
                            sSrcExcel = SafePath(g_App.FileManager.AppPath) & "TemplateFiles\会员列表模板.xls"
                        End If
                        If Len(sSrcExcel) > 0 AndAlso System.IO.File.Exists(sSrcExcel) Then
                            ' When the user picks the template itself as the target, it is opened
                            ' as is; otherwise any existing target is deleted before the copy.
                            If Not String.Equals(sFileName, sSrcExcel, StringComparison.OrdinalIgnoreCase) Then
                                If System.IO.File.Exists(sFileName) Then Kill(sFileName)
                                FileCopy(sSrcExcel, sFileName)
                            End If
                            txtFileName.Text = sFileName
                            lbnUtilities.CShellAPI.OpenFile(sFileName)
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                    End Try
                Else
                    Try
                        ' The template record is looked up by function ID, profession and version;
                        ' GetDetail loads its content before SaveToFile writes it out.
                        Dim oTbl As New Sys.CTemplateFileTbl(g_App)
                        Dim oRec As Sys.CTemplateFileTbl.CTemplateFileRecord
                        oRec = oTbl.NewRecord(lbeRecordState.rsAdded)
                        oRec.FuncID = m_ReleatedFuncID
                        oRec.RegisterID = 0  '暂时为公用
                        oRec.ProfessionID = g_App.RegistryInfo.ProfessionID
                        oRec.VersionID = g_App.VersionInfo.VersionNumber
                        oRec.GetDetail()
                        oRec.SaveToFile(sFileName)
                        oRec = Nothing
                        txtFileName.Text = sFileName
                        lbnUtilities.CShellAPI.OpenFile(sFileName)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Walks rows from 4 up to lMaxRows, filling one new record per row from the mapped columns.
    ''' The loop ends after the first row whose mapped cells are all empty: with data in rows 4 to
    ''' 10, rows 4 to 11 are processed and the loop exits at 11.
    ''' </summary>
    Private Sub DoImport()
        Dim oTable As TVIPCardTable = m_ExcelColumnReader.Table
        Dim oExcelColumnList As List(Of CExcelColumn) = m_ExcelColumnReader.ExcelColumnList
        Dim i As Integer = 0
        Dim sMsg As String = ""
        Dim sErr As String = ""
        Dim oRec As TVIPCardRecord
        Dim bIsAnyFieldValued As Boolean = False
        Dim lMaxRows As Integer = C_MaxRows
        If g_App.VersionInfo.TestingVersion Then
            lMaxRows = TVersionInfo.gTestVerMemberLtd
        End If
        m_ErrorCount = 0
        For k As Integer = 4 To lMaxRows
            oRec = CType(oTable.NewRecord(lbeRecordState.rsAdded), TVIPCardRecord)
            bIsAnyFieldValued = False
            For i = 0 To oExcelColumnList.Count - 1
                Dim oExcelColumn As CExcelColumn = oExcelColumnList(i)
                sMsg = Me.m_ExcelReadWrite.CellText(k, oExcelColumn.ColIndex)
                ' Every cell is stored as text; each field converts it when the record is written.
                oRec.FieldValue(oExcelColumn.ReleatedField.Name) = sMsg
                If Len(sMsg) > 0 Then bIsAnyFieldValued = True
            Next 'I
            Try
                ' Rows that fail CheckImportValidated (empty, or a unique field empty) are skipped and not
                ' counted as errors; a row it refuses (a name no item has, a unique value stored) throws.
                If oRec.CheckImportValidated() Then
                    ' The record joins the table's rows before SubmitExtend writes it.
                    oTable.Rows.AddObject(oRec, -1)
                    If Not oRec.SubmitExtend(False) Then
                        ' Only the first database error becomes the row's message; with none, the
                        ' row is still counted with an empty reason.
                        If oTable.DB.Errors.Count > 0 Then
                            sErr = oTable.DB.Errors(0).Message
                        Else
                            sErr = ""
                        End If
                        m_ErrorCount += 1
                        m_frmCommonImportFailed.Add("第" & k & "行," & sErr)
                        ShowMsg(k, sErr)
                    Else
                        oRec.OnAfterImportRecord()
                        ShowMsg(k, "Successfully!!!")
                    End If
                End If
            Catch ex As Exception
                ' Exceptions are listed as failures but, unlike failed submits, do not update the
                ' status label.
                m_ErrorCount += 1
                sErr = "第" & k & "行," & ex.Message
                m_frmCommonImportFailed.Add(sErr)
            End Try
            ' Clearing after every row keeps one row's database errors from being reported against
            ' a later row.
            oTable.DB.Errors.Clear()
            If Not bIsAnyFieldValued Then Exit For
            ' At k = 1001, 2001 and so on, the accumulated rows are dropped and a collection
            ' forced, keeping memory bounded on large files.
            If k Mod 1000 = 1 Then
                oTable.Rows.Clear()
                GC.Collect()
            End If
        Next 'K
    End Sub

    Private Sub btnOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenFile.Click
        OpenFileDialog1.Filter = "(Excel文件)|*.xls"
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' OK reads the path from EditorValue, so setting it here is what the import uses.
            txtFileName.EditorValue = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub ShowMsg(ByVal lRow As Integer, ByVal sMsg As String)
        lblStatus.Text = "正在导入行:" & lRow & " " & sMsg
        ' Refresh repaints the label immediately, since the import loop keeps the UI thread busy
        ' and normal painting would wait.
        lblStatus.Refresh()
    End Sub
End Class
