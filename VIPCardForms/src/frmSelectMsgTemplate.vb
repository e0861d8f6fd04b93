' Dialog for picking a message template: the left tree shows member and general template
' categories plus the stored templates, and selecting any node loads the template record whose ID
' is parsed from that node's name into the bound name and content boxes. Form load runs inside a
' database task and builds the template table and its control bindings before the tree. That order
' matters because LoadTreeViews selects the first node, and that selection already fills the
' controls. OK hands the current record to the ISelectMsgTemplate given to the constructor and
' closes with OK, while Exit closes with Cancel.
Option Explicit On
Imports lbDataAccessHelper
Imports VIPCardLibrary
Imports VIPCardLibrary.Sys.Msg
Imports VIPCardLibrary.Person
Imports lbBasicFunctions
Imports lbDrawEngine
Imports NetPreview_3.NetPreview
Imports Microsoft.Office.Interop
Imports VIPCardLibrary.Sys.POS
Imports VIPCardLibrary.Sys.User
Imports VIPCardLibrary.Sys.Shop
Imports VIPCardLibrary.Sys.Card
Imports VIPCardHardware.VCard.Reader
Imports VIPCardHardware.VCard
Imports VIPCardHardware.VCard.OperaResult
Imports System.ComponentModel
Imports lbDataAccessHelper.lbnDataAccess

