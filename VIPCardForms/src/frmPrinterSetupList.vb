' Edits the page layout of each printer category: paper type, orientation, page size and margins,
' plus title and footer text for the receipt printer. The form builds its toolbar from the current
' user's rights, binds table fields to the edit controls, and lists the categories in a tree.
' Selecting a node loads or starts that category's record and shows its values. Saving goes
' through pSave, which writes the current record. Selection changes and form closing ask first
' when the table reports unsaved changes.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data.OleDb
Imports lbnUserRight = lbDataAccessHelper.lbnUserRight
Imports lbnDragTree = lbDataAccessHelper.lbnDragTree
Imports lbnDataAccess = lbDataAccessHelper.lbnDataAccess
Imports lbnUtilities = lbDataAccessHelper.lbnUtilities
Imports lbnDBUtilities = lbDataAccessHelper.lbnDBUtilities
Imports VIPCardLibrary

Public Class frmPrinterSetupList
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    ''' <summary>
    ''' Key used to find this form's function in the user rights, whose sub-functions become the
    ''' toolbar buttons.
    ''' </summary>
    Public Const C_FuncKey As String = "sysPrinterSetup"
    Private m_PrinterSetupTbl As Sys.CPrinterSetupTbl = Nothing
    ''' <summary>
    ''' Record for the category selected in the tree. A new one is created on every selection, and
    ''' it stays Nothing until a node has been selected.
    ''' </summary>
    Private m_CurPrinterSetupRecord As Sys.CPrinterSetupTbl.CPrinterSetupRecord = Nothing
    Private m_MenuManager As lbDataAccessHelper.lbnMenu.CMenuManager

    Private m_bAddHandler As Boolean = False

    Private WithEvents m_CategTreeViewMgr As lbnDragTree.TreeViewManager

    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnUserRight.CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        ' Any toolbar function whose key contains "Save", in any letter case, triggers a save.
        If InStr(e.Func.KeyValue, "Save", CompareMethod.Text) > 0 Then
            InnerSave()
        End If
    End Sub

    Private Sub LoadTreeViews()

        Me.tvLeft.Nodes.Clear()
        '显示大类
        m_CategTreeViewMgr = New lbnDragTree.TreeViewManager(Me.tvLeft)
        ' AfterSelect turns the selected node's Name into the category ID with CInt, so the node
        ' names produced here must be numeric.
        Me.m_CategTreeViewMgr.AddNode(New lbnDragTree.TreeViewMgrDefaultNode("小票打印机", Enums.lbePrinterCateg.DefaultReceiptPrinter, "0"))
        Me.m_CategTreeViewMgr.AddNode(New lbnDragTree.TreeViewMgrDefaultNode("普通打印机", Enums.lbePrinterCateg.DefaultPrinter, "0"))
        Me.m_CategTreeViewMgr.AddNode(New lbnDragTree.TreeViewMgrDefaultNode("采购单打印", Enums.lbePrinterCateg.PurchasePrinter, "0"))
        Me.m_CategTreeViewMgr.AddNode(New lbnDragTree.TreeViewMgrDefaultNode("销售单打印", Enums.lbePrinterCateg.SalePrinter, "0"))
        Me.m_CategTreeViewMgr.AddNode(New lbnDragTree.TreeViewMgrDefaultNode("图表打印机", Enums.lbePrinterCateg.ChartDocument, "0"))
        Me.m_CategTreeViewMgr.ImageList = g_App.IconManager.MenuItemIcons.GetImageList(VIPCardIcons.lbeMenuImgList.NormalTreeView)
        Me.m_CategTreeViewMgr.LoadTree(False, True)

        ' Selecting the first node raises AfterSelect, which loads that category. This only works
        ' because Load creates m_PrinterSetupTbl before calling this method.
        If Me.tvLeft.Nodes.Count > 0 Then
            Me.tvLeft.SelectedNode = Me.tvLeft.Nodes(0)
        End If

    End Sub

    Public Sub InnerSave()
        ' The toolbar, tree switching and form closing all save through this method, which passes
        ' pSave to gCallMyFormLoadFunc.
        gCallMyFormLoadFunc(Nothing, AddressOf pSave)
    End Sub

    Private Sub pSave()
        If Not Me.m_CurPrinterSetupRecord Is Nothing Then

            With Me.m_CurPrinterSetupRecord
                ' GetDetail checks again whether a stored row exists, so the record is marked for
                ' update if one exists or for insert if not.
                If .GetDetail Then
                    .SetModified()
                Else
                    .SetAdded()
                End If

                ' Control values are copied into the record only after its state is set, just
                ' before it is submitted.
                .GetValuesFromControls()
                If .SubmitExtend(False) Then '保存记录
                    ' After a successful submit the record is marked modified, so a later save
                    ' updates the row just written instead of inserting it again. DataChanged is
                    ' cleared so that switching nodes or closing does not prompt.
                    Me.m_CurPrinterSetupRecord.SetModified()
                    Me.m_PrinterSetupTbl.DataChanged = False
                End If
            End With
        End If
    End Sub

    '与鼠标左键单击事件无关

    Private Sub tvLeft_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvLeft.BeforeSelect
        ' The prompt appears only when a record is loaded and the table reports changes. Cancel
        ' cancels the selection change, so the current node and its edits stay in place.
        If Not m_PrinterSetupTbl Is Nothing AndAlso Not m_CurPrinterSetupRecord Is Nothing Then
            Dim iRet As MsgBoxResult

            If m_PrinterSetupTbl.DataChanged Then
                iRet = MsgBox("内容已改变，要保存吗？", MsgBoxStyle.Question Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.OkCancel)
                Select Case iRet
                    Case MsgBoxResult.Cancel
                        e.Cancel = True
                    Case MsgBoxResult.Yes
                        InnerSave()
                    Case MsgBoxResult.No

                End Select
            End If
        End If
    End Sub


    Private Sub tvLeft_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvLeft.AfterSelect
        If Not e.Node Is Nothing AndAlso Not m_PrinterSetupTbl Is Nothing Then
            Dim sKeyValue As String
            sKeyValue = e.Node.Name
            ' A fresh record is keyed by the node's category ID.
            Me.m_CurPrinterSetupRecord = m_PrinterSetupTbl.NewRecord
            Me.m_CurPrinterSetupRecord.PrintCategoryID = CInt(sKeyValue)

            ' If no stored row exists, the record is marked as added, so the first save inserts
            ' it.
            If Me.m_CurPrinterSetupRecord.GetDetail Then
                Me.m_CurPrinterSetupRecord.SetModified()
            Else
                Me.m_CurPrinterSetupRecord.SetAdded()
            End If
            Me.m_CurPrinterSetupRecord.SetValuesToControls()


            ' Title and footer text apply only to the receipt printer category, so their controls
            ' are hidden for every other category.
            If (Me.m_CurPrinterSetupRecord.PrintCategoryID = Enums.lbePrinterCateg.DefaultReceiptPrinter) Then
                txtTitleText.Visible = True
                txtFooterText.Visible = True
            Else
                txtTitleText.Visible = False
                txtFooterText.Visible = False
            End If

            ' Cleared after filling the controls, so that loading values does not count as a user
            ' edit.
            Me.m_PrinterSetupTbl.DataChanged = False
        End If
    End Sub

    '设置窗体背景色(就是DataGridView的背景色)，工具条背景色与它相同
    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            MyBase.BackColor = value
            Me.CtlToolBar1.BackColor = value
        End Set
    End Property

    Private Sub frmPrinterSetupList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is never cancelled here. If the user declines to save, the changes are lost.
        If Not Me.m_CurPrinterSetupRecord Is Nothing AndAlso Me.m_PrinterSetupTbl.DataChanged Then
            Dim iRet As MsgBoxResult
            iRet = MsgBox("内容已改变，要保存吗？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo)
            If iRet = MsgBoxResult.Yes Then
                InnerSave() '可以切换
            End If
        End If
    End Sub

    ''' <summary>
    ''' The order matters: toolbar buttons come first, then field-to-control bindings, and the tree
    ''' last, because the tree's first selection needs the table.
    ''' </summary>
    Private Sub frmPrinterSetupList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim func As lbnUserRight.CFunc

        With CtlToolBar1
            .AttachUserRecord(g_App.CurrentUser)
            func = g_App.UR.Funcs.Find(C_FuncKey) 'Func
            If Not func Is Nothing Then

                Dim e1 As lbnUserRight.CGetSubFuncsArgs
                Dim fs As lbnUserRight.CFuncCollection

                e1 = New lbnUserRight.CGetSubFuncsArgs(func.FuncID, True, VIPCardLibrary.CFuncTypeList.ToolStripMenuItem)
                fs = func.GetSubFuncs(True)
                .AddButtons(g_App.UR.Funcs.GetSubFuncs(e1), New CAddButtonArgs)
            End If
        End With

        Me.txtTitleText.Visible = False
        Me.txtFooterText.Visible = False

        Try
            ' BeginTask and EndTask bracket all database work during loading. EndTask runs even
            ' when loading fails.
            g_App.DB.BeginTask()

            Me.m_PrinterSetupTbl = New Sys.CPrinterSetupTbl(g_App)
            With Me.m_PrinterSetupTbl.Fields
                .Item("PaperType").AttachControl(Me.txtPaperType)
                .Item("Orientation").AttachControl(Me.txtOrientation)
                .Item("PageWidth").AttachControl(Me.txtPageWidth)
                .Item("PageHeight").AttachControl(Me.txtPageHeight)
                .Item("MarginLeft").AttachControl(Me.txtMarginLeft)
                .Item("MarginTop").AttachControl(Me.txtMarginTop)
                .Item("MarginRight").AttachControl(Me.txtMarginRight)
                .Item("MarginBottom").AttachControl(Me.txtMarginBottom)
                '小票打印机 标题头和尾
                .Item("TitleText").AttachControl(Me.txtTitleText)
                .Item("FooterText").AttachControl(Me.txtFooterText)
            End With
            ' Tab order of the bound controls is set starting from 0.
            Me.m_PrinterSetupTbl.AdjustTabIndex(0)
            LoadTreeViews()
            '控件状态
            txtPaperType_EditorSelectedIndexChanged(sender, e) '调整输入大小
            Me.m_PrinterSetupTbl.DataChanged = False
        Catch ex As Exception
            ' If loading fails, the form's controls are disabled and the error message is shown.
            EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    '调整控件状态
    Private Sub txtPaperType_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPaperType.EditorSelectedIndexChanged
        Dim ePaper As Enums.lbePaperType
        Dim bEnabled As Boolean
        ' The editor's text value is mapped back to a paper type through the field's combo items.
        ' Only Custom enables width and height, so any predefined size leaves them read-only.
        ePaper = Me.m_PrinterSetupTbl.Fields("PaperType").ComboBoxFillItems.GetKey(CStr(txtPaperType.EditorValue))
        bEnabled = ePaper = Enums.lbePaperType.Custom

        With Me
            .txtPageWidth.Enabled = bEnabled
            .txtPageHeight.Enabled = bEnabled
        End With
    End Sub

    Private Sub txtPaperType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPaperType.Load

    End Sub

    Private Sub CtlToolBar1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtlToolBar1.Load

    End Sub
End Class
