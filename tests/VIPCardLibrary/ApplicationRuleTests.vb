Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.lbnImport
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' The application object's rules the forms rest on, on a fresh database from the
''' shipped script, logged on as the seeded administrator.
''' </summary>
Public Class ApplicationRuleTests
    Implements IDisposable

    Private ReadOnly m_DBFile As String
    Private ReadOnly m_Ini As String

    Public Sub New()
        m_DBFile = TestDB.CreateFreshDB()
        m_Ini = IO.Path.GetTempFileName()
        IO.File.WriteAllText(m_Ini, "[DBInfo]" & vbLf & "Server=127.0.0.1" & vbLf & "DBFile=" & m_DBFile & vbLf)
        g_App = Nothing
        InitApp()
        g_App.ReadDBPath(m_Ini)
        Assert.True(mdlMain.ConnectToServer(""))
        Assert.True(g_App.Logon(1, "admin", "admin"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If g_App IsNot Nothing AndAlso g_App.DB IsNot Nothing Then g_App.DB.Close()
        g_App = Nothing
        TestDB.DropDB(m_DBFile)
        IO.File.Delete(m_Ini)
    End Sub

    <Fact>
    Public Sub HistoryMonths_NewestFirstOneMonthApart()
        Dim l As List(Of Integer) = g_App.ObjectManager.GetHistoryMonths(14)
        Assert.Equal(14, l.Count)
        Assert.Equal(Today.Year * 100 + Today.Month, l(0))
        Assert.Equal(g_App.ObjectManager.GetCurMonthKey(), l(0))
        For i As Integer = 1 To l.Count - 1
            Dim d As Date = New Date(l(i - 1) \ 100, l(i - 1) Mod 100, 1).AddMonths(-1)
            Assert.Equal(d.Year * 100 + d.Month, l(i))
        Next
        ' one object for the session: a change flag set by one form is seen by the next
        g_App.ObjectManager.EnumComboItems.gProductCategChanged = True
        Assert.True(CType(g_App, TCommonApplicationLib).ObjectManager.EnumComboItems.gProductCategChanged)
    End Sub

    <Fact>
    Public Sub UnionShops_TopShopsAndTheirBranches()
        g_App.DB.ExecSql("insert into Sales_Shop (ShopID, RegisterID, ShopName, ParentShopID, ShopOwnerUserID) values (2, 1, '分店', 1, 1)")
        g_App.DB.ExecSql("insert into Sales_Shop (ShopID, RegisterID, ShopName, ParentShopID, ShopOwnerUserID) values (3, 1, '联营店', 0, 7)")
        g_App.DB.ExecSql("insert into Sales_Shop (ShopID, RegisterID, ShopName, ParentShopID, ShopOwnerUserID) values (4, 2, '他户店', 0, 1)")
        Dim oTbl As New CShopTbl(g_App, True)
        Assert.Equal(3, oTbl.GetEnquiryRecordCount())
        oTbl.LoadFromTable()
        For i As Integer = 0 To oTbl.Rows.UBound
            Dim r As CShopTbl.CShopRecord = CType(oTbl.Rows(i), CShopTbl.CShopRecord)
            Assert.Equal(r.ShopID <> 2, r.IsUnionShop())
            Assert.Equal(If(r.ShopID = 2, 1, r.ShopID), r.GetUnionShopID())
        Next
        Assert.Equal("1,3", g_App.UnionShopFillItems().GetWhereKeyList())
        ' the owner of the user's shop (user 1) owns shops 1 and 2
        Assert.Equal("1,2", g_App.CurShopOwnerShopItems().GetWhereKeyList())
        Assert.Equal("a.ShopID in (1,2)", g_App.CurrentUser.LoginUserWhereSegment("a"))
        Assert.Equal(1, g_App.CacheContainer.GetShopParentID(2))
        Assert.Equal(7, g_App.CacheContainer.GetShopOwnerUserID(3))
    End Sub

    <Fact>
    Public Sub ProductTree_TheShopsCategoriesAndSpecialNodes()
        g_App.DB.ExecSql("insert into Prod_ProductCategory (CategoryID, RegisterID, CategoryName, AllowShopLimited) values (11, 1, '饮料', 0)")
        g_App.DB.ExecSql("insert into Prod_ProductCategory (CategoryID, RegisterID, CategoryName, AllowShopLimited) values (12, 1, '他店专供', 1)")
        g_App.DB.ExecSql("insert into Prod_CategoryShop (CategoryID, ShopID) values (12, 9)")
        Dim tv As New TreeView
        Dim oArgs As New CLoadProductTreeViewArgs(tv, New lbDataAccessHelper.lbnDragTree.TreeViewManager(tv), Enums.lbeLoadProductOption.SpecialProductsSet, True)
        TCommonOperation.gLoadProductTreeView(oArgs)
        Assert.Equal("11", oArgs.LimitedCategIDItems.GetWhereKeyList())
        Assert.Equal(1, tv.Nodes.Count)
        Assert.Equal("0", tv.SelectedNode.Name)
        Assert.Equal(New String() {"11", CStr(Products.CProductTbl.gSpecialProductCategID), CStr(Products.CProductTbl.gProductSetCategID)}, tv.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Name).ToArray())
        ' SMS is off in the seed: the form's auto-send box is cleared and locked
        Dim chk As New CheckBox With {.Checked = True}
        TCommonOperation.gSetAotoSendMsgControl(chk)
        Assert.False(chk.Checked OrElse chk.Enabled)
    End Sub

    <Fact>
    Public Sub QuickTopUp_BandOfTheAmountAndTheBounds()
        g_App.DB.ExecSql("insert into Sales_MemberGradeQuickStore (MemberGradeID, LineNumber, RegisterID, StoredValueAmountFrom, StoredValueAmountTo, GivePercent) values (1, 1, 1, 100, 499.99, 5)")
        g_App.DB.ExecSql("insert into Sales_MemberGradeQuickStore (MemberGradeID, LineNumber, RegisterID, StoredValueAmountFrom, StoredValueAmountTo, GivePercent) values (1, 2, 1, 500, 5000, 10)")
        Dim oGrades As New CMemberGradeTbl(g_App)
        Dim oGrade As CMemberGradeTbl.CMemberGradeRecord = oGrades.NewRecord(lbeRecordState.rsModified)
        oGrade.MemberGradeID = 1
        oGrades.CurRecord = oGrade
        Dim oBands As CMemberGradeQuickStoreValueTbl = oGrades.MemberGradeQuickStoreValueTbl
        Assert.Equal(10.0, oBands.FindByStoredValue(500).GivePercent)
        Assert.Equal(5.0, oBands.FindByStoredValue(100).GivePercent)
        Assert.Null(oBands.FindByStoredValue(99))
        Assert.Null(oBands.FindByStoredValue(5001))
        Dim fMin As Single, fMax As Single
        oBands.GetMinMax(fMin, fMax)
        Assert.Equal(100.0F, fMin)
        Assert.Equal(5000.0F, fMax)
    End Sub

    <Fact>
    Public Sub MemberPassword_CheckedAgainstTheStoredHash()
        Dim oTbl As New CMemberTbl(g_App, True, False)
        Dim oMember As CMemberTbl.CMemberRecord = oTbl.NewRecord(lbeRecordState.rsAdded)
        ' a walk-in customer and a member without a password pass without asking
        Assert.True(TCommonOperation.gValidMemberPwd(New CMemberTbl.CMemberFITRecord(oTbl)))
        Assert.True(TCommonOperation.gValidMemberPwd(oMember))
        oMember.SetPassword("8866")
        Assert.True(TCommonOperation.CheckMemberPwd(oMember, "8866"))
        Assert.False(TCommonOperation.CheckMemberPwd(oMember, "8867"))
        Assert.False(TCommonOperation.CheckMemberPwd(oMember, ""))
    End Sub

    <Fact>
    Public Sub ExcelImport_ReadsTheHeaderRowAndSavesTheFilledRows()
        Dim sFile As String = IO.Path.GetTempFileName() & ".xls"
        Dim wb As New NPOI.HSSF.UserModel.HSSFWorkbook()
        Dim sh As NPOI.SS.UserModel.ISheet = wb.CreateSheet("会员")
        sh.CreateRow(0).CreateCell(0).SetCellValue("会员列表")
        Dim aRows()() As Object = {New Object() {"卡号", "姓名", "备注列", "可用储值"}, New Object() {"K001", "张三", "x", 120.5}, New Object() {"K002", "李四", "", 30.0}}
        For i As Integer = 0 To aRows.Length - 1
            Dim r As NPOI.SS.UserModel.IRow = sh.CreateRow(2 + i)
            For j As Integer = 0 To aRows(i).Length - 1
                If TypeOf aRows(i)(j) Is Double Then r.CreateCell(j).SetCellValue(CDbl(aRows(i)(j))) Else r.CreateCell(j).SetCellValue(CStr(aRows(i)(j)))
            Next
        Next
        Using fs As New IO.FileStream(sFile, IO.FileMode.Create)
            wb.Write(fs)
        End Using

        Dim oTable As New CMemberTblImport(g_App, True, False)
        oTable.AddImportMustFields()
        Dim oExcel As New CExcelReadWrite(True)
        Assert.True(oExcel.OpenExcelFile(sFile))
        Dim oReader As New CExcelColumnReader(oTable, oExcel)
        oReader.ReadColumns()
        Assert.Equal(New String() {"CardNo", "MemberName", "StoredValueAmount"}, oReader.ExcelColumnList.Select(Function(c) c.ReleatedField.Name).ToArray())
        Assert.Equal(4, oReader.ExcelColumnList(2).ColIndex)
        Dim nSaved As Integer = 0
        For k As Integer = 4 To 6
            Dim oRec As TVIPCardRecord = CType(oTable.NewRecord(lbeRecordState.rsAdded), TVIPCardRecord)
            For Each c As CExcelColumn In oReader.ExcelColumnList
                oRec.FieldValue(c.ReleatedField.Name) = oExcel.CellText(k, c.ColIndex)
            Next
            If k = 6 Then Assert.False(oRec.CheckImportValidated()) : Exit For
            Assert.True(oRec.CheckImportValidated())
            Assert.True(oRec.SubmitExtend(False))
            oRec.OnAfterImportRecord()
            nSaved += 1
        Next
        oExcel.CloaseExcelFile()
        IO.File.Delete(sFile)
        Assert.Equal(2, nSaved)
        Dim t As DataTable = g_App.DB.GetDataTable("select m.CardNo, d.StoredValueAmount from Sales_Member m join Sales_MemberData d on d.MemberID=m.MemberID order by m.CardNo")
        Assert.Equal(2, t.Rows.Count)
        Assert.Equal("K001", CStr(t.Rows(0)(0)))
        Assert.Equal(120.5, CDbl(t.Rows(0)(1)))
    End Sub

    <Fact>
    Public Sub TableScripts_FirebirdTableSyncProcAndViewRun()
        Dim dt As New DataTable
        For Each s As String In New String() {"COLUMN_NAME", "DATA_TYPE", "CHARACTER_MAXIMUM_LENGTH", "NUMERIC_PRECISION", "NUMERIC_SCALE", "IS_NULLABLE", "COLUMN_DEFAULT"}
            dt.Columns.Add(s, If(s.StartsWith("CHAR") OrElse s.StartsWith("NUMERIC"), GetType(Integer), GetType(String)))
        Next
        dt.Rows.Add("ItemID", "int", DBNull.Value, 10, 0, "NO", DBNull.Value)
        dt.Rows.Add("ItemName", "nvarchar", 50, DBNull.Value, DBNull.Value, "YES", "(N'无')")
        dt.Rows.Add("Price", "money", DBNull.Value, 19, 4, "YES", "((0))")
        dt.Rows.Add("Modify_Date", "datetime", DBNull.Value, DBNull.Value, DBNull.Value, "YES", "(getdate())")
        Dim oKeys As New List(Of String) From {"ItemID"}

        Dim sTable As String = New TCreateAllTblDefineFirebird(g_App).CreateScript("T_Item", dt, oKeys)
        Assert.Contains("ItemName VARCHAR(50) DEFAULT '无'", sTable)
        Assert.Contains("Modify_Date TIMESTAMP DEFAULT CURRENT_TIMESTAMP", sTable)
        Assert.Contains("PRIMARY KEY (ItemID)", sTable)
        Assert.Contains("Price NUMBER(19,4) DEFAULT 0", New TCreateAllTblDefineOracle(g_App).CreateScript("T_Item", dt, oKeys))
        g_App.DB.ExecSql(sTable.TrimEnd(";"c))
        g_App.DB.ExecSql("insert into T_Item (ItemID, ItemName, Price) values (1, 'O''Neil', 2.5)")

        Dim sSync As String = New TCreateAllSqlSyncScript(g_App).CreateScript("T_Item", dt, oKeys)
        g_App.DB.ExecSql("update T_Item set ItemName='changed', Price=9")
        g_App.DB.ExecSql(sSync.Trim().TrimEnd(";"c))
        Dim r As DataRow = g_App.DB.GetDataTable("select count(*), max(ItemName), max(Price) from T_Item").Rows(0)
        Assert.Equal(1, CInt(r(0)))
        Assert.Equal("O'Neil", CStr(r(1)))
        Assert.Equal(2.5, CDbl(r(2)))

        g_App.DB.ExecSql(New TCreateAllProcScript(g_App).CreateScript("T_Item", dt, oKeys))
        g_App.DB.ExecSql("execute procedure SP_T_Item_SAVE (2, 'B', 1, null)")
        g_App.DB.ExecSql(New TCreateAllViewScript(g_App).CreateScript("T_Item", dt, oKeys).TrimEnd(";"c))
        Assert.Equal(2, CInt(g_App.DB.GetDataTable("select count(*) from V_T_Item").Rows(0)(0)))
    End Sub
End Class