Public Class frmSelectMsgTemplate
    Public Const C_FuncKey As String = "SelectMsgTemplate"
    ''' <summary>
    ''' Holds the field-to-control bindings; records created from it write into txtTemplateName and
    ''' txtTemplateContent.
    ''' </summary>
    Private m_MsgTemplateTbl As CMsgTemplateTbl
    Private m_MenuManager As lbnMenu.CMenuManager

    Public Sub OnMyFormLoad()
        m_MenuManager = New TVIPMenuManager(g_App)
        ' Must run before LoadTreeViews, whose first-node selection calls StartEnquiry on this
        ' table.
        pInitMsgTemplateTbl()

        '上下文菜单
        tvLeft.ContextMenuStrip = m_MenuManager.CreateContextMenuStrip(TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons))
        LoadTreeViews()
    End Sub
    '设置控件
    Dim WithEvents m_CategTreeViewMgr As lbnDragTree.TreeViewManager
    ''' <summary>
    ''' The record last loaded by StartEnquiry; cmdOK_Click hands this record over.
    ''' </summary>
    Private m_CurMsgTemplateRecord As CMsgTemplateTbl.CMsgTemplateRecord
    Private Sub pInitMsgTemplateTbl()
        m_MsgTemplateTbl = New CMsgTemplateTbl(g_App)
        With m_MsgTemplateTbl.Fields
            .Item("TemplateName").AttachControl(txtTemplateName)
            .Item("TemplateContent").AttachControl(txtTemplateContent)
        End With
    End Sub
    ''' <summary>
    ''' Rebuilds the table and bindings, then reloads whatever node is still selected, so edits made
    ''' elsewhere show up.
    ''' </summary>
    Public Sub RefreshMe()
        pInitMsgTemplateTbl()
        If tvLeft.SelectedNode IsNot Nothing Then
            ' Each node's Name carries a numeric key that TxtToNum turns into the template ID.
            Dim nMsgTemplateID As Integer = CInt(TxtToNum(tvLeft.SelectedNode.Name))
            StartEnquiry(tvLeft.SelectedNode, nMsgTemplateID)
        End If
    End Sub
    Private Sub frmSelectMsgTemplate_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub
    Private Sub frmSelectMsgTemplate_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles Me.GiveFeedback

    End Sub
    '窗体装载
    Private Sub frmSelectMsgTemplate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' EndTask sits in Finally so it always pairs with BeginTask. A load error is
            ' shown to the user, and the dialog returns Cancel.
            g_App.DB.BeginTask()
            OnMyFormLoad()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub
    ''' <summary>
    ''' A root node's own Name gives the type, and a child node takes its parent's; only one parent
    ''' level is checked.
    ''' </summary>
    Private Function GetMsgTemplateType() As lbeMsgTemplateType
        Dim n As TreeNode = tvLeft.SelectedNode, pn As TreeNode
        If tvLeft.SelectedNode IsNot Nothing Then
            pn = n.Parent
            If pn Is Nothing Then
                Return CType(CByte(TxtToNum(n.Name)), lbeMsgTemplateType)
            Else
                Return CType(CByte(TxtToNum(pn.Name)), lbeMsgTemplateType)
            End If
        Else
            ' With nothing selected, the type falls back to General (普通模板).
            Return lbeMsgTemplateType.General
        End If
    End Function
    Private Sub LoadTreeViews()
        ' A fresh manager is created on each load.
        m_CategTreeViewMgr = New lbnDragTree.TreeViewManager(tvLeft)
        Dim tbl As New CMsgTemplateTbl(g_App)
        tbl.LoadFromTable()
        Dim n As lbnDragTree.ITreeViewMgrTreeNode
        m_CategTreeViewMgr.ImageList = g_App.IconManager.MenuItemIcons.GetImageList(VIPCardIcons.lbeMenuImgList.NormalTreeView)

        ' The two category roots are added before the template rows.
        n = New lbnDragTree.TreeViewMgrDefaultNode("会员模板", CByte(lbeMsgTemplateType.Member), 0)
        m_CategTreeViewMgr.AddNode(n)
        n = New lbnDragTree.TreeViewMgrDefaultNode("普通模板", CByte(lbeMsgTemplateType.General), 0)
        m_CategTreeViewMgr.AddNode(n)
        Dim i As Integer
        For i = 0 To tbl.Rows.UBound
            m_CategTreeViewMgr.AddNode(tbl.Rows(i))
        Next
        m_CategTreeViewMgr.LoadTree(False, True)
        ' Selecting node 0 raises AfterSelect, so the first node's record is loaded at once.
        If tvLeft.Nodes.Count > 0 Then
            tvLeft.SelectedNode = tvLeft.Nodes(0)
        End If
    End Sub

    Private Sub StartEnquiry(ByVal oTreeNode As TreeNode, ByVal nMsgTemplateID As Integer)
        ' The record is created in the modified state and then filled by ID through GetDetail,
        ' rather than being a blank new entry.
        m_CurMsgTemplateRecord = CType(m_MsgTemplateTbl.NewRecord(lbeRecordState.rsModified), CMsgTemplateTbl.CMsgTemplateRecord)
        m_CurMsgTemplateRecord.MsgTemplateID = nMsgTemplateID
        m_CurMsgTemplateRecord.GetDetail()
        m_CurMsgTemplateRecord.SetValuesToControls()
        ' Tag keeps the tree node the record was loaded from.
        m_CurMsgTemplateRecord.Tag = oTreeNode
    End Sub
    Private Sub tvGroup_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvLeft.AfterSelect
        Dim nMsgTemplateID As Integer = CInt(TxtToNum(e.Node.Name))
        StartEnquiry(e.Node, nMsgTemplateID)
    End Sub
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click

        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub New(ByVal oSelectMsgTemplate As ISelectMsgTemplate)
        m_CurMsgTemplateRecord = Nothing
        m_IsLoading = False
        m_SelectMsgTemplate = Nothing
        ' The receiver is stored before InitializeComponent, so it is already set by the time any
        ' designer-raised events fire.
        m_SelectMsgTemplate = oSelectMsgTemplate
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' An empty name means no concrete template is loaded, as with a category node, so the
        ' dialog stays open.
        If Len(txtTemplateName.EditorValue) < 1 Then
            MsgBox("请选择具体模板！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Return
        End If
        ' With no receiver, OK does nothing and the dialog stays open.
        If m_SelectMsgTemplate IsNot Nothing Then
            m_SelectMsgTemplate.AddMsgTemplate(m_CurMsgTemplateRecord)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private m_IsLoading As Boolean
    Private m_SelectMsgTemplate As ISelectMsgTemplate
End Class
