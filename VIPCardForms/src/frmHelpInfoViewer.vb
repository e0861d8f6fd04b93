' Shows help pages read-only beside a tree of help entries. On load the tree is filled from the
' main form's help menu items, and the help file is opened if present. Double-clicking a node maps
' its child ID to a right-manager function and opens the page keyed by that function's value.
' Closing the form closes that file.
Imports System.Windows.Forms
Imports lbDataAccessHelper.lbnUserRight
Imports lbDataAccessHelper.lbnUserRight.lbnTreeData
Imports lbDrawEngine.dorteVel.shapes
Imports System.IO
Imports lbDrawEngine.dorteVel.Operations

Public Class frmHelpInfoViewer
    Public Sub Init(ByVal oRightManager As lbDataAccessHelper.lbnUserRight.CRightManager)
        ' With no right manager the tree stays empty.
        If oRightManager Is Nothing Then Exit Sub
        Dim bEditable As Boolean = oRightManager.Funcs.Editable
        ' Editable is switched off only while the tree loads and is restored afterwards, so the
        ' caller's setting is kept.
        oRightManager.Funcs.Editable = False
        With CType(g_App.MainForm, frmMainExtend)
            Dim cFun As VIPCardLibrary.CMainMenuCreator = .MainMenuCreator
            Dim col As CTreeItemCollection = cFun.GetHelpTreeFuncs.CreatTreeItemCollection
            DTV.LoadTree(col, False, False)
            DTV.TreeView.CheckBoxes = False
        End With
        oRightManager.Funcs.Editable = bEditable
    End Sub
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmHelpInfoViewer_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.NetPagesCtl1.CloseRootFile()
    End Sub

    Private Sub frmHelpInfoViewer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Init(g_App.UR)

        Dim strFileName As String = g_App.FileManager.HelpUmlFile
        NetPagesCtl1.ReadOnly = True
        If File.Exists(strFileName) Then
            NetPagesCtl1.OpenRootFile(strFileName)
        End If
    End Sub

    Private Sub DTV_DoubleClickNode(ByVal e As lbDataAccessHelper.lbnUserRight.lbnTreeData.CDragDropTreeParam) Handles DTV.DoubleClickNode
        If Not e.TreeItem Is Nothing Then
            Dim nid As Int32 = e.TreeItem.ChildID
            With g_App.UR.Funcs
                ' Nodes whose child ID matches no function are ignored.
                If .ContainsKey(nid) Then
                    Dim func As CFunc = .Item(nid)
                    Dim shp As RptPage = Me.NetPagesCtl1.FindAndOpenPage(func.KeyValue)
                End If
            End With
        End If
    End Sub

End Class
