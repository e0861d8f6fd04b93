Imports VIPCardLibrary

''' <summary>
''' Rows per table and partition of the SQL Server database (分区记录数; an inner tool the menu
''' refuses on Firebird).
''' </summary>
Public Class frmViewPartitionRecCount

    Public Sub New()
        InitializeComponent()
        Name = "frmViewPartitionRecCount"
    End Sub

    Private Sub frmViewPartitionRecCount_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        pRefresh()
    End Sub

    Private Sub pRefresh()
        Try
            g_App.DB.BeginTask()
            dgv.DataSource = g_App.DB.GetDataTable("select t.name as TableName, p.partition_number as PartitionNumber, p.rows as RecCount " &
                "from sys.partitions p join sys.tables t on t.object_id=p.object_id where p.index_id in (0,1) order by t.name, p.partition_number")
            g_App.DB.DisplayErrorMsgIfExist()
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        pRefresh()
    End Sub
End Class
