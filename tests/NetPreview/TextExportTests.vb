Imports System.Data
Imports NetPreview
Imports NetPreview.lbnReport

''' <summary>The text export of a report keeps each cell whole and its captions apart.</summary>
Public Class TextExportTests
    <Fact>
    Public Sub TextExport_KeepsCellsWholeAndCaptionsApart()
        Dim dt As New DataTable
        For Each c As String In {"CardNo", "MemberName", "Phone", "Grade", "Amount", "Score", "Shop", "Note"}
            dt.Columns.Add(c, GetType(String))
        Next
        dt.Rows.Add("C9001", "张三", "13800000001", "金卡", "100.00", "10", "总店", "x")
        dt.Rows.Add("C9002", "李四", "13800000002", "银卡", "200.00", "20", "总店", "y")
        Dim sRpd As String = IO.Path.GetTempFileName(), sTxt As String = sRpd & ".txt"
        Using f As New Form With {.Width = 800, .Height = 600}
            Dim vp As New lbPreviewCtl With {.Dock = DockStyle.Fill}
            f.Controls.Add(vp)
            AddHandler vp.BeforeDocs, Sub()
                                          For Each c As DataColumn In dt.Columns
                                              vp.Columns.Add(c.ColumnName, If(c.Ordinal = 0, "卡号", If(c.Ordinal = 1, "会员姓名", c.ColumnName)), New lbcColumnFormat(lbeColumnDataType.Str, "<1/8"))
                                          Next
                                      End Sub
            f.Show()
            vp.StartDoc(sRpd, False)
            vp.Columns.Print(lbePrintOption.poCaption)
            For r As Integer = 0 To dt.Rows.Count - 1
                vp.Columns.GetValueFromDataTbl(dt, r)
                vp.Columns.Print(lbePrintOption.poNormal)
            Next
            vp.EndDoc()
            vp.ExportTo(lbeFileType.ftTextFile, sTxt, False)
        End Using
        Dim lines As String() = IO.File.ReadAllLines(sTxt).Where(Function(l) l.Trim() <> "").Select(Function(l) String.Join("|", l.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries))).ToArray()
        IO.File.Delete(sRpd)
        IO.File.Delete(sTxt)
        Assert.Equal({"卡号|会员姓名|Phone|Grade|Amount|Score|Shop|Note", "C9001|张三|13800000001|金卡|100.00|10|总店|x", "C9002|李四|13800000002|银卡|200.00|20|总店|y"}, lines)
    End Sub
End Class
