' A form that shows one member's lower members in one tree and the member's introducers in a
' second tree. The member ID comes from the constructor or from the dialog opened by Button1.
' GetMemberRecord turns that ID into a tree-node record, which LoadTreeViews and then
' LoadAllIntroducersExtend each add to their own freshly loaded table. The two member tables are
' created on first use and kept for later lookups, while both tree managers are rebuilt on every
' load. The parameterless constructor leaves both trees empty until a member is picked.
Imports lbDataAccessHelper.lbnDragTree
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.CMemberTreeNodeTbl
Imports VIPCardLibrary.Sales.CMemberTbl

Public Class frmGetAllLowerMembers

    Private m_CategTreeViewMgr As TreeViewManager
    Private m_IntroTreeViewMgr As TreeViewManager
    Private m_MemberID As Integer
    Private m_MemberTbl As CMemberTreeNodeTbl
    Private m_SourMemberTbl As CMemberTbl

    Public Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
    End Sub

    Public Sub New(ByVal nMemberID As Integer)

        ' 此调用是 Windows 窗体设计器所必需的。
        m_MemberID = nMemberID
        InitializeComponent()

        Dim oRec As VIPCardLibrary.Sales.CMemberTreeNodeTbl.CMemberTreeNodeRecord
        oRec = GetMemberRecord(nMemberID)


        LoadTreeViews(oRec)
        LoadAllIntroducersExtend(oRec)
        ' 在 InitializeComponent() 调用之后添加任何初始化。
    End Sub

    
    ''' <summary>
    ''' Loads the member's detail and then its member data, and copies both into a new tree-node
    ''' record through CopyFromExtend.
    ''' </summary>
    Private Function GetMemberRecord(ByVal nMemberID As Integer) As CMemberTreeNodeRecord
        If m_MemberTbl Is Nothing Then
            m_MemberTbl = New CMemberTreeNodeTbl(g_App)

        End If

        If m_SourMemberTbl Is Nothing Then
            m_SourMemberTbl = New CMemberTbl(g_App, True, False)
        End If
        Dim oMemberRecord As VIPCardLibrary.Sales.CMemberTbl.CMemberRecord
        oMemberRecord = CType(m_SourMemberTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsAdded), CMemberTbl.CMemberRecord)
        oMemberRecord.MemberID = nMemberID
        oMemberRecord.GetDetail()

        oMemberRecord.MemberDataRecord.GetDetail()


        Dim oRec As CMemberTreeNodeTbl.CMemberTreeNodeRecord = CType(m_MemberTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsAdded), CMemberTreeNodeTbl.CMemberTreeNodeRecord)

        oRec.CopyFromExtend(oMemberRecord)
        ' MemberID is set after the copy, so the returned record carries the requested ID whatever
        ' the copy wrote.
        oRec.MemberID = nMemberID
        Return oRec
    End Function

    Private Sub LoadTreeViews(ByVal oMemberRecord As VIPCardLibrary.Sales.CMemberTreeNodeTbl.CMemberTreeNodeRecord)

        m_CategTreeViewMgr = New TreeViewManager(tvAllLowerMembers)
        tvAllLowerMembers.Nodes.Clear()

        Dim oTbl As New CMemberTreeNodeTbl(g_App)
        oTbl.LoadAllLowerMembers(oMemberRecord.MemberID, 20)
        ' Adds the chosen member to the loaded rows so it appears in the tree alongside its lower
        ' members.
        oTbl.Rows.AddObject(oMemberRecord, -1)

        m_CategTreeViewMgr.ImageList = g_App.IconManager.MenuItemIcons.GetImageList(VIPCardIcons.lbeMenuImgList.UserIntroducer)
        For n As Integer = 0 To oTbl.Rows.UBound
            m_CategTreeViewMgr.AddNode(oTbl.Rows(n))
        Next

        m_CategTreeViewMgr.LoadTree(False, True)
        ' The guard keeps Nodes(0) from throwing when LoadTree produced no nodes.
        If tvAllLowerMembers.Nodes.Count > 0 Then
            tvAllLowerMembers.SelectedNode = tvAllLowerMembers.Nodes(0)
        End If

    End Sub

    Private Sub LoadAllIntroducersExtend(ByVal oMemberRecord As VIPCardLibrary.Sales.CMemberTreeNodeTbl.CMemberTreeNodeRecord)
        tvIntroducers.Nodes.Clear()
        ' The Finally block ends the task even if loading fails. Errors here are shown in a
        ' message box rather than raised, so the form still opens, unlike failures in
        ' LoadTreeViews.
        g_App.DB.BeginTask()
        Try

            m_IntroTreeViewMgr = New TreeViewManager(tvIntroducers)

            Dim oTbl As New CMemberTreeNodeTbl(g_App)
            oTbl.LoadAllIntroducersExtend(oMemberRecord.MemberID, 9)

            ' The chosen member is added here too, so both trees include it.
            oTbl.Rows.AddObject(oMemberRecord, -1)

            m_IntroTreeViewMgr.ImageList = g_App.IconManager.MenuItemIcons.GetImageList(VIPCardIcons.lbeMenuImgList.UserIntroducer)
            For n As Integer = 0 To oTbl.Rows.UBound
                m_IntroTreeViewMgr.AddNode(oTbl.Rows(n))
            Next

            m_IntroTreeViewMgr.LoadTree(False, True)

            If tvIntroducers.Nodes.Count > 0 Then
                tvIntroducers.SelectedNode = tvIntroducers.Nodes(0)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Using disposes the picker dialog whether or not a member was chosen.
        Using fr As New frmGetMemberRecord
        If fr.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The title is updated before the reload, so it shows the new card number even if
            ' loading then fails.
            Me.Text = "会员的所有下线及上线:" + fr.MemberRecord.CardNo

            Dim oRec As VIPCardLibrary.Sales.CMemberTreeNodeTbl.CMemberTreeNodeRecord
            oRec = GetMemberRecord(fr.MemberRecord.MemberID)


            LoadTreeViews(oRec)
            LoadAllIntroducersExtend(oRec)
        End If
        End Using

    End Sub
End Class
