''' <summary>
''' Collects failure messages, one per grid row, and lets the user save them to a text file; the
''' grid's single Log column is built by the first Add call.
''' </summary>
Public Class frmCommonImportFailed

    Private Sub frmCommonImportFailed_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Public Sub Add(ByVal sLog As String)
        ' Only the first call formats and clears the grid, so each later call just appends a row
        ' under the existing column.
        If grd.Columns.Contains("Log") = False Then
            grd.BeginUpdate()
            CGridFormat.InitNetGrid(grd)
            grd.Clear()

            grd.Columns.Add("Log", "描述", 200)

            grd.ExpandLastColumnWidth = True

            grd.EndUpdate(True)
        End If

        Dim gRow As beldeLio.lbnCommon.ExportedRow
        gRow = grd.Rows.Add("")
        gRow.Item("Log").Text = sLog

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim sFileName As String
        Dim vData As System.Collections.Generic.List(Of String)
        Dim i As Integer
        If Me.SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            sFileName = Me.SaveFileDialog1.FileName
            vData = New System.Collections.Generic.List(Of String)()
            ' Reads the first column of every row, so the saved file keeps the order in which Add
            ' was called.
            For i = 0 To grd.Rows.UBound
                vData.Add(grd.Rows(i).Item(0).Text)
            Next
            Call lbDataAccessHelper.lbnUtilities.CTextW_R.SaveToFile(vData, sFileName)
            MsgBox("保存完成！", MsgBoxStyle.OkOnly, g_App.MsgBoxTitle)
        End If
    End Sub
End Class
