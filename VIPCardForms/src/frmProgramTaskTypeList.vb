' Shows program task type records in a docked, paged, read-only grid, with toolbar actions to add,
' modify, delete and set up the list. On load, inside a database task, it builds toolbar buttons
' from the current user's rights, creates the table and menu manager, hooks grid and menu
' handlers, formats the grid and builds its context menu. Last, it attaches the table to the
' navigator control. The navigator asks the grid for its page size and raises page events that
' call OnFillGrid to reload the visible rows. Edit dialogs share the same table object; its
' DataChanged flag tells this form when a dialog saved something, which sets DataModified. Closing
' the form removes the handlers, drops the table and disposes the menu manager.
Imports lbnCommon = beldeLio.lbnCommon
Imports lbeNetGridCellType = beldeLio.Enums.NetGridCellType
Imports lbeNetGridTextAlign = beldeLio.Enums.NetGridTextAlign
Imports lbeNetGridColumnType = beldeLio.Enums.NetGridColumnType

Public Class frmProgramTaskTypeList
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
#Region "Implements INetGridEnquiry"
    Implements INetGridEnquiry
    Implements IEnquiryForm

#End Region
#Region "定义变量"
    ''' <summary>
    ''' Looked up in the user's rights in OnMyFormLoad; the sub-functions of that entry become the
    ''' toolbar buttons.
    ''' </summary>
    Public Const C_FuncKey As String = "InnerTaskType"
    '
    Private m_ProgramTaskTypeTbl As VIPCardLibrary.Sys.CProgramTaskTypeTbl

    'Menu
    Private m_MenuManager As lbDataAccessHelper.lbnMenu.CMenuManager
    ''' <summary>
    ''' Makes handler attachment happen once, and lets removal run only when attachment has
    ''' happened.
    ''' </summary>
    Private m_bAddHandler As Boolean = False

    Private WithEvents m_CategTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager

    ''' <summary>
    ''' Set to True after any successful add, modify or delete, so a caller can tell through
    ''' DataModified whether the list changed while the form was open.
    ''' </summary>
    Private m_DataModified As Boolean = False

#End Region
    Public Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
    End Sub
    Public ReadOnly Property DataModified() As Boolean
        Get
            Return m_DataModified
        End Get
    End Property
#Region "Public Subs"
    Public Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid
        Return Me.grd
    End Function

    ''' <summary>
    ''' Opens the edit dialog in modify mode on the row of the current cell. Unlike the toolbar
    ''' Modify action, it does not read or reset DataChanged afterwards, and DataModified stays as
    ''' it is.
    ''' </summary>
    Public Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As lbnCommon.PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick
        If Me.grd.CurrentCell.IsValid Then
            Dim frm As Form
            frm = New frmProgramTaskType(m_ProgramTaskTypeTbl, lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esModify, grd.CurrentCell.Row)
            frm.ShowDialog(g_App.MainForm)
        End If
    End Sub

    ''' <summary>
    ''' For every column except CutOffDate, a matching table field with combo fill items turns the
    ''' stored value, converted by CInt, into its display text; CutOffDate and columns with no
    ''' matching field keep their raw value.
    ''' </summary>
    Public Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting
        Dim sFldName As String
        Dim FF As lbDataAccessHelper.lbnDataAccess.TField
        sFldName = e.Cell.Column.Name
        Select Case sFldName
            Case "CutOffDate"
            Case Else
                FF = Nothing
                If Me.m_ProgramTaskTypeTbl.Fields.TryGetValue(e.Cell.Column.Name, FF) Then
                    If FF.HasComboBoxFillItems Then
                        e.Value = FF.ComboBoxFillItems.GetValue(CInt(e.Value))
                    End If
                End If
        End Select
    End Sub


#Region "Implements INetGridEnquiry"
    Public Function CurrentTable() As lbDataAccessHelper.lbnDataAccess.TTableBase Implements INetGridEnquiry.CurrentTable
        Return Me.m_ProgramTaskTypeTbl
    End Function

    Public Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click
        Dim F As frmGrid_Control
        F = New frmGrid_Control(Me, m_ProgramTaskTypeTbl)
        F.ShowDialog(g_App.MainForm)
    End Sub
