Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' The system console (系统控制台, behind the administrator password): runs one SQL statement on
''' the database; a select shows its rows, anything else reports the rows affected.
''' </summary>
Public Class frmSysControlDock

    Public Sub New()
        InitializeComponent()
        Name = "frmSysControlDock"
    End Sub

    Private Sub btnExec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExec.Click
        Dim sql As String = Trim(txtSql.Text)
        If sql = "" Then Return
        Try
            g_App.DB.BeginTask()
            g_App.DB.Errors.Clear()
            If sql.StartsWith("select", StringComparison.OrdinalIgnoreCase) Then
                Dim t As DataTable = g_App.DB.GetDataTable(sql)
                dgv.DataSource = t
                lblResult.Text = If(t Is Nothing, "", t.Rows.Count & " 行")
            Else
                Dim n As Integer = g_App.DB.ExecSql(sql)
                dgv.DataSource = Nothing
                lblResult.Text = "影响 " & n & " 行"
            End If
            If g_App.DB.HasError() Then lblResult.Text = g_App.DB.Errors.LastError.Message
        Catch ex As Exception
            lblResult.Text = ex.Message
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub
End Class
