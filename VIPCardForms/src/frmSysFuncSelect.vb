' Shows a tree of functions in a dialog and passes the chosen node's ChildID to the IChooseFunc
' given at construction. On Load, Init fills the tree in one of two ways: in admin display mode
' from the rights manager's function list, otherwise from the main menu creator's help tree. OK
' reports a choice only when a node is current.
Imports lbDataAccessHelper.lbnUserRight
Imports lbDataAccessHelper.lbnUserRight.lbnTreeData
Imports System.Windows.Forms

''' <summary>
''' 选择
''' </summary>
''' <remarks></remarks>
Public Class frmSysFuncSelect

    ''' <summary>
    ''' Set in the constructor before InitializeComponent; Init and OK_Button_Click both read it.
    ''' </summary>
    Dim m_ChooseFunc As IChooseFunc
    ''' <summary>
    ''' 选择了功能
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' With no current node, OK does nothing and the dialog stays open.
        If Me.DTV.CurrentNode IsNot Nothing Then
            Me.m_ChooseFunc.SelectFunc(Me.DTV.CurrentNode.TreeItem.ChildID)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Sub Init(ByVal oRightManager As CRightManager)
        If oRightManager IsNot Nothing Then
            ' The Editable setting is saved and turned off while the tree collection is built,
            ' then restored afterwards.
            Dim Editable As Boolean = oRightManager.Funcs.Editable
            oRightManager.Funcs.Editable = False

            If Me.m_ChooseFunc.FuncTreeDisplayMode = lbeFuncTreeDisplayMode.lbeFDTMAdmin Then

                Dim oFuncItems As lbnTreeData.CTreeItemCollection = oRightManager.Funcs.CreatTreeItemCollection()
                Me.DTV.LoadTree(oFuncItems, False, False)
                '判断可修改
                Me.DTV.TreeView.CheckBoxes = False
            Else
                ' The main form must be a frmMainExtend, because MainMenuCreator is read from it.
                Dim frmMain As frmMainExtend = mdlMain.g_App.MainForm
                With frmMain.MainMenuCreator
                    Dim oFuncItems As lbnTreeData.CTreeItemCollection = .GetHelpTreeFuncs.CreatTreeItemCollection()
                    Me.DTV.LoadTree(oFuncItems, False, False)
                    '判断可修改
                    Me.DTV.TreeView.CheckBoxes = False
                End With
            End If
            oRightManager.Funcs.Editable = Editable
        End If
    End Sub
    Public Sub New(ByVal oChooseFunc As lbDataAccessHelper.lbnUserRight.IChooseFunc)

        Me.m_ChooseFunc = oChooseFunc

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub
    Private Sub frmSysFuncSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' If g_App.UR is Nothing, Init skips loading and the tree stays empty.
        Me.Init(g_App.UR)
    End Sub

    Private Sub DTV_AfterSelect(ByVal e As lbDataAccessHelper.lbnUserRight.lbnTreeData.CDragDropTreeParam) Handles DTV.AfterSelect

    End Sub
End Class
