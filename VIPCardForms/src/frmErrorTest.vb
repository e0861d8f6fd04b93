''' <summary>
''' Runs the query typed in TextBox1 against the application database and shows the result in the
''' grid, or the exception's source and message when anything fails.
''' </summary>
Public Class frmErrorTest

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Try
            Call CGridFormat.InitNetGrid(Me.grd)
            g_App.DB.Disconnect()
            Dim dt As DataTable = g_App.DB.GetDataTable(Me.TextBox1.Text)
            Me.grd.BeginUpdate()
            Me.grd.SetDataSource(dt)
            Me.grd.EndUpdate()
        Catch ex As Exception
            Me.txtError.Text = ex.Source + vbCrLf + vbCrLf + ex.Message
            ' The grid is still refreshed after a failure.
            Call Me.grd.RefreshMe()
        End Try

    End Sub
End Class
