' Lets the user edit which functions one user group may use, shown as a checkable tree. The
' constructor stores the group record. Load builds the tree from the functions the current user
' holds, then checks the group's existing rights. Save writes the checked set back to the record.
' A Nothing group record or a false DTV.Changed flag turns both saving and the close prompt into
' no-ops.
Imports System.Windows.Forms
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnUserRight
Imports VIPCardLibrary.TCommonApplicationLib
Imports VIPCardLibrary.HumanResources.CUGroupTbl
Imports VIPCardLibrary.HumanResources
Imports VIPCardIcons

Public Class frmGroupRights
    ''' <summary>
    ''' Assigned by Init. Its Funcs display flags are changed only while the tree is built.
    ''' </summary>
    Private m_RightManager As lbDataAccessHelper.lbnUserRight.CRightManager
    Private m_ReadOnly As Boolean
    Private m_CurFunc As CFunc
    Private m_PageSize As Size
    Private m_ImgList As ImageList
    Private m_MenuFile As String
    Private m_GroupTbl As CUGroupTbl
    Private m_CurGroupRecord As CUGroupTbl.CUGroupRecord
    Private m_Changed As Boolean

    ''' <summary>The rights of oGroupRecord (the group list's chosen group).</summary>
    Public Sub New(ByVal oGroupRecord As CUGroupTbl.CUGroupRecord)
        InitializeComponent()
        m_CurGroupRecord = oGroupRecord
    End Sub
    Public ReadOnly Property ImgList() As ImageList
        Get
            ' The system image list is fetched on first access and then reused.
            If m_ImgList Is Nothing Then
                m_ImgList = g_App.IconManager.LargeImages.SysImageList
            End If
            Return m_ImgList
        End Get
    End Property
    Private Sub frmGroupRights_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing proceeds without a prompt when loading failed or when nothing was edited.
        If m_CurGroupRecord Is Nothing OrElse DTV.Changed = False Then Return
        ' Yes saves, No closes without saving, and Cancel keeps the form open.
        Dim oResult As MsgBoxResult = MsgBox("权限已改变，要保存吗？", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question)
        If oResult = MsgBoxResult.Yes Then
            ' If the save fails, the error is shown and the form still closes, because e.Cancel
            ' stays False.
            btnSave_Click(sender, Nothing)
        ElseIf oResult = MsgBoxResult.Cancel Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' m_CurGroupRecord must be set before the form loads. Any exception here is shown to the
    ''' user and the group record is dropped, so the form cannot save a partly loaded tree.
    ''' </summary>
    Private Sub frmGroupRights_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The Finally block calls EndTask, so every BeginTask is paired with it even when
            ' loading throws.
            g_App.DB.BeginTask()
            Me.lblGroupName.Text = m_CurGroupRecord.GroupName
            LoadFuncTree()
            ' Must follow LoadFuncTree, because it checks nodes in the tree just built.
            SetRights()
        Catch ex As Exception
            m_CurGroupRecord = Nothing
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    Private Sub LoadFuncTree()
        ' Always uses the application's right manager, with the tree not read-only.
        Init(g_App.UR, False)
    End Sub
    Public Sub Init(ByVal oRightManager As CRightManager, ByVal bReadOnly As Boolean)
        m_RightManager = oRightManager
        m_ReadOnly = bReadOnly
        If m_RightManager IsNot Nothing Then
            Dim bEditable As Boolean
            ' The current Editable value is kept here and put back after loading, so the caller's
            ' setting is unchanged.
            bEditable = m_RightManager.Funcs.Editable
            m_RightManager.Funcs.Editable = False
            m_RightManager.Funcs.OnlyShowText = True
            Me.DTV.Clear()
            Dim oTempFuncs As New CFuncCollection(g_App.UR)
            Dim oUserRights As Dictionary(Of Integer, Integer) = g_App.CurrentUser.GetPrefessionRightsDict(False)
            With g_App.UR.Funcs
                For I As Integer = 0 To .Count - 1
                    Dim oFunc As CFunc = .Values(I)
                    ' Only functions whose ID is in the current user's rights dictionary reach the
                    ' tree, so a group can be granted only functions the user holds.
                    If oUserRights.ContainsKey(oFunc.FuncID) = True Then
                        oTempFuncs.Add(oFunc)
                    End If
                Next
            End With

            Dim o As lbDataAccessHelper.lbnUserRight.lbnTreeData.CTreeItemCollection = oTempFuncs.CreatTreeItemCollection
            Me.DTV.LoadTree(o, False, False)
            Me.DTV.TreeView.CheckBoxes = True
            m_RightManager.Funcs.OnlyShowText = True
            m_RightManager.Funcs.Editable = bEditable
        End If
    End Sub
    Private Sub SetRights()
        DTV.SetCheckedNodes(m_CurGroupRecord.GetFuncDict())
        ' Clears the flag so that checking the saved rights is not treated as an edit, which would
        ' otherwise prompt on close.
        DTV.Changed = False
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Call pSave()
    End Sub
    Private Sub pSave()
        If m_CurGroupRecord IsNot Nothing AndAlso DTV.Changed = True Then
            Try
                g_App.DB.BeginTask()
                Dim i As Dictionary(Of Integer, Integer) = DTV.GetCheckedNodeDict
                m_CurGroupRecord.SetRights(i)
                ' Changed clears only when SubmitExtend returns True. On False the form stays
                ' dirty and closing asks again.
                If m_CurGroupRecord.SubmitExtend(True) Then DTV.Changed = False
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            Finally
                g_App.DB.EndTask()
            End Try

        End If
    End Sub

    Private Sub lblSelectAll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblSelectAll.LinkClicked
        ' Checks nodes starting from the selected node. lblUnSelect makes the same call with False
        ' to uncheck them.
        Me.DTV.CheckAllNodes(Me.DTV.TreeView.SelectedNode, True)
    End Sub

    Private Sub lblUnSelect_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblUnSelect.LinkClicked
        Me.DTV.CheckAllNodes(Me.DTV.TreeView.SelectedNode, False)
    End Sub
End Class
