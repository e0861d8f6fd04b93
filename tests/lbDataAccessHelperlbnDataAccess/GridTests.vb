Imports beldeLio
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>The framework as an edit form and a list form use it, on a NetGrid.</summary>
Public Class GridTests
    Implements IClassFixture(Of FbTestDatabase)
    Private ReadOnly m_Db As FbTestDatabase
    Private m_BackRow As beldeLio.lbnCommon.ExportedRow
    Public Sub New(ByVal oDb As FbTestDatabase)
        m_Db = oDb
    End Sub
    Private Sub AC_GetBackRecordEvent(ByVal sender As Object, ByRef e As DataAction.DataActionGetBackRecordArgs)
        e.GetBackGridRow = m_BackRow
    End Sub
    Private Function EditForm(ByVal tbl As CItemTbl, ByRef txtName As CtlTextEditor, ByRef txtPrice As CtlTextEditor) As DataAction
        txtName = New CtlTextEditor
        txtPrice = New CtlTextEditor With {.EditorType = lbeEditorType.Numeric}
        tbl.Fields("ItemName").AttachControl(txtName)
        tbl.Fields("Price").AttachControl(txtPrice)
        Dim AC As New DataAction With {.OnlyOneButtonMode = True, .ShowErrorMsg = False}
        AC.AttachTableOperater(tbl.TableOperater)
        AddHandler AC.GetBackRecordEvent, AddressOf AC_GetBackRecordEvent
        Return AC
    End Function

    <Fact>
    Public Sub DataActionAddsModifiesAndDeletesTheGridRow()
        Dim tbl As New CItemTbl(m_Db.App)
        Dim grd As New NetGrid
        tbl.RelatedNetGrid = grd
        Dim txtName As CtlTextEditor = Nothing, txtPrice As CtlTextEditor = Nothing
        Dim AC As DataAction = EditForm(tbl, txtName, txtPrice)
        Dim n0 As Integer = grd.Rows.Count

        AC.ExecAction(lbeButtonType.btNew)
        txtName.EditorValue = "香蕉" : txtPrice.EditorValue = 2.5D
        AC.ExecAction(lbeButtonType.btSave)
        Assert.Equal("", AC.LastErrorMessage)
        Assert.Equal(n0 + 1, grd.Rows.Count)
        m_BackRow = grd.Rows(grd.Rows.Count - 1)
        Assert.Equal("香蕉", CStr(m_BackRow("ItemName").Value))
        Assert.Equal(2.5D, CDec(m_Db.Scalar("select Price from T_Item where ItemName='香蕉'")))

        AC.ExecAction(lbeButtonType.btModify)
        Assert.Equal("香蕉", txtName.EditorValue)
        txtName.EditorValue = "大香蕉"
        AC.ExecAction(lbeButtonType.btSave)
        Assert.Equal("大香蕉", CStr(m_BackRow("ItemName").Value))
        Assert.Equal(1, CInt(m_Db.Scalar("select count(*) from T_Item where ItemName='大香蕉' and DeleteFlag=0")))

        AC.ExecAction(lbeButtonType.btDelete)
        Assert.Equal(n0, grd.Rows.Count)
        Assert.Equal(1, CInt(m_Db.Scalar("select DeleteFlag from T_Item where ItemName='大香蕉'")))
    End Sub

    Private Sub AddBadDetail(ByVal sender As Object, ByVal e As DataAction.DataActionAfterUpdateArgs)
        Dim r As CItemTbl.CItemRecord = e.UpdatedRecord.Table.NewRecord(lbeRecordState.rsAdded)
        r.ItemName = "坏明细" : r.Price = -1
        r.Submit()
    End Sub

    <Fact>
    Public Sub FailingInsertRollsBackAndReportsItsError()
        Dim tbl As New CItemTbl(m_Db.App)
        Dim grd As New NetGrid
        tbl.RelatedNetGrid = grd
        Dim txtName As CtlTextEditor = Nothing, txtPrice As CtlTextEditor = Nothing
        Dim AC As DataAction = EditForm(tbl, txtName, txtPrice)
        AddHandler AC.AfterUpdate, AddressOf AddBadDetail
        Dim n0 As Integer = grd.Rows.Count
        AC.ExecAction(lbeButtonType.btNew)
        txtName.EditorValue = "好表头" : txtPrice.EditorValue = 1
        AC.ExecAction(lbeButtonType.btSave)
        Assert.Contains("CHECK", AC.LastErrorMessage.ToUpper)
        Assert.False(m_Db.App.DB.isTransacting)
        Assert.Equal(0, CInt(m_Db.Scalar("select count(*) from T_Item where ItemName in ('好表头','坏明细')")))
        Assert.Equal(n0, grd.Rows.Count)
    End Sub

    Private m_Pages As New List(Of Integer)
    <Fact>
    Public Sub EnquiryPagesThrough250Rows100AtATime()
        Dim tbl As New CItemTbl(m_Db.App)
        For i As Integer = 1 To 250
            Dim r As CItemTbl.CItemRecord = tbl.NewRecord(lbeRecordState.rsAdded)
            r.ItemName = "P" & i.ToString("000")
            tbl.Rows.AddObject(r)
        Next
        Assert.True(tbl.SaveAllRecords())

        Dim enq As New CItemTbl(m_Db.App) With {.UserFilterWhere = "a.ItemName like 'P%'"}
        enq.NewEnquiry()
        Dim grd As New NetGrid
        Dim nav As New CtlDataNavigate
        AddHandler nav.EnquiryGridRowsPerPage, Sub(s, e) e.GridRowsPerPage = 100
        AddHandler nav.EnquiryPageEvent, Sub(s, e) nav.GetCurEnquiry.FillGrid(grd, e.EnquiryStartRowNbr, e.EnquiryEndRowNbr)
        nav.AttachEnquiry(enq, -1)
        nav.RefreshEnquiry()
        Assert.Equal(3, nav.PageCount)
        Assert.Equal(100, grd.Rows.Count)
        Assert.Equal("P001", CStr(grd.Rows(0)("ItemName").Value))
        nav.GotoPage(2)
        Assert.Equal("P101", CStr(grd.Rows(0)("ItemName").Value))
        nav.GotoPage(3)
        Assert.Equal(50, grd.Rows.Count)
        Assert.Equal("P250", CStr(grd.Rows(49)("ItemName").Value))
    End Sub
    <Fact>
    Public Sub FillGridShowsTheFilteredStoredRowsOrTheRowsHeld()
        Dim src As New CItemTbl(m_Db.App)
        For Each n As String In {"F甲", "F乙", "F丙"}
            Dim r As CItemTbl.CItemRecord = src.NewRecord(lbeRecordState.rsAdded)
            r.ItemName = n : r.FieldValue("CategID") = If(n = "F丙", 2, 1)
            src.Rows.AddObject(r)
        Next
        Assert.True(src.SaveAllRecords())
        Dim tbl As New CItemTbl(m_Db.App) With {.UserFilterWhere = "a.ItemName like 'F%' and a.CategID=1"}
        Dim grd As New NetGrid
        tbl.FillGrid(grd, False)
        Assert.Equal(2, grd.Rows.Count)
        grd.Columns.Add("btnDelete", "删除", 50)
        tbl.UserFilterWhere = "a.ItemName like 'F%' and a.CategID=2"
        tbl.FillGrid(grd, False)
        Assert.Equal("F丙", CStr(grd.Rows(0)("ItemName").Value))
        Assert.Equal(1, grd.Rows.Count)
        tbl.Rows.AddObject(src.Rows(0), -1)
        tbl.Rows.AddObject(src.Rows(1), 0)
        tbl.FillGrid(grd, False)
        Assert.Equal("F乙", CStr(grd.Rows(0)("ItemName").Value))
        Assert.Equal(2, grd.Rows.Count)
        tbl.FillGrid(grd, True)
        Assert.Equal(1, grd.Rows.Count)
        grd.Columns.Add("btnDelete", "删除", 50)
        tbl.FillGrid(grd, tbl.GetDataTable())
        Assert.Equal("F丙", CStr(grd.Rows(0)("ItemName").Value))
        grd.Columns.Add("btnDelete", "删除", 50)
    End Sub
End Class
