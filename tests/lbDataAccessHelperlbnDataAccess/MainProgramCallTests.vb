Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnDragTree
Imports lbDataAccessHelper.lbnUserRight

''' <summary>Framework calls the main program makes in the forms that save orders and build menus.</summary>
Public Class MainProgramCallTests
    Implements IClassFixture(Of FbTestDatabase)
    Private ReadOnly m_Db As FbTestDatabase
    Public Sub New(ByVal oDb As FbTestDatabase)
        m_Db = oDb
    End Sub

    <Fact>
    Public Sub BatchSubmitSavesAllRecordsOrNone()
        Dim tbl As New CItemTbl(m_Db.App)
        Dim r1 As CItemTbl.CItemRecord = tbl.NewRecord(lbeRecordState.rsAdded)
        r1.ItemName = "批量一" : r1.Price = 5
        Dim r2 As CItemTbl.CItemRecord = tbl.NewRecord(lbeRecordState.rsAdded)
        r2.ItemName = "批量二" : r2.Price = -1                 ' refused by the table's check
        Dim oBatch As New TBatchSubmit(m_Db.App)
        oBatch.Add(r1)
        oBatch.Add(r2)
        Assert.False(oBatch.SubmitExtend(False))
        Assert.Equal(0, CInt(m_Db.Scalar("select count(*) from T_Item where ItemName starting with '批量'")))
        r2.Price = 6
        Assert.True(oBatch.SubmitExtend(False))
        Assert.Equal(2, CInt(m_Db.Scalar("select count(*) from T_Item where ItemName starting with '批量'")))
    End Sub

    <Fact>
    Public Sub SubFuncsFollowTheGivenRightsDictionary()
        Dim ur As New CRightManager
        ur.Funcs.Add(New CFunc(1, 0, "mnuSales", "销售", 1, 1))
        ur.Funcs.Add(New CFunc(2, 1, "frmMemberList", "会员资料", 2, 1))
        ur.Funcs.Add(New CFunc(3, 1, "frmGift", "礼品", 2, 2))
        Dim oRights As New Dictionary(Of Integer, Integer) From {{1, 0}, {3, 1}}
        Dim subs As CFuncCollection = ur.Funcs(1).GetSubFuncs(New CGetSubFuncsArgs(1, True, 2, oRights))
        Assert.Equal({"frmGift"}, subs.ToSortedArray.Select(Function(x) x.KeyValue).ToArray)
    End Sub

    <Fact>
    Public Sub RecordTreeTakesChildrenAddedBeforeTheirParent()
        Dim oMgr As New TRecordTreeNodeManager
        oMgr.Add(New TreeViewMgrDefaultNode("分店", "2", "1"))
        oMgr.Add(New TreeViewMgrDefaultNode("总店", "1", "0"))
        oMgr.Add(New TreeViewMgrDefaultNode("加盟店", "3", "1"))
        Assert.Equal(1, oMgr.Nodes.Count)
        Assert.Equal("总店", oMgr.Nodes(0).MgrTreeNode.GetNodeText())
        Assert.Equal({"分店", "加盟店"}, oMgr.Nodes(0).Nodes.Select(Function(n) n.MgrTreeNode.GetNodeText()).ToArray)
    End Sub
End Class
