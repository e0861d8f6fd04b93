' Shows the SQL commands logged by the main database connection and, when a cache application
' exists, by its database too, each in its own syntax-highlighted editor. It also lets the user
' run editor text as a query and see the result in a grid. Loading the form formats the grid,
' applies highlighting and then starts capture. Start attaches handlers to the LogSQLCmd events
' and turns AllowLogSqlCmd on. Stop, or closing the form, reverses both steps. m_Started guards
' against attaching or detaching twice, and m_BeginUpdating mutes capture while the form's own
' query runs.
Imports VIPCardLibrary
Imports System.Windows.Forms
Imports lbDataAccessHelper

Partial Public Class frmSqlLogViewer
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    Public Const C_FuncKey As String = "NavSqlLogViewer"

    ''' <summary>
    ''' Chooses the highlighter: 0 is VBNET, 1 is TSQL and 2 is C#. Any other value leaves both
    ''' editors with their current strategy.
    ''' </summary>
    Private m_LanguageOption As Integer = 1
    ''' <summary>
    ''' True while the LogSQLCmd handlers are attached, so start and stop each take effect only once
    ''' per cycle.
    ''' </summary>
    Private m_Started As Boolean = False
    ''' <summary>
    ''' True only while btnRunSql_Click runs its query, so commands logged during that query are
    ''' dropped.
    ''' </summary>
    Private m_BeginUpdating As Boolean = False

    Public Sub New()
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

#Region "Static Variables"
    ''' <summary>
    ''' 标识是否进行过初始化. 包括:<br>
    ''' - 加载语法高亮文件<br>
    ''' </summary>
    Protected Shared gInited As Boolean = False
