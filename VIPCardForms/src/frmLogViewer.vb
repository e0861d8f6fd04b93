' Shows system log records in a paged, read-only grid that can be filtered by shop, operating user
' and message keyword. On load the form creates the log table and a menu manager, wires the grid
' and menu handlers, and attaches the table to the navigation control. Page events from that
' control call OnFillGrid, which loads the requested row range from the table. CellFormatting then
' turns stored codes into display text. The search button rebuilds the table's filter and
' refreshes the navigator, and closing the form detaches the handlers and releases the table and
' menu manager.
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnMenu
Imports beldeLio
Imports beldeLio.lbnCommon
Imports VIPCardLibrary
Imports VIPCardLibrary.Sys
Imports VIPCardLibrary.lbnLoginDialog
Imports VIPCardLibrary.mdlLocalizeResource

Public Class frmLogViewer
    Implements INetGridEnquiry
    Implements IEnquiryForm

    Public Const C_FuncKey As String = "smLogViewer"

    Private m_SysLogTbl As CSysLogTbl
    Private m_MenuManager As CMenuManager
    ''' <summary>
    ''' Guards handler wiring so it happens at most once per load, and so handlers are removed only
    ''' if they were added.
    ''' </summary>
    Private m_bAddHandler As Boolean = False

    ''' <summary>
    ''' The full user list plus a key 0 placeholder entry, used to fill the operator combo box.
    ''' </summary>
    Private m_UserFillItems As TIntKeyValueList

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#Region " IEnquiryForm 成员 "

    Public Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid
        Return grd
    End Function

#End Region

#Region " INetGridEnquiry 成员 "

    ''' <summary>
    ''' The column name is compared case-insensitively, so "OpType" or "OPTYPE" both use the table's
    ''' own OpType list. Every other column is looked up by name in the application-wide lists, and
    ''' a column with no list keeps its raw value.
    ''' </summary>
    Public Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting
        Dim sColName As String
        Dim SysFillItems As TIntKeyValueList

        ' The table is set to Nothing once the form closes, so late formatting calls do nothing.
        If Not (m_SysLogTbl Is Nothing) Then
            sColName = e.Cell.Column.Name

            If StrComp(sColName, "OPTYPE", CompareMethod.Text) = 0 Then
                e.Value = m_SysLogTbl.Fields("OpType").ComboBoxFillItems.GetValue(e.Value)

            Else
                SysFillItems = g_App.GetSysFillItems(sColName)

                If Not (SysFillItems Is Nothing) Then
                    e.Value = SysFillItems.GetValue(e.Value)
                End If

            End If

        End If
    End Sub

    Public Function CurrentTable() As lbDataAccessHelper.lbnDataAccess.TTableBase Implements INetGridEnquiry.CurrentTable
        Return m_SysLogTbl
    End Function

    Public Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click
        Dim frm As New VIPCardForms.frmGrid_Control(Me, m_SysLogTbl)
        frm.ShowDialog(g_App.MainForm)
    End Sub

    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.ReFillGrid
        m_SysLogTbl.FillGrid(grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)
    End Sub

    ''' <summary>
    ''' The current row is saved before the grid is cleared, and the grid is cleared and refilled
    ''' between BeginUpdate and EndUpdate to hold back repainting.
    ''' </summary>
    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.OnFillGrid
        Dim bak_grd As beldeLio.NetGrid, nSelRowIdx As Integer

        bak_grd = grd

        nSelRowIdx = grd.CurrentRowIndex

        ' Index 0 counts as no selection here, so both 0 and negative values fall back to a global
        ' value stored under the form name plus ".NetGrid".
        If nSelRowIdx <= 0 Then
            nSelRowIdx = g_App.AppService.GlobalValue(Me.Name & ".NetGrid")
        End If

        bak_grd.BeginUpdate()
        bak_grd.Clear()

        CGridFormat.SetGridReadOnly(grd)

        m_SysLogTbl.FillGrid(grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)

        ' The saved index is reapplied only if it still exists, for example not when row 30 was
        ' selected and the new page holds only 12 rows.
        If bak_grd.RowIsValid(nSelRowIdx) Then
            bak_grd.CurrentCell = bak_grd.Cells(nSelRowIdx, 0)
        End If

        bak_grd.EndUpdate(True)

        bak_grd = Nothing
    End Sub

    ''' <summary>
    ''' The table and menu manager must exist before this runs. A handler is skipped if its object
    ''' is still Nothing, yet the flag is set to True anyway.
    ''' </summary>
    Public Sub OnSafeAddHandlers() Implements IEnquiryForm.OnSafeAddHandlers
        If Not (m_bAddHandler) Then
            If Not (m_SysLogTbl Is Nothing) Then
                AddHandler grd.CellFormatting, AddressOf OnGrd_CellFormatting
            End If

            If Not (m_MenuManager Is Nothing) Then
                AddHandler m_MenuManager.MenuItemClick, AddressOf Me.OnMenuManager_MenuItemClick
            End If

            m_bAddHandler = True
        End If
    End Sub

    ''' <summary>
    ''' Once the flag is cleared, a second call removes nothing. CurrentTable and GetActiveEnquiry
    ''' return Nothing after this.
    ''' </summary>
    Public Sub OnSafeRemoveHandlers() Implements IEnquiryForm.OnSafeRemoveHandlers
        If Not (m_SysLogTbl Is Nothing) AndAlso m_bAddHandler Then
            RemoveHandler grd.CellFormatting, AddressOf OnGrd_CellFormatting

            m_SysLogTbl = Nothing

        End If

        If Not (m_MenuManager Is Nothing) AndAlso m_bAddHandler Then
            RemoveHandler m_MenuManager.MenuItemClick, AddressOf Me.OnMenuManager_MenuItemClick
            m_MenuManager.Dispose()
            m_MenuManager = Nothing
        End If

        m_bAddHandler = False
    End Sub

    Public Sub OnCreateMenus() Implements IEnquiryForm.OnCreateMenus

    End Sub

    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnMenu.CMenuItemArgs) Implements IEnquiryForm.OnMenuManager_MenuItemClick

    End Sub

    Public Sub OnMyFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Implements IEnquiryForm.OnMyFormClosed
        OnSafeRemoveHandlers()
    End Sub

    ''' <summary>
    ''' The handlers are wired before InitNetGrid, and the table is attached to the navigator only
    ''' after its cell-formatting handler is in place.
    ''' </summary>
    Public Sub OnMyFormLoad() Implements IEnquiryForm.OnMyFormLoad

        grd.GridID = "smLogViewerList"

        grd.RowHeaders.Visible = False


        m_SysLogTbl = New CSysLogTbl(g_App)

        m_MenuManager = New TVIPMenuManager(g_App)


        OnSafeAddHandlers()

        CGridFormat.InitNetGrid(grd)

        OnCreateMenus()

        CtlDataNavigate1.AttachEnquiry(m_SysLogTbl, -1)

        g_App.UserShopComboBoxFillItems(False).FillComboBox(txtShopID, False)

        ' Entries are sorted by key, so the key 0 placeholder added below sorts ahead of real
        ' users, whose keys are positive. The search ignores key 0.
        m_UserFillItems = New TIntKeyValueList(TIntKeyValueList.SortByMode.ByKey, False)

        m_UserFillItems.AddFrom(g_App.AllUserComboBoxFillItems(), True)
        m_UserFillItems.Add(0, "请选择...", "")

        m_UserFillItems.FillComboBox(txtOpUserID, False)

    End Sub

