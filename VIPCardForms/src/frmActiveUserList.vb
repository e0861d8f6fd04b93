' Shows the client users connected to a socket listener in a grid and keeps an in-memory list of
' them grouped by register ID. On load the form builds its toolbar and grid, then starts the
' listener on a BackgroundWorker and hands the form itself to the socket. The IAddConnectedPC
' methods change the list on the caller's thread and then use Invoke to run UpdateUserInfo on the
' UI thread, which keeps the grid in step with the list. Closing the form by the user only hides
' it, so the list and the listener stay alive. Text comparison mode makes the StrComp in
' CellFormatting ignore case.
Option Compare Text

Imports VIPCardLibrary.VIPServer.Registry
Imports VIPCardHardwareLib.MySockets

Public Class frmActiveUserList
    Implements IAddConnectedPC

    Public Const C_FuncKey As String = "smActiveUserList"
    ''' <summary>
    ''' The IAddConnectedPC methods pass UpdateUserInfo through this delegate to Invoke, so the grid
    ''' is always changed on the UI thread.
    ''' </summary>
    Protected Delegate Sub UpdateUserInfoListDelegate(ByVal eUpdateAction As lbeUpdateAction, _
                                        ByVal oUserInfo As CUserInfo)

    ''' <summary>
    ''' AddNew and Modidfy take the same add-or-update path in UpdateUserInfo.
    ''' </summary>
    Protected Enum lbeUpdateAction As Byte
        AddNew = 0
        Modidfy = 1
        Delete = 2
        ClearAll = 3
    End Enum

    Private m_ListonSkt As CDoubleSocket
    ''' <summary>
    ''' The worker thread writes this when Start returns, and IsListening reads it.
    ''' </summary>
    Private m_SocketResult As CSocketResult
    ''' <summary>
    ''' Keyed by RegisterID, and each entry holds that registrant's CUserInfo items, so LoadGrid
    ''' walks it two levels deep.
    ''' </summary>
    Private m_RegisterUserInfoList As New CRegisterUserInfoList
    Public Const C_MaxConnCount As Integer = 1

    ''' <summary>
    ''' Maps a register ID to its display text for the RegisterID column in grd_CellFormatting.
    ''' </summary>
    Private m_RegisterFillItems As lbDataAccessHelper.lbnDataAccess.TIntKeyValueList
    Private m_RegistryTbl As CRegistryTbl

    Private Sub frmActiveUserList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    ''' <summary>
    ''' Only a user close is cancelled and turned into Hide. Any other close reason lets the form
    ''' close for real.
    ''' </summary>
    Private Sub frmActiveUserList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason

            Case CloseReason.UserClosing
                e.Cancel = True
                Me.Hide()
        End Select
    End Sub
    ''' <summary>
    ''' Before Load the socket is Nothing, so the OrElse stops before m_SocketResult is read. While
    ''' Start is still running, the result is None, so this returns False.
    ''' </summary>
    Public Function IsListening() As Boolean
        If (m_ListonSkt Is Nothing) OrElse _
            m_SocketResult.ResultID <> lbeSocketResultID.OK Then Return False

        Return True
    End Function
    ''' <summary>
    ''' m_RegisterFillItems must be set before LoadGrid, because cell formatting reads it. The
    ''' listener starts last, so its callbacks find the grid already built.
    ''' </summary>
    Private Sub frmActiveUserList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me.CtlToolBar1
            .AttachUserRecord(g_App.CurrentUser)
            Dim oFunc As lbDataAccessHelper.lbnUserRight.CFunc
            Dim oSubFuncs As lbDataAccessHelper.lbnUserRight.CFuncCollection
            Dim oSubFuncsArgs As lbDataAccessHelper.lbnUserRight.CGetSubFuncsArgs
            oFunc = g_App.UR.Funcs.Find(C_FuncKey)
            ' If the current user's rights lack C_FuncKey, the toolbar gets no buttons.
            If oFunc IsNot Nothing Then
                oSubFuncsArgs = New lbDataAccessHelper.lbnUserRight.CGetSubFuncsArgs(oFunc.FuncID, True, VIPCardLibrary.CFuncTypeList.ToolStripMenuItem)
                oSubFuncs = oFunc.GetSubFuncs(True)

                ' Adds buttons only for sub-functions of type ToolStripMenuItem, as chosen by
                ' oSubFuncsArgs.
                .AddButtons(g_App.UR.Funcs.GetSubFuncs(oSubFuncsArgs), _
                        New VIPCardLibrary.CAddButtonArgs())

            End If


        End With
        m_RegistryTbl = New VIPCardLibrary.VIPServer.Registry.CRegistryTbl(g_App)
        m_RegisterFillItems = m_RegistryTbl.RegisterComboBoxFillItems()

        LoadGrid()
        m_ListonSkt = New CDoubleSocket(Me)
        ' Starts as None so that IsListening reports False until Start finishes.
        m_SocketResult = New CSocketResult(lbeSocketResultID.None, "")

        BackgroundWorker1.WorkerReportsProgress = True
        BackgroundWorker1.WorkerSupportsCancellation = True
        BackgroundWorker1.RunWorkerAsync()

    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' Runs Start on the worker thread, and its return value becomes the listening state.
        m_SocketResult = m_ListonSkt.Start()
    End Sub

    Private Sub OnSendCmdToClientPC(ByVal sIP As String, ByVal oUserCmd As CUserCmd)
        ' Client PCs are always sent commands on port 12999.
        Me.m_ListonSkt.SendCmd(sIP, 12999, oUserCmd)
    End Sub


    Public Sub AddClientPC(ByVal oUserInfo As CUserInfo) Implements IAddConnectedPC.AddClientPC
        Me.m_RegisterUserInfoList.AddUserInfo(oUserInfo)
        ' Invoke blocks this caller until the grid row exists.
        Me.Invoke(New UpdateUserInfoListDelegate(AddressOf UpdateUserInfo), lbeUpdateAction.AddNew, oUserInfo)

    End Sub

    ''' <summary>
    ''' Finds rows by UniqueKey, so a repeated key updates its existing row and never adds a second
    ''' one. Deleting a key that is not in the grid does nothing. ClearAll empties both the list and
    ''' the grid.
    ''' </summary>
    Private Sub UpdateUserInfo(ByVal eUpdateAction As lbeUpdateAction, _
                                        ByVal oUserInfo As CUserInfo)

        Dim nCurrentRowIndex As Integer = Me.grd.CurrentRowIndex
        Select Case eUpdateAction
            Case lbeUpdateAction.AddNew, lbeUpdateAction.Modidfy
                Dim oRow As beldeLio.lbnCommon.ExportedRow
                If Me.grd.Rows.Contains(oUserInfo.UniqueKey) Then
                    oRow = Me.grd.Rows(oUserInfo.UniqueKey)
                Else
                    oRow = Me.grd.Rows.Add(oUserInfo.UniqueKey)
                End If
                Me.pUpdateRow(oRow, oUserInfo)
                ' Resizes columns only when the grid has just gone from empty to one row. For
                ' example, the first AddNew leaves one row and triggers the resize, while a second
                ' AddNew leaves two rows and does not.
                If Me.grd.Rows.Count <= 1 Then
                    Me.grd.BeginUpdate()
                    Me.grd.AutoResizeColumns()
                    Me.grd.EndUpdate(True)
                End If
            Case lbeUpdateAction.Delete
                If Me.grd.Rows.Contains(oUserInfo.UniqueKey) Then
                    Me.grd.Rows.Remove(oUserInfo.UniqueKey)
                End If
            Case lbeUpdateAction.ClearAll
                Me.m_RegisterUserInfoList.Clear()
                Me.grd.Rows.Clear()
        End Select

    End Sub

    ''' <summary>
    ''' Rebuilds all columns and then one row per user from m_RegisterUserInfoList. pUpdateRow and
    ''' grd_CellFormatting find cells by the column names added here.
    ''' </summary>
    Private Sub LoadGrid()
        Dim nCurrentRowIndex As Integer = Me.grd.CurrentRowIndex
        Me.grd.BeginUpdate()
        Me.grd.ReadOnly = True
        Me.grd.Clear()
        CGridFormat.InitNetGrid(Me.grd)
        With Me.grd
            .ColumnHeaders.CaptionType = beldeLio.Enums.ColumnCaptionType.NormalCaption
            Dim nColWidth As Integer = Me.grd.Columns.DefaultColumnWidth
            Dim oColumn As beldeLio.lbnCommon.ExportedColumn
            oColumn = .Columns.Add("RegisterID", "注册人", nColWidth)
            oColumn = .Columns.Add("UserID", "用户编号", nColWidth)
            oColumn = .Columns.Add("IP4", "IP4", nColWidth)
            oColumn = .Columns.Add("CmdTime", "登录时间", nColWidth)
            oColumn.DataType = beldeLio.Enums.NetGridDataType.DTDateTime
            ' Shows login times as month/day/year with a 24-hour clock.
            oColumn.TextFormat = "MM/dd/yyyy HH:mm:ss"
            oColumn = .Columns.Add("ClientCmdType", "用户命令", nColWidth)
            oColumn = .Columns.Add("State", "状态", nColWidth)
            oColumn = .Columns.Add("Content", "内容", nColWidth)
        End With
        Dim oITem As CRegisterUserInfo
        Dim nI As Integer
        Dim nJ As Integer = 0
        Dim sKey As String = ""
        Dim oRow As beldeLio.lbnCommon.ExportedRow
        Dim oUserInfo As CUserInfo

        ' The outer loop goes over registrants and the inner loop over each registrant's users.
        For nI = 0 To Me.m_RegisterUserInfoList.Count - 1
            oITem = Me.m_RegisterUserInfoList.Values(nI)
            For nJ = 0 To oITem.Count - 1
                oUserInfo = oITem.Values(nJ)
                oRow = Me.grd.Rows.Add(oUserInfo.UniqueKey)
                Me.pUpdateRow(oRow, oUserInfo)

            Next
        Next
        Me.grd.ExpandLastColumnWidth = True
        ' The earlier selection comes back only if that row index still exists after the rebuild.
        If Me.grd.RowIsValid(nCurrentRowIndex) Then Me.grd.CurrentRowIndex = nCurrentRowIndex
        Me.grd.AutoResizeColumns()
        Me.grd.AllowUserToSortRows = True
        Me.grd.EndUpdate(True)
    End Sub

    ''' <summary>
    ''' Stores raw values only; grd_CellFormatting turns the code values into display text.
    ''' </summary>
    Private Sub pUpdateRow(ByVal oRow As beldeLio.lbnCommon.ExportedRow, _
                ByVal oUserInfo As CUserInfo)
        oRow("RegisterID").Value = oUserInfo.RegisterID
        oRow("UserID").Value = oUserInfo.UserID
        oRow("IP4").Value = oUserInfo.IP4
        oRow("CmdTime").Value = oUserInfo.CmdTime
        oRow("ClientCmdType").Value = oUserInfo.ClientCmdType
        oRow("State").Value = oUserInfo.State
        oRow("Content").Value = oUserInfo.Content

    End Sub

    Public Function Exists(ByVal oUserInfo As CUserInfo) As Boolean Implements IAddConnectedPC.Exists
        Return Me.m_RegisterUserInfoList.ContainsUserInfo(oUserInfo)
    End Function

    ''' <summary>
    ''' Matches on the RegisterID and UserID pair, not on UniqueKey.
    ''' </summary>
    Public Function FindExisted(ByVal oUserInfo As CUserInfo) As CUserInfo Implements IAddConnectedPC.FindExisted
        Return Me.m_RegisterUserInfoList.FindUserInfo(oUserInfo.RegisterID, oUserInfo.UserID)
    End Function

    Public Sub RemoveClientPC(ByVal oUserInfo As CUserInfo) Implements IAddConnectedPC.RemoveClientPC
        Me.m_RegisterUserInfoList.RemoveUserInfo(oUserInfo)
        ' Removes the entry from the list first, then marshals the row removal to the UI thread.
        Me.Invoke(New UpdateUserInfoListDelegate(AddressOf UpdateUserInfo), lbeUpdateAction.Delete, oUserInfo)

    End Sub

    Public Sub UpdateClientPC(ByVal oUserInfo As CUserInfo) Implements IAddConnectedPC.UpdateClientPC
        Me.m_RegisterUserInfoList.UpdateUserInfo(oUserInfo)
        Me.Invoke(New UpdateUserInfoListDelegate(AddressOf UpdateUserInfo), lbeUpdateAction.Modidfy, oUserInfo)
    End Sub

    ''' <summary>
    ''' Returns whether one more connection for this registrant fits within MaxConnectionCount, and
    ''' any limit below 1 counts as 1. For example, with a limit of 2, a registrant with 2 users
    ''' gives 3 &gt; 2, so False, and one with 1 user gives True. A registrant not yet in the list
    ''' always gets True.
    ''' </summary>
    Public Function CheckConnectedCount(ByVal oUserInfo As CUserInfo) As Boolean Implements IAddConnectedPC.CheckConnectedCount
        If Me.m_RegisterUserInfoList.ContainsKey(oUserInfo.RegisterID) Then
            Dim oRegisterUserInfo As CRegisterUserInfo = Me.m_RegisterUserInfoList.Item(oUserInfo.RegisterID)
            Dim nMaxConnCount As Integer = g_App.RegistryInfo.MaxConnectionCount
            If nMaxConnCount < 1 Then nMaxConnCount = 1
            If oRegisterUserInfo.Count + 1 > nMaxConnCount Then
                Return False
            Else
                Return True
            End If
        Else
            Return True
        End If
    End Function


    ''' <summary>
    ''' The RegisterID column uses the registry fill list. Any other column uses the system fill
    ''' list named after that column, and it shows its raw value when no such list exists.
    ''' </summary>
    Private Sub grd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grd.CellFormatting

        Dim struColumnName As String = e.Cell.Column.Name
        If StrComp(struColumnName, "RegisterID") = 0 Then
            e.Value = Me.m_RegisterFillItems.GetValue(CInt(e.Value))
        Else
            Dim oFillItems As lbDataAccessHelper.lbnDataAccess.TIntKeyValueList = g_App.GetSysFillItems(struColumnName)
            If oFillItems IsNot Nothing Then
                e.Value = oFillItems.GetValue(CInt(e.Value))
            End If
        End If
    End Sub
End Class
