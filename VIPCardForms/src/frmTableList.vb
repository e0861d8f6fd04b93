Imports lbnCommon = beldeLio.lbnCommon
Imports lbnDataAccess = lbDataAccessHelper.lbnDataAccess
Imports lbnUserRight = lbDataAccessHelper.lbnUserRight

Imports VIPCardLibrary

''' <summary>
''' The list forms over one table (worker, position, user, group, gift lists): the grid pages through
''' the table; AddNew, Modify or a double click open the table's edit form, Delete moves the row to the
''' recycle bin, ListSetup sets up the grid columns. A list names its table, edit form and menu key.
''' </summary>
Public Class frmTableList
    Implements INetGridEnquiry

    Protected m_Tbl As lbnDataAccess.TTableBase
    Private ReadOnly m_FuncKey As String

    Public Sub New()
        Me.New("", "")
    End Sub

    Public Sub New(ByVal sFuncKey As String, ByVal sText As String)
        InitializeComponent()
        m_FuncKey = sFuncKey
        Name = Me.GetType().Name
        Text = sText
        TabText = sText
    End Sub

    ''' <summary>The table the list shows.</summary>
    Protected Overridable Function CreateTable() As lbnDataAccess.TTableBase
        Return Nothing
    End Function

    ''' <summary>The edit form of a row (Nothing: the list only shows rows).</summary>
    Protected Overridable Function CreateEditForm(ByVal e As lbnDataAccess.lbeEditStatus, ByVal oRow As lbnCommon.ExportedRow) As Form
        Return Nothing
    End Function

    ''' <summary>Set when a row was added, changed or deleted through the list.</summary>
    Public Property DataChanged As Boolean

    Private Sub frmTableList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If DesignMode Then Return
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

    Protected Overridable Sub OnMyFormLoad()
        TCommonOperation.gFillCtlToolBar(m_FuncKey, CtlToolBar1, True)
        grd.GridID = Name
        grd.RowHeaders.Visible = False
        m_Tbl = CreateTable()
        TAppService.gGetGridControl(grd.GridID).ApplyToEnquiry(m_Tbl)
        CGridFormat.InitNetGrid(grd)
        CtlDataNavigate1.AttachEnquiry(m_Tbl, -1)
    End Sub

    Protected Sub EditRow(ByVal e As lbnDataAccess.lbeEditStatus)
        Dim oRow As lbnCommon.ExportedRow = Nothing
        If e <> lbnDataAccess.lbeEditStatus.esNew Then
            If Not grd.CurrentCell.IsValid Then Return
            oRow = grd.CurrentCell.Row
        End If
        m_Tbl.DataChanged = False
        m_Tbl.RelatedNetGrid = grd
        Dim frm As Form = CreateEditForm(e, oRow)
        If frm Is Nothing Then Return
        frm.ShowDialog(Me)
        ' A new row is shown by reloading the page.
        If m_Tbl.DataChanged Then
            DataChanged = True
            If e = lbnDataAccess.lbeEditStatus.esNew Then CtlDataNavigate1.RefreshEnquiry()
            m_Tbl.DataChanged = False
        End If
    End Sub

    Protected Sub DeleteRow()
        If Not grd.CurrentCell.IsValid Then Return
        If MsgBox("你确定要删除此" & m_Tbl.TableText & "吗？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Return
        Dim oRecord As lbnDataAccess.TRecordBase = m_Tbl.NewRecord(lbnDataAccess.lbeRecordState.rsDeleted)
        oRecord.GetValuesFromGridRow(grd.CurrentCell.Row, False)
        oRecord.DB.BeginTransaction()
        If oRecord.PutToRecycle() Then
            oRecord.DB.CommitTransaction()
            grd.Rows.Remove(grd.CurrentCell.RowIndex)
            DataChanged = True
        Else
            oRecord.DB.RollbackTransaction()
        End If
    End Sub

    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As lbnUserRight.CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        If InStr(e.Func.KeyValue, "AddNew", CompareMethod.Text) > 0 Then
            EditRow(lbnDataAccess.lbeEditStatus.esNew)
        ElseIf InStr(e.Func.KeyValue, "Modify", CompareMethod.Text) > 0 Then
            EditRow(lbnDataAccess.lbeEditStatus.esModify)
        ElseIf InStr(e.Func.KeyValue, "Delete", CompareMethod.Text) > 0 Then
            DeleteRow()
        ElseIf InStr(e.Func.KeyValue, "ListSetup", CompareMethod.Text) > 0 Then
            OnGridControlBtn_Click(sender, Nothing)
        End If
    End Sub

    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As lbnCommon.PositionEventArgs) Handles grd.CellDoubleClick
        OnGrd_CellDoubleClick(sender, e)
    End Sub

    Private Sub grd_CellFormatting(ByVal sender As Object, ByVal e As lbnCommon.NetGridCellFormattingArgs) Handles grd.CellFormatting
        OnGrd_CellFormatting(sender, e)
    End Sub

    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As lbnDataAccess.CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        e.GridRowsPerPage = grd.RowsCountPerPage
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As lbnDataAccess.CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        OnFillGrid(e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
    End Sub

    Private Sub CtlDataNavigate1_RaiseErrorEvent() Handles CtlDataNavigate1.RaiseErrorEvent
        grd.EndUpdate(True)
    End Sub

#Region "INetGridEnquiry"
    Public Sub ReFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.ReFillGrid
        m_Tbl.FillGrid(grd, CInt(nEnquiryStartRowNbr), CInt(nEnquiryEndRowNbr))
    End Sub

    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long) Implements INetGridEnquiry.OnFillGrid
        grd.BeginUpdate()
        grd.Clear()
        CGridFormat.SetGridReadOnly(grd)
        m_Tbl.FillGrid(grd, CInt(nEnquiryStartRowNbr), CInt(nEnquiryEndRowNbr))
        grd.EndUpdate(True)
    End Sub

    Public Function GetSourceEnquiry() As lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetSourceEnquiry
        Return m_Tbl.NewTable
    End Function

    Public Function GetActiveEnquiry() As lbnDataAccess.IEnquiryNavigate Implements INetGridEnquiry.GetActiveEnquiry
        Return m_Tbl
    End Function

    Public Function GetNetGrid() As Object Implements INetGridEnquiry.GetNetGrid
        Return grd
    End Function

    Public Function CurrentTable() As lbnDataAccess.TTableBase Implements INetGridEnquiry.CurrentTable
        Return m_Tbl
    End Function

    Public Sub OnGridControlBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Implements INetGridEnquiry.OnGridControlBtn_Click
        Dim frm As New frmGrid_Control(Me, m_Tbl)
        frm.ShowDialog(Me)
    End Sub

    Public Sub OnGrd_CellDoubleClick(ByVal sender As Object, ByVal e As lbnCommon.PositionEventArgs) Implements INetGridEnquiry.OnGrd_CellDoubleClick
        EditRow(lbnDataAccess.lbeEditStatus.esModify)
    End Sub

    Public Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As lbnCommon.NetGridCellFormattingArgs) Implements INetGridEnquiry.OnGrd_CellFormatting
        Dim f As lbnDataAccess.TField = Nothing
        If m_Tbl IsNot Nothing AndAlso m_Tbl.Fields.TryGetValue(e.Cell.Column.Name, f) AndAlso f.HasComboBoxFillItems Then
            e.Value = f.ComboBoxFillItems.GetValue(CInt(Val(e.Value & "")))
        End If
    End Sub
#End Region

End Class
