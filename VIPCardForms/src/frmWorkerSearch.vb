Imports VIPCardLibrary
Imports VIPCardLibrary.HumanResources
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' Picks a worker for the caller (IGetWorkerRecord.ExecTask): the active workers of the user's
''' shops, narrowed by the number or name typed; a double click, Enter or OK hands the row back.
''' </summary>
Public Class frmWorkerSearch

    Private ReadOnly m_Caller As IGetWorkerRecord
    Private m_WorkerTbl As CWorkerTbl

    Public Sub New(ByVal oCaller As IGetWorkerRecord)
        m_Caller = oCaller
        InitializeComponent()
    End Sub

    Private Sub frmWorkerSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            g_App.DB.BeginTask()
            CGridFormat.InitNetGrid(grd)
            grd.RowHeaders.Visible = False
            m_WorkerTbl = New CWorkerTbl(g_App, False, g_App.CurrentUser, True)
            For i As Integer = 0 To m_WorkerTbl.Fields.UBound
                m_WorkerTbl.Fields(i).ShowInGrid = False
            Next
            m_WorkerTbl.Fields("WorkerNo").ShowInGrid = True
            m_WorkerTbl.Fields("WorkerName").ShowInGrid = True
            m_WorkerTbl.Fields("PosiID").ShowInGrid = True
            m_WorkerTbl.Fields("ShopID").ShowInGrid = True
            m_WorkerTbl.LoadFromTable()
            m_WorkerTbl.FillGrid(grd, False)
            CGridFormat.SetGridReadOnly(grd)
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    ''' <summary>Shows only the rows whose number or name holds the typed text.</summary>
    Private Sub txtFind_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFind.TextChanged
        Dim s As String = Trim(txtFind.Text)
        grd.BeginUpdate()
        For i As Integer = 0 To grd.Rows.UBound
            Dim r As beldeLio.lbnCommon.ExportedRow = grd.Rows(i)
            r.Visible = (s = "" OrElse InStr(r("WorkerNo").Text & " " & r("WorkerName").Text, s, CompareMethod.Text) > 0)
        Next
        grd.EndUpdate(True)
    End Sub

    Private Sub pSelectRow(ByVal nRow As Integer)
        If grd.Rows.Count = 0 OrElse Not grd.RowIsValid(nRow) OrElse Not grd.Rows(nRow).Visible Then Return
        Dim oRecord As CWorkerTbl.CWorkerRecord = CType(m_WorkerTbl.NewRecord(lbeRecordState.rsModified), CWorkerTbl.CWorkerRecord)
        oRecord.GetValuesFromGridRow(grd.Rows(nRow), False)
        m_Caller.ExecTask(oRecord)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grd.CellDoubleClick
        pSelectRow(grd.CurrentRowIndex)
    End Sub

    Private Sub grd_CellKeyDown(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionKeyEventArgs) Handles grd.CellKeyDown
        If e.KeyEventArgs.KeyCode = Keys.Enter Then pSelectRow(grd.CurrentRowIndex)
    End Sub

    Private Sub grd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grd.CellFormatting
        Dim f As TField = Nothing
        If m_WorkerTbl IsNot Nothing AndAlso m_WorkerTbl.Fields.TryGetValue(e.Cell.Column.Name, f) AndAlso f.HasComboBoxFillItems Then
            e.Value = f.ComboBoxFillItems.GetValue(CInt(Val(e.Value & "")))
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        pSelectRow(grd.CurrentRowIndex)
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
