' Shows the shop list in a paged grid and runs the shop actions the current user's rights allow.
' On load it builds the toolbar and a context menu from the sub-functions of C_FuncKey, creates
' m_ShopTbl, and attaches it to the data navigator, which asks for page sizes and fills pages
' through OnFillGrid. Toolbar clicks and context-menu clicks both go to CtlToolBar1_ExecuteFunc,
' which picks the action by substring of the function key. m_ShopTbl and m_MenuManager are created
' in OnMyFormLoad, shared by every handler, and released on close through OnSafeRemoveHandlers.
' Cell formatting turns stored codes into display text.
Imports lbDataAccessHelper.lbnDragTree
Imports lbDataAccessHelper.lbnMenu
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio.lbnCommon
Imports lbDataAccessHelper.lbnUserRight
Imports VIPCardIcons
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Enums
Public Class frmShopList
    Implements IEnquiryForm
    Implements INetGridEnquiry

    ''' <summary>
    ''' Looked up in g_App.UR.Funcs by both OnMyFormLoad and OnCreateMenus; if Find returns Nothing,
    ''' no rights-based buttons or menu items are added.
    ''' </summary>
    Public Const C_FuncKey As String = "urShopManage"

    ''' <summary>
    ''' Built in OnMyFormLoad and set to Nothing in OnSafeRemoveHandlers; it supplies grid pages,
    ''' field fill items, records and the table passed to the frmShop dialogs.
    ''' </summary>
    Private m_ShopTbl As Sales.CShopTbl
    Private m_MenuManager As lbDataAccessHelper.lbnMenu.CMenuManager

    ''' <summary>
    ''' Guards OnSafeAddHandlers so repeated calls do not register the grid and menu handlers twice,
    ''' which would make each event run its handler twice.
    ''' </summary>
    Private m_bAddHandler As Boolean = False
    Private WithEvents m_CategTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

#Region "INetGridEnquiry 成员"

    Public Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid
        Return grd
    End Function

    ''' <summary>
    ''' Opens frmShop in modify mode on the current row, passing the same table, owned by the main
    ''' form and disposed once it closes.
    ''' </summary>
    Public Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick
        Dim dlg As Form
        If grd.CurrentCell.IsValid() Then
            dlg = New frmShop(m_ShopTbl, lbeEditStatus.esModify, grd.CurrentCell.Row)

            dlg.ShowDialog(g_App.MainForm)
            dlg.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Lookups run in priority order: a system fill list keyed by column name wins, then the
    ''' special date column, then the table field's combo items; columns matching none keep their
    ''' raw value.
    ''' </summary>
    Public Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting
        If Not m_ShopTbl Is Nothing Then
            Dim colName As String = e.Cell.Column.Name

            Dim valueList As TIntKeyValueList = g_App.GetSysFillItems(colName)
            If Not valueList Is Nothing Then
                e.Value = valueList.GetValue(e.Value)
            Else
                Select Case colName
                    Case "CUT_OFF_DATE"
                        ' Dates earlier than CFormat.MinUsedDate count as unset and are shown as
                        ' the " 未设置" placeholder text instead of the date.
                        If CDate(e.Value) < CFormat.MinUsedDate Then
                            e.Value = " 未设置"
                        End If
                    Case Else
                        Dim field As lbDataAccessHelper.lbnDataAccess.TField = Nothing
                        ' Only columns whose name matches a table field are translated; an
                        ' unmatched column name leaves the value unchanged.
                        If m_ShopTbl.Fields.TryGetValue(e.Cell.Column.Name, field) Then
                            If field.HasComboBoxFillItems() Then
                                e.Value = field.ComboBoxFillItems.GetValue(e.Value)
                            End If
                        End If
                End Select
            End If
        End If
    End Sub
#End Region

#Region "IEnquiryForm 成员"

    Public Function CurrentTable() As lbDataAccessHelper.lbnDataAccess.TTableBase Implements INetGridEnquiry.CurrentTable
        Return m_ShopTbl
    End Function

    Public Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click
        Dim frm As New frmGrid_Control(Me, m_ShopTbl)
        frm.ShowDialog(g_App.MainForm)
    End Sub

    ''' <summary>
    ''' The row range arguments are not used; the navigator's enquiry is simply refreshed.
    ''' </summary>
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.ReFillGrid
        Call CtlDataNavigate1.RefreshEnquiry()
    End Sub
