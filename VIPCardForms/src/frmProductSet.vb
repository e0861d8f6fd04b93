' Provides the editor for product bundles: a header grid lists the bundles, and entering a row
' loads that bundle's fields into the editors, its shop limits into ctlSelectedShops and its
' component products into grdDetail. Toolbar functions are dispatched by their key to add, modify,
' delete or save a bundle, or to open the time-frame list. Component rows are filled either by
' typing a code, which is checked in CellValidating, or by picking from the product search form.
' Every such change recomputes the bundle price as the sum of the row amounts and sets
' ProductSetProductTbl.DataChanged. pSave writes the bundle and, when flagged, replaces its shop
' and product child rows in one transaction; m_CurProductSetRecord is the shared record being
' edited and is made the table's CurRecord before any child table is read or written.
Option Explicit On

Imports beldeLio
Imports beldeLio.lbnCommon
Imports lbDataAccessHelper.lbnMenu
Imports lbDataAccessHelper.lbnUserRight
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Products
Imports VIPCardLibrary.Sales
Imports VIPCardIcons
Imports lbDataAccessHelper.lbnUtilities
Imports lbDataAccessHelper.lbnDragTree
Imports System.Windows.Forms
Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnDataAccess
Imports System.ComponentModel

Partial Public Class frmProductSet

    ''' <summary>
    ''' Key looked up in the user's function rights to build the toolbar; with "List" appended it
    ''' also becomes grdDetail's GridID.
    ''' </summary>
    Public Const C_FuncKey As String = "pdSetList"

    ''' <summary>
    ''' Table of bundle-type products (lbeProductType.prSet); its ProductSetShopTbl and
    ''' ProductSetProductTbl are the child tables read in StartModify and rewritten in pSave.
    ''' </summary>
    Private m_ProductSetTbl As CProductTbl

    ''' <summary>
    ''' Standard product table, created lazily by the first code lookup or search pick and only used
    ''' to build records whose details are fetched.
    ''' </summary>
    Private m_ProductTbl As CProductTbl

    Private m_ShopTbl As CShopTbl

    ''' <summary>
    ''' Every shop the user can choose from, filled once at load and passed to ctlSelectedShops.Init
    ''' each time a bundle is loaded.
    ''' </summary>
    Private m_ShopIntList As TIntKeyValueList

    Private m_MenuManager As CMenuManager
    Private m_bAddHandler As Boolean

    Private WithEvents m_CategTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager

    ''' <summary>
    ''' Record shown in the editors; replaced by StartAddNew and StartModify(row), and pSave does
    ''' nothing while it is Nothing.
    ''' </summary>
    Private m_CurProductSetRecord As CProductTbl.CProductSetRecord

    Private m_IsLoading As Boolean


    ''' <summary>
    ''' Created on the first FindProduct click and then reused; WithEvents lets its ExecUserFunc
    ''' reach m_ProductSearchform_ExecUserFunc.
    ''' </summary>
    Private WithEvents m_ProductSearchform As frmProductSearch

    ''' <summary>
    ''' -1 means no preselection; otherwise LoadGridHeader moves the header grid to the row whose
    ''' ProductID equals this value.
    ''' </summary>
    Private m_ProductSetID As Integer

    Private m_FormCommonOp As TFormCommonOp

    ''' <summary>
    ''' Set by a keystroke in the product name, so only typed input regenerates the shortcut, not a
    ''' name written by SetValuesToControls.
    ''' </summary>
    Private m_bProductText As Boolean

#Region "Menu Manager Events"

    Public Sub OnCreateMenus()
        '创建菜单项
        With Me.m_MenuManager.Items
            .AddMenuItem("prRightsSetup", "行业菜单功能设置", TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Config))
            .AddSeperator()
            .AddMenuItem("prParamSetup", "行业参数设置", TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Properties))
        End With

        ' The strip is built after the items are added so it contains them; its ImageList is set
        ' so the image keys given to AddMenuItem can resolve.
        Me.grdDetail.ContextMenuStrip = m_MenuManager.CreateContextMenuStrip(Nothing)
        Me.grdDetail.ContextMenuStrip.ImageList = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
    End Sub

    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As CMenuItemArgs)
        '根据child Form的需要实现
    End Sub
