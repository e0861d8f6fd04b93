' Fills the form's server, database and user ID editors from the application's database connection
' settings when it loads, and keeps the full connection string in a hidden label.
Imports lbDataAccessHelper.lbnDB
Public Class frmDatabaseInfo
    Private Sub frmDatabaseInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Purpose: 供有要查第三方组件数據庫缺省連接參數時在此取出
        Dim connInfo As CConnectInfo
        connInfo = g_App.DB.ConnectInfo
        With connInfo
            txtServerIP.EditorValue = .ServerName
            txtDatabaseName.EditorValue = .InitDatabase
            txtUserID.EditorValue = .UserID
            lblConnString.Text = g_App.DB.ConnectString
            ' Hiding the label keeps the connection string off the screen while its text stays
            ' set.
            lblConnString.Visible = False
        End With
        connInfo = Nothing
    End Sub

End Class
