' Lists supplier vendors in a docked grid that is backed by a CVendorTbl created when the form
' loads. On load the form adds toolbar buttons from the current user's function rights, builds the
' table and menu manager, hooks the grid events and attaches the data navigator. The navigator
' then asks for the page size and calls OnFillGrid with each page's row range. Toolbar commands
' either open frmVendor to add or modify a vendor, move the selected vendor to the recycle bin
' inside a transaction, or open grid setup. Closing the form unhooks the handlers, drops the table
' and disposes the menu manager.
Imports beldeLio
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnDragTree
Imports lbDataAccessHelper.lbnUtilities
Imports VIPCardHardwareLib.Enums
Imports VIPCardLibrary
Imports VIPCardLibrary.Purchase
Imports VIPCardLibrary.Enums
Imports lbDataAccessHelper.lbnUserRight
Imports beldeLio.lbnCommon
Imports System.CodeDom.Compiler
Imports lbDataAccessHelper.lbnMenu
Imports System.Collections.Generic


Partial Public Class frmVendorList
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    Implements INetGridEnquiry
    Implements IEnquiryForm
    ''' <summary>
    ''' Key looked up in the user's function list on load; toolbar buttons are built only from the
    ''' sub-functions found under it.
    ''' </summary>
    Public Const C_FuncKey As String = "VendorList"
    Private m_VendorTbl As CVendorTbl
    Private m_MenuManager As CMenuManager
    ''' <summary>
    ''' Set once handlers are hooked, so repeated OnSafeAddHandlers calls never subscribe twice,
    ''' which would run each handler twice per event.
    ''' </summary>
    Private m_bAddHandler As Boolean = False

    Public Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid
        Return Me.grd
    End Function


    Public Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick

        ' The editor opens in modify mode on the current row only when a valid cell is selected,
        ' and it is owned by the main form.
        If grd.CurrentCell.IsValid() Then
            Dim frm As Form

            frm = New frmVendor(Me.m_VendorTbl, lbeEditStatus.esModify, Me.grd.CurrentCell.Row)
            frm.ShowDialog(g_App.MainForm)

        End If


    End Sub
    Public Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting

        Dim tf As TField = Nothing

        ' Only columns named like a table field that has combo fill items are changed: the stored
        ' value goes through CInt and is shown as its display item. Other columns keep their raw
        ' value.
        If Me.m_VendorTbl.Fields.TryGetValue(e.Cell.Column.Name, tf) Then
            If tf.HasComboBoxFillItems() Then
                e.Value = tf.ComboBoxFillItems.GetValue(CInt(e.Value))
            End If
        End If
    End Sub
    Public Function CurrentTable() As TTableBase Implements INetGridEnquiry.CurrentTable
        Return m_VendorTbl
    End Function
    Public Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click

        Dim frm As New frmGrid_Control(Me, Me.m_VendorTbl)
        frm.ShowDialog(g_App.MainForm)

    End Sub
    ''' <summary>
    ''' Unlike OnFillGrid, this loads rows without clearing the grid or restoring the selection.
    ''' </summary>
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.ReFillGrid
        Me.m_VendorTbl.FillGrid(Me.grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
    End Sub
    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.OnFillGrid

        Dim nCurrentRowIndex As Integer

        ' Captures the selected row before Clear resets it. When nothing is selected
        ' (negative index), it falls back to the row kept in the application's global values
        ' under "<form name>.NetGrid".
        With Me.grd
            nCurrentRowIndex = .CurrentRowIndex
            If nCurrentRowIndex < 0 Then
                nCurrentRowIndex = CInt(g_App.AppService.GlobalValue(Me.Name & ".NetGrid"))
            End If

            ' Update is suspended around the clear and reload so the grid redraws once, and
            ' read-only formatting is applied again after each Clear, before rows are added.
            .BeginUpdate()
            .Clear()
            CGridFormat.SetGridReadOnly(Me.grd)

            Me.m_VendorTbl.FillGrid(Me.grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)

            ' Selection is restored only if that index exists in the new page; for example, if row
            ' 12 was selected and the page holds 10 rows, no cell is made current.
            If .RowIsValid(nCurrentRowIndex) Then
                .CurrentCell = .Cells(nCurrentRowIndex, 0)
            End If
            .EndUpdate(True)
        End With
    End Sub
    Public Sub OnSafeAddHandlers() Implements IEnquiryForm.OnSafeAddHandlers

        If Not m_bAddHandler Then
            If Not Me.m_VendorTbl Is Nothing Then
                AddHandler grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
                AddHandler grd.CellFormatting, AddressOf OnGrd_CellFormatting
            End If
            If Not Me.m_MenuManager Is Nothing Then
                AddHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            End If
            m_bAddHandler = True
        End If
    End Sub
    Public Sub OnSafeRemoveHandlers() Implements IEnquiryForm.OnSafeRemoveHandlers
        ' Grid handlers are removed only if they were added. Clearing the table makes CurrentTable
        ' and GetActiveEnquiry return Nothing after close.
        If Not Me.m_VendorTbl Is Nothing _
            AndAlso m_bAddHandler Then

            RemoveHandler grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
            RemoveHandler grd.CellFormatting, AddressOf OnGrd_CellFormatting
            Me.m_VendorTbl = Nothing

        End If

        If Not m_MenuManager Is Nothing _
            AndAlso m_bAddHandler Then

            RemoveHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            ' The form owns the menu manager, so it is disposed here and not reused.
            m_MenuManager.Dispose()
            m_MenuManager = Nothing

        End If
        ' Resetting the flag lets OnSafeAddHandlers hook events again if it is called later.
        m_bAddHandler = False
    End Sub
    Public Sub OnCreateMenus() Implements IEnquiryForm.OnCreateMenus
    End Sub
    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As CMenuItemArgs) Implements IEnquiryForm.OnMenuManager_MenuItemClick
    End Sub
    Public Function GetCurrentRecord(ByVal eRecordState As lbeRecordState) As CVendorTbl.CVendorRecord
        ' Returns Nothing when the grid is empty or has no valid current row. Otherwise it returns
        ' a new record in the requested state, filled from the current grid row.
        If Me.grd.Rows.Count > 0 AndAlso Me.grd.RowIsValid(grd.CurrentRowIndex) Then
            Dim Record As CVendorTbl.CVendorRecord

            'Add New
            Record = CType(Me.m_VendorTbl.NewRecord(eRecordState), CVendorTbl.CVendorRecord)
            Record.GetValuesFromGridRow(grd.Rows.Item(grd.CurrentRowIndex), True)

            Return Record
        Else
            Return Nothing
        End If
    End Function
    Public Function GetSelectedVendorRecords() As List(Of CVendorTbl.CVendorRecord)

        Dim list As New List(Of CVendorTbl.CVendorRecord)

        Return list

    End Function


    Public Sub OnMyFormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Implements IEnquiryForm.OnMyFormClosed
        OnSafeRemoveHandlers()
    End Sub

    Public Sub OnMyFormLoad() Implements IEnquiryForm.OnMyFormLoad
        With Me.CtlToolBar1
            .AttachUserRecord(g_App.CurrentUser)

            Dim func As CFunc
            Dim FuncColl As CFuncCollection
            Dim args As CGetSubFuncsArgs

            ' Toolbar buttons are added only when the user's rights contain this form's function;
            ' the sub-functions are requested as tool strip menu items.
            func = g_App.UR.Funcs.Find(C_FuncKey)
            If Not func Is Nothing Then
                args = New CGetSubFuncsArgs(func.FuncID, True, CFuncTypeList.ToolStripMenuItem)

                FuncColl = func.GetSubFuncs(True)
                .AddButtons(g_App.UR.Funcs.GetSubFuncs(args), New CAddButtonArgs())
            End If
        End With

        Me.grd.GridID = "VendorListList"
        Me.grd.RowHeaders.Visible = False

        ' The table must exist before OnSafeAddHandlers runs, because the grid handlers are hooked
        ' only when it is set.
        Me.m_VendorTbl = New CVendorTbl(g_App, lbeVendorType.Supplier, True)

        g_App.AutoSynchronizeTable(Me.m_VendorTbl.TableName)

        'Create (Context) Menu Manager
        m_MenuManager = New TVIPMenuManager(g_App)

        ' Runs after the menu manager is created, so its MenuItemClick event gets hooked too.
        Me.OnSafeAddHandlers()

        CGridFormat.InitNetGrid(Me.grd)
        Me.OnCreateMenus()

        ' The navigator is attached last, after grid setup, because its paging calls back into
        ' OnFillGrid and reads the grid's page size.
        Me.CtlDataNavigate1.AttachEnquiry(CType(Me.m_VendorTbl, IEnquiryNavigate), -1)

    End Sub

    Private Sub frmVendorList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OnMyFormLoad()
    End Sub

    Private Sub frmVendorList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        OnMyFormClosed(sender, e)
    End Sub

    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As System.Object, ByVal e As lbDataAccessHelper.lbnUserRight.CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc

        Dim myfrm As frmVendor = Nothing
        Dim VendorRec As CVendorTbl.CVendorRecord

        ' Cleared before each command, so only changes made in the dialog opened here can trigger
        ' a refresh.
        Me.m_VendorTbl.DataChanged = False

        ' Keys are matched as case-insensitive substrings in the order AddNew, Modify, Delete,
        ' ListSetup. The first match exits, so a key containing both "AddNew" and "Delete" only
        ' adds.
        If InStr(e.Func.KeyValue, "AddNew", CompareMethod.Text) > 0 Then
            ' Gives the table this grid only for adds; after the dialog, the enquiry is refreshed
            ' only if the table reports changed data.
            Me.m_VendorTbl.RelatedNetGrid = Me.grd
            myfrm = New frmVendor(Me.m_VendorTbl, lbeEditStatus.esNew, Nothing)
            myfrm.ShowDialog()
            If Me.m_VendorTbl.DataChanged Then
                'Update Enquiry
                Me.CtlDataNavigate1.RefreshEnquiry()
                Me.m_VendorTbl.DataChanged = False
            End If
            Exit Sub
        End If

        If InStr(e.Func.KeyValue, "Modify", CompareMethod.Text) > 0 Then
            If Me.grd.CurrentCell.IsValid() Then
                myfrm = New frmVendor(Me.m_VendorTbl, lbeEditStatus.esModify, Me.grd.CurrentCell.Row)
                myfrm.ShowDialog()
            End If
            Exit Sub
        End If

        If InStr(e.Func.KeyValue, "Delete", CompareMethod.Text) > 0 Then
            If Me.grd.CurrentCell.IsValid() Then
                If MsgBox("你确定要删除此供应商吗？", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then

                    ' Builds a record in the deleted state from the current row and moves it to
                    ' the recycle bin within one transaction. The grid row is removed only after a
                    ' commit; after a rollback it stays visible.
                    VendorRec = CType(Me.m_VendorTbl.NewRecord(lbeRecordState.rsDeleted), CVendorTbl.CVendorRecord)
                    VendorRec.GetValuesFromGridRow(Me.grd.CurrentCell.Row, False)

                    VendorRec.Db.BeginTransaction()
                    If VendorRec.PutToRecycle Then
                        VendorRec.Db.CommitTransaction()
                        Me.grd.Rows.Remove(Me.grd.CurrentCell.RowIndex)
                    Else
                        VendorRec.Db.RollbackTransaction()
                    End If
                End If
            End If
            Exit Sub
        End If

        If InStr(e.Func.KeyValue, "ListSetup", CompareMethod.Text) > 0 Then
            Me.OnGridControlBtn_Click(sender, Nothing)
            Exit Sub
        End If
    End Sub

    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        ' The navigator's page size is the number of rows the grid can show.
        e.GridRowsPerPage = grd.RowsCountPerPage()
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        Me.OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    Private Sub grd_ColumnHeaderClick(ByVal sender As Object, ByVal e As ColumnAfterArgs) Handles grd.ColumnHeaderClick

        ' Clicking a checkbox column's header sets all rows to the opposite of row 0's value: if
        ' the first row is checked, every row becomes unchecked, and the reverse.
        If Me.grd.Columns(e.ColumnIndex).ColumnType = beldeLio.Enums.NetGridColumnType.CheckBox Then
            If Me.grd.Rows.Count > 0 Then
                Dim b As Boolean
                b = CBool(Me.grd.Rows(0)(e.ColumnIndex).Value)
                CGridFormat.CheckColumn(Me.grd, e.ColumnIndex <> 0, Not b)
            End If
        End If

    End Sub

    Private Sub grd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Load

    End Sub

    Private Sub CtlToolBar1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtlToolBar1.Load

    End Sub


    Public Function GetActiveEnquiry() As IEnquiryNavigate Implements INetGridEnquiry.GetActiveEnquiry
        Return Me.m_VendorTbl
    End Function

    Public Function GetSourceEnquiry() As IEnquiryNavigate Implements INetGridEnquiry.GetSourceEnquiry
        ' Returns a fresh table from NewTable, while GetActiveEnquiry returns the live table bound
        ' to the grid.
        Return Me.m_VendorTbl.NewTable()
    End Function

    Private WithEvents m_CategTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager

End Class