#End Region

    Private Sub frmLogViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The whole load runs inside one database task. If the load fails, the form's controls are
        ' disabled and the error is shown, and the task is still ended in Finally.
        g_App.DB.BeginTask()

        Try
            OnMyFormLoad()
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try

    End Sub

    Private Sub frmLogViewer_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        OnMyFormClosed(sender, e)
    End Sub

    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        ' The page size the navigator uses is the number of rows the grid can display.
        e.GridRowsPerPage = grd.RowsCountPerPage()
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    Public Function GetActiveEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetActiveEnquiry
        Return m_SysLogTbl
    End Function

    Public Function GetSourceEnquiry() As lbDataAccessHelper.lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetSourceEnquiry
        ' Returns a new table object rather than the one bound to the grid.
        Return m_SysLogTbl.NewTable()
    End Function

    Public Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick

    End Sub

    ''' <summary>
    ''' Each filled-in criterion is joined with AND. With shop key 3 and user key 7 the result
    ''' merges "ShopID=3" and "OpUserID=7". A name that maps to no key above 0 is skipped, so the
    ''' placeholder adds no condition.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim sFilter As String = ""
        Dim nKey As Integer

        If txtShopID.ValueIsEmpty = False Then
            nKey = g_App.AllShopComboBoxFillItems.GetKey(txtShopID.EditorValue)
            If nKey > 0 Then
                sFilter = m_SysLogTbl.MergeWhere_And(sFilter, "ShopID=" & nKey)
            End If
        End If

        If txtOpUserID.ValueIsEmpty = False Then
            nKey = g_App.AllUserComboBoxFillItems.GetKey(txtOpUserID.EditorValue)
            If nKey > 0 Then
                sFilter = m_SysLogTbl.MergeWhere_And(sFilter, "OpUserID=" & nKey)
            End If
        End If

        If txtKeyWord.ValueIsEmpty = False Then
            ' The keyword is passed through AddNCLike instead of being concatenated directly.
            sFilter = m_SysLogTbl.MergeWhere_And(sFilter, "LogMsg like " & g_App.DB.AddNCLike(txtKeyWord.EditorValue))

        End If

        ' If every criterion is empty, an empty string is assigned, which replaces any earlier
        ' search.
        m_SysLogTbl.UserFilterWhere = sFilter
        CtlDataNavigate1.RefreshEnquiry()

    End Sub
End Class
