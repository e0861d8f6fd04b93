' Permanently deletes stored data in five groups: sales orders, login and system logs, and
' message-send records within a chosen date range, and all member and product data outright. Every
' delete button first calls ValidUserRight and stops unless it returns True. The date-range
' handlers read their own pair of date editors, pass both dates through CFormat.FormatDate, and
' hand them to each table object's DeleteByDateRange. The full-clear handlers empty whole tables
' and call RestoreMaxIDToZero on CIDGeneratorTbl with the emptied tables' names.
Imports VIPCardLibrary
Imports VIPCardLibrary.Sys
Imports lbDataAccessHelper.lbnDataAccess

Public Class frmClearDataDetail

    ''' <summary>
    ''' Ranges 0 and 2 (sales, messages) default to the whole year two years back and range 1 (logs)
    ''' to the whole of last year; if the current year is Y, sales and messages get Jan 1 to Dec 31
    ''' of Y-2 and logs get Jan 1 to Dec 31 of Y-1.
    ''' </summary>
    Private Sub frmClearDataDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim StartDate, EndDate As Date
        Dim CurYear As Integer = Now.Year
        StartDate = DateSerial(CurYear - 2, 1, 1)
        EndDate = DateSerial(CurYear - 2, 12, 31)
        txtStartDate0.EditorValue = StartDate
        txtEndDate0.EditorValue = EndDate
        txtStartDate1.EditorValue = DateSerial(CurYear - 1, 1, 1)
        txtEndDate1.EditorValue = DateSerial(CurYear - 1, 12, 31)
        txtStartDate2.EditorValue = StartDate
        txtEndDate2.EditorValue = EndDate
    End Sub

    ''' <summary>
    ''' Returns True only when the user answers Yes, is a registered user, and the verification
    ''' dialog closes with OK; a No answer or a cancelled dialog returns False silently, and only
    ''' the unregistered case shows a message.
    ''' </summary>
    Private Function ValidUserRight() As Boolean
        Dim UserVerifyPwdArgs As frmUserVerifyPwd.CUserVerifyPwdArgs
        Dim frm As frmUserVerifyPwd

        If MsgBox("要执行清除操作吗（考虑清楚)？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, g_App.MsgBoxTitle) = MsgBoxResult.Yes Then
            If Not g_App.CurrentUser.IsRegistryUser() Then
                MsgBox("您不是注册用户，无法执行此操作！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                Return False
            End If
            ' The dialog is given the ClearData verify type and the current user.
            UserVerifyPwdArgs = New frmUserVerifyPwd.CUserVerifyPwdArgs(frmUserVerifyPwd.lbeVerifyRightType.ClearData, g_App.CurrentUser, 0)
            frm = New frmUserVerifyPwd(UserVerifyPwdArgs)
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Return True
            End If
        End If
        Return False
    End Function

#Region "历史销售记录清除"
    Private Sub btnDeleteData0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteData0.Click
        Dim stratDate, endDate As Date
        Dim SalesOrder As Sales.Order.CSalesOrderHeaderTbl

        If ValidUserRight() = False Then
            Exit Sub
        End If

        ' The orders of the range (their payments are the order's Payment_* columns) go with their lines.
        stratDate = CFormat.FormatDate(CDate(txtStartDate0.EditorValue))
        endDate = CFormat.FormatDate(CDate(txtEndDate0.EditorValue))
        SalesOrder = New Sales.Order.CSalesOrderHeaderTbl(g_App)
        ' Deletion runs right after validation with no further prompt, so the range in the editors
        ' at click time is what gets removed.
        SalesOrder.DeleteByDateRange(stratDate, endDate)
        MsgBox("清除完成！", MsgBoxStyle.OkOnly, g_App.MsgBoxTitle)
    End Sub
#End Region

#Region "系统日志记录清除"
    Private Sub btnDeleteData1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteData1.Click
        Dim stratDate, endDate As Date
        Dim LoginHis As CLoginHistoryTbl
        Dim SysLogTbl As CSysLogTbl

        If ValidUserRight() = False Then
            Exit Sub
        End If

        stratDate = CFormat.FormatDate(CDate(txtStartDate1.EditorValue))
        endDate = CFormat.FormatDate(CDate(txtEndDate1.EditorValue))
        ' Login history and the system log are cleared with the same range as two separate calls,
        ' so if the second call fails the first has already taken effect.
        LoginHis = New CLoginHistoryTbl(g_App)
        LoginHis.DeleteByDateRange(stratDate, endDate)
        SysLogTbl = New CSysLogTbl(g_App)
        SysLogTbl.DeleteByDateRange(stratDate, endDate)
        MsgBox("清除完成！", MsgBoxStyle.OkOnly, g_App.MsgBoxTitle)
    End Sub
#End Region

#Region "短信发送记录清除"
    Private Sub btnDeleteData2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteData2.Click
        Dim stratDate, endDate As Date
        Dim MsgSendSummary As Msg.CMsgSendHeaderTbl

        If ValidUserRight() = False Then
            Exit Sub
        End If

        stratDate = CFormat.FormatDate(CDate(txtStartDate2.EditorValue))
        endDate = CFormat.FormatDate(CDate(txtEndDate2.EditorValue))
        MsgSendSummary = New Msg.CMsgSendHeaderTbl(g_App)
        ' Header rows go first, then the detail table reached through the header object is cleared
        ' with the same range.
        MsgSendSummary.DeleteByDateRange(stratDate, endDate)
        MsgSendSummary.MsgSendDetailTbl.DeleteByDateRange(stratDate, endDate)

        MsgBox("清除完成！", MsgBoxStyle.OkOnly, g_App.MsgBoxTitle)
    End Sub
#End Region

#Region "清除会员数据"
    Private Sub btnClearMemberData_Click(sender As Object, e As EventArgs) Handles btnClearMemberData.Click
        Dim IDGen As CIDGeneratorTbl
        Dim Member As Sales.CMemberTbl
        Dim memberProductQtyTbl As TTableBase
        If ValidUserRight() = False Then
            Exit Sub
        End If
        ' The member product and member gift quantity tables share one variable; each is emptied
        ' and then its ID counter is reset by table name.
        IDGen = New CIDGeneratorTbl(g_App)
        memberProductQtyTbl = New Products.CMemberProductQtyTbl(g_App, False)
        memberProductQtyTbl.EmptyTable()
        IDGen.RestoreMaxIDToZero(memberProductQtyTbl.TableName)
        memberProductQtyTbl = New Products.CMemberGiftQtyTbl(g_App, False)
        memberProductQtyTbl.EmptyTable()
        IDGen.RestoreMaxIDToZero(memberProductQtyTbl.TableName)

        ' The member table, its data table, its expand table (only if one exists) and its product
        ' inventory table are all emptied, but only the member table's own ID counter is reset.
        Member = New Sales.CMemberTbl(g_App, True, False)
        Member.EmptyTable()

        Member.MemberDataTbl.EmptyTable()
        If Member.HasExpandTable() = True Then
            Member.ExpandTbl.EmptyTable()
        End If
        Member.MemberProductInventoryTbl.EmptyTable()
        IDGen.RestoreMaxIDToZero(Member.TableName)
        Member.MemberDataTbl.EmptyTable()
        MsgBox("清除完成！", MsgBoxStyle.OkOnly, g_App.MsgBoxTitle)
    End Sub
#End Region

#Region "清除产品数据"
    Private Sub btnClearProductRecord_Click(sender As Object, e As EventArgs) Handles btnClearProductRecord.Click
        Dim IDGen As CIDGeneratorTbl
        Dim ProductTbl As Products.CProductTbl
        Dim Tbl As TTableBase
        If ValidUserRight() = False Then
            Exit Sub
        End If

        IDGen = New CIDGeneratorTbl(g_App)
        ' Only the Product type is built here, and its expand table is emptied only when
        ' HasExpandTable reports one.
        ProductTbl = New Products.CProductTbl(g_App, Products.lbeProductType.Product, False)
        ProductTbl.EmptyTable()
        If ProductTbl.HasExpandTable() Then
            ProductTbl.ExpandTable.EmptyTable()
        End If
        IDGen.RestoreMaxIDToZero(ProductTbl.TableName)

        Tbl = New Products.CProductInventoryTbl(g_App, False)
        Tbl.EmptyTable()
        IDGen.RestoreMaxIDToZero(Tbl.TableName)

        Tbl = New Products.CInventoryAdjustHistoryTbl(g_App, False)
        Tbl.EmptyTable()
        IDGen.RestoreMaxIDToZero(Tbl.TableName)

        ' Runs after the inventory and adjustment history tables are already empty.
        ProductTbl.EmptyQtys()

        MsgBox("清除完成！", MsgBoxStyle.OkOnly, g_App.MsgBoxTitle)
    End Sub
#End Region
End Class
