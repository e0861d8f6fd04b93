' Shows workers in a grid popup and reports the chosen worker through the ExecUserFunc event. On
' load it fills the grid from a worker table filtered by the enquiry type given to the
' constructor. It then adds a select button column and, for service profession setups, a
' single-choice Pointed checkbox column, and sizes the form height to the row count. A double
' click, Enter or the select button all go through pSelectRow, which raises ExecUserFunc with the
' worker ID text and Pointed flag and then closes the form. Closing only hides the form when it
' was built with a nonzero hide flag and Tag is not "1".
Option Explicit On

Imports VIPCardLibrary.HumanResources
Imports beldeLio
Imports lbDataAccessHelper.lbnDataAccess
Imports System.Windows.Forms
Imports VIPCardLibrary

Public Class frmSalesWorkerSearch
    Implements beldeLio.lbnCommon.IGridInsightWindow

    Public Event ExecUserFunc As beldeLio.lbnCommon.IGridInsightWindow.ExecUserFuncEventHandler Implements beldeLio.lbnCommon.IGridInsightWindow.ExecUserFunc


    Private m_WorkerTbl As CWorkerTbl
    ''' <summary>
    ''' Nonzero makes FormClosing cancel and hide unless Tag is "1"; 0 lets every close go through.
    ''' </summary>
    Private m_HideWhenCloseMe As Byte = 0
    Private m_WorkerEnquiryType As Enums.lbeWorkerEnquiryType = 0

    Private Const C_Pointed As String = "Pointed"
    Private Const C_SelectWorker As String = "SelectWorker"

    ''' <summary>
    ''' Upper limit, in pixels, for the height computed on load.
    ''' </summary>
    Private C_MaxFormHeight As Integer = 400

    ''' <summary>
    ''' Both flags are stored before InitializeComponent; Load later reads the enquiry type to build
    ''' the worker filter.
    ''' </summary>
    Public Sub New(ByVal nHideWhenCloseMe As Byte, ByVal eWorkerEnquiryType As Enums.lbeWorkerEnquiryType)

        m_HideWhenCloseMe = nHideWhenCloseMe
        m_WorkerEnquiryType = eWorkerEnquiryType

        InitializeComponent()
    End Sub
    Private Sub frmSalesWorkerSearch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '把表单隐藏而不是卸载


        If m_HideWhenCloseMe < 1 Then
            '此标志用于区分是否是主动关闭表单，
            '主动关闭窗体时不能隐藏窗体，而不是主动关闭时才需要隐藏
            Exit Sub
        End If
        ' Tag "1" marks a close that must really happen; any other Tag cancels the close and hides
        ' the form, so the instance and its filled grid survive.
        If Not (Me.Tag = "1") Then
            e.Cancel = True
            Me.Hide()
        Else
            '这种情况下应当主动关闭窗体，而不能隐藏表单
        End If

    End Sub
    ''' <summary>
    ''' Sets the current row to the row whose WorkerID equals nWorkerID, sets Pointed to bPointed on
    ''' that row and clears it on all others, so at most one stays checked. If several rows match,
    ''' the last one becomes current; if none match, the current row is unchanged and every Pointed
    ''' box is cleared.
    ''' </summary>
    Public Sub UpdateSelectedWorker(ByVal nWorkerID As Integer, ByVal bPointed As Boolean)
        Dim r As beldeLio.lbnCommon.ExportedRow
        Dim i As Integer
        Dim bHasPointedColumn As Boolean

        bHasPointedColumn = grd.Columns.Contains(C_Pointed)
        For i = 0 To grd.Rows.UBound
            r = grd.Rows.Item(i)
            If r("WorkerID").Value = nWorkerID Then
                '是该职员
                If bHasPointedColumn Then
                    r(C_Pointed).Value = bPointed
                End If
                grd.CurrentRowIndex = i
            Else
                If bHasPointedColumn Then
                    r(C_Pointed).Value = False
                End If
            End If

        Next

    End Sub
    Private Sub frmSalesWorkerSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim h As Integer
        Dim i As Integer

        InitNetGrid(grd)
        Me.grd.RowHeaders.Visible = False

        Try

            ' The database task is ended in Finally, so it closes even when filling fails.
            g_App.DB.BeginTask()

            ' The worker table and its column choices are built once per form instance and reused
            ' afterwards.
            If m_WorkerTbl Is Nothing Then
                '若职员表没有初始化，初始化之，并且隐藏所有字段
                m_WorkerTbl = New CWorkerTbl(g_App, True, g_App.CurrentUser, True)
                With m_WorkerTbl.GridOpArgs
                    .InsertCheckedColumnAtFirst = False
                    .EditableCheckedColumn = False
                End With
                ' Every field is hidden first; only WorkerNo, WorkerName and PosiID are shown
                ' again.
                For i = 0 To m_WorkerTbl.Fields.UBound
                    m_WorkerTbl.Fields(i).ShowInGrid = False
                Next
                With m_WorkerTbl.Fields
                    .Item("WorkerNo").ShowInGrid = True
                    .Item("WorkerName").ShowInGrid = True
                    .Item("ShopID").ShowInGrid = False
                    .Item("PosiID").ShowInGrid = True
                End With

            End If

            ' The enquiry filter applies only to this fill; it is cleared afterwards, so later
            ' uses of the table are unfiltered.
            m_WorkerTbl.UserFilterWhere = m_WorkerTbl.GetWorkerUserWhere(m_WorkerEnquiryType)
            m_WorkerTbl.FillGrid(grd, False)
            OnAfterFillGrid()

            m_WorkerTbl.UserFilterWhere = ""

            ' One extra row covers the header, plus 5 pixels. Example: 10 rows at height 20 gives
            ' 11*20+5 = 225; 0 rows gives 25, raised to 50; 30 rows gives 625, cut to 400.
            h = (1 + grd.Rows.Count) * grd.Rows.DefaultRowHeight + 5
            If h < 50 Then
                h = 50
            ElseIf h > C_MaxFormHeight Then
                h = C_MaxFormHeight
            End If

            Me.Height = h

        Catch ex As Exception

            ' On failure the controls are disabled and the error message is shown.
            EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)

        Finally
            g_App.DB.EndTask()

        End Try

    End Sub
    Private Sub OnAfterFillGrid()

        Dim c As beldeLio.lbnCommon.ExportedColumn
      
        With grd
            .BeginUpdate()
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False

            ' Every column is made read-only before the new checkbox is made editable, so Pointed
            ' is the only column the user can change.
            If g_App.RegistryInfo.IsServiceProfession Then
                '是客服行业
                c = .Columns.Add(C_Pointed, "指定", .Columns.DefaultColumnWidth / 2)
                c.ColumnType = Enums.NetGridColumnType.CheckBox

                .ReadOnly = False

                Dim i As Integer
                For i = 0 To .Columns.UBound
                    .Columns.Item(i).ReadOnly = True
                Next i

                c.ReadOnly = False

            End If

            ' The select button column is added in every case, at half the default column width.
            c = .Columns.Add(C_SelectWorker, "选择", .Columns.DefaultColumnWidth / 2)
            c.ColumnType = Enums.NetGridColumnType.Button
            c.ButtonText = "选择"
            c.Width = .Columns.DefaultColumnWidth / 2

            .ExpandPointedColumnWidth("PosiID")
            .EndUpdate(False)

        End With


    End Sub
    ''' <summary>
    ''' Losing focus closes the popup, which FormClosing may turn into a hide.
    ''' </summary>
    Private Sub frmSalesWorkerSearch_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Me.Close()
    End Sub
    ''' <summary>
    ''' Together with FormHeight, FormWidth and InsightForm, this lets the grid insight host place
    ''' and release the form.
    ''' </summary>
    Public Sub DisposeForm() Implements beldeLio.lbnCommon.IGridInsightWindow.DisposeForm
        Me.Dispose()
    End Sub
    Public Function FormHeight() As Integer Implements beldeLio.lbnCommon.IGridInsightWindow.FormHeight
        Return Me.Height
    End Function
    Public Function FormWidth() As Integer Implements beldeLio.lbnCommon.IGridInsightWindow.FormWidth
        Return Me.Width
    End Function
    Public Function InsightForm() As System.Windows.Forms.Form Implements beldeLio.lbnCommon.IGridInsightWindow.InsightForm
        Return Me
    End Function
    ''' <summary>
    ''' Clears Pointed in every other row whenever a box changes, keeping the column single-choice;
    ''' the changed row keeps its own value.
    ''' </summary>
    Private Sub grd_AfterCellChecked(ByVal sender As System.Object, ByVal e As beldeLio.lbnCommon.CellAfterArgs) Handles grd.AfterCellChecked

        Dim i As Integer

        If grd.Columns.Contains(C_Pointed) = False Then
            '没有指定列，只能用户自己选择职员记录
            Exit Sub
        End If
        '是选择了指定用户，其它用户自动取消
        For i = 0 To grd.Rows.UBound
            If i <> e.RowIndex Then
                grd.Rows(i).Item(C_Pointed).Value = False
            End If
        Next

    End Sub
    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grd.CellDoubleClick
        '双击返回职员ID
        pSelectRow(grd.CurrentRowIndex)
    End Sub
    Private Sub grd_CellKeyDown(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionKeyEventArgs) Handles grd.CellKeyDown
        If e.KeyEventArgs.KeyCode = Keys.Enter Then
            pSelectRow(grd.CurrentRowIndex)
        End If
    End Sub
    ''' <summary>
    ''' Does nothing unless the grid has rows and nRow is valid. WorkerID is read as text, and
    ''' Pointed is false when that column is absent. DialogResult is set to OK before Close.
    ''' </summary>
    Private Sub pSelectRow(ByVal nRow As Integer)
        Dim bPointed As Boolean
        Dim r As beldeLio.lbnCommon.ExportedRow
        Dim WorkerID As String

        If grd.Rows.Count > 0 AndAlso grd.RowIsValid(nRow) Then

            r = grd.Rows.Item(nRow)
            WorkerID = r("WorkerID").Text
            bPointed = False
            '是有效记录
            If grd.Columns.Contains(C_Pointed) Then
                bPointed = CBool(r(C_Pointed).Value)
            End If

            RaiseEvent ExecUserFunc(WorkerID, bPointed)

            Me.DialogResult = DialogResult.OK
            Me.Close()

        End If

    End Sub

    Private Sub grd_CellFormatting(ByVal sender As System.Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grd.CellFormatting
        Dim f As TField = Nothing

        ' For worker table fields that have combo box items, the cell shows the item for the
        ' stored integer value instead of the raw number.
        If m_WorkerTbl.Fields.TryGetValue(e.Cell.Column.Name, f) Then
            '是职员表的字段
            If f.HasComboBoxFillItems Then
                '字段带有选择项
                e.Value = f.ComboBoxFillItems.GetValue(CInt(e.Value))
            End If
        End If

    End Sub

    Private Sub grd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grd.Load

    End Sub

    Private Sub frmSalesWorkerSearch_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Dim i As Integer

        i = 0
    End Sub

    Private Sub grd_CellButtonClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grd.CellButtonClick

        ' Only the select column acts, and it uses the clicked row rather than the current row.
        If grd.Columns.Item(e.ColumnIndex).Name = C_SelectWorker Then
            pSelectRow(e.RowIndex)
        End If

    End Sub
End Class
