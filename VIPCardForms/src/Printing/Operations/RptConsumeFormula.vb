' Prints the calculation formula behind a sales order: one table of order detail lines, each
' followed by that product's discount and score factors. OnBeforeDocs defines the detail columns
' from the order detail table's fields. OnPrintBody reads those columns back by name for every
' detail row. It then prints a factor table built from the same columns, two formula descriptions
' and, last, the whole-order rule. The header formula passed to the constructor supplies the order
' record, the per-product formulas and the whole-order factors.
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUtilities
Imports System.Runtime.InteropServices
Imports NetPreview.lbnReport
Imports VIPCardLibrary
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary.Formulas

Namespace Printing.Operations
    '打印消费公式
    Public Class RptConsumeFormula
        Inherits CPrintBase
        ''' <summary>
        ''' Source of all printed data: the order header record and its detail table, the formula
        ''' for each product, and the whole-order factors.
        ''' </summary>
        Private m_OrdHeaderFormula As COrderHeaderFormulaBase
        Private m_OrdDetailFormula As COrderDetailFormulaBase
        ''' <summary>
        ''' Registers the report under the document-printing printer category and keeps the formula
        ''' that OnBeforeDocs and OnPrintBody both read.
        ''' </summary>
        Public Sub New(ByVal oOrdHeaderFormula As COrderHeaderFormulaBase)
            MyBase.New(g_App, lbePrinterCateg.单据打印)
            m_OrdHeaderFormula = oOrdHeaderFormula
        End Sub
        Public Overrides Sub OnBeforeDocs()
            Dim oColm As lbcColumn
            Dim oDetailTbl As CSalesOrderDetailTbl = m_OrdHeaderFormula.SalesOrderHeaderRecord.Table.OrderDetailTbl
            Dim oFld As TField
            With vp.Columns
                Dim defalign As String = "111100" '默认对齐方式
                Dim DefWidth As String = "<1/10" '默认宽度
                Dim Width1 As String = "<1/8" '默认宽度
                Dim WidthP As String = "1/5" '默认宽度

                ' Each column is named after a detail field, because OnPrintBody finds a column's
                ' value with Fields(column name).
                oFld = oDetailTbl.Fields("ProductCode")
                oColm = .Add(oFld.Name, oFld.Text, DefWidth, defalign)
                oFld = oDetailTbl.Fields("ProductName")
                ' Name and caption are given as literals here, but the name still equals the field
                ' name, so the lookup by name keeps working.
                oColm = .Add("ProductName", "产品称称", Width1, defalign)
                oFld = oDetailTbl.Fields("UnitPrice")
                oColm = .Add(oFld.Name, oFld.Text, DefWidth, defalign)
                oFld = oDetailTbl.Fields("QtyOrdered")
                oColm = .Add(oFld.Name, oFld.Text, DefWidth, defalign)
                oFld = oDetailTbl.Fields("SalesWorkerID")
                oColm = .Add(oFld.Name, oFld.Text, DefWidth, defalign)
                oFld = oDetailTbl.Fields("DiscountFactor")
                oColm = .Add(oFld.Name, oFld.Text, DefWidth, defalign)
                oFld = oDetailTbl.Fields("ScoreFactor")
                oColm = .Add(oFld.Name, oFld.Text, DefWidth, defalign)
                oFld = oDetailTbl.Fields("LineAmountDiscount")
                oColm = .Add(oFld.Name, oFld.Text, DefWidth, defalign)
                oFld = oDetailTbl.Fields("StoredScoreQty")
                oColm = .Add(oFld.Name, oFld.Text, Width1, defalign)
            End With
        End Sub
        Public Overrides Sub OnPrintBody(ByVal oDrawer As lbcReportDrawer)
            Dim i As Int32
            With m_OrdHeaderFormula.SalesOrderHeaderRecord
                Dim odetailrcd As CSalesOrderDetailTbl.CSalesOrderDetailRecord
                Dim oFormula As COrderDetailFormulaBase
                With .Table.OrderDetailTbl
                    '统计栏位
                    Dim strSumColumnEx As String = "111100|111100|111100"
                    i = 0
                    Dim r As lbcRange = vp.Columns.CreateRange()
                    r.SetRange(vp.Drawer.Columns.Count - 1 - 3, vp.Drawer.Columns.Count - 1)

                    ' The factor table is printed through oColms, built from the drawer's columns
                    ' and then merged. After both merges the code uses indices 0 to 5 and gives
                    ' each a factor caption.
                    Dim oColms As lbcColumns = vp.Drawer.Columns.CreateFromMe()
                    oColms.MergeColumns("ProductCode", 2)
                    oColms.MergeColumns("ScoreFactor", 3)
                    oColms(0).Text = "系数名称"
                    oColms(1).Text = "折扣系数"
                    oColms(2).Text = "积分系数"
                    oColms(3).Text = "允许折扣"
                    oColms(4).Text = "允许积分"
                    oColms(5).Text = "备注"
                    Dim oColm As lbcColumn = Nothing
                    '按照明细打印，每个明细有几个产品就打印几个
                    For iRow As Int32 = 0 To .Rows.UBound
                        odetailrcd = CType(.Rows(iRow), CSalesOrderDetailTbl.CSalesOrderDetailRecord)
                        ' Must come before the column loop, which reads values from the table's
                        ' Fields rather than from the record itself.
                        odetailrcd.SetValuesToFields()
                        For i = 0 To vp.Drawer.Columns.Count - 1
                            oColm = vp.Drawer.Columns(i)
                            oColm.Value = odetailrcd.Table.Fields(oColm.Name).FormatedText
                        Next
                        ' Title and detail are printed separately, so the product header is
                        ' repeated above every detail line.
                        vp.Drawer.Columns.Print(lbePrintOption.TitleOnly)
                        vp.Drawer.Columns.Print(lbePrintOption.DetailOnly)
                        '打印公式
                        oFormula = m_OrdHeaderFormula.ItemByProduct(odetailrcd.ProductID)
                        Dim strFormat As String = "<1/6|<1/6|<1/6"
                        oColms.Print(lbePrintOption.TitleOnly)
                        For i = 0 To oFormula.ProductCalcFactors.UBound
                            With oFormula.ProductCalcFactors(i)
                                oColms(0).Value = .Name
                                oColms(1).Value = .DiscountFactor
                                oColms(2).Value = .ScoreFactor
                                oColms(3).Value = IIf(.AllowDiscount > 0, "是", "否")
                                oColms(4).Value = IIf(.AllowScore > 0, "是", "否")
                                oColms(5).Value = .Note
                                ' Only the factor at index 5 is shown as a kind instead of
                                ' numbers. A value of 0 becomes "%" and any other value "值", so
                                ' DiscountFactor 0 with ScoreFactor 3 prints "%" and "值".
                                If i = 5 Then '倒数第一个计算因子需要区全百分还是固定值
                                    If oColms(1).Value = 0 Then
                                        oColms(1).Value = "%"
                                    Else
                                        oColms(1).Value = "值"
                                    End If
                                    If oColms(2).Value = 0 Then
                                        oColms(2).Value = "%"
                                    Else
                                        oColms(2).Value = "值"
                                    End If
                                End If
                            End With
                            oColms.Print(lbePrintOption.DetailOnly)
                        Next
                        ' Every other column is blanked so text from the last factor row does not
                        ' print again on the commission row.
                        oColms(0).Value = "提成值"
                        oColms(1).Value = odetailrcd.MentionMoney
                        oColms(2).Value = ""
                        oColms(3).Value = ""
                        oColms(4).Value = ""
                        oColms(5).Value = ""
                        oColms.Print(lbePrintOption.DetailOnly)
                        ' The discount and score formula descriptions each get their own
                        ' full-width row with no borders. NewLine then separates this product from
                        ' the next.
                        vp.Drawer.AddTable(oFormula.ProductCalcFactors.GetDiscountCalcFormulaDesc, "<1/1", "000000")
                        vp.Drawer.AddTable(oFormula.ProductCalcFactors.GetScoreCalcFormulaDesc, "<1/1", "000000")
                        vp.Drawer.NewLine()
                    Next
                    With m_OrdHeaderFormula.OrderHeaderCalcFactors.WholeOrderFt
                        Dim sTemp As String
                        ' Each part appears only when its Allow flag is positive. For example,
                        ' AllowDiscount 1 with DiscountFactor 5 and AllowScore 0 gives
                        ' "整单规则：整单优惠5% ".
                        sTemp = "整单规则：" & IIf(.AllowDiscount > 0, "整单优惠" & .DiscountFactor & "%", "") & " " _
                                & IIf(.AllowScore > 0, "额外赠送" & .ScoreFactor & "%积分", "")
                        vp.Drawer.AddTable(sTemp, "<1/1", "000000")
                    End With
                End With
            End With
        End Sub
        ''' <summary>
        ''' Both overrides are left empty, so this report adds no header or footer content of its
        ''' own.
        ''' </summary>
        Public Overrides Sub OnPrintReportFooter(ByVal oFooter As lbcFooter)
        End Sub
        Public Overrides Sub OnPrintReportHeader(ByVal oHeader As lbcHeader)
        End Sub
    End Class

End Namespace
