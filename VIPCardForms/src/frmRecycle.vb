Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' The recycle bin (回收站): the rows a list deleted (DeleteFlag=1) of the chosen kind; a row can be
''' put back (还原) or removed for good (彻底删除).
''' </summary>
Public Class frmRecycle

    Private m_Tbl As TTableBase
    Private m_Data As DataTable

    Public Sub New()
        InitializeComponent()
        Name = "frmRecycle"
        cboTable.DropDownStyle = ComboBoxStyle.DropDownList
        cboTable.Items.AddRange(New Object() {"会员", "商品", "职员", "用户", "计量单位", "礼品", "供应商"})
    End Sub

    Private Function CreateTable(ByVal nIndex As Integer) As TTableBase
        Select Case nIndex
            Case 0 : Return New Sales.CMemberTbl(g_App, True, False)
            Case 1 : Return New Products.CProductTbl(g_App)
            Case 2 : Return New HumanResources.CWorkerTbl(g_App, True, Nothing, False)
            Case 3 : Return New HumanResources.CUserTbl(g_App)
            Case 4 : Return New Products.CUnitTbl(g_App)
            Case 5 : Return New Products.CGiftTbl(g_App, True)
            Case 6 : Return New Purchase.CVendorTbl(g_App)
        End Select
        Return Nothing
    End Function

    Private Sub frmRecycle_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CGridFormat.InitNetGrid(grd)
        grd.RowHeaders.Visible = False
        cboTable.SelectedIndex = 0
    End Sub

    Private Sub cboTable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTable.SelectedIndexChanged
        Try
            g_App.DB.BeginTask()
            m_Tbl = CreateTable(cboTable.SelectedIndex)
            pFillGrid()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    ''' <summary>The deleted rows of the tenant in the chosen table.</summary>
    Private Sub pFillGrid()
        Dim sql As String = "select * from " & m_Tbl.TableName & " where DeleteFlag=1"
        Dim lst As New List(Of TFieldBase)
        If m_Tbl.Fields.ContainsKey("RegisterID") Then
            sql &= " and RegisterID=@RegisterID"
            lst.Add(New TFieldBase("RegisterID", "", MyDataCategory.Integer) With {.Value = g_App.RegisterID})
        End If
        m_Data = g_App.DB.GetDataTable(sql, lst)
        grd.BeginUpdate()
        grd.Clear()
        For i As Integer = 0 To m_Tbl.Fields.UBound
            Dim f As TField = m_Tbl.Fields(i)
            If f.ShowInGrid AndAlso Not f.Hidden AndAlso m_Data IsNot Nothing AndAlso m_Data.Columns.Contains(f.Name) Then grd.Columns.Add(f.Name, f.Text, 90)
        Next
        If m_Data IsNot Nothing Then
            For Each dr As DataRow In m_Data.Rows
                Dim r As beldeLio.lbnCommon.ExportedRow = grd.Rows.Add()
                For c As Integer = 0 To grd.Columns.Count - 1
                    Dim sName As String = grd.Columns(c).Name
                    r(sName).Value = If(IsDBNull(dr(sName)), Nothing, dr(sName))
                Next
            Next
        End If
        CGridFormat.SetGridReadOnly(grd)
        grd.EndUpdate(True)
    End Sub

    Private Sub grd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grd.CellFormatting
        Dim f As TField = Nothing
        If m_Tbl IsNot Nothing AndAlso m_Tbl.Fields.TryGetValue(e.Cell.Column.Name, f) AndAlso f.HasComboBoxFillItems Then
            e.Value = f.ComboBoxFillItems.GetValue(CInt(Val(e.Value & "")))
        End If
    End Sub

    ''' <summary>The record of the current row (its data row of the last enquiry).</summary>
    Private Function pCurrentRecord() As TRecordBase
        If m_Data Is Nothing OrElse Not grd.RowIsValid(grd.CurrentRowIndex) Then Return Nothing
        Dim oRec As TRecordBase = m_Tbl.NewRecord(lbeRecordState.rsModified)
        oRec.GetValuesFromDataRow(m_Data.Rows(grd.CurrentRowIndex))
        Return oRec
    End Function

    Private Sub pExec(ByVal bRestore As Boolean)
        Dim oRec As TRecordBase = pCurrentRecord()
        If oRec Is Nothing Then Return
        If Not bRestore AndAlso MsgBox("彻底删除后不能恢复，确定要删除吗？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, g_App.MsgBoxTitle) <> MsgBoxResult.Yes Then Return
        oRec.DB.BeginTransaction()
        If If(bRestore, oRec.RestoreFromRecycle(), oRec.Delete()) Then
            oRec.DB.CommitTransaction()
            m_Data.Rows.RemoveAt(grd.CurrentRowIndex)
            grd.Rows.Remove(grd.CurrentRowIndex)
        Else
            oRec.DB.RollbackTransaction()
            oRec.DB.DisplayErrorMsgIfExist()
        End If
    End Sub

    Private Sub btnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestore.Click
        pExec(True)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        pExec(False)
    End Sub
End Class
