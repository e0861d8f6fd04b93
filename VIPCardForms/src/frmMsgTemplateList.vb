' Edits message templates shown in a two-level tree: three category nodes for system, member and
' general templates, with the rows read from the template table added after them. Selecting a node
' loads its record into the bound name, enabled and content editors through StartModify. Edit
' events set m_Changed. Before the editor is replaced or the form closes, the user is asked
' whether to save, and pSave then writes the record and keeps the tree in step. Toolbar buttons
' and the tree's context menu both reach ExecFunc by key, the keyword combo boxes insert
' "{keyword}" into the content, and the IChooseFunc members let a function picker set the
' template's related function.
Imports VIPCardLibrary
Imports VIPCardLibrary.Sys.Msg
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnDB
Imports lbDataAccessHelper.lbnDragTree
Imports lbDataAccessHelper.lbnMenu
Imports lbDataAccessHelper.lbnUserRight
Imports lbDataAccessHelper.lbnUtilities
Public Class frmMsgTemplateList
    Implements IChooseFunc

    ''' <summary>
    ''' ExecFunc matches keys against substrings. OnMyFormLoad uses this key to find the form's
    ''' entry in g_App.UR.Funcs, and the sub-functions of that entry become toolbar buttons.
    ''' </summary>
    Public Const C_FuncKey As String = "MsgTemplate"

    ''' <summary>
    ''' The name, enabled and content fields of this table are bound to the editors.
    ''' pInitMsgTemplateTbl replaces the table, so records are always made from the latest instance
    ''' by calling NewRecord on it.
    ''' </summary>
    Private m_MsgTemplateTbl As CMsgTemplateTbl
    Private m_MenuManager As lbnMenu.CMenuManager
    ''' <summary>
    ''' Makes OnSafeAddHandlers attach the menu click handler once only. OnSafeRemoveHandlers
    ''' detaches it only when it was attached.
    ''' </summary>
    Private m_bAddHandler As Boolean = False

    Private WithEvents m_CategTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager

    ''' <summary>
    ''' The record shown in the editor. Its Tag holds the tree node it came from, or Nothing for a
    ''' new template that has not been saved.
    ''' </summary>
    Private m_CurMsgTemplateRecord As CMsgTemplateTbl.CMsgTemplateRecord = Nothing
    Dim m_IsLoading As Boolean = False
    ''' <summary>
    ''' Set by the edit events. Cleared after loading, starting a new template, or a successful save.
    ''' </summary>
    Dim m_Changed As Boolean = False

    ''' <summary>
    ''' The item names contain "AddNew" and "Delete", which ExecFunc finds by substring. A renamed
    ''' item must keep that substring.
    ''' </summary>
    Public Sub OnCreateMenus()
        With m_MenuManager.Items
            .AddMenuItem("prAddNew", "新增模板", TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.AddNew))
            .AddSeperator()
            .AddMenuItem("prDelete", "删除模板", TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Delete))
        End With
    End Sub

    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnMenu.CMenuItemArgs)
        ExecFunc(e.MenuItem.Name)
    End Sub

    ''' <summary>
    ''' The order of steps matters here. The menu manager must exist before menus and the context
    ''' strip are built, and the table must exist before the combos read its keyword owners.
    ''' LoadTreeViews selects the first node, so StartModify runs at once and needs
    ''' m_MsgTemplateTbl.
    ''' </summary>
    Public Sub OnMyFormLoad()
        Dim R As CFunc = g_App.UR.Funcs.Find(C_FuncKey)
        With CtlToolBar1
            .AttachUserRecord(g_App.CurrentUser)
            If Not R Is Nothing Then
                Dim oGetSubFuncsArgs As New CGetSubFuncsArgs(R.FuncID, True, CFuncTypeList.ToolStripMenuItem)
                Dim SubFuncs As CFuncCollection = R.GetSubFuncs(True)
                .AddButtons(g_App.UR.Funcs.GetSubFuncs(oGetSubFuncsArgs))
            End If

        End With
        m_MenuManager = New TVIPMenuManager(g_App)
        OnCreateMenus()
        pInitMsgTemplateTbl()
        With Me.tvLeft
            .ContextMenuStrip = m_MenuManager.CreateContextMenuStrip(TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons))
        End With

        With m_MsgTemplateTbl
            ' Each combo lists the keywords of one owner (shop, member, sales, worker, summary).
            ' Picking an entry calls InsertKeyWord through that combo's handler.
            .MsgKeyWordOwner_Shop.GetIntKeyValueList.FillComboBox(txtInsert0, False)
            .MsgKeyWordOwner_Member.GetIntKeyValueList.FillComboBox(txtInsert1, False)
            .MsgKeyWordOwner_Sales.GetIntKeyValueList.FillComboBox(txtInsert2, False)
            .MsgKeyWordOwner_Worker.GetIntKeyValueList.FillComboBox(txtInsert3, False)
            .MsgKeyWordOwner_Summary.GetIntKeyValueList.FillComboBox(txtInsert4, False)
        End With
        LoadTreeViews()
        ' Only a registry user gets save-as-default and the related-function controls. The Else
        ' branch below turns the related-function controls off again unless the database is Mssql
        ' and test functions are shown.
        Me.btnSaveAsDefault.Enabled = g_App.CurrentUser.IsRegistryUser
        btnReleatedFunc.Enabled = btnSaveAsDefault.Enabled
        txtRelatedFuncID.Enabled = btnSaveAsDefault.Enabled
        OnSafeAddHandlers()

        ' The visibility of btnSendToSvr set here is also read by ExecFunc. Deleting a system
        ' template is allowed only while it is visible.
        If g_App.VersionInfo.DatabaseType = lbeDBEngine.Mssql _
        AndAlso g_App.VersionInfo.ShowAllFuncsForTest Then
            btnSendAllToSvr.Visible = True
            btnSendToSvr.Visible = True
        Else
            btnReleatedFunc.Enabled = False
            txtRelatedFuncID.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' GetValuesFromControls and SetValuesToControls on any record depend on the three bindings
    ''' made here.
    ''' </summary>
    Private Sub pInitMsgTemplateTbl()
        m_MsgTemplateTbl = New CMsgTemplateTbl(g_App)
        g_App.AutoSynchronizeTable(m_MsgTemplateTbl.TableName)

        With m_MsgTemplateTbl.Fields
            .Item("TemplateName").AttachControl(Me.txtTemplateName)
            .Item("Enabled").AttachControl(Me.txtEnabled)
            .Item("TemplateContent").AttachControl(Me.txtTemplateContent)
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the table and its bindings, then reloads the selected node's record. The tree nodes
    ''' stay as they are.
    ''' </summary>
    Public Sub RefreshMe()
        pInitMsgTemplateTbl()
        If Not tvLeft.SelectedNode Is Nothing Then
            Dim nMsgTemplateID As Integer = TxtToNum(tvLeft.SelectedNode.Name)
            StartModify(tvLeft.SelectedNode, nMsgTemplateID)
        End If
    End Sub

    Private Sub frmMsgTemplateList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        OnSafeRemoveHandlers()
    End Sub

    ''' <summary>
    ''' Yes saves and lets the close go on, Cancel keeps the form open, and No closes without
    ''' saving.
    ''' </summary>
    Private Sub frmMsgTemplateList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim sMsg As String
        Dim Answer As MsgBoxResult
        If m_Changed Then
            sMsg = "内容已改变，要保存码？"
            ' The styles are combined with Or: OkCancel (1) Or YesNoCancel (3) gives 3, so the box
            ' shows Yes, No and Cancel, and the Select below handles those three answers.
            Answer = MsgBox(sMsg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel, g_App.MsgBoxTitle)
            Select Case Answer
                Case MsgBoxResult.Yes
                    pSave()
                Case MsgBoxResult.Cancel
                    e.Cancel = True
                    Exit Sub
                Case MsgBoxResult.No
                Case Else
            End Select
        End If

    End Sub

    Private Sub frmMsgTemplateList_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles Me.GiveFeedback

    End Sub

    ''' <summary>
    ''' EndTask runs whether the load succeeds or fails. A failure disables the form's controls and
    ''' shows the exception text.
    ''' </summary>
    Private Sub frmMsgTemplateList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            g_App.DB.BeginTask()
            OnMyFormLoad()
        Catch ex As Exception
            EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()

        End Try

    End Sub

    ''' <summary>
    ''' Toolbar buttons pass their function key to the same dispatcher that the context menu uses.
    ''' </summary>
    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnUserRight.CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        Dim frmWorker As frmWorker = Nothing
        Dim sKey As String = e.Func.KeyValue
        ExecFunc(sKey)
    End Sub

    ''' <summary>
    ''' Keys are tested case-insensitively as substrings, and the first match wins, in this order:
    ''' AddNew, Modify, Delete, Save, sdTimeFrame. For example, "prAddNew" starts a new template of
    ''' the selected node's category.
    ''' </summary>
    Private Sub ExecFunc(ByVal sKey As String)
        If InStr(sKey, "AddNew", CompareMethod.Text) > 0 Then
            StartAddNew(GetMsgTemplateType)
        ElseIf InStr(sKey, "Modify", CompareMethod.Text) > 0 Then
        ElseIf InStr(sKey, "Delete", CompareMethod.Text) > 0 Then
            Dim nodX As TreeNode = tvLeft.SelectedNode
            ' Category node names are type values, so a number at or below lbeMsgTemplateType.Sys
            ' is taken as a category, and deleting it is refused.
            If TxtToNum(nodX.Name) <= lbeMsgTemplateType.Sys Then
                MsgBox("不能删除模板类型，请选择要删除的模板！", MsgBoxStyle.Critical)
                Exit Sub
            End If
            If MsgBox("真要删除当前模板吗？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                ' A fresh record is keyed by the node's ID and read with GetDetail, so
                ' TemplateType is known before deciding whether deletion is allowed.
                Dim oMsgTemplateRecord As CMsgTemplateTbl.CMsgTemplateRecord = _
                m_MsgTemplateTbl.NewRecord(lbeRecordState.rsModified)
                oMsgTemplateRecord.MsgTemplateID = TxtToNum(nodX.Name)
                oMsgTemplateRecord.GetDetail()
                ' System templates can be deleted only in the Mssql test mode that shows the send
                ' buttons.
                If Not btnSendToSvr.Visible AndAlso oMsgTemplateRecord.TemplateType = lbeMsgTemplateType.Sys Then
                    MsgBox("你无权删除系统模板，只能修改！", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                ' When the delete succeeds, the node is removed from the tree. When it fails, the
                ' database error is shown and the node stays.
                If oMsgTemplateRecord.Delete Then
                    nodX.Remove()
                Else
                    g_App.DB.DisplayErrorMsgIfExist()
                End If
            End If
        ElseIf InStr(sKey, "Save", CompareMethod.Text) > 0 Then
        ElseIf InStr(sKey, "sdTimeFrame", CompareMethod.Text) > 0 Then
            ' The time frame dialog is modal. If it reports changes, the current record is
            ' reloaded and its flag is reset.
            Dim frm As New frmTimeFrameList
            frm.ShowDialog()
            If frm.DataChanged Then
                RefreshMe()
                frm.DataChanged = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the category of the selection: the node's own name for a root node, or its parent's
    ''' name for a template node. With nothing selected it returns General. For example, a template
    ''' under the member category gives Member.
    ''' </summary>
    Private Function GetMsgTemplateType() As lbeMsgTemplateType
        Dim tnCurrent As TreeNode = Me.tvLeft.SelectedNode
        If Not Me.tvLeft.SelectedNode Is Nothing Then
            Dim tnParent As TreeNode = tnCurrent.Parent
            If tnParent Is Nothing Then
                Return CType(TxtToNum(tnCurrent.Name), lbeMsgTemplateType)
            Else
                Return CType(TxtToNum(tnParent.Name), lbeMsgTemplateType)
            End If
        Else
            Return lbeMsgTemplateType.General
        End If
    End Function

    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs)
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs)
    End Sub

    ''' <summary>
    ''' Does nothing when m_MenuManager is Nothing, but still sets the flag.
    ''' </summary>
    Public Sub OnSafeAddHandlers()
        If Not m_bAddHandler Then
            If Not m_MenuManager Is Nothing Then
                AddHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            End If

            m_bAddHandler = True
        End If
    End Sub
    ''' <summary>
    ''' Also disposes the menu manager and clears the field. A later OnSafeAddHandlers therefore
    ''' attaches nothing unless a new manager is created.
    ''' </summary>
    Public Sub OnSafeRemoveHandlers()
        If Not m_MenuManager Is Nothing AndAlso m_bAddHandler Then
            RemoveHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick

            m_MenuManager.Dispose()
            m_MenuManager = Nothing
        End If
        m_bAddHandler = False
    End Sub

    ''' <summary>
    ''' Rows are read through a separate table instance, so m_MsgTemplateTbl and its bindings are
    ''' left untouched. Each category node is keyed by CStr of its type value, which is what
    ''' GetMsgTemplateType and pSave look up.
    ''' </summary>
    Private Sub LoadTreeViews()
        m_CategTreeViewMgr = New TreeViewManager(tvLeft)
        Dim oMsgTemplateTbl As New CMsgTemplateTbl(g_App)
        oMsgTemplateTbl.LoadFromTable()
        m_CategTreeViewMgr.ImageList = g_App.IconManager.MenuItemIcons.GetImageList(VIPCardIcons.lbeMenuImgList.NormalTreeView)
        m_CategTreeViewMgr.AddNode(New TreeViewMgrDefaultNode("系统模板", CStr(lbeMsgTemplateType.Sys), CStr(0)))
        m_CategTreeViewMgr.AddNode(New TreeViewMgrDefaultNode("会员模板", CStr(lbeMsgTemplateType.Member), CStr(0)))
        m_CategTreeViewMgr.AddNode(New TreeViewMgrDefaultNode("普通模板", CStr(lbeMsgTemplateType.General), CStr(0)))
        With oMsgTemplateTbl
            For K As Integer = 0 To .Rows.UBound
                m_CategTreeViewMgr.AddNode(.Rows(K))
            Next
        End With

        ' Selecting the first node raises BeforeSelect and AfterSelect, so the first category's
        ' record is loaded into the editor.
        m_CategTreeViewMgr.LoadTree(False, True)
        If tvLeft.Nodes.Count > 0 Then tvLeft.SelectedNode = tvLeft.Nodes(0)
    End Sub
    ''' <summary>
    ''' Saves only when a record is loaded and m_Changed is set. If SubmitExtend fails, the method
    ''' exits with m_Changed still set, so later prompts appear again.
    ''' </summary>
    Private Sub pSave()
        If Not m_CurMsgTemplateRecord Is Nothing AndAlso m_Changed Then
            ' A category node loads as a record keyed by its type value, which no template row has,
            ' so saving it would store nothing. Delete refuses categories the same way.
            If m_CurMsgTemplateRecord.RecordState = lbeRecordState.rsModified AndAlso m_CurMsgTemplateRecord.MsgTemplateID <= lbeMsgTemplateType.Sys Then
                MsgBox("不能保存模板类型，请选择或新增模板！", MsgBoxStyle.Critical)
                Exit Sub
            End If
            m_CurMsgTemplateRecord.GetValuesFromControls()
            ' The editor shows the function's button text, and the ID itself is kept in Tag by
            ' StartModify or SelectFunc. An empty editor stores 0.
            If Len(txtRelatedFuncID.EditorValue) < 1 Then
                m_CurMsgTemplateRecord.ReleatedFuncID = 0
            Else
                m_CurMsgTemplateRecord.ReleatedFuncID = TxtToNum(txtRelatedFuncID.Tag)
            End If
            ' On success an existing node only gets its new text. A new record (Tag Nothing, state
            ' rsAdded) gets a new child node under its category.
            If m_CurMsgTemplateRecord.SubmitExtend Then
                m_Changed = False
                Dim nodX As TreeNode = CType(m_CurMsgTemplateRecord.Tag, TreeNode)
                If Not nodX Is Nothing Then
                    nodX.Text = m_CurMsgTemplateRecord.TemplateName
                ElseIf m_CurMsgTemplateRecord.RecordState = lbeRecordState.rsAdded Then
                    ' The category key is the type converted to Byte and then to text. For
                    ' example, type value 2 looks up the node named "2", which matches the CStr
                    ' keys built in LoadTreeViews.
                    Dim nodCateg As TreeNode = tvLeft.Nodes(CStr(CType(m_CurMsgTemplateRecord.TemplateType, Byte)))
                    nodX = nodCateg.Nodes.Add(m_CurMsgTemplateRecord.TemplateName)
                    ' The node name holds the ID that AfterSelect, RefreshMe and Delete read back
                    ' with TxtToNum. It is taken from the record after SubmitExtend.
                    nodX.Name = m_CurMsgTemplateRecord.MsgTemplateID
                    nodX.ImageIndex = VIPCardLibrary.Enums.lbeSEImageType.Table
                    nodX.SelectedImageIndex = VIPCardLibrary.Enums.lbeSEImageType.Table
                    nodX.EnsureVisible()
                    ' m_Changed was already cleared, so BeforeSelect does not prompt and AfterSelect
                    ' loads the template just saved.
                    tvLeft.SelectedNode = nodX
                    m_CurMsgTemplateRecord.Tag = nodX
                    ' The saved record is linked to its node and set to the same state that
                    ' StartModify uses, so the next save takes the existing-node path.
                    m_CurMsgTemplateRecord.SetModified()
                End If
            Else
                Exit Sub
            End If
            ' Any record still in rsAdded after a successful submit is switched in the same way.
            If m_CurMsgTemplateRecord.RecordState = lbeRecordState.rsAdded Then
                m_CurMsgTemplateRecord.SetModified()

            End If
            m_Changed = False
        End If
    End Sub

    ''' <summary>
    ''' A category node also loads a record, keyed by its type value, which is why pSave and Delete
    ''' refuse those IDs. The related-function editor shows button text only for a positive ID that
    ''' the user's function list contains; otherwise it is blanked.
    ''' </summary>
    Private Sub StartModify(ByVal oTreeNode As TreeNode, ByVal nMsgTemplateID As Integer)
        m_CurMsgTemplateRecord = m_MsgTemplateTbl.NewRecord(lbeRecordState.rsModified)
        m_CurMsgTemplateRecord.MsgTemplateID = nMsgTemplateID
        m_CurMsgTemplateRecord.GetDetail()
        m_CurMsgTemplateRecord.SetValuesToControls()
        m_CurMsgTemplateRecord.Tag = oTreeNode

        If m_CurMsgTemplateRecord.ReleatedFuncID > 0 AndAlso g_App.UR.Funcs.ContainsKey(m_CurMsgTemplateRecord.ReleatedFuncID) Then
            Me.txtRelatedFuncID.EditorValue = g_App.UR.Funcs.Item(m_CurMsgTemplateRecord.ReleatedFuncID).GetButtonText()
            txtRelatedFuncID.Tag = m_CurMsgTemplateRecord.ReleatedFuncID
        Else
            Me.txtRelatedFuncID.EditorValue = ""
            txtRelatedFuncID.Tag = ""
        End If
        Dim bEnable As Boolean
        ' A member-category node, or any child of it, disables the worker and summary keyword
        ' combos. The category is found by its displayed label, not by its type value.
        If Not oTreeNode.Parent Is Nothing Then
            If InStr(oTreeNode.Parent.Text, "会员模板", CompareMethod.Text) > 0 Then
                bEnable = False
            Else
                bEnable = True
            End If
        Else
            If InStr(oTreeNode.Text, "会员模板", CompareMethod.Text) > 0 Then
                bEnable = False
            Else
                bEnable = True
            End If
        End If
        txtInsert3.Enabled = bEnable
        txtInsert4.Enabled = bEnable
        ' Cleared last, so edit events raised while the controls are filled do not leave the form
        ' marked as changed.
        m_Changed = False
    End Sub

    ''' <summary>
    ''' Answering Yes saves, No drops the edits, and Cancel leaves the current record in place. The
    ''' new record has no Tag, which sends pSave down the new-node path.
    ''' </summary>
    Public Sub StartAddNew(ByVal eTemplateType As lbeMsgTemplateType)
        Dim sMsg As String
        Dim Answer As MsgBoxResult
        If m_Changed Then
            sMsg = "内容已改变，要保存码？"
            Answer = MsgBox(sMsg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel, g_App.MsgBoxTitle)
            Select Case Answer
                Case MsgBoxResult.Yes
                    pSave()
                Case MsgBoxResult.Cancel
                    Exit Sub
                Case MsgBoxResult.No
                Case Else
            End Select
        End If
        m_CurMsgTemplateRecord = m_MsgTemplateTbl.NewRecord(lbeRecordState.rsAdded)
        m_CurMsgTemplateRecord.TemplateType = eTemplateType
        m_CurMsgTemplateRecord.Tag = Nothing
        m_CurMsgTemplateRecord.SetValuesToControls()
        Me.txtRelatedFuncID.EditorValue = ""
        txtRelatedFuncID.Tag = ""
        txtTemplateName.Select()
        m_Changed = False
    End Sub

    Private Sub tvGroup_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvLeft.AfterSelect
        ' While the current record is still in the rsAdded state with edits not saved, a node
        ' selection does not load another record. This keeps an unsaved new template in the editor.
        If Not m_CurMsgTemplateRecord Is Nothing AndAlso _
        m_CurMsgTemplateRecord.RecordState = lbeRecordState.rsAdded AndAlso m_Changed Then
            Exit Sub
        End If
        Dim nMsgTemplateID As Integer = TxtToNum(e.Node.Name)
        StartModify(e.Node, nMsgTemplateID)
    End Sub

    ''' <summary>
    ''' Answering No calls SetModified, which takes an unsaved new record out of rsAdded. The
    ''' AfterSelect guard then lets the chosen node load, and StartModify clears m_Changed. Cancel
    ''' keeps the current selection.
    ''' </summary>
    Private Sub tvLeft_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvLeft.BeforeSelect
        Dim sMsg As String
        Dim Answer As MsgBoxResult
        If m_Changed Then
            sMsg = "内容已改变，要保存码？"
            Answer = MsgBox(sMsg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel, g_App.MsgBoxTitle)
            Select Case Answer
                Case MsgBoxResult.Yes
                    pSave()
                Case MsgBoxResult.Cancel
                    e.Cancel = True
                    Exit Sub
                Case MsgBoxResult.No
                    m_CurMsgTemplateRecord.SetModified()
                Case Else
            End Select
        End If

    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        pSave()
    End Sub

    ''' <summary>
    ''' Each editor change, including those made by InsertKeyWord and SelectFunc, marks the form as
    ''' changed so that the save prompts appear.
    ''' </summary>
    Private Sub txtTemplateContent_EditorTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTemplateContent.EditorTextChanged
        m_Changed = True
    End Sub

    Private Sub txtTemplateName_EditorTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTemplateName.EditorTextChanged
        m_Changed = True
    End Sub

    Private Sub txtEnabled_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnabled.EditorSelectedIndexChanged
        m_Changed = True
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub txtInsert0_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInsert0.EditorSelectedIndexChanged
        InsertKeyWord(txtInsert0)
    End Sub
    ''' <summary>
    ''' Wraps the chosen keyword in braces and inserts it at the end of the current selection,
    ''' without replacing the selected text, then selects the inserted text. For example, with
    ''' content "Dear ," and the caret at 5, the keyword Name gives "Dear {Name}," and selects 6
    ''' characters from position 5.
    ''' </summary>
    Private Sub InsertKeyWord(ByVal txtInsert As CtlTextEditor)
        Dim sNewFormat1 As String
        Dim sNewFormat As String = txtInsert.EditorValue
        Dim oTextBox As System.Windows.Forms.TextBox
        If Len(sNewFormat) > 0 Then
            sNewFormat = "{" & sNewFormat & "}"
            'insert into cursor position
            Dim S1 As String
            Dim s2 As String

            S1 = Me.txtTemplateContent.EditorValue
            oTextBox = Me.txtTemplateContent.EditingControl
            Dim N As Integer
            N = oTextBox.SelectionStart + oTextBox.SelectionLength
            ' N is kept within 0 to the content length, so the split points below are always
            ' valid.
            If N < 0 Then
                N = 0
            ElseIf N > Len(S1) Then
                N = Len(S1)
            End If
            sNewFormat1 = MyLeft(S1, N)
            s2 = MyRight(S1, Len(S1) - N)
            txtTemplateContent.EditorValue = sNewFormat1 + sNewFormat + s2
            oTextBox.Select()
            oTextBox.SelectionStart = N
            oTextBox.SelectionLength = Len(sNewFormat)
        End If

    End Sub

    Private Sub txtInsert1_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInsert1.EditorSelectedIndexChanged
        InsertKeyWord(txtInsert1)
    End Sub

    Private Sub txtInsert2_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInsert2.EditorSelectedIndexChanged
        InsertKeyWord(txtInsert2)
    End Sub

    Private Sub txtInsert3_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInsert3.EditorSelectedIndexChanged
        InsertKeyWord(txtInsert3)
    End Sub

    Private Sub txtInsert4_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInsert4.EditorSelectedIndexChanged
        InsertKeyWord(txtInsert4)
    End Sub

    ''' <summary>
    ''' GetDetail re-reads the record, so unsaved edits are dropped. Nothing changes when the stored
    ''' default content is empty. After a successful submit, the restored content is shown.
    ''' </summary>
    Private Sub btnRestoreDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestoreDefault.Click
        If m_CurMsgTemplateRecord Is Nothing Then
            Exit Sub
        ElseIf MsgBox("要恢复缺省模板吗？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, g_App.MsgBoxTitle) = MsgBoxResult.Yes Then
            m_CurMsgTemplateRecord.GetDetail()
            If Len(m_CurMsgTemplateRecord.DefaultContent) > 0 Then
                m_CurMsgTemplateRecord.TemplateContent = m_CurMsgTemplateRecord.DefaultContent
                If m_CurMsgTemplateRecord.SubmitExtend(True) Then
                    m_CurMsgTemplateRecord.SetValuesToControls()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' The current editor values, not the stored ones, become both the content and the default
    ''' content when the record is submitted.
    ''' </summary>
    Private Sub btnSaveAsDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAsDefault.Click
        If m_CurMsgTemplateRecord Is Nothing Then
            Exit Sub
        ElseIf MsgBox("要保存为缺省模板吗？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, g_App.MsgBoxTitle) = MsgBoxResult.Yes Then
            m_CurMsgTemplateRecord.GetValuesFromControls()
            m_CurMsgTemplateRecord.DefaultContent = m_CurMsgTemplateRecord.TemplateContent
            If m_CurMsgTemplateRecord.SubmitExtend(True) Then
            End If
        End If

    End Sub

    ''' <summary>
    ''' These IChooseFunc members are what frmSysFuncSelect receives when btnReleatedFunc_Click
    ''' constructs it with Me.
    ''' </summary>
    Public Function FuncTreeDisplayMode() As lbeFuncTreeDisplayMode Implements IChooseFunc.FuncTreeDisplayMode
        Return lbeFuncTreeDisplayMode.All
    End Function

    Function GetCallerForm() As System.Windows.Forms.Form Implements IChooseFunc.GetCallerForm
        Return Me
    End Function


    ''' <summary>
    ''' A known ID is stored as text in Tag, which pSave later parses, and its button text is shown.
    ''' An unknown ID blanks both. In both cases the form is marked as changed. The known-ID path
    ''' needs a loaded record.
    ''' </summary>
    Public Sub SelectFunc(ByVal nFuncID As Integer) Implements IChooseFunc.SelectFunc
        If g_App.UR.Funcs.ContainsKey(nFuncID) Then
            txtRelatedFuncID.Tag = CStr(nFuncID)
            Me.txtRelatedFuncID.EditorValue = g_App.UR.Funcs.Item(nFuncID).GetButtonText()
            m_CurMsgTemplateRecord.ReleatedFuncID = nFuncID
        Else
            txtRelatedFuncID.Tag = ""
            Me.txtRelatedFuncID.EditorValue = ""
        End If
        m_Changed = True
    End Sub

    Private Sub btnReleatedFunc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReleatedFunc.Click
        Dim oFormSysFuncSelect As New frmSysFuncSelect(Me)
        oFormSysFuncSelect.ShowDialog()
    End Sub

    Private Sub txtRelatedFuncID_EditorTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRelatedFuncID.EditorTextChanged
        m_Changed = True
    End Sub

    ''' <summary>
    ''' Runs only with the MSSQLOLEDB provider, and needs a loaded record whose ID is at least 1.
    ''' The stored procedure receives 0, the register ID and the template ID.
    ''' </summary>
    Private Sub btnSendToSvr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendToSvr.Click
        If g_App.DB.ProviderType = lbeProviderType.MSSQLOLEDB Then
            Dim nOriginalShopID As Integer = 0
            If m_CurMsgTemplateRecord Is Nothing Then
                MsgBox("请先选择当前模板！", vbOKOnly)
                Exit Sub
            ElseIf m_CurMsgTemplateRecord.MsgTemplateID < 1 Then
                MsgBox("请先选择当前模板！,不是模板目录！", vbOKOnly)
                Exit Sub
            ElseIf MsgBox("要" & btnSendToSvr.Text & " 吗?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then

                g_App.DB.ExecProc("lbsCopyMsgTemplate", nOriginalShopID, g_App.RegisterID, m_CurMsgTemplateRecord.MsgTemplateID)
                MsgBox("发送完成!", vbOKOnly)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Calls the same stored procedure as the single send, but with 0 in place of a template ID.
    ''' </summary>
    Private Sub btnSendAllToSvr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendAllToSvr.Click
        If g_App.DB.ProviderType = lbeProviderType.MSSQLOLEDB Then
            Dim nSourceShopID As Integer = 0
            If MsgBox("要" & btnSendAllToSvr.Text & " 吗?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then

                g_App.DB.ExecProc("lbsCopyMsgTemplate", nSourceShopID, g_App.RegisterID, 0)
                MsgBox("发送完成!", vbOKOnly)
            End If
        End If
    End Sub

    Private Sub CtlToolBar1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtlToolBar1.Load

    End Sub
End Class