#End Region

#Region "IEnquiryTable 成员"

    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.OnFillGrid
        ' Keeps the cursor on the same row index across a refill; when the index is 0 or less, the
        ' global value stored under the form name plus ".NetGrid" is used instead.
        Dim nCurRowIndex As Integer = grd.CurrentRowIndex
        If nCurRowIndex <= 0 Then
            nCurRowIndex = g_App.AppService.GlobalValue(Me.Name & ".NetGrid")
        End If

        ' Clearing and refilling happen between BeginUpdate and EndUpdate so the grid is redrawn
        ' once, after the new page is in place.
        grd.BeginUpdate()
        grd.Clear()

        Call CGridFormat.SetGridReadOnly(grd)

        m_ShopTbl.FillGrid(grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
        ' Added after FillGrid so the selection column sits next to the page's data columns;
        ' pSetRecordState reads each row's "Selected" cell.
        CGridFormat.AddSelectedColumn(grd)

        If grd.Columns.Contains("State") Then
            ' State values are shown as images, with the cell value used as the image index or key
            ' into grd.ImageList, which OnMyFormLoad sets.
            grd.Columns("State").ColumnType = beldeLio.Enums.NetGridColumnType.Image
            grd.Columns("State").ValueIsImageIdx_Key = True
        End If

        ' The restored index is used only if it exists in the new page; for example, index 25 on a
        ' page of 20 rows leaves the current cell unchanged.
        If grd.RowIsValid(nCurRowIndex) Then
            grd.CurrentCell = grd.Cells(nCurRowIndex, 0)
        End If
        grd.EndUpdate(True)
    End Sub

    Public Sub OnSafeAddHandlers() Implements IEnquiryForm.OnSafeAddHandlers
        ' Grid handlers are attached only if the table exists and the menu handler only if the
        ' manager exists, but the flag is set either way, so a later call attaches nothing.
        If Not m_bAddHandler Then
            If Not m_ShopTbl Is Nothing Then
                AddHandler grd.CellDoubleClick, AddressOf Me.OnGrd_CellDoubleClick
                AddHandler grd.CellFormatting, AddressOf Me.OnGrd_CellFormatting
            End If

            If Not Nothing Is m_MenuManager Then
                AddHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            End If
            m_bAddHandler = True
        End If
    End Sub

    Public Sub OnSafeRemoveHandlers() Implements IEnquiryForm.OnSafeRemoveHandlers
        ' The table is cleared, and the menu manager is disposed and cleared, only when handlers
        ' were attached; the flag is reset in every case.
        If Not m_ShopTbl Is Nothing AndAlso m_bAddHandler Then
            RemoveHandler grd.CellDoubleClick, AddressOf Me.OnGrd_CellDoubleClick
            RemoveHandler grd.CellFormatting, AddressOf Me.OnGrd_CellFormatting
            m_ShopTbl = Nothing
        End If

        If Not Nothing Is m_MenuManager AndAlso m_bAddHandler Then
            RemoveHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            Call m_MenuManager.Dispose()
            m_MenuManager = Nothing
        End If
        m_bAddHandler = False
    End Sub

    ''' <summary>
    ''' Needs m_MenuManager to exist already; it collects shortcut-menu sub-functions, expanding
    ''' toolstrip-and-shortcut items and separators, and the context menu is created even when the
    ''' function is not found.
    ''' </summary>
    Public Sub OnCreateMenus() Implements IEnquiryForm.OnCreateMenus
        Dim bCancel As Boolean = True
        If bCancel Then
            Dim func As lbDataAccessHelper.lbnUserRight.CFunc
            Dim subFuncs As CFuncCollection
            func = g_App.UR.Funcs.Find(C_FuncKey)
            If Not func Is Nothing Then
                Dim args As New CGetSubFuncsArgs(func.FuncID, True, CFuncTypeList.ShortCutMenuItem)
                args.SetExpandFuncTypes(CFuncTypeList.ToolStripAndShortCutItem, CFuncTypeList.Seperator)
                subFuncs = func.GetSubFuncs(args)
                m_MenuManager.AddFromFuncs(subFuncs)
            End If
            grd.ContextMenuStrip = m_MenuManager.CreateContextMenuStrip(Nothing)
            grd.ContextMenuStrip.ImageList = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
        End If
    End Sub

    ''' <summary>
    ''' Menu items carry numeric function IDs as their names; non-numeric names and IDs not in the
    ''' user's rights are ignored, and the rest go through the same dispatcher as toolbar buttons,
    ''' marked ByMenuClick.
    ''' </summary>
    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnMenu.CMenuItemArgs) Implements IEnquiryForm.OnMenuManager_MenuItemClick
        Dim nFuncId As Integer
        Dim args As CFuncExecArgs
        Dim func As CFunc
        If IsNumeric(e.MenuItem.Name) Then
            ' The string name is converted to Integer implicitly; the IsNumeric check above keeps
            ' this conversion from failing.
            nFuncId = e.MenuItem.Name
            If g_App.UR.Funcs.ContainsKey(nFuncId) Then
                func = g_App.UR.Funcs.Item(nFuncId)
                args = New CFuncExecArgs(func, lbeExecMethod.ByMenuClick)
                Call CtlToolBar1_ExecuteFunc(sender, args)
            End If
        End If
    End Sub
