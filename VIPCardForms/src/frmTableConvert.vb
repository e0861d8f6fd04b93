' The form reads a table definition through the MsSql classes and turns it into generated scripts
' (two creation scripts, a sync script, a procedure script and a view script), which it shows in
' text editors and copies to the clipboard. It can also run script text against a Firebird
' database file chosen by the user. On load it fills the table list, sets up three grids, presets
' Firebird credentials and restores a scratch script from FirebirdScript.txt in the document
' folder; closing the form writes that script back. Choosing a table fills the grids inside a DB
' task bracket. The per-table script buttons act only while TabPage0 is selected, and then switch
' to tab index 2.
#Region " Imports "
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnDB
Imports lbDataAccessHelper.lbnDBConvert
Imports lbDataAccessHelper.lbnUtilities
Imports VIPCardLibrary

#End Region

Public Class frmTableConvert

    Private m_MSTableDefine As MsSql.CMSTableDefine
    Private m_MSTableNameTbl As MsSql.CMSTableNameTbl
    Private m_TableNameItems As TIntKeyValueList
    ''' <summary>
    ''' Name of the last table loaded into the grids, used to skip reloading when the same entry is
    ''' picked again.
    ''' </summary>
    Private m_oldTableName As String = ""
    ''' <summary>
    ''' Chooses the highlighter in InitControls: 0 is VBNET, 1 is TSQL and 2 is C#. The default of 1
    ''' gives both editors TSQL highlighting.
    ''' </summary>
    Private m_LanguageOption As Integer = 1

    Sub New()

        MyBase.New()

        ' 该调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    ''' <summary>
    ''' Shared, so the syntax mode provider is registered once per process, however many instances
    ''' of the form are opened.
    ''' </summary>
    Protected Shared gInited As Boolean = False

    Public Shared Sub gInitEnv()
        If Not gInited Then
            gInited = True
            ' The Resources folder under the startup path supplies the syntax definition files
            ' that FindHighlighter later looks up by name.
            Dim sPath As String = System.Windows.Forms.Application.StartupPath & "\Resources"
            ICSharpCode.TextEditor.Document.HighlightingManager.Manager.AddSyntaxModeFileProvider(New ICSharpCode.TextEditor.Document.FileSyntaxModeProvider(sPath))
        End If
    End Sub

    ''' <summary>
    ''' Applies the same highlighter to both script editors. It must run after gInitEnv so the
    ''' Resources definitions are registered before the lookups.
    ''' </summary>
    Private Sub InitControls()

        '---------------------------------SQL--------------------------------
        gInitEnv()
        With txtFireBird.Document
            ' Get the HighlightingManager
            Dim hlm As ICSharpCode.TextEditor.Document.HighlightingManager = ICSharpCode.TextEditor.Document.HighlightingManager.Manager
            Dim v As ICSharpCode.TextEditor.Document.IHighlightingStrategy

            Select Case m_LanguageOption
                Case 0 ''vb
                    v = hlm.FindHighlighter("VBNET")
                    ' If the named highlighter is missing or has an empty name, the editor keeps
                    ' whatever strategy it already had.
                    If v IsNot Nothing AndAlso Len(v.Name) > 0 Then
                        .HighlightingStrategy = v
                    End If

                Case 1
                    ''SQL
                    v = hlm.FindHighlighter("TSQL")
                    If v IsNot Nothing AndAlso Len(v.Name) > 0 Then
                        .HighlightingStrategy = v
                    End If
                Case 2 ''C#
                    v = hlm.FindHighlighter("C#")
                    If v IsNot Nothing AndAlso Len(v.Name) > 0 Then
                        .HighlightingStrategy = v
                    End If
            End Select
        End With


        '---------------------------------FIREBIRD--------------------------------
        With txtFirebirdScript2.Document
            ' Get the HighlightingManager
            Dim hlm As ICSharpCode.TextEditor.Document.HighlightingManager = ICSharpCode.TextEditor.Document.HighlightingManager.Manager
            Dim v As ICSharpCode.TextEditor.Document.IHighlightingStrategy

            ' Same choice as for txtFireBird, so both editors always use the same language.
            Select Case m_LanguageOption
                Case 0 ''vb
                    v = hlm.FindHighlighter("VBNET")
                    If v IsNot Nothing AndAlso Len(v.Name) > 0 Then
                        .HighlightingStrategy = v
                    End If

                Case 1
                    ''SQL
                    v = hlm.FindHighlighter("TSQL")
                    If v IsNot Nothing AndAlso Len(v.Name) > 0 Then
                        .HighlightingStrategy = v
                    End If
                Case 2 ''C#
                    v = hlm.FindHighlighter("C#")
                    If v IsNot Nothing AndAlso Len(v.Name) > 0 Then
                        .HighlightingStrategy = v
                    End If
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Needs TabPage0 to be selected and a table name. An empty name stops with a message before
    ''' either generator runs. Otherwise both scripts are generated for the same table and shown in
    ''' the output tab.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If TabControl1.SelectedTab Is TabPage0 Then
            Dim tableName As String = txtTableName.EditorValue
            If Len(tableName) < 1 Then
                MsgBox("请选择表！", MsgBoxStyle.Critical)
                Exit Sub
            End If
            Dim tdefine As New TCreateAllTblDefineOracle(g_App)
            Me.txtOrace.Text = tdefine.CreateScript(tableName)
            Dim tFbdefine As New TCreateAllTblDefineFirebird(g_App)
            Me.txtFireBird.Text = tFbdefine.CreateScript(tableName)
            Me.TabControl1.SelectedIndex = 2
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Pairs with the read in frmTableConvert_Load, so the scratch script in txtFirebirdScript2
    ''' survives between sessions. Closing through Cancel_Button also reaches here.
    ''' </summary>
    Private Sub frmTableConvert_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim sFile As String
        sFile = SafePath(g_App.FileManager.DocPath) & "FirebirdScript.txt"
        CTextW_R.SaveToFile(txtFirebirdScript2.Text, sFile)
    End Sub

    Private Sub frmTableConvert_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.lblStatus.Text = ""
        ' InitControls runs before the table list is filled, so highlighting is set before any
        ' script text is shown.
        Me.InitControls()
        m_MSTableNameTbl = New MsSql.CMSTableNameTbl(g_App)
        ' The table list is read once per form load. Tables added later appear only after the form
        ' is reopened.
        m_TableNameItems = m_MSTableNameTbl.AllTableNameItems()
        m_TableNameItems.FillComboBox(txtTableName, False)
        CGridFormat.InitNetGrid(grd)
        CGridFormat.InitNetGrid(grd1)
        CGridFormat.InitNetGrid(grd2)
        ''Set Default Value
        txtFUserId.EditorValue = TVersionInfo.gFirebirdUser
        txtFPwd.EditorValue = TVersionInfo.gFirebirdPwd
        txtFirebirdUser2.EditorValue = TVersionInfo.gFirebirdUser
        txtFirebirdPwd2.EditorValue = TVersionInfo.gFirebirdPwd
        txtFPwd.UseSystemPasswordChar(True)
        txtFirebirdPwd2.UseSystemPasswordChar(True)

        Dim sfile As String
        sfile = SafePath(g_App.FileManager.DocPath) & "FirebirdScript.txt"
        ' Restores the scratch script that was saved when the form last closed.
        txtFirebirdScript2.Text = CTextW_R.ReadFromFile(sfile)
    End Sub

    Private Sub txtTableName_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTableName.EditorSelectedIndexChanged
        ' Nothing happens while the combo box is empty.
        If txtTableName.ValueIsEmpty Then Exit Sub
        If m_oldTableName <> txtTableName.EditorValue Then
            ' The name is stored before loading. If the load fails, picking the same table again
            ' does not retry, because the comparison above already matches.
            m_oldTableName = txtTableName.EditorValue
            ' BeginTask and EndTask are paired through Finally, so the task is ended even when
            ' LoadMSTableDefine throws.
            g_App.DB.BeginTask()
            Try
                LoadMSTableDefine(m_oldTableName)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            Finally
                g_App.DB.EndTask()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds the table definition with the Firebird data type manager, then refills the field,
    ''' index and identity grids. For each grid, updates are suspended, old content is cleared, the
    ''' new DataTable is bound and columns are sized before repainting.
    ''' </summary>
    Private Sub LoadMSTableDefine(ByVal sTableName As String)
        m_MSTableDefine = New MsSql.CMSTableDefine(g_App, sTableName, New DataTypes.TFireBirdDataTypeManager)
        'Assign to Grid Field 
        With grd
            .BeginUpdate()
            .Clear()
            .SetDataSource(m_MSTableDefine.FieldTbl.GetDataTable)
            .AutoResizeColumns()
            .EndUpdate(True)
        End With
        'Index
        With grd1
            .BeginUpdate()
            .Clear()
            .SetDataSource(m_MSTableDefine.IndexTbl.GetDataTable)
            .AutoResizeColumns()
            .EndUpdate(True)
        End With
        'Identity 
        With grd2
            .BeginUpdate()
            .Clear()
            .SetDataSource(m_MSTableDefine.IndentifyTbl.GetDataTable)
            .AutoResizeColumns()
            .EndUpdate(True)
        End With
    End Sub

    Private Sub txtTableName_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTableName.Load

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Connects to the chosen Firebird file with the first tab's credentials. If the connection
    ''' fails, it shows the stored errors and stops. Otherwise it generates table scripts from that
    ''' database into txtFireBird.
    ''' </summary>
    Private Sub btnAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAll.Click
        Dim dbfileName As String = txtFirebirdFile.Text
        If Len(dbfileName) < 1 Then
            MsgBox("请选择火鸟数据库文件！", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim db As lbcDBBase = g_App.CreateDB(lbeProviderType.Firebird, "", txtFirebirdFile.EditorValue, txtFUserId.EditorValue, txtFPwd.EditorValue)
        If db.IsConnected = True Then

        Else
            db.DisplayErrorMsgIfExist()
            Exit Sub
        End If

        Dim tallTbls As New TCreateAllTblDefineFirebird(g_App)
        ' The generated text replaces anything already in the editor.
        txtFireBird.Text = tallTbls.GenerateTables(db)

        TabControl1.SelectedIndex = 2
        db.Disconnect()
        MsgBox("产生Firebird数据表完成!")
    End Sub

    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        ' Errors are ignored here. Clipboard.SetText raises an exception for empty text, so
        ' copying an empty editor does nothing.
        On Error Resume Next
        ' Tab index 1 copies txtOrace; any other tab copies txtFireBird.
        If TabControl1.SelectedIndex = 1 Then
            Clipboard.SetText(txtOrace.Text)
        Else
            Clipboard.SetText(txtFireBird.Text)
        End If
    End Sub

    Private Sub btnGetFirebirdFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetFirebirdFile.Click
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtFirebirdFile.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub btnGetFile2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetFile2.Click
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtFirebirdFile2.Text = OpenFileDialog1.FileName
        End If
    End Sub

    ''' <summary>
    ''' Runs the selected text in the scratch editor, or the whole text if nothing is selected,
    ''' against the second file with the second set of credentials.
    ''' </summary>
    Private Sub btnRunFirebirdCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunFirebirdCmd.Click
        Dim s As String = txtFirebirdScript2.ActiveTextAreaControl.TextArea.SelectionManager.SelectedText
        If Len(s) < 1 Then
            s = txtFirebirdScript2.Text
        End If

        Dim dbfileName As String = txtFirebirdFile2.EditorValue
        If Len(dbfileName) < 1 Then
            MsgBox("请选择火鸟数据库文件！", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim db As lbcDBBase = g_App.CreateDB(lbeProviderType.Firebird, "", txtFirebirdFile2.EditorValue, txtFirebirdUser2.EditorValue, txtFirebirdPwd2.EditorValue)
        If db.IsConnected = True Then

        Else
            db.DisplayErrorMsgIfExist()
            Exit Sub
        End If

        ' Every ';' ends a statement wherever it appears. For example, "CREATE TABLE A (X INT);"
        ' followed by a line break and "  DROP TABLE B;" splits into "CREATE TABLE A (X INT)", the
        ' line break plus "DROP TABLE B", and an empty last piece.
        Dim lst() As String = Split(s, ";")
        Dim command As String = ""

        For i As Integer = 0 To lst.GetUpperBound(0)
            command = Trim(lst(i))
            ''-----------------------------
            command = Replace(command, vbTab, " ")
            command = Replace(command, vbCrLf, " ")
            command = Trim(command)
            ' Pieces of three characters or fewer, including the empty piece after the final ';',
            ' are skipped. Each kept statement gets its ';' back before it is sent.
            If Len(command) > 3 Then
                Try
                    db.NonQuery(command & ";", CommandType.Text, Nothing)
                    ' Errors are shown after each statement, and the loop carries on with the next
                    ' one. A failing statement does not stop the rest.
                    db.DisplayErrorMsgIfExist()
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                End Try
            End If
        Next
        db.Disconnect()
        ' The completion message appears only when the connection recorded no errors.
        If db.Errors.Count < 1 Then
            MsgBox("执行Firebird命令完成!")
        End If
    End Sub

    ''' <summary>
    ''' Builds the sync script for the chosen table, puts it on the clipboard and in txtFireBird.
    ''' The tab switch happens even when generation throws.
    ''' </summary>
    Private Sub btnSyncSql_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSyncSql.Click
        If TabControl1.SelectedTab Is TabPage0 Then
            Dim tableName As String = txtTableName.EditorValue
            If Len(tableName) < 1 Then
                MsgBox("请选择表！", MsgBoxStyle.Critical)
                Exit Sub
            End If
            Try
                Dim t As New TCreateAllSqlSyncScript(g_App)
                Dim s As String = ""
                s = t.CreateScript(tableName)
                Clipboard.Clear()
                Clipboard.SetText(s)
                txtFireBird.Text = s
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            End Try

            Me.TabControl1.SelectedIndex = 2
        End If
    End Sub

    ''' <summary>
    ''' If the save dialog is cancelled, nothing runs. Otherwise the log is cleared, progress and
    ''' error events are wired up, and the full sync list is generated and written to the chosen
    ''' file.
    ''' </summary>
    Private Sub btnSyncSqlAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSyncSqlAll.Click
        Dim sFile As String = ""
        If Me.SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            sFile = SaveFileDialog1.FileName
            txtLog.EditorValue = ""
            Dim sfff As New TCreateAllSqlSyncScript(g_App)
            AddHandler sfff.CreateTableScript, AddressOf OnCreateTableScript
            AddHandler sfff.ErrorEvent, AddressOf OnErrorEvent
            Try
                sfff.GenerateSync()
                CTextW_R.SaveToFile(sfff.GetList(), sFile)
                MsgBox("产生同步脚本完成！")
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            End Try
            ' The handlers are removed after the Try block, so they are detached and the generator
            ' disposed whether or not generation failed.
            RemoveHandler sfff.CreateTableScript, AddressOf OnCreateTableScript
            RemoveHandler sfff.ErrorEvent, AddressOf OnErrorEvent
            sfff.Dispose()
            sfff = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Handles progress from GenerateSync. Refresh repaints the label at once, because generation
    ''' runs on the UI thread and would otherwise block normal painting.
    ''' </summary>
    Private Sub OnCreateTableScript(ByVal sTableName As String)
        Me.lblStatus.Text = sTableName
        Me.lblStatus.Refresh()
    End Sub

    ''' <summary>
    ''' Adds one error per line to the log; the first error goes in without a leading line break.
    ''' </summary>
    Private Sub OnErrorEvent(ByVal sError As String)
        If Len(txtLog.EditorValue) < 1 Then
            txtLog.EditorValue = sError
        Else
            txtLog.EditorValue = txtLog.EditorValue & vbCrLf & sError
        End If
    End Sub

    ''' <summary>
    ''' Unlike btnRunFirebirdCmd, this sends the selection or the whole txtFireBird text as a single
    ''' command, with no splitting or whitespace cleanup. It uses the first tab's file and
    ''' credentials.
    ''' </summary>
    Private Sub btnRunFirebird_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunFirebird.Click
        Dim s As String = txtFireBird.ActiveTextAreaControl.TextArea.SelectionManager.SelectedText
        If Len(s) < 1 Then
            s = txtFireBird.Text
        End If

        Dim dbfileName As String = txtFirebirdFile.EditorValue
        If Len(dbfileName) < 1 Then
            MsgBox("请选择火鸟数据库文件！", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim db As lbcDBBase = g_App.CreateDB(lbeProviderType.Firebird, "", txtFirebirdFile.EditorValue, txtFUserId.EditorValue, txtFPwd.EditorValue)
        If db.IsConnected = True Then

        Else
            db.DisplayErrorMsgIfExist()
            Exit Sub
        End If
        ' Text of three characters or fewer is not sent, but the connection is still closed below.
        If Len(s) > 3 Then
            Try
                db.NonQuery(s, CommandType.Text, Nothing)
                db.DisplayErrorMsgIfExist()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
        End If
        db.Disconnect()
        If db.Errors.Count < 1 Then
            MsgBox("执行Firebird命令完成!")
        End If
    End Sub

    ''' <summary>
    ''' Same flow as btnSyncSql_Click, using the procedure script generator. The result goes to the
    ''' clipboard and txtFireBird.
    ''' </summary>
    Private Sub btnGenProc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenProc.Click
        If TabControl1.SelectedTab Is TabPage0 Then
            Dim tableName As String = txtTableName.EditorValue
            If Len(tableName) < 1 Then
                MsgBox("请选择表！", MsgBoxStyle.Critical)
                Exit Sub
            End If
            Try
                Dim t As New TCreateAllProcScript(g_App)
                Dim s As String = ""
                s = t.CreateScript(tableName)
                Clipboard.Clear()
                Clipboard.SetText(s)
                txtFireBird.Text = s
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            End Try

            Me.TabControl1.SelectedIndex = 2

        End If
    End Sub

    ''' <summary>
    ''' Same flow again, using the view script generator.
    ''' </summary>
    Private Sub btnCreateView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateView.Click
        If TabControl1.SelectedTab Is TabPage0 Then
            Dim tableName As String = txtTableName.EditorValue
            If Len(tableName) < 1 Then
                MsgBox("请选择表！", MsgBoxStyle.Critical)
                Exit Sub
            End If
            Try
                Dim t As New TCreateAllViewScript(g_App)
                Dim s As String = ""
                s = t.CreateScript(tableName)
                Clipboard.Clear()
                Clipboard.SetText(s)
                txtFireBird.Text = s
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            End Try

            Me.TabControl1.SelectedIndex = 2

        End If
    End Sub
End Class