#End Region

    ''' <summary>
    ''' Builds a fresh record in the requested state from the current grdDetail row; returns Nothing
    ''' when the grid is empty or its current row is not valid.
    ''' </summary>
    Public Function GetCurrentRecord(ByVal eRecordState As lbeRecordState) As CProductTbl.CProductSetRecord
        If Me.grdDetail.Rows.Count > 0 AndAlso Me.grdDetail.RowIsValid(Me.grdDetail.CurrentRowIndex) Then
            Dim oRecord As CProductTbl.CProductSetRecord = CType(Me.m_ProductSetTbl.NewRecord(eRecordState), CProductTbl.CProductSetRecord)
            oRecord.GetValuesFromGridRow(Me.grdDetail.Rows(Me.grdDetail.CurrentRowIndex), True)
            Return oRecord
        Else
            Return Nothing
        End If
    End Function

    Public Function GetSelectedMemberRecords() As List(Of CProductTbl.CProductSetRecord)
        Dim oRecords As New List(Of CProductTbl.CProductSetRecord)

        Return oRecords
    End Function

    ''' <summary>
    ''' Order matters: the toolbar, shop list and menus come first, pInitProductSetTbl must create
    ''' m_ProductSetTbl before LoadGridHeader fills the grid from it, and LoadGridHeader may call
    ''' StartAddNew. If the function key is not in the user's rights, no buttons are added.
    ''' </summary>
    Public Sub OnMyFormLoad()
        Dim oFunc As CFunc
        With Me.CtlToolBar1

            .AttachUserRecord(g_App.CurrentUser)
            oFunc = g_App.UR.Funcs.Find(C_FuncKey)
            ' 添加按钮和菜单项
            If oFunc IsNot Nothing Then
                ' Asks for the ToolStripMenuItem sub-functions of this function; each resulting
                ' button's KeyValue is what CtlToolBar1_ExecuteFunc later matches.
                Dim args As New CGetSubFuncsArgs(oFunc.FuncID, True, CFuncTypeList.ToolStripMenuItem)
                Dim oSubFuncs As CFuncCollection = oFunc.GetSubFuncs(True)
                .AddButtons(g_App.UR.Funcs.GetSubFuncs(args), New CAddButtonArgs(lbeCreateButtonMode.AddAll))
            End If
        End With
        Me.grdDetail.GridID = C_FuncKey & "List"
        Me.grdDetail.RowHeaders.Visible = False

        m_ShopIntList = g_App.UserShopComboBoxFillItems(False)
        Me.m_MenuManager = New TVIPMenuManager(g_App)
        Me.OnCreateMenus()
        Me.pInitProductSetTbl()
        Me.LoadGridHeader()
    End Sub

    ''' <summary>
    ''' Creates a new bundle table on every call, dropping any previous records, and attaches each
    ''' field to its editor control; RefreshMe reuses this to rebuild the table.
    ''' </summary>
    Private Sub pInitProductSetTbl()
        m_ProductSetTbl = New CProductTbl(g_App, lbeProductType.prSet, False)
        With Me.m_ProductSetTbl.Fields
            .Item("ProductCode").AttachControl(Me.txtProductCode)
            .Item("ProductName").AttachControl(Me.txtProductName)
            .Item("CategoryID").AttachControl(Me.txtCategoryID)
            .Item("ShortCut").AttachControl(Me.txtShortCut)
            .Item("AllowDiscount").AttachControl(Me.txtAllowDiscount)
            .Item("AllowScore").AttachControl(Me.txtAllowScore)
            .Item("AllowLimitShop").AttachControl(Me.txtAllowLimitShop)
            .Item("UnitID").AttachControl(Me.txtUnitID)
            .Item("SalePrice").AttachControl(Me.txtSalePrice)
            .Item("ProductNote").AttachControl(Me.txtProductNote)
        End With
        Me.m_ProductSetTbl.AdjustTabIndex(0)
    End Sub

    Public Sub RefreshMe()
        pInitProductSetTbl()
    End Sub

    ''' <summary>
    ''' OnMyFormLoad runs inside a DB task; on any exception the form's controls are disabled and
    ''' the message shown, and EndTask runs in every case.
    ''' </summary>
    Private Sub frmProductSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            g_App.DB.BeginTask()
            OnMyFormLoad()
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches on a case-insensitive substring of the function key, tested in a fixed order:
    ''' AddNew, Modify, Delete, Save, sdTimeFrame. The first match runs and returns, so a key
    ''' containing both "Modify" and "Delete" would only modify.
    ''' </summary>
    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnUserRight.CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        Dim frm As frmWorker = Nothing
        Dim sFuncKey As String = e.Func.KeyValue

        If InStr(sFuncKey, "AddNew", CompareMethod.Text) > 0 Then
            '新增
            StartAddNew()
            Return
        End If

        ' Reloads the current header row from the grid, replacing whatever unsaved values the
        ' editors hold.
        If InStr(sFuncKey, "Modify", CompareMethod.Text) > 0 Then
            '修改
            If Me.grdHeader.Rows.Count > 0 AndAlso Me.grdHeader.RowIsValid(Me.grdHeader.CurrentRowIndex) Then
                StartModify(Me.grdHeader.Rows(Me.grdHeader.CurrentRowIndex))
            End If
            Return
        End If

        If InStr(sFuncKey, "Delete", CompareMethod.Text) > 0 Then
            '删除
            If Me.grdHeader.Rows.Count > 0 AndAlso Me.grdHeader.RowIsValid(Me.grdHeader.CurrentRowIndex) Then
                If MsgBox("你确定要删除此套餐吗？", CType(MsgBoxStyle.YesNo + MsgBoxStyle.Question, MsgBoxStyle)) = MsgBoxResult.Yes Then
                    ' Delete first loads the selected header row, then removes the
                    ' grid row only when recycling succeeds.
                    StartModify(Me.grdHeader.Rows(Me.grdHeader.CurrentRowIndex))
                    If Me.m_CurProductSetRecord.PutToRecycle Then
                        Me.grdHeader.Rows.Remove(Me.grdHeader.CurrentRowIndex)
                    End If
                End If
            End If
            Return
        End If


        If InStr(sFuncKey, "Save", CompareMethod.Text) > 0 Then
            '保存
            pSave()
            Return
        End If

        ' The time-frame list is modal; only when it reports changed data is the table rebuilt and
        ' the dialog's flag reset.
        If InStr(sFuncKey, "sdTimeFrame", CompareMethod.Text) > 0 Then
            Dim oQueryForm As New frmTimeFrameList
            oQueryForm.ShowDialog()
            If oQueryForm.DataChanged Then

                Me.RefreshMe()

                oQueryForm.DataChanged = False
            End If

            Return
        End If

    End Sub

    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs)

    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs)
    End Sub


    ''' <summary>
    ''' Rebuilds the read-only header grid from m_ProductSetTbl and tries to keep the previous
    ''' current row. A row index of 0 or below is treated as unset and replaced by the value stored
    ''' under the form name plus ".NetGridH". An empty result starts a new bundle, and
    ''' m_ProductSetID, if set, then selects its row.
    ''' </summary>
    Private Sub LoadGridHeader()
        With Me.grdHeader
            Dim nGridRow As Integer = .CurrentRowIndex
            If nGridRow <= 0 Then
                nGridRow = CInt(g_App.AppService.GlobalValue(Me.Name & ".NetGridH"))
            End If

            .BeginUpdate()
            .Clear()
            CGridFormat.InitNetGrid(grdHeader)
            CGridFormat.SetGridReadOnly(grdHeader)
            .RowHeaders.Visible = False

            Me.m_ProductSetTbl.FillGrid(Me.grdHeader, True)

            ' The remembered row is restored only if it still exists after the refill; e.g.
            ' remembering row 5 when only 3 rows come back leaves the grid's own current cell.
            If .RowIsValid(nGridRow) Then
                .CurrentCell = .Cells(nGridRow, 0)
            End If

            Dim z As Integer
            ' All columns are hidden and only ProductName shown; the hidden cells still carry the
            ' values that StartModify reads back with GetValuesFromGridRow.
            For z = 0 To .Columns.UBound
                .Columns(z).Visible = False
            Next

            .Columns("ProductName").Visible = True

            .EndUpdate(True)
            If .Rows.Count < 1 Then
                Me.StartAddNew()
            End If
        End With

        If Me.m_ProductSetID > -1 Then
            ' Find returns -1 when no row has this ProductID, in which case the current row is
            ' left unchanged.
            Dim nGridRow As Integer = Me.grdHeader.Find("ProductID", CStr(Me.m_ProductSetID))
            If nGridRow >= 0 Then Me.grdHeader.CurrentRowIndex = nGridRow
        End If
    End Sub

    ''' <summary>
    ''' Loads a bundle into the form: CurRecord is set before the child tables are read, the editors
    ''' and shop selector are filled, and grdDetail is rebuilt with a FindProduct button before
    ''' ProductName, a DeleteBtn column at the end and a trailing blank entry row. It runs inside a
    ''' DB task, and errors are shown rather than rethrown.
    ''' </summary>
    Public Sub StartModify(ByVal oRecord As CProductTbl.CProductSetRecord)
        g_App.DB.BeginTask()
        Try

            Me.m_ProductSetTbl.CurRecord = oRecord
            '设置主窗体
            oRecord.SetValuesToControls()

            ' The selector is given every available shop plus the shop IDs already stored for this
            ' bundle.
            Me.ctlSelectedShops.Init(Me.m_ShopIntList, Me.m_ProductSetTbl.ProductSetShopTbl.GetShopIDSortedList)
            Dim oGrdDetail As NetGrid = Me.grdDetail
            With oGrdDetail
                .BeginUpdate()
                .AllowUserToAddRows = False
                Me.m_ProductSetTbl.ProductSetProductTbl.FillGrid(Me.grdDetail, False)

                .Rows.DefaultRowHeight = 25
                Dim col As ExportedColumn = .Columns("ProductName")
                ' Inserting at ProductName's index puts the search button just left of the name;
                ' its width is a third of the default, e.g. 90 gives 30.
                col = .Columns.Insert("FindProduct", col.ColumnIndex)
                col.Text = "..."
                col.Width = CInt(.Columns.DefaultColumnWidth / 3)
                col.ReadOnly = True
                col.ColumnType = beldeLio.Enums.NetGridColumnType.Button

                .AllowUserToAddRows = False
                .EditMode = beldeLio.Enums.NetGridEditMode.AutoEdit

                With .Columns("ProductCode")
                    .Width = oGrdDetail.Columns.DefaultColumnWidth
                End With
                With .Columns("ProductName")
                    .ReadOnly = True
                    .Width = CInt(oGrdDetail.Columns.DefaultColumnWidth * 1.3)
                End With
                With .Columns("SalePrice")
                    .ReadOnly = True
                    .Width = oGrdDetail.Columns.DefaultColumnWidth
                End With
                .Columns("SalesAmount").Width = .Columns.DefaultColumnWidth

                col = .Columns.Add("DeleteBtn", "删除", 80)
                col.ColumnType = beldeLio.Enums.NetGridColumnType.Button
                col.ReadOnly = True
                Dim listImg As ImageList = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
                col.ButtonImage = listImg.Images(TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Delete))
                listImg = Nothing

                .ExpandLastColumnWidth = False
                ' This blank row is where new components are entered; pAutoAddGrdDetailRow and
                ' CellValidating add another once it is filled.
                .Rows.Add("")

                .EndUpdate(True)
            End With

            ' Cleared after loading so that filling the grid and selector is not taken as an edit;
            ' pSave rewrites children only when these flags are set.
            Me.ctlSelectedShops.DataChanged = False
            Me.m_ProductSetTbl.ProductSetProductTbl.DataChanged = False
            Me.m_ProductSetTbl.ProductSetShopTbl.DataChanged = False
            ' The price is not typed but computed by pCalcOrderTotalDue from the component rows.
            Me.txtSalePrice.Enabled = False

            Me.txtProductCode.EditorSelect()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    ''' <summary>
    ''' A record in rsAdded state makes pSave append a new header row instead of overwriting the
    ''' current one. The category editor starts at its first entry because pSave rejects a
    ''' CategoryID below 1.
    ''' </summary>
    Public Sub StartAddNew()
        Me.m_CurProductSetRecord = CType(Me.m_ProductSetTbl.NewRecord(lbeRecordState.rsAdded), CProductTbl.CProductSetRecord)
        Me.m_ProductSetTbl.CurRecord = Me.m_CurProductSetRecord
        StartModify(Me.m_CurProductSetRecord)
        Me.txtCategoryID.SetEditorSelectedIndex(0)

    End Sub

    ''' <summary>
    ''' Builds an rsModified record from the header row's values, so a later save overwrites that
    ''' row.
    ''' </summary>
    Public Sub StartModify(ByVal oGrdRow As ExportedRow)
        Me.m_CurProductSetRecord = CType(Me.m_ProductSetTbl.NewRecord(lbeRecordState.rsModified), CProductTbl.CProductSetRecord)
        Me.m_CurProductSetRecord.GetValuesFromGridRow(oGrdRow, True)
        StartModify(Me.m_CurProductSetRecord)
    End Sub

    ''' <summary>
    ''' Saves the current bundle: editor values are read and the category checked before any
    ''' transaction starts. The header record is submitted, then the shop list and component rows
    ''' are each replaced only if flagged. Everything is committed only when SubmitExtend succeeded
    ''' and the DB reports no errors; otherwise it is rolled back.
    ''' </summary>
    Private Sub pSave()
        If Me.m_CurProductSetRecord Is Nothing Then
            Exit Sub
        End If
        Dim oTbl As CProductTbl
        Try

            oTbl = Me.m_ProductSetTbl
            oTbl.CurRecord = Me.m_CurProductSetRecord

            Me.m_CurProductSetRecord.GetValuesFromControls()
            ' Returning here happens before BeginTransaction, so there is nothing to roll back.
            If Me.m_CurProductSetRecord.CategoryID < 1 Then
                MsgBox("产品类型不能为空！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                Exit Sub
            End If

            oTbl.DB.BeginTransaction()
            Dim blnSucc As Boolean = Me.m_CurProductSetRecord.SubmitExtend(False)

            ' Children are replaced, not merged: the new list is loaded, EmptyByOwner is called
            ' for the current owner, then every record is saved.
            If blnSucc AndAlso Me.ctlSelectedShops.DataChanged Then
                oTbl.ProductSetShopTbl.LoadFromSortedList(Me.ctlSelectedShops.GetSelectedSortedList)
                oTbl.ProductSetShopTbl.EmptyByOwner()
                oTbl.ProductSetShopTbl.SaveAllRecords()
                oTbl.DataChanged = False
            End If

            If blnSucc AndAlso oTbl.ProductSetProductTbl.DataChanged Then
                '明细数据
                oTbl.ProductSetProductTbl.Rows.Clear()
                Dim r As Integer
                For r = 0 To Me.grdDetail.Rows.UBound
                    Dim oDeRecord As CProductSetProductTbl.CProductSetProductRecord
                    oDeRecord = CType(oTbl.ProductSetProductTbl.NewRecord(lbeRecordState.rsAdded), CProductSetProductTbl.CProductSetProductRecord)
                    oDeRecord.GetValuesFromGridRow((Me.grdDetail.Rows(r)), False)
                    If oDeRecord.ProductID > 0 AndAlso oDeRecord.Qty > 0 Then
                        oTbl.ProductSetProductTbl.Rows.AddObject(oDeRecord, -1)
                    End If
                Next

                oTbl.ProductSetProductTbl.EmptyByOwner()
                oTbl.ProductSetProductTbl.SaveAllRecords()
                oTbl.ProductSetProductTbl.DataChanged = False
            End If

            ' Commit requires both a successful submit and an empty error list; otherwise the
            ' whole transaction, including any child replacements, is rolled back.
            If Not (blnSucc AndAlso (oTbl.DB.Errors.Count <= 0)) Then
                oTbl.DB.RollbackTransaction()

                oTbl.DB.DisplayErrorMsgIfExist()
            Else
                oTbl.DB.CommitTransaction()
                Me.grdHeader.BeginUpdate()
                Dim oGrdRow As ExportedRow
                ' A new bundle gets a new header row, which becomes current. An existing one
                ' overwrites the current header row, which must still be the row it was loaded from.
                If Me.m_CurProductSetRecord.RecordState = lbeRecordState.rsAdded Then
                    oGrdRow = Me.grdHeader.Rows.Add("")
                Else
                    oGrdRow = Me.grdHeader.Rows(Me.grdHeader.CurrentRowIndex)
                End If
                Me.m_CurProductSetRecord.SetValuesToGridRow(oGrdRow)
                If Me.m_CurProductSetRecord.RecordState = lbeRecordState.rsAdded Then Me.grdHeader.CurrentRowIndex = Me.grdHeader.Rows.UBound
                Me.grdHeader.EndUpdate(True)

                ' Moves the record out of the added state, so saving it again takes the overwrite
                ' branch instead of adding a second header row.
                Me.m_CurProductSetRecord.SetModified()

            End If

        Catch ex As Exception
            ' The transaction may not be open yet if the failure came from reading the controls,
            ' hence the isTransacting check.
            If Me.m_ProductSetTbl.DB.isTransacting Then Me.m_ProductSetTbl.DB.RollbackTransaction()
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)

        End Try
    End Sub

    ''' <summary>
    ''' Sets Enabled only on the group box's direct child controls, not on controls nested deeper.
    ''' </summary>
    Private Sub pEnableGroupBox(ByVal oGroupBox As GroupBox, ByVal bEnabled As Boolean)
        Dim oControl As Control
        For Each oControl In oGroupBox.Controls
            oControl.Enabled = bEnabled
        Next
    End Sub


    ''' <summary>
    ''' The shop selector can be used only while the limit-shop editor's value is positive.
    ''' </summary>
    Private Sub txtAllowLimitShop_EditorCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAllowLimitShop.EditorCheckedChanged
        Dim bolAllowLimitShop As Boolean = False
        If Me.txtAllowLimitShop.EditorValue > 0 Then
            bolAllowLimitShop = True
        Else
            bolAllowLimitShop = False
        End If
        Me.ctlSelectedShops.Enabled = bolAllowLimitShop
    End Sub

#Region "Handles The Grid Header Grid Event"
    ''' <summary>
    ''' Entering a header row loads that bundle straight away, without asking about unsaved edits in
    ''' the editors.
    ''' </summary>
    Private Sub grdHeader_AfterRowEnter(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.RowAfterArgs) Handles grdHeader.AfterRowEnter
        If grdHeader.RowIsValid(Me.grdHeader.CurrentRowIndex) Then
            StartModify(Me.grdHeader.Rows(Me.grdHeader.CurrentRowIndex))
        End If
    End Sub
#End Region

#Region " Handles The Grid Detail Grid Event"

    ''' <summary>
    ''' FindProduct shows the shared search form; if it is already visible, it is hidden and shown
    ''' again. DeleteBtn removes a row, recomputes the total and marks the components as changed.
    ''' </summary>
    Private Sub grdDetail_CellButtonClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grdDetail.CellButtonClick
        With Me.grdDetail
            Select Case .Columns(e.ColumnIndex).Name
                Case "FindProduct"
                    If Me.m_ProductSearchform Is Nothing Then
                        Me.m_ProductSearchform = New frmProductSearch(Me, lbeProductViewMode.prNormal)
                    End If
                    If Not Me.m_ProductSearchform.Visible Then
                        Me.m_ProductSearchform.Visible = True
                    Else
                        Me.m_ProductSearchform.Visible = False
                        Me.m_ProductSearchform.Show()
                    End If
                Case "DeleteBtn"
                    ' On the last row, which is the entry row, removal only happens when a row
                    ' exists above it and that row has no ProductCode. This keeps one blank entry
                    ' row below filled rows and never removes a lone first row.
                    If .Rows.UBound = e.RowIndex Then
                        If e.RowIndex - 1 >= 0 Then
                            If Len(.Rows(e.RowIndex - 1)("ProductCode").Text) > 0 Then
                                Exit Sub
                            End If

                            .Rows.Remove(e.RowIndex)
                            pCalcOrderTotalDue()
                            Me.m_ProductSetTbl.ProductSetProductTbl.DataChanged = True
                        Else
                            Exit Sub
                        End If
                    Else
                        If .RowIsValid(e.RowIndex) Then
                            .Rows.Remove(e.RowIndex)
                            pCalcOrderTotalDue()
                            Me.m_ProductSetTbl.ProductSetProductTbl.DataChanged = True
                        End If
                    End If
            End Select
        End With
    End Sub

    ''' <summary>
    ''' e carries the picked ProductID. If another row already holds it, the search form is hidden
    ''' and the 1-based row number is reported, e.g. row index 2 is reported as row 3. Otherwise the
    ''' product's details are written into the current row and a new entry row is added if needed.
    ''' </summary>
    Private Sub m_ProductSearchform_ExecUserFunc(ByVal sender As Object, ByVal e As Object) Handles m_ProductSearchform.ExecUserFunc
        If m_ProductTbl Is Nothing Then
            m_ProductTbl = New CProductTbl(g_App, lbeProductType.prStandard, False)
        End If
        Dim nGridRow As Integer = grdDetail.Find("ProductID", CStr(e))
        If nGridRow > -1 AndAlso nGridRow <> Me.grdDetail.CurrentRowIndex Then
            m_ProductSearchform.Hide()
            MsgBox("商品编号已经存在了,在第" & CStr(nGridRow + 1) & "行", MsgBoxStyle.Critical)
            Exit Sub
        Else
            Dim oRecord As CProductTbl.CProductRecord = CType((m_ProductTbl.NewRecord(lbeRecordState.rsModified)), CProductTbl.CProductRecord)
            oRecord.ProductID = CInt(e)
            If oRecord.GetDetail Then
                Me.grdDetail.BeginUpdate()
                pProductRcordToGridRow(oRecord, Me.grdDetail.Rows(Me.grdDetail.CurrentRowIndex))
                '数据以修改，用于保存时候的判断
                Me.m_ProductSetTbl.ProductSetProductTbl.DataChanged = True
                pAutoAddGrdDetailRow()
                Me.grdDetail.EndUpdate(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies a product into a grid row with Qty reset to 1, so SalesAmount starts as the sale
    ''' price, e.g. 12.5 gives 12.5; the bundle total is then recomputed.
    ''' </summary>
    Private Sub pProductRcordToGridRow(ByVal oRecord As CProductTbl.CProductRecord, ByVal oRow As beldeLio.lbnCommon.ExportedRow)
        With oRow
            .Item("ProductID").Value = oRecord.ProductID
            .Item("ProductCode").Value = oRecord.ProductCode
            .Item("ProductName").Value = oRecord.ProductName
            .Item("SalePrice").Value = oRecord.SalePrice
            .Item("Qty").Value = 1
            .Item("SalesAmount").Value = oRecord.SalePrice * 1
        End With
        pCalcOrderTotalDue()
    End Sub

    ''' <summary>
    ''' Adds a blank row only when the current row is the last one and already holds a product with
    ''' a positive ProductID.
    ''' </summary>
    Private Sub pAutoAddGrdDetailRow()
        With Me.grdDetail
            If .Rows.UBound = .CurrentRowIndex Then
                If (.Rows(.CurrentRowIndex).Item("ProductID").Value > 0) Then
                    Me.grdDetail.Rows.Add("")
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Sums SalesAmount over rows with a non-empty ProductCode, so blank rows count as nothing;
    ''' e.g. amounts 10 and 15.5 give 25.5, which is written formatted into txtSalePrice.
    ''' </summary>
    Private Sub pCalcOrderTotalDue()
        Dim douTotal As Double = 0
        Dim r As Integer
        With Me.grdDetail
            For r = 0 To .Rows.UBound
                With .Rows(r)
                    If Len(.Item("ProductCode").Text) > 0 Then
                        douTotal += TxtToNum(.Item("SalesAmount").Text)
                    End If
                End With
            Next
        End With
        Me.txtSalePrice.EditorValue = CFormat.FormatNumber2(douTotal)
    End Sub

    ''' <summary>
    ''' Fills SalesAmount only when it is empty, as price times quantity (e.g. 8 × 3 = 24), so an
    ''' amount typed by hand is kept; the total is always recomputed.
    ''' </summary>
    Private Sub CalcGridRow(ByVal nRowIndex As Integer)
        With Me.grdDetail.Rows(nRowIndex)
            If Len(.Item("SalesAmount").Value) < 1 Then
                .Item("SalesAmount").Value = TxtToNum(CType(.Item("SalePrice").Value, String)) * TxtToNum(CType(.Item("Qty").Value, String))
            End If
        End With
        pCalcOrderTotalDue()
    End Sub

    ''' <summary>
    ''' Blanks every cell of the row, including the hidden ProductID, so the row drops out of the
    ''' total and is skipped by pSave.
    ''' </summary>
    Private Sub ClearGridRow(ByVal nRowIndex As Integer)
        With Me.grdDetail.Rows(nRowIndex)
            Dim c As Integer
            For c = 0 To Me.grdDetail.Columns.UBound
                .Item(c).Value = ""
            Next
            pCalcOrderTotalDue()
        End With
    End Sub

    ''' <summary>
    ''' Column names are compared in lower case; only edits to code, quantity or amount mark the
    ''' components as changed.
    ''' </summary>
    Private Sub grdDetail_CellValidated(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.CellEventArgs) Handles grdDetail.CellValidated
        If Me.grdDetail.RowIsValid(e.RowIndex) Then
            CalcGridRow(e.RowIndex)
        End If
        Select Case LCase(e.ColumnName)

            Case "productcode", "qty", "salesamount"
                Me.m_ProductSetTbl.ProductSetProductTbl.DataChanged = True
        End Select

    End Sub

    ''' <summary>
    ''' Checks a typed ProductCode against the product table and against the other rows: a duplicate
    ''' cancels the edit and clears the row, and an unknown non-empty code cancels the edit and
    ''' blanks ProductID. An empty code clears the row, and a valid code fills it. Qty must be
    ''' positive, otherwise the edit is cancelled and the value reset to "1".
    ''' </summary>
    Private Sub grdDetail_CellValidating(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.ValidatingCellEventArgs) Handles grdDetail.CellValidating
        Dim grd As NetGrid = Me.grdDetail

        Select Case e.ColumnName
            Case "ProductCode"
                '判断商品编号是否已经存在了
                grd.BeginUpdate()
                Dim sProductCode As String = CStr(e.NewValue)

                If Me.m_ProductTbl Is Nothing Then
                    m_ProductTbl = New CProductTbl(g_App, lbeProductType.prStandard, False)
                End If
                Dim oRecord As CProductTbl.CProductRecord = CType(m_ProductTbl.NewRecord(lbeRecordState.rsModified), CProductTbl.CProductRecord)
                oRecord.ProductCode = sProductCode
                If oRecord.GetDetailExtend(sProductCode) Then
                    '确定商品编号是否已经在表格中存在
                    Dim nGridRow As Integer = grd.Find("ProductCode", sProductCode)
                    If nGridRow > -1 AndAlso nGridRow <> e.RowIndex Then
                        e.Cancel = True
                        e.NewValue = ""
                        ClearGridRow(e.RowIndex)
                        MsgBox("商品编号已经存在了,在第" & CStr(nGridRow + 1) & "行", MsgBoxStyle.Critical)
                        Exit Sub
                    Else
                        pProductRcordToGridRow(oRecord, grd.Rows(e.RowIndex))
                        CalcGridRow(e.RowIndex)
                        ' 总是自动添加行
                        If Len(grd.Rows(grd.Rows.UBound)("ProductCode").Text) > 0 OrElse e.RowIndex = grd.Rows.UBound Then
                            grd.Rows.Add("")
                        End If
                    End If
                Else
                    If Len(sProductCode) > 0 Then
                        e.Cancel = True
                        e.NewValue = ""
                        grd.Rows(e.RowIndex)("ProductID").Value = ""
                        MsgBox("产品编号：" & sProductCode & " 不存在！", MsgBoxStyle.Critical)
                    Else
                        ClearGridRow(e.RowIndex)
                    End If
                End If
                grd.EndUpdate(True)
            Case "Qty"
                Dim nQty As Single = TxtToNum(CType(e.NewValue, String))
                If nQty <= 0 Then
                    e.Cancel = True
                    e.NewValue = "1"
                    MsgBox(" 进货数量必须>0！", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                ' The amount follows the new quantity only if it still equals old quantity ×
                ' price. E.g. qty 2, price 5, amount 10 changed to qty 3 gives 15, but an amount
                ' set by hand to 9 stays 9.
                Dim nSalesQty As Single = 0
                With Me.grdDetail.Rows(e.RowIndex)
                    nSalesQty = TxtToNum(CType(.Item("Qty").Value, String))
                    Dim nSalePrice As Single = TxtToNum(CType(.Item("SalePrice").Value, String))
                    Dim nSalesAmount As Single = TxtToNum(CType(.Item("SalesAmount").Value, String))
                    If nSalesQty * nSalePrice = nSalesAmount Then .Item("SalesAmount").Value = nSalePrice * nQty
                End With
        End Select
    End Sub

    Private Sub grdDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdDetail.Load

    End Sub

#End Region

    ''' <summary>
    ''' Opens without a preselected bundle, so m_ProductSetID stays -1.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        m_ProductTbl = Nothing
        m_ShopTbl = Nothing
        m_bAddHandler = False
        m_CurProductSetRecord = Nothing
        m_IsLoading = False
        m_ProductSearchform = Nothing
        m_ProductSetID = -1
        m_FormCommonOp = New TFormCommonOp(g_App, Me)

        m_bProductText = False

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    ''' <summary>
    ''' Opens with the given bundle ID, which LoadGridHeader uses to select its header row after
    ''' loading.
    ''' </summary>
    Public Sub New(ByVal nProductSetID As Integer)
        MyBase.New()

        m_ProductTbl = Nothing
        m_ShopTbl = Nothing
        m_bAddHandler = False
        m_CurProductSetRecord = Nothing
        m_IsLoading = False
        m_ProductSearchform = Nothing
        m_ProductSetID = -1
        m_FormCommonOp = New TFormCommonOp(g_App, Me)

        m_bProductText = False

        m_ProductSetID = nProductSetID

        ' 此调用是设计器所必需的。
        InitializeComponent()
    End Sub

    Private Sub txtProductName_EditorKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtProductName.EditorKeyPress
        m_bProductText = True
    End Sub

    ''' <summary>
    ''' Writes the ChineseSpell result for the first 50 characters of the name into txtShortCut,
    ''' then clears the flag, so only a text change that follows a keystroke regenerates it.
    ''' </summary>
    Private Sub txtProductName_EditorTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProductName.EditorTextChanged
        '加入简拼的输入
        If m_bProductText = True Then
            Dim strProduct As String = CStr(Me.txtProductName.EditorValue)
            txtShortCut.Text = beldeLio.lbnUtilities.ChineseSpell.Default.GetChsSpell(MyLeft(strProduct, 50))
            m_bProductText = False
        End If

    End Sub
End Class