#End Region


#Region "form operations"
    ''' <summary>
    ''' Builds a record from the current grid row's values; returns Nothing when the grid is empty
    ''' or the current row index is not valid.
    ''' </summary>
    Public Function GetCurrentRecord(ByVal eRecordState As lbeRecordState) As CShopTbl.CShopRecord
        If (grd.Rows.Count > 0 AndAlso grd.RowIsValid(grd.CurrentRowIndex)) Then
            Dim record As CShopTbl.CShopRecord = m_ShopTbl.NewRecord(eRecordState)
            record.GetValuesFromGridRow(grd.Rows(grd.CurrentRowIndex), True)
            Return record
        Else
            Return Nothing
        End If
    End Function

    Public Function GetSelectedMemberRecords() As List(Of CShopTbl.CShopRecord)
        Dim recs As New List(Of CShopTbl.CShopRecord)
        Return recs
    End Function

    Public Sub OnMyFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Implements IEnquiryForm.OnMyFormClosed
        Call OnSafeRemoveHandlers()
    End Sub

    ''' <summary>
    ''' The order matters: the table and menu manager must exist before OnSafeAddHandlers, the
    ''' manager before OnCreateMenus, and the navigator is attached last, after the grid is
    ''' initialised.
    ''' </summary>
    Public Sub OnMyFormLoad() Implements IEnquiryForm.OnMyFormLoad
        With CtlToolBar1
            .AttachUserRecord(g_App.CurrentUser)

            'add toolstrip menuitem
            Dim func As lbDataAccessHelper.lbnUserRight.CFunc
            Dim subFuncs As CFuncCollection
            func = g_App.UR.Funcs.Find(C_FuncKey)
            If Not func Is Nothing Then
                Dim args As New CGetSubFuncsArgs(func.FuncID, True, CFuncTypeList.ToolStripMenuItem)
                args.SetExpandFuncTypes(CFuncTypeList.ToolStripAndShortCutItem, 0)
                subFuncs = func.GetSubFuncs(True)
                .AddButtons(g_App.UR.Funcs.GetSubFuncs(args), New CAddButtonArgs())
            End If
        End With

        Me.grd.GridID = "urShopManageList"
        Me.grd.RowHeaders.Visible = False

        m_ShopTbl = New CShopTbl(g_App, g_App.CurrentUser)
        g_App.AutoSynchronizeTable(m_ShopTbl.TableName)
        'create menu manager
        m_MenuManager = New TVIPMenuManager(g_App)
        Call Me.OnSafeAddHandlers()

        CGridFormat.InitNetGrid(grd)

        'create images for eye-candy
        grd.ImageList = g_App.AppService.GetImageList(VIPCardLibrary.Enums.lbeMenuImgList.imlAniBigIcon)

        Call OnCreateMenus()

        CtlDataNavigate1.AttachEnquiry(m_ShopTbl, -1)
    End Sub

#End Region

#Region "Form control event handlers"
    Private Sub frmShopList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The whole load runs inside a DB task; on any error, the form's controls are disabled and
        ' the message is shown, and EndTask runs in every case.
        Try
            g_App.DB.BeginTask()
            Call OnMyFormLoad()
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    Private Sub frmShopList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Call OnMyFormClosed(sender, e)
    End Sub

    ''' <summary>
    ''' Picks the action by a case-insensitive substring of the function key, and the first matching
    ''' branch wins; for example, a key containing "AddNew" goes to the add branch even if it also
    ''' contains "Modify".
    ''' </summary>
    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc

        Dim frm As frmShop = Nothing
        ' Reset before any dialog opens, so a True value after frmShop closes means that dialog
        ' changed data.
        m_ShopTbl.DataChanged = False
        Dim sKey As String = e.Func.KeyValue
        If InStr(sKey, "AddNew", CompareMethod.Text) > 0 Then
            ' Adding is refused in single-machine mode and for users who are not shop owners,
            ' before any dialog opens.
            If (TVersionInfo.gSupportMode = lbeSupportMode.smSingle) Then
                MsgBox("当前软件版本为单机版，不能创建分店！", vbCritical + vbOKOnly, g_App.MsgBoxTitle)
                Exit Sub
            End If
            '检查创建新店铺的权限
            If (Not g_App.CurrentUser.IsShopOwner()) Then
                MsgBox("您不是店铺拥有者，不能创建新店铺！", vbCritical + vbOKOnly, g_App.MsgBoxTitle)
                Exit Sub
            End If
            '创建新店铺
            m_ShopTbl.RelatedNetGrid = Me.grd
            frm = New frmShop(m_ShopTbl, lbeEditStatus.esNew, Nothing)
            frm.ShowDialog()
            ' Only a dialog that changed data causes a refresh, after which the flag is reset.
            If m_ShopTbl.DataChanged Then
                '表示修改了数据表结构 需要重新刷新表结构
                CtlDataNavigate1.RefreshEnquiry()
                m_ShopTbl.DataChanged = False
            End If
        ElseIf InStr(sKey, "Modify", CompareMethod.Text) > 0 Then
            If grd.CurrentCell.IsValid() Then
                frm = New frmShop(m_ShopTbl, lbeEditStatus.esModify, Me.grd.CurrentCell.Row)
                frm.ShowDialog()
            End If
        ElseIf InStr(sKey, "Delete", CompareMethod.Text) > 0 Then
            If grd.CurrentCell.IsValid() Then
                If MsgBox("你确定要删除此店铺吗？", vbQuestion + vbYesNo) = vbYes Then
                    ' A deleted-state record is built from the current row and deleted inside a
                    ' transaction; the grid row is removed and g_App.gShopChanged is set only
                    ' after commit, otherwise the transaction is rolled back and the DB error is
                    ' shown.
                    Dim rec As lbDataAccessHelper.lbnDataAccess.TRecordBase = m_ShopTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsDeleted)
                    rec.GetValuesFromGridRow(Me.grd.CurrentCell.Row, False)
                    rec.DB.BeginTransaction()
                    If rec.Delete() Then
                        rec.DB.CommitTransaction()
                        '删除成功 删除相应的数据行
                        grd.Rows.Remove(Me.grd.CurrentCell.RowIndex)
                        g_App.gShopChanged = True
                    Else
                        rec.DB.RollbackTransaction()
                        rec.DB.DisplayErrorMsgIfExist()
                    End If
                End If
            End If
        ElseIf InStr(sKey, "ListSetup", CompareMethod.Text) > 0 Then
            OnGridControlBtn_Click(sender, Nothing)

        ElseIf InStr(sKey, "msgTotalReport", CompareMethod.Text) > 0 Then
            Dim summaryRpt As New frmSummaryReport
            g_App.MainForm.CallFormShowDialog(summaryRpt)
        ElseIf InStr(sKey, "Enabled", CompareMethod.Text) <> 0 Then
            Call pSetRecordState(lbeState.Enabled)
        ElseIf InStr(sKey, "Disabled", CompareMethod.Text) <> 0 Then
            Call pSetRecordState(lbeState.Disabled)

        End If

    End Sub

    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        ' The navigator sizes its pages to the number of rows the grid can show, so each page
        ' fills the visible area.
        e.GridRowsPerPage = grd.RowsCountPerPage
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    Private Sub grd_ColumnHeaderClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.ColumnAfterArgs) Handles grd.ColumnHeaderClick
        ' Clicking a checkbox column header sets every row to the opposite of the first row's
        ' value; for example, if row 0 is checked, all rows become unchecked.
        If grd.Columns(e.ColumnIndex).ColumnType = beldeLio.Enums.NetGridColumnType.CheckBox Then
            If grd.Rows.Count > 0 Then
                Dim nValue As Boolean = grd.Rows(0)(e.ColumnIndex).Value
                Call CGridFormat.CheckColumn(grd, e.ColumnIndex <> 0, Not nValue)
            End If
        End If
    End Sub

    Private Sub CtlToolBar1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtlToolBar1.Load

    End Sub
