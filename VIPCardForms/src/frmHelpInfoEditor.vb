' Edits the developer and user help text for each menu function picked from a tree. Selecting a
' node builds a new help record keyed by version, function and profession, loads its details, then
' fills two rich-text boxes either from RTF files on disk or from the record's byte buffers,
' depending on m_ReadOption. Any edit sets m_Changed. Changing the selection, closing the form or
' pressing Save writes the boxes back to disk or to the record, depending on m_StoreOption, and
' then submits the record. m_CurFunc and m_HelpRecord are the shared state every load and save
' path reads, so nothing is saved until a node has been selected.
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnUserRight
Imports VIPCardLibrary
Imports VIPCardLibrary.Sys
Imports VIPCardLibrary.Sys.CHelpInfoTbl


Public Class frmHelpInfoEditor
    Private m_RightManager As CRightManager
    ''' <summary>
    ''' When True, SaveHelps returns at once and the copy/paste context menu is never attached to
    ''' the text boxes.
    ''' </summary>
    Private m_ReadOnly As Boolean = False
    Private m_CurFunc As CFunc
    Private m_HelpInfoTbl As CHelpInfoTbl = Nothing
    ''' <summary>
    ''' Replaced by a new record on every selection. While it is Nothing, SaveHelps writes nothing.
    ''' </summary>
    Private m_HelpRecord As CHelpInfoTbl.CHelpInfoRecord = Nothing
    ''' <summary>
    ''' Set by the TextChanged event of any of the three boxes. UpdateData(False) resets it after
    ''' loading, so text loaded by code does not count as an edit.
    ''' </summary>
    Private m_Changed As Boolean = False

    ''' <summary>
    ''' The store and read options are set independently of each other, and both start on disk
    ''' files.
    ''' </summary>
    Protected m_StoreOption As lbeStoreOption = lbeStoreOption.StoreToDiskFile
    Protected m_ReadOption As lbeReadOption = lbeReadOption.ReadFromDiskFile
    Public Enum lbeStoreOption As Byte
        StoreToDiskFile
        StoreToDatabase
    End Enum

    Public Enum lbeReadOption As Byte
        ReadFromDiskFile
        ReadFromDatabase
    End Enum

    Public Sub New()
        InitializeComponent()
        ' The table must exist before any selection, because DTV_AfterSelect creates each help
        ' record from it.
        m_HelpInfoTbl = New CHelpInfoTbl(g_App)
        ' Runs after InitializeComponent because Init touches the controls and loads the tree.
        Init(g_App.UR, False)
    End Sub

    ''' <summary>
    ''' Called from both Init and Load. Attaching the menu again only reassigns the same strip.
    ''' </summary>
    Private Sub ManagerControls()
        cmdSave.Enabled = True
        txtDescription.Enabled = True

        If m_ReadOnly = False Then
            txtDevelporText.ContextMenuStrip = ContextMenuStrip1
            txtUserText.ContextMenuStrip = ContextMenuStrip1
        Else

        End If
    End Sub

    ''' <summary>
    ''' Keeps the right manager and the read-only flag, then fills the tree from the main menu's
    ''' help functions when a right manager is given.
    ''' </summary>
    Public Sub Init( _
        ByVal oRightManager As CRightManager, _
        ByVal bReadOnly As Boolean)
        Dim bEditable As Boolean
        Dim oMainForm As frmMainExtend
        Dim oMainMenuCreator As CMainMenuCreator
        Dim oTreeItems As lbDataAccessHelper.lbnUserRight.lbnTreeData.CTreeItemCollection
        m_RightManager = oRightManager
        m_ReadOnly = bReadOnly


        ManagerControls()

        If m_RightManager Is Nothing = False Then

            ' Editable is forced to False while the tree items are built and loaded, then the
            ' caller's value is restored before the title is chosen.
            bEditable = m_RightManager.Funcs.Editable
            m_RightManager.Funcs.Editable = False
            oMainForm = g_App.MainForm
            oMainMenuCreator = oMainForm.MainMenuCreator

            oTreeItems = oMainMenuCreator.GetHelpTreeFuncs.CreatTreeItemCollection

            DTV.LoadTree(oTreeItems, False, False)
            ' The tree is used to pick a single function, so check boxes are turned off after
            ' loading.
            DTV.TreeView.CheckBoxes = False
            m_RightManager.Funcs.Editable = bEditable

            ' The title follows the right manager's Editable flag, not m_ReadOnly.
            If m_RightManager.Funcs.Editable = True Then
                Me.Text = "Edit system menu"
            Else
                Me.Text = "Browse system menu"
            End If
        End If
    End Sub


    Private Sub frmHelpInfoEditor_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        SaveHelps(True)
    End Sub

    ''' <summary>
    ''' With bShowQuestion the user is asked whether to save; otherwise the save happens without
    ''' asking.
    ''' </summary>
    Private Sub SaveHelps(ByVal bShowQuestion As Boolean)
        If m_ReadOnly = True Then
            Exit Sub
        End If

        If m_Changed = True Then
            If m_RightManager Is Nothing = False AndAlso _
                m_HelpRecord Is Nothing = False Then
                If bShowQuestion = True Then
                    If MsgBox("内容已改变要保存吗？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        ' UpdateData(True) first moves the box contents into the file or the
                        ' record buffers, and only then is the record submitted.
                        UpdateData(True, m_HelpRecord)
                        m_HelpRecord.SubmitExtend(True)
                    End If
                Else
                    UpdateData(True, m_HelpRecord)
                    m_HelpRecord.SubmitExtend(True)
                End If
            End If
            ' Cleared even when the user answers No or there is no record, so the same edits are
            ' not asked about again.
            m_Changed = False
        End If
    End Sub

    ''' <summary>
    ''' The dragged item's ChildID is used as the function index. ParentID is only rewritten when
    ''' the parent really changes.
    ''' </summary>
    Private Sub DTV_BeforeChangeNodeParent(ByVal e As lbDataAccessHelper.lbnUserRight.lbnTreeData.CDragDropTreeParam) Handles DTV.BeforeChangeNodeParent
        Dim oFuncID As Integer
        If m_RightManager Is Nothing = False Then
            oFuncID = e.TreeItem.ChildID
            If e.OldParentID <> e.NewParentID Then
                m_RightManager.Funcs(oFuncID).ParentID = e.NewParentID
            End If
        End If
    End Sub

    Private Sub DTV_AfterSelect(ByVal e As lbDataAccessHelper.lbnUserRight.lbnTreeData.CDragDropTreeParam) Handles DTV.AfterSelect
        Dim oFunc As CFunc
        If e.TreeItem Is Nothing = False Then
            oFunc = e.TreeItem.RelatedFunc(m_RightManager)
            If m_CurFunc Is Nothing = False Then
                If oFunc.FuncID <> m_CurFunc.FuncID Then
                   ' Must run before m_CurFunc is replaced, because saving uses m_CurFunc.FuncID
                   ' to pick the file name and the record key. Reselecting the same function does
                   ' not prompt.
                   SaveHelps(True)
                End If
            End If
            m_CurFunc = oFunc
            ' A fresh record in the added state is built for each selection, rather than reusing
            ' the previous one.
            m_HelpRecord = DirectCast(m_HelpInfoTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsAdded), CHelpInfoTbl.CHelpInfoRecord)
            With m_HelpRecord
                .VersionID = g_App.VersionInfo.VersionNumber
                .FuncID = m_CurFunc.FuncID
                .ProfessionID = g_App.RegistryInfo.ProfessionID
                .GetDetail()
                ' FuncID is assigned again after GetDetail, so the record carries the current
                ' function's ID whatever GetDetail left there.
                .FuncID = m_CurFunc.FuncID
                ' Set before UpdateData(False), so the TextChanged this causes is cleared by the
                ' reset there.
                Me.txtDescription.Text = m_CurFunc.GetButtonText()
                UpdateData(False, m_HelpRecord)
            End With
        Else
            ' With no node selected, pending edits are offered for saving first, then all three
            ' boxes are emptied.
            SaveHelps(True)
            m_CurFunc = Nothing
            UpdateData(False, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' bTrue = True writes the boxes into storage, and False loads them. Both need a current
    ''' function and a record. Without them, a load empties the boxes and a write does nothing.
    ''' </summary>
    Private Sub UpdateData(ByVal bTrue As Boolean, ByVal oHelpRecord As CHelpInfoTbl.CHelpInfoRecord)
        If m_CurFunc Is Nothing = False AndAlso _
            oHelpRecord Is Nothing = False Then
            With oHelpRecord
                If bTrue = True Then
                    oHelpRecord.FuncID = m_CurFunc.FuncID
                    UpdateDeveloperText(bTrue, oHelpRecord)
                    UpdateUserText(bTrue, oHelpRecord)

                Else
                    UpdateDeveloperText(bTrue, oHelpRecord)
                    UpdateUserText(bTrue, oHelpRecord)

                    m_Changed = False
                End If
            End With
        Else
            If bTrue = True Then
            Else
                Me.txtDescription.Text = ""
                Me.txtDevelporText.Text = ""
                Me.txtUserText.Text = ""
            End If
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        SaveHelps(False)
    End Sub

    Private Sub txtDescription_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescription.TextChanged
        m_Changed = True
    End Sub

    Private Sub txtDevelporText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDevelporText.TextChanged
        m_Changed = True
    End Sub

    Private Sub txtUserText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserText.TextChanged
        m_Changed = True
    End Sub

    Private Sub miCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miCopy.Click
        Clipboard.Clear()
        Try
            ' Tab 0 holds the developer text; any other tab means the user text. Clipboard.SetText
            ' throws on an empty selection, which ends up in the message box.
            If Me.TabControl1.SelectedIndex = 0 Then
                Clipboard.SetText(txtDevelporText.SelectedText)
            Else
                Clipboard.SetText(txtUserText.SelectedText)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
     End Sub

    Private Sub miPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miPaste.Click
        If Me.TabControl1.SelectedIndex = 0 Then
            txtDevelporText.Paste()
        Else
            txtUserText.Paste()
        End If
    End Sub

    ''' <summary>
    ''' For function 42 as developer text, this returns SafePath(DocPath) followed by
    ''' "Doc42_Devp.rtf"; the user text gets "Doc42_User.rtf".
    ''' </summary>
    Private Function GetDocFile(ByVal nFuncID As Integer, ByVal bDeveloperDoc As Boolean) As String
        Return SafePath(g_App.FileManager.DocPath) & "Doc" & nFuncID & IIf(bDeveloperDoc = True, "_Devp", "_User") & ".rtf"
    End Function

    ''' <summary>
    ''' In database mode the RTF is written into a memory stream and the buffer is stored in
    ''' DevelopDoc. In file mode it goes to the function's _Devp file. Errors are only shown in a
    ''' message box, so the caller still goes on to SubmitExtend.
    ''' </summary>
    Private Sub UpdateDeveloperText(ByVal bTrue As Boolean, ByVal oHelpRecord As CHelpInfoTbl.CHelpInfoRecord)
        With txtDevelporText
            Dim sRTFName As String = ""
            Try
                If bTrue = True Then
                    If m_StoreOption = lbeStoreOption.StoreToDatabase Then
                        Dim oWriter As lbnUtilities.lbcMemoryWriter
                        oWriter = New lbnUtilities.lbcMemoryWriter(0)
                        With oWriter.GetBinWriter
                            txtDevelporText.SaveFile(.BaseStream, RichTextBoxStreamType.RichText)
                            .Flush()
                            oHelpRecord.DevelopDoc = oWriter.GetBuffer
                            oWriter.CloseAndFlush()
                            oWriter.Dispose()
                        End With
                    Else
                        sRTFName = GetDocFile(m_CurFunc.FuncID, True)
                        txtDevelporText.SaveFile(sRTFName, RichTextBoxStreamType.RichText)
                    End If
                Else
                    If m_ReadOption = lbeReadOption.ReadFromDatabase Then
                        ' A record with no developer buffer, or a missing file, shows an empty box
                        ' instead of failing.
                        If oHelpRecord.DevelopDoc Is Nothing Then
                            txtDevelporText.Text = ""
                        Else
                            Dim oReader As New lbnUtilities.lbcMemoryReader(oHelpRecord.DevelopDoc)
                            With oReader.GetBinReader
                                txtDevelporText.Clear()
                                txtDevelporText.LoadFile(.BaseStream, RichTextBoxStreamType.RichText)
                                oReader.Close()
                            End With
                        End If
                    Else
                        sRTFName = GetDocFile(m_CurFunc.FuncID, True)
                        If System.IO.File.Exists(sRTFName) Then
                            txtDevelporText.Clear()
                            txtDevelporText.LoadFile(sRTFName, RichTextBoxStreamType.RichText)
                        Else
                            txtDevelporText.Text = ""
                        End If
                    End If
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Mirrors UpdateDeveloperText using UserDoc and the _User file, but has no Try block, so I/O
    ''' or RTF errors reach the caller.
    ''' </summary>
    Private Sub UpdateUserText(ByVal bTrue As Boolean, ByVal oHelpRecord As CHelpInfoTbl.CHelpInfoRecord)
        With txtUserText
            Dim sRTFName As String = ""
            If bTrue = True Then
                If m_StoreOption = lbeStoreOption.StoreToDatabase Then
                    Dim oWriter As lbnUtilities.lbcMemoryWriter
                    oWriter = New lbnUtilities.lbcMemoryWriter(0)
                    With oWriter.GetBinWriter
                        txtUserText.SaveFile(.BaseStream, RichTextBoxStreamType.RichText)
                        .Flush()
                        oHelpRecord.UserDoc = oWriter.GetBuffer
                        oWriter.CloseAndFlush()
                        oWriter.Dispose()
                    End With
                Else
                    sRTFName = GetDocFile(m_CurFunc.FuncID, False)
                    txtUserText.SaveFile(sRTFName, RichTextBoxStreamType.RichText)
                End If
            Else
                If m_ReadOption = lbeReadOption.ReadFromDatabase Then
                    If oHelpRecord.UserDoc Is Nothing Then
                        txtUserText.Text = ""
                    Else
                        Dim oReader As New lbnUtilities.lbcMemoryReader(oHelpRecord.UserDoc)
                        With oReader.GetBinReader
                            txtUserText.LoadFile(.BaseStream, RichTextBoxStreamType.RichText)
                            oReader.Close()
                        End With
                    End If
                Else
                    sRTFName = GetDocFile(m_CurFunc.FuncID, False)
                    If System.IO.File.Exists(sRTFName) Then
                        txtUserText.LoadFile(sRTFName, RichTextBoxStreamType.RichText)
                    Else
                        txtUserText.Text = ""
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Applies the control state again when the form is shown.
    ''' </summary>
    Private Sub frmHelpInfoEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ManagerControls()
    End Sub

    Private Sub DTV_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DTV.Load

    End Sub
End Class
