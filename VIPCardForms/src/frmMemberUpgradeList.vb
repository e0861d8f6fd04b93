' Lists member upgrade rules in a paged grid and lets the user add, modify, delete or set up the
' list from a toolbar built from the current user's functions. On load the form creates the table
' object, hooks grid and menu events once, and attaches the table to the paging control. Each page
' event from that control calls OnFillGrid, which clears and refills the grid for the requested
' row range and then restores the selected row. Toolbar commands are routed by substring of the
' function key, and editing opens a dialog that shares the same table object. Closing the form
' removes the handlers and releases the table and the menu manager.
Imports VIPCardLibrary
Imports VIPCardLibrary.TVipCardRecord
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUtilities
Imports lbDataAccessHelper.lbnUserRight
Imports beldeLio.lbnCommon
Imports lbDataAccessHelper.lbnMenu
Imports VIPCardLibrary.Sales
Public Class frmMemberUpgradeList
    Inherits System.Windows.Forms.Form
    Implements INetGridEnquiry
    Implements IEnquiryForm

    ''' <summary>
    ''' 关联的功能菜单
    ''' </summary>
    ''' <remarks></remarks>
    Public Const C_FuncKey As String = "mgUpgrade"
    ''' <summary>
    ''' Shared by grid filling, cell formatting, the editor dialogs and deletion; it is set to
    ''' Nothing in OnSafeRemoveHandlers, so it is only usable between load and close.
    ''' </summary>
    Private m_MemberUpgradeTbl As CMemberUpgradeTbl
    Private m_MenuManager As CMenuManager           '动态菜单生成器
    ''' <summary>
    ''' Makes adding and removing handlers happen at most once; OnSafeAddHandlers sets it to True
    ''' even when the table or menu manager is Nothing.
    ''' </summary>
    Private m_bAddHandler As Boolean = False        '已添加处理函数标志
    Private WithEvents m_CategTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager

#Region "INetGridEnquiry Members"

    Public Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid
        Return grd
    End Function

    ''' <summary>
    ''' Opens the editor in modify mode for the current row, but only when the current cell is
    ''' valid; the dialog is owned by the main form.
    ''' </summary>
    Public Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick
        If (grd.CurrentCell.IsValid()) Then
            Dim form As Form = New frmMemberUpgrade(m_MemberUpgradeTbl, lbeEditStatus.esModify, grd.CurrentCell.Row)
            form.ShowDialog(g_App.MainForm)
        End If
    End Sub

    ''' <summary>
    ''' Replaces stored integer codes with display text: if the column name matches a field that has
    ''' combo box fill items, the cell value is looked up there by its integer value, and other
    ''' columns are left as they are.
    ''' </summary>
    Public Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting
        Dim fld As TField = Nothing
        If m_MemberUpgradeTbl.Fields.TryGetValue(e.Cell.Column.Name, fld) Then
            If fld.HasComboBoxFillItems Then
                e.Value = fld.ComboBoxFillItems.GetValue(CInt(e.Value))
            End If
        End If

    End Sub

    Public Function CurrentTable() As lbDataAccessHelper.lbnDataAccess.TTableBase Implements INetGridEnquiry.CurrentTable
        Return m_MemberUpgradeTbl
    End Function

    Public Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click
        Dim frm As New frmGrid_Control(Me, m_MemberUpgradeTbl)
        frm.ShowDialog(g_App.MainForm)
    End Sub

    ''' <summary>
    ''' Unlike OnFillGrid, this appends the range without clearing the grid or restoring the
    ''' selected row.
    ''' </summary>
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.ReFillGrid
        m_MemberUpgradeTbl.FillGrid(grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
    End Sub

    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.OnFillGrid
        ' A current row index of 0 or less, including the first row, falls back to the value saved
        ' under the form name plus ".NetGrid".
        Dim nRowIndex As Integer = grd.CurrentRowIndex
        With grd
            If nRowIndex <= 0 Then
                nRowIndex = g_App.AppService.GlobalValue(Me.Name & ".NetGrid") '从注册表获取上一次的最后记录
            End If
            ' Clearing, setting read-only and filling sit between BeginUpdate and EndUpdate so the
            ' grid redraws once; the restored row is selected only if it exists in the new page,
            ' so a saved index past the last row is ignored.
            .BeginUpdate()
            .Clear()
            SetGridReadOnly(grd)

            m_MemberUpgradeTbl.FillGrid(grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
            If .RowIsValid(nRowIndex) Then
                .CurrentCell = .Cells(nRowIndex, 0)
            End If
            .EndUpdate()
        End With

    End Sub

    Public Sub OnSafeAddHandlers() Implements IEnquiryForm.OnSafeAddHandlers
        If Not m_bAddHandler Then

            '''打开事件处理函数
            If Not m_MemberUpgradeTbl Is Nothing Then
                ' Grid events are wired only when the table exists, which is why OnMyFormLoad
                ' creates the table before calling this method.
                AddHandler grd.CellDoubleClick, AddressOf Me.OnGrd_CellDoubleClick
                AddHandler grd.CellFormatting, AddressOf Me.OnGrd_CellFormatting
            End If


            If Not m_MenuManager Is Nothing Then
                AddHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick '处理菜单的动态事件
            End If

            m_bAddHandler = True
        End If
    End Sub

    ''' <summary>
    ''' 移除事件处理,并将不用的表对象设置为nothing
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub OnSafeRemoveHandlers() Implements IEnquiryForm.OnSafeRemoveHandlers
        ' Removal depends on the flag, so a second call does nothing beyond resetting it.
        If Not m_MemberUpgradeTbl Is Nothing AndAlso m_bAddHandler Then
            RemoveHandler grd.CellDoubleClick, AddressOf Me.OnGrd_CellDoubleClick
            RemoveHandler grd.CellFormatting, AddressOf Me.OnGrd_CellFormatting

            m_MemberUpgradeTbl = Nothing
        End If

        If Not m_MenuManager Is Nothing AndAlso m_bAddHandler Then
            RemoveHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick '处理菜单的动态事件
            ' The menu manager is disposed and dropped here, so the next load has to create a new
            ' one.
            m_MenuManager.Dispose()
            m_MenuManager = Nothing
        End If

        m_bAddHandler = False
    End Sub