#End Region

    Public Function GetActiveEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetActiveEnquiry
        Return m_ShopTbl
    End Function

    Public Function GetSourceEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetSourceEnquiry
        Return New CShopTbl(g_App, True)
    End Function

    Private Sub grd_AfterRowEnter(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.RowAfterArgs) Handles grd.AfterRowEnter
        Call pUpdateButtonAndMenuState(e.RowIndex)
    End Sub

    ''' <summary>
    ''' A state button is enabled only when the row is not already in that state; for example, State
    ''' = Enabled turns off "Enabled" and turns on "Disabled", on both the toolbar and the context
    ''' menu.
    ''' </summary>
    Private Sub pUpdateButtonAndMenuState(ByVal nRowIndex As Integer)
        If grd.RowIsValid(nRowIndex) AndAlso grd.Columns.Contains("State") Then
            ' The cell text is converted to a number before it is compared with the lbeState
            ' values.
            Dim nState As Integer = TxtToNum(grd.Rows(nRowIndex)("State").Value)
            CtlToolBar1.UpdateButtonState("Enabled", nState <> lbeState.Enabled)
            CtlToolBar1.UpdateButtonState("Disabled", nState <> lbeState.Disabled)

            If Not Nothing Is m_MenuManager Then
                Call m_MenuManager.UpdateMenuItemState("Enabled", nState <> lbeState.Enabled)
                Call m_MenuManager.UpdateMenuItemState("Disabled", nState <> lbeState.Disabled)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the new state to every checked row that CanChangeState allows, writing it back to
    ''' the grid row and submitting only the State field, all inside one DB task.
    ''' </summary>
    Private Sub pSetRecordState(ByVal bState As VIPCardLibrary.Enums.lbeState)
        Call g_App.DB.BeginTask()
        Try
            grd.BeginUpdate()
            Dim nCount As Integer = 0
            Dim row As beldeLio.lbnCommon.ExportedRow
            Dim rec As CShopTbl.CShopRecord

            ' UBound is the last row index, so the loop covers every row.
            For i As Integer = 0 To grd.Rows.UBound
                row = grd.Rows(i)
                If row("Selected").Value Then
                    rec = m_ShopTbl.NewRecord(lbeRecordState.rsModified)
                    rec.GetValuesFromGridRow(row, False)
                    If rec.CanChangeState() Then
                        rec.State = bState

                        rec.SetValuesToGridRow(row)
                        rec.SubmitFields("State")
                        nCount += 1
                    End If
                End If
            Next
            ' If no row was changed, either because none was checked or none could change, the
            ' current row is tried alone.
            If nCount < 1 AndAlso grd.RowIsValid(grd.CurrentRowIndex) Then
                row = grd.Rows(grd.CurrentRowIndex)
                rec = m_ShopTbl.NewRecord(lbeRecordState.rsModified)
                rec.GetValuesFromGridRow(row, False)
                If rec.CanChangeState() Then
                    rec.State = bState

                    rec.SetValuesToGridRow(row)
                    rec.SubmitFields("State")
                    nCount += 1
                End If
            End If
            grd.EndUpdate(True)
            ' Refreshes the enable/disable buttons for the current row now that its state may have
            ' changed.
            Call pUpdateButtonAndMenuState(grd.CurrentRowIndex)
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical + vbOKOnly, g_App.MsgBoxTitle)
        Finally
            grd.EndUpdate(True)
            Call g_App.DB.EndTask()
        End Try
        ' Runs after EndTask so any DB errors collected during the updates are shown once, after
        ' all of them.
        g_App.DB.DisplayErrorMsgIfExist()
    End Sub

    Private Sub grd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Load

    End Sub

End Class
