' Shows `CIntroducerRuleTbl` records in a paged grid and lets the user add, modify, delete or set
' up the list through toolbar functions or a double-click. On load the form builds the table
' object and synchronises it. It wires the grid and menu handlers and then attaches the table to
' the navigator. The navigator calls back for rows per page and for each page range, and
' `OnFillGrid` turns those into grid contents. The one table instance serves grid filling, cell
' formatting, the edit dialogs and deletes. Closing the form detaches the handlers and releases
' the table and the menu manager.
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUtilities
Imports beldeLio.lbnCommon
Imports lbDataAccessHelper.lbnDragTree
Imports lbDataAccessHelper.lbnMenu
Imports lbDataAccessHelper.lbnUserRight
Imports beldeLio.Enums
Imports System.Collections.Generic
Imports VIPCardLibrary

Public Class frmIntroducerRuleList
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    Implements INetGridEnquiry, IEnquiryForm
    ''' <summary>
    ''' The load step looks this key up in the user's function list, and the toolbar buttons come
    ''' from its sub-functions; if the key is not found, no buttons are added.
    ''' </summary>
    Public Const C_FuncKey As String = "sysIntroducerRule"
    ''' <summary>
    ''' Created in `OnMyFormLoad` and set to Nothing in `OnSafeRemoveHandlers`.
    ''' </summary>
    Dim m_IntroducerRuleTbl As VIPCardLibrary.Sales.CIntroducerRuleTbl
    Private m_MenuManager As CMenuManager
    ''' <summary>
    ''' Stops the handlers from being attached twice; `OnSafeRemoveHandlers` resets it so they can
    ''' be attached again.
    ''' </summary>
    Private m_bAddHandler As Boolean = False
    Private WithEvents m_CategTreeViewMgr As lbDataAccessHelper.lbnDragTree.TreeViewManager
    Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
    End Sub
    Public Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid
        Return grd
    End Function
    Public Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick
        ' Opens the edit dialog in modify mode only when a valid cell is current, passing that
        ' cell's row.
        If grd.CurrentCell.IsValid Then
            Dim sfrm As New frmIntroducerRule(m_IntroducerRuleTbl, lbeEditStatus.esModify, grd.CurrentCell.Row)
            sfrm.ShowDialog(g_App.MainForm)
        End If
    End Sub
    Public Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting
        Dim fld As TField = Nothing
        ' `OpUserID` values are shown through the all-user lookup. Any other column is translated
        ' only when the table has a field of the same name with combo items; otherwise the raw
        ' value is shown.
        Select Case e.Cell.Column.Name
            Case "OpUserID"
                e.Value = g_App.AllUserComboBoxFillItems().GetValue(e.Value)
            Case Else
                If m_IntroducerRuleTbl.Fields.TryGetValue(e.Cell.Column.Name, fld) Then
                    If fld.HasComboBoxFillItems Then
                        e.Value = fld.ComboBoxFillItems.GetValue(e.Value)
                    End If
                End If
        End Select
    End Sub
    Public Function CurrentTable() As TTableBase Implements INetGridEnquiry.CurrentTable
        Return m_IntroducerRuleTbl
    End Function
    Public Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click
        Dim sfrm As New frmGrid_Control(Me, m_IntroducerRuleTbl)
        sfrm.ShowDialog(g_App.MainForm)
    End Sub
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.ReFillGrid
        ' Unlike `OnFillGrid`, this neither clears the grid nor restores the current row. CType
        ' throws an OverflowException if a row number does not fit in an Integer.
        m_IntroducerRuleTbl.FillGrid(grd, CType(nEnquiryStartRowNbr, Integer), CType(nEnquiryEndRowNbr, Integer))
    End Sub
    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.OnFillGrid
        Dim nRowIndex As Integer

        With grd
            ' The current row is read before `Clear` so the same position can be selected again
            ' after the refill.
            nRowIndex = grd.CurrentRowIndex
            ' A current row below 0 falls back to the row index stored under the form name
            ' plus ".NetGrid". The first row (index 0) keeps its position.
            If nRowIndex < 0 Then
                nRowIndex = g_App.AppService.GlobalValue(Me.Name & ".NetGrid")
            End If
            ' BeginUpdate and EndUpdate bracket the clear and refill so the grid is not redrawn at
            ' each step.
            .BeginUpdate()
            .Clear()
            CGridFormat.SetGridReadOnly(grd)
            m_IntroducerRuleTbl.FillGrid(grd, CType(nEnquiryStartRowNbr, Integer), CType(nEnquiryEndRowNbr, Integer))
            ' The saved row is selected only if it exists in the new page; with row 15 saved and a
            ' page of 10 rows, no cell is made current.
            If .RowIsValid(nRowIndex) Then
                .CurrentCell = .Cells(nRowIndex, 0)
            End If
            .EndUpdate()
        End With
    End Sub
    Public Sub OnSafeAddHandlers() Implements IEnquiryForm.OnSafeAddHandlers
        If Not m_bAddHandler Then
            If m_IntroducerRuleTbl IsNot Nothing Then
                AddHandler grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
                AddHandler grd.CellFormatting, AddressOf OnGrd_CellFormatting
            End If
            If m_MenuManager IsNot Nothing Then
                AddHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            End If
            m_bAddHandler = True
        End If
    End Sub
    Public Sub OnSafeRemoveHandlers() Implements IEnquiryForm.OnSafeRemoveHandlers
        ' Handlers are removed only if they were added, and the table reference is dropped at the
        ' same time.
        If m_IntroducerRuleTbl IsNot Nothing AndAlso m_bAddHandler Then
            RemoveHandler grd.CellDoubleClick, AddressOf OnGrd_CellDoubleClick
            RemoveHandler grd.CellFormatting, AddressOf OnGrd_CellFormatting
            m_IntroducerRuleTbl = Nothing
        End If
        If m_MenuManager IsNot Nothing AndAlso m_bAddHandler Then
            RemoveHandler m_MenuManager.MenuItemClick, AddressOf OnMenuManager_MenuItemClick
            ' The menu manager is disposed and cleared only when handlers had been attached.
            m_MenuManager.Dispose()
            m_MenuManager = Nothing
        End If
        m_bAddHandler = False
    End Sub
    Public Sub OnCreateMenus() Implements IEnquiryForm.OnCreateMenus
    End Sub

    Public Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As CMenuItemArgs) Implements IEnquiryForm.OnMenuManager_MenuItemClick
    End Sub

    Public Function GetCurrentRecord(ByVal eRecordState As lbeRecordState) As VIPCardLibrary.Sales.CIntroducerRuleTbl.CIntroducerRuleRecord
        ' Builds a fresh record in the requested state and loads the current grid row into it. The
        ' result is Nothing when the grid is empty or has no valid current row.
        If grd.Rows.Count > 0 AndAlso grd.RowIsValid(grd.CurrentRowIndex) Then
            GetCurrentRecord = m_IntroducerRuleTbl.NewRecord(eRecordState)
            GetCurrentRecord.GetValuesFromGridRow(grd.Rows(grd.CurrentRowIndex), True)
        Else
            Return Nothing
        End If
    End Function

    Public Function GetSelectedMemberRecords() As List(Of VIPCardLibrary.Sales.CIntroducerRuleTbl.CIntroducerRuleRecord)
        Dim recordList As New List(Of VIPCardLibrary.Sales.CIntroducerRuleTbl.CIntroducerRuleRecord)

        Return recordList
    End Function

    Public Sub OnMyFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Implements IEnquiryForm.OnMyFormClosed
        OnSafeRemoveHandlers()
    End Sub
    Public Sub OnMyFormLoad() Implements IEnquiryForm.OnMyFormLoad
        Dim sfnc As CFunc
        With Me.CtlToolBar1
            ' Buttons are added only when `C_FuncKey` exists in the user's functions.
            .AttachUserRecord(g_App.CurrentUser)
            sfnc = g_App.UR.Funcs.Find(C_FuncKey)
            If sfnc IsNot Nothing Then
                Dim sbCol As CFuncCollection
                Dim sbArgs As New CGetSubFuncsArgs(sfnc.FuncID, True, CFuncTypeList.ToolStripMenuItem)
                sbCol = sfnc.GetSubFuncs(True)
                .AddButtons(g_App.UR.Funcs.GetSubFuncs(sbArgs), New CAddButtonArgs)
            End If
        End With
        With Me.grd
            .GridID = "sysIntroducerRuleList"
            .RowHeaders.Visible = False
            m_IntroducerRuleTbl = New VIPCardLibrary.Sales.CIntroducerRuleTbl(g_App, True)
            g_App.AutoSynchronizeTable(m_IntroducerRuleTbl.TableName)
            m_MenuManager = New TVIPMenuManager(g_App)
            ' Called after both the table and the menu manager exist, because it attaches each
            ' handler set only when its object is not Nothing.
            OnSafeAddHandlers()
            CGridFormat.InitNetGrid(grd)
            OnCreateMenus()
        End With
        ' Attached last, once the table and handlers are ready; from then on the navigator raises
        ' the page events that fill the grid.
        Me.CtlDataNavigate1.AttachEnquiry(m_IntroducerRuleTbl)
    End Sub
    Private Sub frmIntroducerRuleList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load runs inside a database task; on any exception the form's controls are disabled and
        ' the message is shown, and `EndTask` runs either way.
        g_App.DB.BeginTask()
        Try
            OnMyFormLoad()
        Catch ex As Exception
            EnabledFormControls(Me, False)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    Private Sub frmIntroducerRuleList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        OnMyFormClosed(sender, e)
    End Sub

    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        Dim sfrm As frmIntroducerRule = Nothing
        ' Cleared before each function so only changes made by the coming dialog are seen
        ' afterwards.
        m_IntroducerRuleTbl.DataChanged = False
        ' Function keys are matched as case-insensitive substrings in the order AddNew, Modify,
        ' Delete, ListSetup, and the first match wins.
        If InStr(e.Func.KeyValue, "AddNew", CompareMethod.Text) > 0 Then
            ' The grid is linked to the table only for the add path.
            m_IntroducerRuleTbl.RelatedNetGrid = grd
            sfrm = New frmIntroducerRule(m_IntroducerRuleTbl, lbeEditStatus.esNew, Nothing)
            sfrm.ShowDialog()
            ' After an add, the navigator refreshes only when the dialog flagged a change, and the
            ' flag is then cleared.
            If m_IntroducerRuleTbl.DataChanged Then
                Me.CtlDataNavigate1.RefreshEnquiry()
                m_IntroducerRuleTbl.DataChanged = False
            End If
        ElseIf InStr(e.Func.KeyValue, "Modify", CompareMethod.Text) > 0 Then
            If grd.CurrentCell.IsValid Then
                sfrm = New frmIntroducerRule(m_IntroducerRuleTbl, lbeEditStatus.esModify, grd.CurrentCell.Row)
                sfrm.ShowDialog()
            End If
        ElseIf InStr(e.Func.KeyValue, "Delete", CompareMethod.Text) > 0 Then
            If grd.CurrentCell.IsValid Then
                If MsgBox("你确定要删除此单位吗？", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Dim aSponsor As VIPCardLibrary.Sales.CIntroducerRuleTbl.CIntroducerRuleRecord
                    ' The delete builds a record in deleted state from the current row and moves
                    ' it to the recycle store inside a transaction. Only on success is the
                    ' transaction committed and the grid row removed; on failure it is rolled back
                    ' and the grid is left as is.
                    aSponsor = m_IntroducerRuleTbl.NewRecord(lbeRecordState.rsDeleted)
                    aSponsor.GetValuesFromGridRow(grd.CurrentCell.Row, False)
                    aSponsor.DB.BeginTransaction()
                    If aSponsor.PutToRecycle Then
                        aSponsor.DB.CommitTransaction()
                        grd.Rows.Remove(grd.CurrentCell.RowIndex)
                    Else
                        aSponsor.DB.RollbackTransaction()
                    End If
                End If
            End If
        ElseIf InStr(e.Func.KeyValue, "ListSetup", CompareMethod.Text) > 0 Then
            ' List setup reuses the grid-control dialog handler.
            OnGridControlBtn_Click(sender, Nothing)
        End If
    End Sub

    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        ' The navigator takes its page size from the number of rows the grid can show.
        e.GridRowsPerPage = grd.RowsCountPerPage
    End Sub
    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        ' Every page change refills the grid through `OnFillGrid`, so the current row is restored
        ' there.
        OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub
    Private Sub grd_ColumnHeaderClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.ColumnAfterArgs) Handles grd.ColumnHeaderClick
        ' Clicking a checkbox column header sets every row to the opposite of the first row's
        ' value; if row 0 is True, all rows become False.
        If grd.Columns(e.ColumnIndex).ColumnType = beldeLio.Enums.NetGridColumnType.CheckBox Then
            If grd.Rows.Count > 0 Then
                Dim bValue As Boolean = CType(grd.Rows(0)(e.ColumnIndex).Value, Boolean)
                CGridFormat.CheckColumn(grd, e.ColumnIndex <> 0, Not bValue)
            End If
        End If
    End Sub

    Private Sub grd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Load

    End Sub

    Private Sub CtlToolBar1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtlToolBar1.Load

    End Sub

    Public Function GetActiveEnquiry() As IEnquiryNavigate Implements INetGridEnquiry.GetActiveEnquiry
        Return m_IntroducerRuleTbl
    End Function

    Public Function GetSourceEnquiry() As IEnquiryNavigate Implements INetGridEnquiry.GetSourceEnquiry
        ' The active enquiry is the table itself, while the source enquiry is whatever the table's
        ' `NewTable` returns.
        Return m_IntroducerRuleTbl.NewTable
    End Function
End Class
