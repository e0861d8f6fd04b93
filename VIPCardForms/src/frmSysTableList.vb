' Maintains extension tables and their fields: a left tree view lists one node per extension
' table, and a grid lists the fields of the table selected in it. Loading builds the toolbar from
' the user's rights, makes sure the member, consumption and product extension-table records exist,
' fills the tree and selects its first node, which loads that table's fields. Each tree selection
' rebuilds m_CurSysTableRecord and m_SysFieldTbl, and the grid callbacks, toolbar actions and
' context menu all read that shared pair. Toolbar actions add, modify or delete fields, and the
' context menu edits table properties or drops the physical table. Event handlers are attached
' once behind a flag and detached when the form closes.
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio
Imports lbDataAccessHelper.lbnCommon
Imports VIPCardLibrary
Imports VIPCardLibrary.Sys
Imports VIPCardLibrary.Enums
Imports VIPCardIcons
Imports lbDataAccessHelper.lbnUserRight
Imports lbDataAccessHelper.lbnMenu
Public Class frmSysTableList
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    Implements INetGridEnquiry
    Implements IEnquiryForm
    ''' <summary>
    ''' Function key looked up in the user's rights during load; its sub-functions of menu-item type
    ''' become the toolbar buttons.
    ''' </summary>
    Public Const C_FuncKey As String = "sysExpendField"

    ''' <summary>
    ''' Field table for the currently selected extension table; it is replaced on every tree
    ''' selection and cleared when handlers are removed.
    ''' </summary>
    Private m_SysFieldTbl As CSysFieldTbl
    Private m_SysTableTbl As CSysTableTbl = Nothing
    ''' <summary>
    ''' Record for the table chosen in the tree; toolbar and context-menu actions return early while
    ''' it is Nothing.
    ''' </summary>
    Private m_CurSysTableRecord As CSysTableTbl.CSysTableRecord = Nothing
    Private m_MenuManager As CMenuManager
    ''' <summary>
    ''' Guards against subscribing the grid and menu handlers twice; it is reset only by
    ''' OnSafeRemoveHandlers.
    ''' </summary>
    Dim m_bAddHandler As Boolean = False

    Public Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid
        Return grd
    End Function

    Public Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick
        pModifyCurRecord()
    End Sub

    Public Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting
        ' The Cut_Off_Date column keeps its raw value; every other column that matches a field
        ' with combo items shows the item text instead.
        Select Case e.Cell.Column.Name
            Case "Cut_Off_Date"
                Return
            Case Else
                Dim oTBField As lbDataAccessHelper.lbnDataAccess.TField = Nothing
                If m_SysFieldTbl.Fields.TryGetValue(e.Cell.Column.Name, oTBField) Then
                    If oTBField.HasComboBoxFillItems() Then
                        ' The stored cell value is an integer code, and GetValue turns it into the
                        ' matching combo item text for display.
                        e.Value = oTBField.ComboBoxFillItems.GetValue(CInt(e.Value))
                    End If
                End If
        End Select
    End Sub

    Public Function CurrentTable() As lbDataAccessHelper.lbnDataAccess.TTableBase Implements INetGridEnquiry.CurrentTable
        Return m_SysFieldTbl
    End Function

    Public Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click
        Dim frmGridControl As New frmGrid_Control(Me, m_SysFieldTbl)

        frmGridControl.ShowDialog(g_App.MainForm)


    End Sub
    ''' <summary>
    ''' Fills the requested row range without clearing the grid or restoring the current row, unlike
    ''' OnFillGrid.
    ''' </summary>
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.ReFillGrid
        m_SysFieldTbl.FillGrid(grd, CInt(nEnquiryStartRowNbr), CInt(nEnquiryEndRowNbr))
    End Sub
    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.OnFillGrid
        Dim nCurrentRowIdx As Integer

        With grd
            nCurrentRowIdx = grd.CurrentRowIndex
            ' A current row of 0 or less falls back to a row index kept in a global value under
            ' the form name plus ".NetGrid", so with this form's name the key is
            ' "frmSysTableList.NetGrid".
            If nCurrentRowIdx <= 0 Then
                nCurrentRowIdx = CInt((g_App.AppService.GlobalValue((Me.Name & ".NetGrid"))))
            End If
            .BeginUpdate()
            Call .Clear()
            Call CGridFormat.SetGridReadOnly(grd)
            grd.AllowUserToAddRows = False
            m_SysFieldTbl.FillGrid(grd, CInt(nEnquiryStartRowNbr), CInt(nEnquiryEndRowNbr))
            ' The saved row is restored only if it still exists after the refill; a saved row 5 on
            ' a refill that yields 3 rows leaves the default selection.
            If .RowIsValid(nCurrentRowIdx) Then
                .CurrentCell = .Cells(nCurrentRowIdx, 0)
            End If
            .EndUpdate(True)
        End With
    End Sub
    Public Sub OnSafeAddHandlers() Implements IEnquiryForm.OnSafeAddHandlers
        If Not m_bAddHandler Then
            ' Grid handlers are attached only when a field table exists, which the tree selection
            ' made during load provides when at least one node exists; the flag is set either way.
            If m_SysFieldTbl IsNot Nothing Then
                AddHandler grd.CellDoubleClick, AddressOf Me.OnGrd_CellDoubleClick
                AddHandler grd.CellFormatting, AddressOf Me.OnGrd_CellFormatting

            End If
            If m_MenuManager IsNot Nothing Then
                AddHandler m_MenuManager.MenuItemClick, AddressOf Me.OnMenuManager_MenuItemClick
            End If

            m_bAddHandler = True
        End If
    End Sub
    Public Sub OnSafeRemoveHandlers() Implements IEnquiryForm.OnSafeRemoveHandlers
        ' Clearing the field table here means the grid callbacks and enquiry accessors have no
        ' table after the form closes.
        If m_SysFieldTbl IsNot Nothing AndAlso m_bAddHandler Then
            RemoveHandler grd.CellDoubleClick, AddressOf Me.OnGrd_CellDoubleClick
            RemoveHandler grd.CellFormatting, AddressOf Me.OnGrd_CellFormatting

            m_SysFieldTbl = Nothing
        End If
        If m_MenuManager IsNot Nothing AndAlso m_bAddHandler Then
            RemoveHandler m_MenuManager.MenuItemClick, AddressOf Me.OnMenuManager_MenuItemClick
            ' The menu manager is disposed together with its handler, so OnCreateMenus needs a new
            ' manager before it can run again.
            m_MenuManager.Dispose()
            m_MenuManager = Nothing

        End If

        ' Resetting the flag lets a later OnSafeAddHandlers attach the handlers again.
        m_bAddHandler = False
    End Sub
    Public Sub OnCreateMenus() Implements IEnquiryForm.OnCreateMenus
        ' Needs m_MenuManager to exist; OnMyFormLoad creates it just before calling this. The item
        ' names added here are the ones matched in OnMenuManager_MenuItemClick.
        With m_MenuManager.Items
            .AddMenuItem("miTableProperty", "扩展表属性", TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Properties))
            .AddSeperator()
            .AddMenuItem("miDropExpandTable", "删除扩展实体表", TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Delete))

        End With
        ' The context menu belongs to the tree view, so both commands act on the extension table
        ' selected there.
        Me.tvLeft.ContextMenuStrip = m_MenuManager.CreateContextMenuStrip(Nothing)
        Me.tvLeft.ContextMenuStrip.ImageList = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
    End Sub
    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnMenu.CMenuItemArgs) Implements IEnquiryForm.OnMenuManager_MenuItemClick
        Dim frmSysTableProperty As frmSysTableProperty
        If m_CurSysTableRecord Is Nothing Then
            MsgBox("请先选择扩展表！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Return
        End If
        Select Case e.MenuItem.Name
            Case "miTableProperty"
                ' The properties dialog edits the shared table object in modify mode, using the
                ' selected record.
                frmSysTableProperty = New frmSysTableProperty(Me.m_SysTableTbl, lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esModify, Me.m_CurSysTableRecord)
                frmSysTableProperty.ShowDialog()
            Case "miDropExpandTable"
                If MsgBox("要删除扩展实体表", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, g_App.MsgBoxTitle) = MsgBoxResult.Yes Then
                    ' BeginTask is paired with EndTask in the Finally block, so the task ends on
                    ' every path.
                    g_App.DB.BeginTask()
                    Try
                        ' The drop script is built from the record before TableCreated is cleared
                        ' below.
                        Dim oCreateTableSQL As New CCreateTableSql(m_CurSysTableRecord)
                        m_SysTableTbl.CurRecord = m_CurSysTableRecord
                        g_App.DB.BeginTransaction()
                        ' Marking the table as not created, emptying its field rows and dropping
                        ' the physical table all happen in one transaction, so a database error
                        ' undoes all three.
                        Me.m_CurSysTableRecord.TableCreated = 0
                        m_CurSysTableRecord.SubmitExtend(False)
                        If m_SysFieldTbl IsNot Nothing Then
                            m_SysFieldTbl.EmptyByOwner()
                        End If
                        g_App.DB.ExecSql(oCreateTableSQL.GetDropTableScript())
                        ' Database errors are collected in DB.Errors rather than thrown, so the
                        ' count decides between rollback and commit.
                        If g_App.DB.Errors.Count > 0 Then
                            g_App.DB.RollbackTransaction()
                            g_App.DB.DisplayErrorMsgIfExist()
                        Else
                            g_App.DB.CommitTransaction()
                            m_SysFieldTbl.FillGrid(grd, False)

                        End If

                    Catch ex As Exception
                        ' An exception can occur before BeginTransaction, so rollback runs only if
                        ' a transaction is open.
                        If g_App.DB.isTransacting Then
                            g_App.DB.RollbackTransaction()
                        End If

                        MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                    Finally
                        g_App.DB.EndTask()
                    End Try

                End If

        End Select

    End Sub
    Public Sub OnMyFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Implements IEnquiryForm.OnMyFormClosed
        OnSafeRemoveHandlers()

    End Sub

    Public Sub OnMyFormLoad() Implements IEnquiryForm.OnMyFormLoad

        ' The toolbar shows only sub-functions the current user holds under C_FuncKey; if that
        ' function is not found, no buttons are added.
        Dim oFunc As lbDataAccessHelper.lbnUserRight.CFunc
        Dim oGetSubFuncsArgs As lbDataAccessHelper.lbnUserRight.CGetSubFuncsArgs
        Dim oSubFuncList As lbDataAccessHelper.lbnUserRight.CFuncCollection
        With CtlToolBar1
            Call .AttachUserRecord(g_App.CurrentUser)
            oFunc = g_App.UR.Funcs.Find(C_FuncKey)
            If Not oFunc Is Nothing Then
                oGetSubFuncsArgs = New lbDataAccessHelper.lbnUserRight.CGetSubFuncsArgs(oFunc.FuncID, True, CFuncTypeList.ToolStripMenuItem)
                oSubFuncList = oFunc.GetSubFuncs(True)
                .AddButtons(g_App.UR.Funcs.GetSubFuncs(oGetSubFuncsArgs), New CAddButtonArgs())
            End If

        End With
        m_SysTableTbl = New CSysTableTbl(g_App)
        ' The table structure is synchronized before any extension-table record is read or
        ' created.
        g_App.AutoSynchronizeTable(m_SysTableTbl.TableName)
        ' Loading the tree selects its first node, which already loads that table's fields through
        ' tvLeft_AfterSelect before the handlers below are attached.
        Call LoadTreeViews()
        grd.GridID = "sysExpendFieldList"
        grd.RowHeaders.Visible = False
        m_MenuManager = New TVIPMenuManager(g_App)
        OnSafeAddHandlers()
        CGridFormat.InitNetGrid(grd)
        OnCreateMenus()
        ' Reloads the selected table's fields after the grid has been initialised, so the grid is
        ' filled with its final format.
        If tvLeft.SelectedNode IsNot Nothing Then
            LoadTableFields(CInt(mdlFuncs.TxtToNum(tvLeft.SelectedNode.Name)))

        End If


    End Sub
    Private Sub frmSysTableList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            g_App.DB.BeginTask()
            OnMyFormLoad()

        Catch ex As Exception
            ' A failed load disables the form's controls so a half-initialised form cannot be
            ' used.
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)

        Finally
            g_App.DB.EndTask()
        End Try
    End Sub
    Private Sub frmSysTableList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        OnMyFormClosed(sender, e)
    End Sub


    ''' <summary>
    ''' Opens the field editor in modify mode on the grid's current row; it does nothing when no row
    ''' is valid or no field table is loaded.
    ''' </summary>
    Private Sub pModifyCurRecord()
        If grd.RowIsValid(grd.CurrentRowIndex) Then
            If m_SysFieldTbl IsNot Nothing Then
                Dim frmSysexpendField As New frmSysField(m_SysFieldTbl, lbeEditStatus.esModify, grd.Rows(grd.CurrentRowIndex))
                frmSysexpendField.ShowDialog()
            End If
        End If
    End Sub
    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnUserRight.CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        Dim frmSysField As frmSysField = Nothing
        If m_CurSysTableRecord Is Nothing Then
            Return
        End If
        ' Actions are matched by case-insensitive substring of the function key, tested in the
        ' order AddNew, Modify, Delete, ListSetup, so a key containing both "Modify" and "Delete"
        ' runs Modify.
        If InStr(e.Func.KeyValue, "AddNew", CompareMethod.Text) > 0 Then

            ' DataChanged is cleared before the dialog opens so that afterwards it reflects only
            ' edits made in this dialog.
            m_SysFieldTbl.DataChanged = False
            m_SysFieldTbl.RelatedNetGrid = grd
            frmSysField = New frmSysField(m_SysFieldTbl, lbeEditStatus.esNew, Nothing)
            frmSysField.ShowDialog()


            If m_SysFieldTbl.DataChanged Then
                m_SysFieldTbl.DataChanged = False
                ' A change reloads the whole field list of the current table rather than patching
                ' the grid.
                Call LoadTableFields(m_CurSysTableRecord.TableID)
            End If
        ElseIf InStr(e.Func.KeyValue, "Modify", CompareMethod.Text) > 0 Then
            pModifyCurRecord()

        ElseIf InStr(e.Func.KeyValue, "Delete", CompareMethod.Text) > 0 Then
            If grd.RowIsValid(grd.CurrentRowIndex) Then
                If MsgBox("你确定要删除此字段吗？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then


                    If m_SysFieldTbl IsNot Nothing Then
                        g_App.DB.BeginTask()
                        Try
                            Dim oSysFieldRecord As CSysFieldTbl.CSysFieldRecord
                            ' The record is created in the modified state and filled from the
                            ' current grid row so that Delete acts on that existing field.
                            oSysFieldRecord = m_SysFieldTbl.NewRecord(lbeRecordState.rsModified)
                            oSysFieldRecord.GetValuesFromGridRow(grd.Rows(grd.CurrentRowIndex), False)
                            g_App.DB.BeginTransaction()
                            oSysFieldRecord.Delete()
                            ' The column-drop script is generated from the table type and ID of
                            ' the selected extension table, for the field just deleted.
                            Dim oCreateTableSQL As New CCreateTableSql(g_App, m_CurSysTableRecord.TableType, m_CurSysTableRecord.TableID)
                            g_App.DB.ExecSql(oCreateTableSQL.GetDeleteFieldScript(oSysFieldRecord.FieldID))
                            If g_App.DB.Errors.Count > 0 Then
                                g_App.DB.RollbackTransaction()
                                g_App.DB.DisplayErrorMsgIfExist()
                            Else
                                g_App.DB.CommitTransaction()
                                ' The grid row is removed only after a successful commit, so after
                                ' a rollback the grid still matches the database.
                                grd.Rows.Remove(grd.CurrentRowIndex)
                            End If
                        Catch ex As Exception
                            If g_App.DB.isTransacting Then
                                g_App.DB.RollbackTransaction()
                            End If
                            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                        Finally
                            g_App.DB.EndTask()

                        End Try

                    End If
                End If
            End If
        ElseIf InStr(e.Func.KeyValue, "ListSetup", CompareMethod.Text) > 0 Then
            OnGridControlBtn_Click(sender, Nothing)
        End If
    End Sub

    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs)
        ' Reports how many grid rows fit on one page, which sets the size of each enquiry page.
        e.GridRowsPerPage = grd.RowsCountPerPage()
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs)
        ' Each page request refills the grid with that page's row range through OnFillGrid.
        OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    ''' <summary>
    ''' Tree manager that builds the tvLeft nodes from the extension-table records.
    ''' </summary>
    Private WithEvents m_CategTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager
    Private Sub LoadTreeViews()
        Dim i As Integer
        Dim oRec As CSysTableTbl.CSysTableRecord
        m_CategTreeViewMgr = New lbDataAccessHelper.lbnDragTree.TreeViewManager(tvLeft)
        If m_SysTableTbl Is Nothing Then
            m_SysTableTbl = New CSysTableTbl(g_App)
        End If
        ' Each of the three table types gets a record with a default name only if none exists, so
        ' repeated loads do not create duplicates.
        If m_SysTableTbl.FindByTableType(lbeTableType.Member) < 0 Then
            oRec = m_SysTableTbl.NewRecord()
            oRec.TableType = lbeTableType.Member
            oRec.TableName = "会员扩展表"
            oRec.Submit(True)
        End If
        If m_SysTableTbl.FindByTableType(lbeTableType.Consumption) < 0 Then
            oRec = m_SysTableTbl.NewRecord()
            oRec.TableType = lbeTableType.Consumption
            oRec.TableName = "消费项目扩展表"
            oRec.Submit(True)
        End If
        If m_SysTableTbl.FindByTableType(lbeTableType.Product) < 0 Then
            oRec = m_SysTableTbl.NewRecord()
            oRec.TableType = lbeTableType.Product
            oRec.TableName = "礼品扩展表"
            oRec.Submit(True)
        End If
        ' Reloading after the inserts makes newly created records appear in Rows along with the
        ' existing ones.
        m_SysTableTbl.LoadFromTable()

        m_CategTreeViewMgr.ImageList = g_App.IconManager.MenuItemIcons.GetImageList(VIPCardIcons.lbeMenuImgList.NormalTreeView)
        For i = 0 To m_SysTableTbl.Rows.UBound
            oRec = m_SysTableTbl.Rows(i)
            ' The node name holds the TableID as text, which tvLeft_AfterSelect parses back into
            ' the ID.
            m_CategTreeViewMgr.AddNode(New lbDataAccessHelper.lbnDragTree.TreeViewMgrDefaultNode(oRec.TableName, CStr(oRec.TableID), "0"))
        Next

        m_CategTreeViewMgr.LoadTree(False, True)
        If tvLeft.Nodes.Count > 0 Then
            ' Setting the selection raises AfterSelect, which loads the first table's fields.
            tvLeft.SelectedNode = tvLeft.Nodes.Item(0)
        End If

    End Sub

    Private Sub tvLeft_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvLeft.AfterSelect
        Dim sTableID As String
        ' The table check stops selections raised before m_SysTableTbl exists from loading fields.
        If Not e.Node Is Nothing AndAlso Not m_SysTableTbl Is Nothing Then
            sTableID = e.Node.Name
            LoadTableFields(CInt(mdlFuncs.TxtToNum(sTableID)))

        End If
    End Sub

    Private Sub LoadTableFields(ByVal nTableID As Integer)

        ' A fresh record in the modified state, given only the TableID, is completed by GetDetail
        ' from the database.
        m_CurSysTableRecord = m_SysTableTbl.NewRecord(lbeRecordState.rsModified)
        m_CurSysTableRecord.TableID = nTableID
        m_CurSysTableRecord.GetDetail()
        m_SysTableTbl.CurRecord = m_CurSysTableRecord
        ' A new field table is built for each selection and owned by the selected record, so the
        ' grid callbacks and enquiry accessors always use the latest selection.
        m_SysFieldTbl = New CSysFieldTbl(g_App, m_CurSysTableRecord)
        m_SysFieldTbl.FillGrid(grd, False)

    End Sub

    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            MyBase.BackColor = value
            ' Keeps the toolbar's background in step with the form's background.
            CtlToolBar1.BackColor = value
        End Set
    End Property

    Private Sub CtlToolBar1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtlToolBar1.Load

    End Sub
    Public Function GetActiveEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetActiveEnquiry
        ' Paging and enquiry work run against the field table of the selected extension table.
        Return m_SysFieldTbl

    End Function
    Public Function GetSourceEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetSourceEnquiry
        ' Gives a new table object created from the current field table, separate from the one
        ' shown in the grid.
        Return m_SysFieldTbl.NewTable()

    End Function

End Class