#End Region

#Region "动态菜单生成器(class build)"
    ''' <summary>
    ''' 生成菜单
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub OnCreateMenus() Implements IEnquiryForm.OnCreateMenus
    End Sub

    ''' <summary>
    ''' 生成菜单功能实现(class build)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As CMenuItemArgs) Implements IEnquiryForm.OnMenuManager_MenuItemClick


    End Sub

#End Region

    ''' <summary>
    ''' 应用程序关闭前事件(class_build)
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub OnMyFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Implements IEnquiryForm.OnMyFormClosed
        ' Closing the form is what releases the table and menu handlers.
        OnSafeRemoveHandlers()
    End Sub


    ''' <summary>
    ''' 窗口加载时 事件处理(class build)
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub OnMyFormLoad() Implements IEnquiryForm.OnMyFormLoad
        Dim func As CFunc
        Dim funcs As CFuncCollection
        Dim args As CGetSubFuncsArgs
        With CtlToolBar1
            .AttachUserRecord(g_App.CurrentUser)

            ' If no function matches C_FuncKey, no toolbar buttons are added and the rest of
            ' loading continues.
            func = g_App.UR.Funcs.Find(C_FuncKey)

            If Not func Is Nothing Then
                args = New CGetSubFuncsArgs(func.FuncID, True, CFuncTypeList.ToolStripMenuItem)

                '添加普通按钮
                funcs = func.GetSubFuncs(True)

                '按钮展开菜单,显示用户有权限的菜单
                .AddButtons(g_App.UR.Funcs.GetSubFuncs(args), New CAddButtonArgs(VIPCardLibrary.Enums.lbeCreateButtonMode.SplitButtonSimpleStyle))

            End If
        End With


        '初始化表格
        grd.GridID = "mgUpgradeList"
        grd.RowHeaders.Visible = False

        ' The table must exist before synchronisation, handler wiring and attaching the paging
        ' control, all of which use it.
        m_MemberUpgradeTbl = New CMemberUpgradeTbl(g_App) '设置表数据存取对象

        g_App.AutoSynchronizeTable(m_MemberUpgradeTbl.TableName)

        m_MenuManager = New TVIPMenuManager(g_App)       '初始化菜单管理器
        OnSafeAddHandlers()                         '加载关联当前窗体的代码处理过程
        InitNetGrid(grd)
        OnCreateMenus()                             '创建自定义菜单,用于定制修改

        ' From here on the paging control's page events fill the grid.
        Me.CtlDataNavigate1.AttachEnquiry(m_MemberUpgradeTbl)                               '定制分页显示控件

    End Sub

    Private Sub frmMemberUpgradeList_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Dim help As New frmHelpInfoViewer()
        help.Show()
    End Sub

    Private Sub frmMemberUpgradeList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        OnMyFormLoad()
    End Sub

    Private Sub frmMemberUpgradeList_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        OnMyFormClosed(sender, e)
    End Sub

    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc

        Dim frm As frmMemberUpgrade = Nothing
        Dim sFuncKey As String

        ' Reset first so that only a change made by the dialog opened below triggers a refresh.
        m_MemberUpgradeTbl.DataChanged = False
        sFuncKey = e.Func.KeyValue

        ' Keys are matched by case-insensitive substring in the order AddNew, Modify, Delete,
        ' ListSetup, and the first match wins; a key such as "mgUpgradeAddNew" takes this branch.
        If InStr(sFuncKey, "AddNew", CompareMethod.Text) > 0 Then
            ' The grid is linked to the table before a new record is edited.
            m_MemberUpgradeTbl.RelatedNetGrid = grd
            frm = New frmMemberUpgrade(m_MemberUpgradeTbl, lbeEditStatus.esNew, Nothing)
            frm.ShowDialog()
            ' The enquiry is refreshed only when the dialog reported a change, and the flag is
            ' cleared again afterwards.
            If m_MemberUpgradeTbl.DataChanged Then
                CtlDataNavigate1.RefreshEnquiry()
                m_MemberUpgradeTbl.DataChanged = False
            End If
        ElseIf InStr(sFuncKey, "Modify", CompareMethod.Text) > 0 Then
            If (grd.CurrentCell.IsValid()) Then
                frm = New frmMemberUpgrade(m_MemberUpgradeTbl, lbeEditStatus.esModify, grd.CurrentCell.Row)
                frm.ShowDialog()
            End If
        ElseIf InStr(sFuncKey, "Delete", CompareMethod.Text) > 0 Then
            If (grd.CurrentCell.IsValid()) Then
                If MsgBox("你确定要删除此会员升级规则吗？", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    ' A deleted-state record is built from the current row's values and moved to
                    ' the recycle area inside a transaction; the grid row is removed only after
                    ' the commit, and on failure the transaction is rolled back and the grid is
                    ' left unchanged.
                    Dim rec As CMemberUpgradeTbl.CMemberUpgradeTblRecord = DirectCast(m_MemberUpgradeTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsDeleted), CMemberUpgradeTbl.CMemberUpgradeTblRecord)
                    rec.GetValuesFromGridRow(grd.CurrentCell.Row, False)
                    rec.DB.BeginTransaction()
                    If rec.PutToRecycle() Then
                        rec.DB.CommitTransaction()
                        grd.Rows.Remove(grd.CurrentCell.RowIndex)
                    Else
                        rec.DB.RollbackTransaction()
                    End If
                End If
            End If
        ElseIf InStr(sFuncKey, "ListSetup", CompareMethod.Text) > 0 Then
            OnGridControlBtn_Click(sender, Nothing)
        End If
    End Sub


    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        ' The page size given to the paging control is the number of rows the grid can show per
        ' page.
        e.GridRowsPerPage = grd.RowsCountPerPage()
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    Private Sub grd_ColumnHeaderClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.ColumnAfterArgs) Handles grd.ColumnHeaderClick
        Dim c As Boolean
        ' Clicking a checkbox column header toggles the whole column from the first row's value:
        ' if row 0 is checked, every row is set to unchecked, and if it is unchecked, every row is
        ' set to checked. An empty grid is skipped.
        If grd.Columns(e.ColumnIndex).ColumnType = beldeLio.Enums.NetGridColumnType.CheckBox Then
            If grd.Rows.Count > 0 Then
                c = CBool(grd.Rows(0)(e.ColumnIndex).Value)
                CheckColumn(grd, e.ColumnIndex <> 0, Not c)
            End If
        End If

    End Sub

    Private Sub grd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grd.Load

    End Sub

    Private Sub CtlToolBar1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtlToolBar1.Load

    End Sub

    ''' <summary>
    ''' Returns Nothing, as does GetSourceEnquiry.
    ''' </summary>
    Public Function GetActiveEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetActiveEnquiry
        Return Nothing
    End Function

    Public Function GetSourceEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetSourceEnquiry
        Return Nothing
    End Function

End Class