#End Region

    ''' <summary>
    ''' The row numbers are not used; rerunning the enquiry makes the navigator raise a page event,
    ''' which reaches OnFillGrid.
    ''' </summary>
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Int64, ByVal nEnquiryEndRowNbr As Int64) Implements INetGridEnquiry.ReFillGrid
        Me.CtlDataNavigate1.RefreshEnquiry()
    End Sub

    ''' <summary>
    ''' Keeps the selection across a refill. If the current row index is 0 or less, the index stored
    ''' globally under the form name plus ".NetGrid" is used instead. The row is reselected only if
    ''' it still exists; for example, row 5 is not restored when the new page has 3 rows.
    ''' </summary>
    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Int64, ByVal nEnquiryEndRowNbr As Int64) Implements INetGridEnquiry.OnFillGrid
        Dim nCurRowIndex As Integer
        With Me.grd
            nCurRowIndex = grd.CurrentRowIndex
            If nCurRowIndex <= 0 Then
                nCurRowIndex = g_App.AppService.GlobalValue(Me.Name & ".NetGrid")
            End If
            ' Clearing, setting read-only and filling all happen between BeginUpdate and
            ' EndUpdate, so the grid redraws once rather than for each row.
            .BeginUpdate()
            .Clear()
            CGridFormat.SetGridReadOnly(Me.grd)
            Me.m_ProgramTaskTypeTbl.FillGrid(Me.grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
            If .RowIsValid(nCurRowIndex) Then
                Me.grd.CurrentCell = Me.grd.Cells(nCurRowIndex, 0)
            End If
            .EndUpdate()
        End With
    End Sub
    ''' <summary>
    ''' Grid handlers are added only when the table exists, and the menu handler only when the menu
    ''' manager exists. The flag is set either way, so a call made before OnMyFormLoad creates them
    ''' would stop them from being hooked later.
    ''' </summary>
    Public Sub OnSafeAddHandlers() Implements IEnquiryForm.OnSafeAddHandlers
        If Not m_bAddHandler Then
            If Not m_ProgramTaskTypeTbl Is Nothing Then
                AddHandler Me.grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
                AddHandler Me.grd.CellFormatting, AddressOf OnGrd_CellFormatting
            End If
            If Not Me.m_MenuManager Is Nothing Then
                AddHandler Me.m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            End If
            m_bAddHandler = True

        End If
    End Sub
    ''' <summary>
    ''' Each half runs only if handlers were attached. It also releases the table and disposes the
    ''' menu manager, so the form cannot reload its data after this.
    ''' </summary>
    Public Sub OnSafeRemoveHandlers() Implements IEnquiryForm.OnSafeRemoveHandlers
        If Not Me.m_ProgramTaskTypeTbl Is Nothing And m_bAddHandler Then
            RemoveHandler Me.grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
            RemoveHandler Me.grd.CellFormatting, AddressOf OnGrd_CellFormatting
            m_ProgramTaskTypeTbl = Nothing
        End If
        If Not Me.m_MenuManager Is Nothing And m_bAddHandler Then
            RemoveHandler Me.m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            Me.m_MenuManager.Dispose()
            Me.m_MenuManager = Nothing
        End If
        m_bAddHandler = False

    End Sub
    ''' <summary>
    ''' Needs m_MenuManager to exist already. It adds two keyed items with a separator between them
    ''' and gives the grid's context menu the shared icon list.
    ''' </summary>
    Public Sub OnCreateMenus() Implements IEnquiryForm.OnCreateMenus
        With Me.m_MenuManager.Items
            .AddMenuItem("prRightsSetup", "行业菜单功能设置", TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Config))
            .AddSeperator()
            .AddMenuItem("prParamSetup", "行业参数设置", TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Properties))
        End With
        Me.grd.ContextMenuStrip = Me.m_MenuManager.CreateContextMenuStrip(Nothing)
        Me.grd.ContextMenuStrip.ImageList = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)

    End Sub
    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnMenu.CMenuItemArgs) Implements IEnquiryForm.OnMenuManager_MenuItemClick
    End Sub
    Public Sub OnMyFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Implements IEnquiryForm.OnMyFormClosed
        OnSafeRemoveHandlers()
    End Sub
    ''' <summary>
    ''' The table, the menu manager and the handlers are set up before the grid is initialised and
    ''' the menus are built. Attaching the enquiry to the navigator comes last, once everything it
    ''' uses is in place.
    ''' </summary>
    Public Sub OnMyFormLoad() Implements IEnquiryForm.OnMyFormLoad
        Dim UF As lbDataAccessHelper.lbnUserRight.CFunc
        With Me.CtlToolBar1
            .AttachUserRecord(g_App.CurrentUser)
            UF = g_App.UR.Funcs.Find(C_FuncKey)
            If Not UF Is Nothing Then
                ' Limits the sub-functions of the rights entry to the menu-item function types;
                ' only those become toolbar buttons.
                Dim arg As New lbDataAccessHelper.lbnUserRight.CGetSubFuncsArgs(UF.FuncID, True, VIPCardLibrary.CFuncTypeList.ToolStripMenuItem())
                Dim SF As lbDataAccessHelper.lbnUserRight.CFuncCollection
                SF = UF.GetSubFuncs(True)
                .AddButtons(g_App.UR.Funcs.GetSubFuncs(arg))
            End If
        End With

        Me.grd.GridID = "InnerTaskTypeList"
        Me.grd.RowHeaders.Visible = False

        Me.m_ProgramTaskTypeTbl = New VIPCardLibrary.Sys.CProgramTaskTypeTbl(g_App)

        Me.m_MenuManager = New VIPCardLibrary.TVIPMenuManager(g_App)
        Me.OnSafeAddHandlers()

        CGridFormat.InitNetGrid(Me.grd)
        Me.OnCreateMenus()

        Me.CtlDataNavigate1.AttachEnquiry(Me.m_ProgramTaskTypeTbl, -1)

    End Sub

    ''' <summary>
    ''' Any load failure disables the form's controls and shows the error. EndTask in Finally pairs
    ''' with BeginTask whether loading succeeds or fails.
    ''' </summary>
    Private Sub frmProgramTaskTypeList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ''初始化数据
            g_App.DB.BeginTask()
            Me.OnMyFormLoad()
        Catch ex As Exception
            '进行数据初始化时出现错误，你必须退出应用程序!
            EnabledFormControls(Me, False)
            g_App.MsgBox(ex.Message, MsgBoxStyle.Critical)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub


    Private Sub frmProgramTaskTypeList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        OnMyFormClosed(sender, e)
    End Sub
#End Region

    ''' <summary>
    ''' Dispatches on a case-insensitive substring of the function key, tested in the order AddNew,
    ''' Modify, Delete, ListSetup, so a key containing two of these words takes the first matching
    ''' branch.
    ''' </summary>
    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnUserRight.CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        Dim frm As frmProgramTaskType
        '处理功能
        frm = Nothing
        If InStr(e.Func.KeyValue, "AddNew", CompareMethod.Text) > 0 Then
            '添加新记录
            m_ProgramTaskTypeTbl.DataChanged = False
            m_ProgramTaskTypeTbl.RelatedNetGrid = Me.grd
            frm = New frmProgramTaskType(m_ProgramTaskTypeTbl, lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esNew, Nothing)
            frm.ShowDialog()
            ' Only the add path reruns the enquiry, so the new record appears in the grid; the
            ' modify path passes the grid row to the dialog and does not rerun it.
            If m_ProgramTaskTypeTbl.DataChanged Then
                CtlDataNavigate1.RefreshEnquiry()
                m_ProgramTaskTypeTbl.DataChanged = False
                m_DataModified = True
            End If
        ElseIf InStr(e.Func.KeyValue, "Modify", CompareMethod.Text) > 0 Then
            If grd.CurrentCell.IsValid Then
                frm = New frmProgramTaskType(m_ProgramTaskTypeTbl, lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esModify, grd.CurrentCell.Row)
                frm.ShowDialog()
                If m_ProgramTaskTypeTbl.DataChanged Then
                    m_ProgramTaskTypeTbl.DataChanged = False
                    m_DataModified = True
                End If
            End If
        ElseIf InStr(e.Func.KeyValue, "Delete", CompareMethod.Text) > 0 Then
            If grd.RowIsValid(grd.CurrentRowIndex) Then
                If MsgBox("你确定要删除此任务类型吗？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' Builds a record in deleted state from the current grid row and removes the
                    ' row from the grid only when PutToRecycle returns True; the enquiry is not
                    ' rerun.
                    Dim rec As VIPCardLibrary.Sys.CProgramTaskTypeTbl.CProgramTaskTypeRecord = m_ProgramTaskTypeTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsDeleted)
                    rec.GetValuesFromGridRow(Me.grd.Rows(grd.CurrentRowIndex), True)
                    If rec.PutToRecycle() Then
                        Me.grd.Rows.Remove(grd.CurrentRowIndex)
                        m_DataModified = True
                    End If
                End If
            End If
        ElseIf InStr(e.Func.KeyValue, "ListSetup", CompareMethod.Text) > 0 Then
            OnGridControlBtn_Click(sender, Nothing)
        End If
    End Sub

    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        ' The navigator's page size comes from how many rows fit in the grid as currently sized.
        e.GridRowsPerPage = Me.grd.RowsCountPerPage()
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        Me.OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    ''' <summary>
    ''' Clicking a checkbox column header sets every row to the opposite of row 0's value; for
    ''' example, if row 0 is checked, all rows become unchecked. The second argument is True for
    ''' every column except column 0.
    ''' </summary>
    Private Sub grd_ColumnHeaderClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.ColumnAfterArgs) Handles grd.ColumnHeaderClick
        If Me.grd.Columns(e.ColumnIndex).ColumnType = lbeNetGridColumnType.CheckBox Then
            If Me.grd.Rows.Count > 0 Then
                Dim bValue As Boolean
                'row number equal 0
                bValue = grd.Rows(0)(e.ColumnIndex).Value
                CGridFormat.CheckColumn(grd, e.ColumnIndex <> 0, Not bValue)
            End If
        End If
    End Sub

    Private Sub CtlToolBar1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtlToolBar1.Load

    End Sub
#Region "Implements IEnquiryForm Functions"
    ''' <summary>
    ''' Returns the table the grid is showing, whereas GetSourceEnquiry builds a new, separate table
    ''' on each call.
    ''' </summary>
    Public Function GetActiveEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetActiveEnquiry
        Return Me.m_ProgramTaskTypeTbl
    End Function

    Public Function GetSourceEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetSourceEnquiry
        Return New VIPCardLibrary.Sys.CProgramTaskTypeTbl(g_App)
    End Function
#End Region
End Class