#End Region

    ''' <summary>
    ''' The shared gInited flag means the Resources folder under the startup path is registered as a
    ''' syntax-mode provider only once per process. It must run before FindHighlighter, or the named
    ''' definitions cannot be found.
    ''' </summary>
    Public Shared Sub gInitEnv()
        If Not gInited Then
            gInited = True
            Dim resourcePath As String = Application.StartupPath() & "\Resources" 'load the syntax highlighting files from where they are 
            ' add the file syntax mode provider which loads the syntax files on demand 
            ICSharpCode.TextEditor.Document.HighlightingManager.Manager.AddSyntaxModeFileProvider(New ICSharpCode.TextEditor.Document.FileSyntaxModeProvider(resourcePath))
        End If
    End Sub

    Private Sub InitControls()
        gInitEnv()
        Dim oDocument As ICSharpCode.TextEditor.Document.IDocument

        oDocument = txtEditor.Document()
        Dim oHLM1 As ICSharpCode.TextEditor.Document.HighlightingManager = ICSharpCode.TextEditor.Document.HighlightingManager.Manager
        Dim oHS As ICSharpCode.TextEditor.Document.IHighlightingStrategy
        ' A highlighter is assigned only when it is found and its name is non-empty; otherwise the
        ' editor keeps its current strategy.
        Select Case m_LanguageOption
            Case 0
                oHS = oHLM1.FindHighlighter("VBNET")
                If Not oHS Is Nothing Then
                    If Len(oHS.Name) > 0 Then
                        oDocument.HighlightingStrategy = oHS
                    End If
                End If
            Case 1
                oHS = oHLM1.FindHighlighter("TSQL")
                If Not oHS Is Nothing Then
                    If Len(oHS.Name) > 0 Then
                        oDocument.HighlightingStrategy = oHS
                    End If
                End If
            Case 2
                oHS = oHLM1.FindHighlighter("C#")
                If Not oHS Is Nothing Then
                    If Len(oHS.Name) > 0 Then
                        oDocument.HighlightingStrategy = oHS
                    End If
                End If
        End Select
        oDocument = Nothing


        ' Repeats the same choice for the cache editor, so both panes highlight alike.
        oDocument = txtCacheEditor.Document()
        Dim oHLM2 As ICSharpCode.TextEditor.Document.HighlightingManager = ICSharpCode.TextEditor.Document.HighlightingManager.Manager
        Dim oHS2 As ICSharpCode.TextEditor.Document.IHighlightingStrategy
        Select Case m_LanguageOption
            Case 0
                oHS2 = oHLM2.FindHighlighter("VBNET")
                If Not oHS2 Is Nothing Then
                    If Len(oHS2.Name) > 0 Then
                        oDocument.HighlightingStrategy = oHS2
                    End If
                End If
            Case 1
                oHS2 = oHLM2.FindHighlighter("TSQL")
                If Not oHS2 Is Nothing Then
                    If Len(oHS2.Name) > 0 Then
                        oDocument.HighlightingStrategy = oHS2
                    End If
                End If
            Case 2
                oHS2 = oHLM2.FindHighlighter("C#")
                If Not oHS2 Is Nothing Then
                    If Len(oHS2.Name) > 0 Then
                        oDocument.HighlightingStrategy = oHS2
                    End If
                End If
        End Select
        oDocument = Nothing
    End Sub


    Private Sub frmSqlLogViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CGridFormat.InitNetGrid(grd)

        txtLog.Text = ""
        ' Highlighting is set before capture begins, so the first logged commands already appear
        ' coloured.
        InitControls()
        ' Calls the start handler directly, so logging begins as soon as the form opens.
        btnStart_Click(sender, e)
    End Sub

    Private Sub frmSqlLogViewer_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Detaches the handlers and switches logging off, so the databases no longer call into a
        ' closed form.
        pSafeStop()
    End Sub

    Public Sub OnLogSQLCmd(ByVal sSQLCmd As String, ByVal tTime As Date)
        If m_BeginUpdating Then Exit Sub
        If m_Started Then
            ' Invoke runs pPopupMessage on the form's UI thread and waits for it to finish. Index
            ' 0 targets txtEditor.
            Me.Invoke(New PopupDelegate(AddressOf pPopupMessage), sSQLCmd, 0)
        End If
    End Sub
    Public Sub OnLogCacheSQLCmd(ByVal sSQLCmd As String, ByVal tTime As Date)
        If m_BeginUpdating Then Exit Sub
        If m_Started Then
            ' Index 1 targets txtCacheEditor.
            Me.Invoke(New PopupDelegate(AddressOf pPopupMessage), sSQLCmd, 1)
        End If
    End Sub

    Delegate Sub PopupDelegate(ByVal sSQL As String, ByVal nTextEditorIndex As Integer)

    ''' <summary>
    ''' Appends at the end offset, equal to the current text length, and adds a blank line after
    ''' each command. For example, with 10 characters present, "SELECT 1" is inserted at offset 10,
    ''' and the next command goes at 22.
    ''' </summary>
    Public Sub pPopupMessage(ByVal sSQL As String, ByVal nTextEditorIndex As Integer)
        If nTextEditorIndex = 0 Then
            Dim nLen As Integer = Len(txtEditor.Text)
            txtEditor.Document.Insert(nLen, sSQL & vbCrLf & vbCrLf)
        Else
            Dim nLen As Integer = Len(txtCacheEditor.Text)
            txtCacheEditor.Document.Insert(nLen, sSQL & vbCrLf & vbCrLf)
        End If
    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtEditor.Text = ""
        txtEditor.Refresh()
        txtCacheEditor.Text = ""
        txtCacheEditor.Refresh()
    End Sub

    Private Sub btnStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStart.Click
        If m_Started Then Exit Sub

        m_Started = True
        AddHandler g_App.DB.LogSQLCmd, AddressOf OnLogSQLCmd

        ' The cache database is touched only when HasCacheApp is true; pSafeStop makes the same
        ' check.
        If g_App.HasCacheApp() Then
            AddHandler g_App.CacheApp.DB.LogSQLCmd, AddressOf OnLogCacheSQLCmd
            g_App.CacheApp.DB.AllowLogSqlCmd = True
        End If

        g_App.DB.AllowLogSqlCmd = True

        ' Button states mirror m_Started, so only the meaningful action is available.
        btnStart.Enabled = False
        btnStop.Enabled = True
    End Sub

    Private Sub btnStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStop.Click
        pSafeStop()
    End Sub
    ''' <summary>
    ''' Shared by the Stop button and FormClosed. If capture has already stopped it returns at once,
    ''' so stopping and then closing does nothing the second time.
    ''' </summary>
    Private Sub pSafeStop()
        If Not m_Started Then Exit Sub

        m_Started = False
        RemoveHandler g_App.DB.LogSQLCmd, AddressOf OnLogSQLCmd

        If g_App.HasCacheApp() Then
            RemoveHandler g_App.CacheApp.DB.LogSQLCmd, AddressOf OnLogCacheSQLCmd
            g_App.CacheApp.DB.AllowLogSqlCmd = False
        End If

        g_App.DB.AllowLogSqlCmd = False


        btnStart.Enabled = True
        btnStop.Enabled = False
    End Sub

    Private Sub btnRunSql_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRunSql.Click
        ' Runs the selected text if there is any, and otherwise the whole of txtEditor; the cache
        ' editor is never run.
        Dim sCmd As String = txtEditor.ActiveTextAreaControl.TextArea.SelectionManager.SelectedText
        If Len(sCmd) < 1 Then sCmd = txtEditor.Text

        m_BeginUpdating = True
        Try
            grd.Clear()
            Dim dt As DataTable = g_App.DB.GetDataTable(sCmd)

            grd.BeginUpdate()
            grd.SetDataSource(dt)
            ' Columns are auto-sized only below 500 rows; larger results keep their existing
            ' widths.
            If grd.Rows.Count < 500 Then
                grd.AutoResizeColumns()
            End If
            grd.EndUpdate(True)

            TabControl1.SelectedTab = TabPage1
        Catch ex As Exception
            txtLog.Text = ex.Message
            TabControl1.SelectedTab = TabPage2
        Finally
            ' Reset in Finally, so capture resumes even when the query throws.
            m_BeginUpdating = False
        End Try

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLog.TextChanged

    End Sub

    Private Sub txtEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEditor.Load

    End Sub
End Class
