' Shows shops as a tree in a grid, with each shop's stored value, stored score and message count,
' a footer of totals and three button columns for managing those balances. FillGridTreeView
' reloads the shop view, rebuilds the columns, builds the tree rows through pFillGridTreeQuick,
' then totals every row into the footer and sets each row's button states. A button click opens a
' dialog: a transfer with the parent shop when the shop has one, otherwise a plain adjustment.
' After OK, the affected rows are rewritten and pRefreshTotal recomputes the footer from the grid
' cells. The constructor must run before any fill, because it attaches the click handler to the
' grid.
Option Explicit On
Imports beldeLio.Enums
Imports beldeLio.lbnCommon
Imports beldeLio
Imports lbDrawEngine_2.Enums
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUtilities
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Formulas
Imports VIPCardLibrary.Enums
Imports lbBasicFunctions_V1.Utilities

Namespace fensaDex.lbnSales
	Public Class CShopDataManager
		''' <summary>
		''' Source of shop rows and field definitions. It also supplies the App object used for
		''' user, group and registry checks.
		''' </summary>
		Private m_ShopDataView As CShopDataView
		''' <summary>
		''' Grid rows are keyed by the shop ID as a string, so lookups such as Rows(CStr(id)) find a
		''' shop's row directly.
		''' </summary>
		Private m_Grid As NetGrid
		Private m_StartDate As DateTime
		Private m_EndDate As DateTime
		''' <summary>
		''' Holds the shop ID of the last fill. A value of 0 means no particular shop was requested.
		''' </summary>
		Private m_ShopID As Integer = 0
		''' <summary>
		''' Created lazily by the ShopDataTbl property. Stays Nothing until a click handler or name
		''' lookup first needs it.
		''' </summary>
		Private m_ShopDataTbl As CShopDataTbl = Nothing
		''' <summary>
		''' Read once at the start of each fill, before the grid is cleared, so the row at this
		''' index can be scrolled back into view afterwards.
		''' </summary>
		Public OldSelectedRowIndex As Integer = 0

		Public Sub New(ByVal oShopDataView As CShopDataView, ByVal oGrid As NetGrid, ByVal oImageList As ImageList)
			m_ShopDataView = oShopDataView
			m_Grid = oGrid
			' The same image list is registered at index 0 for cell images and for the tree. The
			' grid's own ImageList is then replaced with the shop-tree list from the app service.
			m_Grid.ImageListManager.AddImageList(0, oImageList)
			m_Grid.TreeViewManager.SetTreeImageList(oImageList)
			m_Grid.ImageList = g_App.AppService.GetImageList(lbeMenuImgList.ShopTree)
			' Each constructed manager adds its own handler, so creating two managers over one
			' grid would handle each button click twice.
			AddHandler m_Grid.CellButtonClick, AddressOf grd_CellButtonClick
		End Sub
		Private Sub SetDates(ByVal dStartDate As DateTime, ByVal dEndDate As DateTime)
			m_StartDate = dStartDate
			m_EndDate = dEndDate
		End Sub
		''' <summary>
		''' Uses the shop name shown in the grid when the shop has a row there. Otherwise it falls
		''' back to a table lookup, for example for a parent shop that the user filter left out of
		''' the grid.
		''' </summary>
		Private Function GetShopNameFromGrd(ByVal nShopID As Integer) As String
			If m_Grid.Rows.Contains(CStr(nShopID)) Then
				Return m_Grid.Rows(CStr(nShopID))("ShopName").Value
			Else
				Return ShopDataTbl.GetShopName(nShopID)
			End If
		End Function
		''' <summary>
		''' Returns Nothing when the shop has no grid row, so callers must check before updating it.
		''' </summary>
		Private Function FindRow(ByVal nShopID As Integer) As ExportedRow
			If m_Grid.Rows.Contains(CStr(nShopID)) Then
				Return m_Grid.Rows(CStr(nShopID))
			Else
				Return Nothing
			End If
		End Function
		Private ReadOnly Property ShopDataTbl() As CShopDataTbl
			Get
				If m_ShopDataTbl Is Nothing Then m_ShopDataTbl = New CShopDataTbl(m_ShopDataView.App)
				Return m_ShopDataTbl
			End Get
		End Property
		''' <summary>
		''' Returns 0 both when no valid row is current and when the current shop has no parent. The
		''' click handler likewise treats only values above 0 as a parent.
		''' </summary>
		Public Function GetCurParentShopID() As Integer
			Dim oRecord As CShopDataView.CShopDataViewRecord = CurShopDataViewRecord()
			If Not (oRecord Is Nothing) Then
				Return oRecord.ParentShopID
			End If
			Return 0
		End Function

		''' <summary>
		''' Builds a fresh record from the current grid row's cells on every call. Changing the
		''' returned record does not change the grid or the row's Tag.
		''' </summary>
		Public Function CurShopDataViewRecord() As CShopDataView.CShopDataViewRecord
			With m_Grid
				If Not .RowIsValid(.CurrentRowIndex) Then Return Nothing
				Dim oRecord As CShopDataView.CShopDataViewRecord = m_ShopDataView.NewRecord(lbeRecordState.rsModified)
				oRecord.GetValuesFromGridRow(.Rows(.CurrentRowIndex), False)
				Return oRecord
			End With
		End Function

		''' <summary>
		''' Sets the enabled state of the three button cells for one row, working from the row's
		''' record and the logged-in user.
		''' </summary>
		Private Sub pSetRowButtonStates(ByVal oGrdRow As ExportedRow, ByVal oShopDataViewRecord As CShopDataView.CShopDataViewRecord)
			' Three flags, indices 0 to 2. They are reset and reused for the stored-value,
			' stored-score and message decisions in turn.
			Dim bPrivilege(2) As Boolean
			Dim i As Integer
			Dim oApp As TVIPCardApplicationLib = m_ShopDataView.App
			Select Case oApp.CurrentUser.CurrentGroup.GroupType
				Case lbeUserGroupType.lbgrInsideSuperAdministrator, lbeUserGroupType.lbgrBranchAdministrator
					'管理员，可以操作
				Case Else
					'只能查看
					oGrdRow("StoredValManage").ButtonEnabled = False '不显示或禁用按钮，鼠标点击时还是会自动响应CellButtonClick事件，所以这里只能禁用按钮
					oGrdRow("StoredScoreManage").ButtonEnabled = False
					oGrdRow("MsgManage").ButtonEnabled = False
					Return
			End Select
			For i = 0 To bPrivilege.GetUpperBound(0)
				bPrivilege(i) = False
			Next
			' When stored value is not shared, the button needs all three flags: the operator's
			' shop is a union shop, the row's shop owner matches the application's shop owner, and
			' the user is an administrator.
			If Not oApp.RegistryInfo.MustShareStoredValue Then
				'储值不是共享，由以下条件：
				'1、管理员的归属店铺必须是联营店，且必须是以连锁部的形式被管理员管理（只能由连锁部的管理员授权）；
				'2、操作员的归属店铺（操作员所属店铺还是操作员所经营店铺（联营店可以允许操作别的联营店的业务））是管理员的归属店铺；
				'3、管理员或者操作员
				'决定操作员是否可以操作储值余额
				If oApp.CurrentUser.OpShopRecord.IsUnionShop Then
					bPrivilege(0) = True
				End If
				If oShopDataViewRecord.ShopOwnerUserID = oApp.ShopOwnerUserID Then
					bPrivilege(1) = True
				End If
				Select Case oApp.CurrentUser.CurrentGroup.GroupType
					Case lbeUserGroupType.lbgrInsideSuperAdministrator, lbeUserGroupType.lbgrBranchAdministrator
						bPrivilege(2) = True
				End Select
				' The right-hand OrElse group is constant False, so the result rests only on the
				' three flags.
				If ((bPrivilege(0) AndAlso bPrivilege(1)) AndAlso bPrivilege(2)) OrElse (False OrElse False OrElse False) Then
					oGrdRow("StoredValManage").ButtonEnabled = True
				Else
					oGrdRow("StoredValManage").ButtonEnabled = False
				End If
			Else
				' Shared stored value: an inside super administrator gets the button on every row.
				' A branch administrator gets it on every row except its own operating shop. For
				' example, with OpShopID 5, the row for shop 5 is disabled and the row for shop 7
				' is enabled.
				Select Case oApp.CurrentUser.CurrentGroup.GroupType
					Case lbeUserGroupType.lbgrInsideSuperAdministrator
						bPrivilege(0) = True
					Case lbeUserGroupType.lbgrBranchAdministrator
						If oShopDataViewRecord.ShopID = oApp.CurrentUser.OpShopID Then
							bPrivilege(0) = False
						Else
							bPrivilege(0) = True
						End If
					Case Else
						bPrivilege(0) = False
				End Select
				oGrdRow("StoredValManage").ButtonEnabled = bPrivilege(0)
			End If

			For i = 0 To bPrivilege.GetUpperBound(0)
				bPrivilege(i) = False
			Next
			' Same rule as the stored-value block, applied to the score button and driven by the
			' score-sharing setting.
			If Not oApp.RegistryInfo.MustShareStoredScore Then
				'积分不是共享，由以下条件：
				'1、管理员的归属店铺必须是联营店，且必须是以连锁部的形式被管理员管理（只能由连锁部的管理员授权）；
				'2、操作员的归属店铺（操作员所属店铺还是操作员所经营店铺（联营店可以允许操作别的联营店的业务））是管理员的归属店铺；
				'3、管理员或者操作员
				'决定操作员是否可以操作积分余额
				If oApp.CurrentUser.OpShopRecord.IsUnionShop Then
					bPrivilege(0) = True
				End If
				If oShopDataViewRecord.ShopOwnerUserID = oApp.ShopOwnerUserID Then
					bPrivilege(1) = True
				End If
				Select Case oApp.CurrentUser.CurrentGroup.GroupType
					Case lbeUserGroupType.lbgrInsideSuperAdministrator, lbeUserGroupType.lbgrBranchAdministrator
						bPrivilege(2) = True
				End Select
				If ((bPrivilege(0) AndAlso bPrivilege(1)) AndAlso bPrivilege(2)) OrElse (False OrElse False OrElse False) Then
					oGrdRow("StoredScoreManage").ButtonEnabled = True
				Else
					oGrdRow("StoredScoreManage").ButtonEnabled = False
				End If
			Else
				Select Case oApp.CurrentUser.CurrentGroup.GroupType
					Case lbeUserGroupType.lbgrInsideSuperAdministrator
						bPrivilege(0) = True
					Case lbeUserGroupType.lbgrBranchAdministrator
						If oShopDataViewRecord.ShopID = oApp.CurrentUser.OpShopID Then
							bPrivilege(0) = False
						Else
							bPrivilege(0) = True
						End If
					Case Else
						bPrivilege(0) = False
				End Select
				oGrdRow("StoredScoreManage").ButtonEnabled = bPrivilege(0)
			End If
			' The message button ignores both sharing settings. It follows only the
			' administrator-type rule used in the shared branches above.
			bPrivilege(0) = False
			Select Case oApp.CurrentUser.CurrentGroup.GroupType
				Case lbeUserGroupType.lbgrInsideSuperAdministrator
					bPrivilege(0) = True
				Case lbeUserGroupType.lbgrBranchAdministrator
					If oShopDataViewRecord.ShopID = oApp.CurrentUser.OpShopID Then
						bPrivilege(0) = False
					Else
						bPrivilege(0) = True
					End If
				Case Else
					bPrivilege(0) = False
			End Select
			oGrdRow("MsgManage").ButtonEnabled = bPrivilege(0)
		End Sub
		''' <summary>
		''' Rebuilds a view record from the clicked row. It then loads a table record with full
		''' detail for the dialogs, keeping the grid's shop name on it.
		''' </summary>
		Private Sub grd_CellButtonClick(ByVal sender As Object, ByVal e As PositionEventArgs)
			With m_Grid
				If Not .RowIsValid(e.RowIndex) Then Exit Sub
				Dim oGrdRow As ExportedRow = .Rows(e.RowIndex)
				Dim oShopDataViewRecord As CShopDataView.CShopDataViewRecord = m_ShopDataView.NewRecord(lbeRecordState.rsModified)
				oShopDataViewRecord.GetValuesFromGridRow(oGrdRow, False)
				Dim oApp As TVIPCardApplicationLib = m_ShopDataView.App
				Try
					Dim oShopDataRecord As CShopDataTbl.CShopDataRecord = ShopDataTbl.NewRecord(lbeRecordState.rsModified)
					Dim oParentShopRecord As CShopDataTbl.CShopDataRecord = Nothing
					oShopDataRecord.CopyFrom(oShopDataViewRecord)
					oShopDataRecord.GetDetail()
					oShopDataRecord.ShopName = oShopDataViewRecord.ShopName
					' Defaults to stored value when the column name matches none of the three
					' button columns.
					Dim eDataType As lbeShopDataType = lbeShopDataType.lbsdStoredValueAmount
					Select Case m_Grid.Columns(e.ColumnIndex).Name
						Case "StoredValManage"
							eDataType = lbeShopDataType.lbsdStoredValueAmount
						Case "StoredScoreManage"
							eDataType = lbeShopDataType.lbsdStoredScoreQty
						Case "MsgManage"
							eDataType = lbeShopDataType.lbsdStoredMsgCount
					End Select
					' A shop with a parent gets a dialog that receives both its own record and the
					' parent's record. A root shop gets a dialog with only its own record.
					If oShopDataViewRecord.ParentShopID > 0 Then
						oParentShopRecord = ShopDataTbl.NewRecord(lbeRecordState.rsModified)
						oParentShopRecord.ShopID = oShopDataViewRecord.ParentShopID
						oParentShopRecord.GetDetail()
						oParentShopRecord.ShopName = GetShopNameFromGrd(oShopDataViewRecord.ParentShopID)
						Dim oArg As New CShopDataTranslateArgs(oShopDataRecord, oParentShopRecord, eDataType)
						Dim oForm As New frmTranslateShopData(oArg)
						If oForm.ShowDialog() = DialogResult.OK Then
							' After OK, both records reload their detail. The clicked row is
							' rewritten, and the parent row too, if the parent is shown in the
							' grid. The rows' Tag records are not refreshed, which is why
							' pRefreshTotal reads the cells.
							oShopDataViewRecord.GetDetail()
							oParentShopRecord.GetDetail()
							.BeginUpdate()
							oShopDataViewRecord.UpdateGridRowValues(oGrdRow)
							Dim oParentRow As ExportedRow = FindRow(oParentShopRecord.ShopID)
							If Not (oParentRow Is Nothing) Then
								oParentShopRecord.UpdateGridRowValues(oParentRow)
							End If
							pRefreshTotal()
							.EndUpdate(True)
						End If
					Else
						Dim oArg As New CShopDataChangeArgs(oShopDataRecord, eDataType)
						Dim oForm As New frmAdjustShopData(oArg)
						If oForm.ShowDialog() = DialogResult.OK Then
							oShopDataViewRecord.GetDetail()
							.BeginUpdate()
							oShopDataViewRecord.UpdateGridRowValues(oGrdRow)
							pRefreshTotal()
							.EndUpdate(True)
						End If
					End If
				Catch ex As Exception
					' Any failure, including one raised while loading detail before a dialog
					' opens, repaints the grid and shows the message. No row values are rewritten.
					m_Grid.RefreshMe()
					MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, g_App.MsgBoxTitle)
				End Try
			End With
		End Sub
		Public Sub FillGridTreeView(ByVal dStartDate As DateTime, ByVal dEndDate As DateTime)
			' Passing shop 0 means no first-row expansion at the end of the fill.
			FillGridTreeView(0, dStartDate, dEndDate)
		End Sub
		Public Sub FillGridTreeView(ByVal nShopID As Integer, ByVal dStartDate As DateTime, ByVal dEndDate As DateTime)
			SetDates(dStartDate, dEndDate)
			m_ShopID = nShopID
			Dim oApp As TVIPCardApplicationLib = m_ShopDataView.App
			Dim nUnionShopID As Integer = oApp.CurrentUser.OpShopRecord.GetUnionShopID
			' Limits the loaded rows to those allowed for the logged-in user. The "a" is passed
			' through as the table alias for the filter segment.
			m_ShopDataView.UserFilterWhere = oApp.CurrentUser.LoginUserWhereSegment("a")
			With m_Grid
				Dim nColWidth As Integer = .Columns.DefaultColumnWidth
				' The division yields a Double, which is rounded on assignment to Integer. For
				' example, a default width of 100 gives 200/3 = 66.67, stored as 67.
				Dim nNumColWid As Integer = .Columns.DefaultColumnWidth * 2 / 3
				Dim nRow As Integer
				Dim oGrdCol As ExportedColumn
				Dim i As Integer
				Dim j As Integer
				Dim iRow As Integer
				Dim oField As TField
				Dim oGrdRow As ExportedRow
				Dim oShopDataViewRecord As CShopDataView.CShopDataViewRecord
				Dim oCurTreeNode As IRowTreeNode
				Dim oLvlsChildren As List(Of IRowTreeNode)
				Dim nOldSelectedRow As Integer = OldSelectedRowIndex
				' Forces a fresh load instead of cached rows. The key list lets the tree builders
				' test parent IDs with ContainsKey.
				m_ShopDataView.StopUsingCache = True
				m_ShopDataView.Rows.HasKeyList = True
				m_ShopDataView.LoadFromTable()
				.BeginUpdate()
				.Clear()
				.ExpandLastColumnWidth = True
				.Columns.FrozenCount = 1
				' Visible fields come first, in field order. Hidden fields are added after them so
				' row values can still be read and written by field name.
				For i = 0 To m_ShopDataView.Fields.UBound
					oField = m_ShopDataView.Fields(i)
					If oField.ShowInGrid Then
						oGrdCol = .Columns.Add(oField.Name, oField.Text, nColWidth)
						If oField.MyDataCategory = MyDataCategory.Numeric Then
							oGrdCol.Width = nNumColWid
							oGrdCol.DataType = NetGridDataType.DTNumeric
							oGrdCol.TextFormat = oField.TextFormat
							TGridOP.gSetColumnHAlign(oGrdCol, beldeLio.Enums.HorizontalAlignment.Center)
						Else
							TGridOP.gSetColumnHAlign(oGrdCol, beldeLio.Enums.HorizontalAlignment.Left)
						End If
					End If
				Next
				For i = 0 To m_ShopDataView.Fields.UBound
					oField = m_ShopDataView.Fields(i)
					If Not oField.ShowInGrid Then
						' Half the default width, rounded. For example, 100 gives 50, and 75 gives
						' 37.5, which CInt rounds to 38.
						oGrdCol = .Columns.Add(oField.Name, oField.Text, CInt(0.5 * nColWidth))
						oGrdCol.Visible = False
					End If
				Next
				oGrdCol = .Columns.Add("StoredValManage", "储值管理", nNumColWid)
				oGrdCol.ColumnType = NetGridColumnType.Button
				oGrdCol.ButtonText = "储值管理"
				oGrdCol = .Columns.Add("StoredScoreManage", "积分管理", nNumColWid)
				oGrdCol.ColumnType = NetGridColumnType.Button
				oGrdCol.ButtonText = "积分管理"
				oGrdCol = .Columns.Add("MsgManage", "短信管理", nNumColWid)
				oGrdCol.ColumnType = NetGridColumnType.Button
				oGrdCol.ButtonText = "短信管理"
				oGrdCol.ReadOnly = True
				' Pins the three button columns, which were added last, at the right edge.
				.Columns.RightFrozenCount = 3

				pFillGridTreeQuick(m_ShopDataView)
				' Makes the State cells render as images, with the cell value used as an image
				' index or key.
				If .Columns.Contains("State") Then .Columns("State").ColumnType = NetGridColumnType.Image : .Columns("State").ValueIsImageIdx_Key = True
				oShopDataViewRecord = Nothing
				oLvlsChildren = Nothing
				oCurTreeNode = Nothing
				' Auto-sizes columns 1 up to the one before StoredValueAmount. Column 0 is skipped
				' because it is set to a fixed width of 250 next.
				oGrdCol = .Columns("StoredValueAmount")
				For j = 1 To oGrdCol.ColumnIndex - 1
					.AutoResizeColumn(j)
				Next
				.Columns(0).Width = 250
				.Columns(0).FillColor = Drawing.Color.LightYellow
				Dim oTotalRecord As CShopDataView.CShopDataViewRecord = m_ShopDataView.NewRecord(lbeRecordState.rsModified)
				' Totals come from each row's Tag record, which the tree builder set. They are not
				' read from the cells.
				For iRow = 0 To .Rows.UBound
					oGrdRow = .Rows(iRow)
					If oGrdRow.HasTreeNode Then
						oCurTreeNode = oGrdRow.RowTreeNode
						If oCurTreeNode.HasChild Then
							oLvlsChildren = oCurTreeNode.AllLvlsChildren
						Else
							oLvlsChildren = Nothing
						End If
						OnCalcTreeNodeTeam(oGrdRow, oCurTreeNode, oLvlsChildren)
					End If
					AddToTotal(oTotalRecord, oGrdRow.Tag)
					pSetRowButtonStates(oGrdRow, oGrdRow.Tag)
				Next
				.ColumnFooters.Visible = True
				.ColumnFooters.Text("ShopName") = "汇总："
				' Stored value is rounded to one decimal and the counts to whole numbers. For
				' example, 1234.56 shows as 1234.6.
				.ColumnFooters.Text("StoredValueAmount") = Math.Round(CDbl(oTotalRecord.StoredValueAmount), 1)
				.ColumnFooters.Text("StoredScoreQty") = Math.Round(oTotalRecord.StoredScoreQty, 0)
				.ColumnFooters.Text("StoredMsgCount") = Math.Round(oTotalRecord.StoredMsgCount, 0)

				' Only the first row is expanded, which assumes the requested shop ends up as row
				' 0.
				If nShopID > 0 Then .Rows(0).RowTreeNode.Expand()
				' Row 0 is never re-shown this way, because the check requires an index above 0.
				If nOldSelectedRow > 0 AndAlso .RowIsValid(nOldSelectedRow) Then
					.Rows(nOldSelectedRow).RowTreeNode.EnsureVisible()
				End If

				.EndUpdate(True)
			End With
		End Sub
		''' <summary>
		''' Re-sums the footer from the numeric cell values of all rows, so it reflects rows just
		''' rewritten after a dialog. It ends with EndUpdate(False), unlike the fill.
		''' </summary>
		Private Sub pRefreshTotal()
			With m_Grid
				Dim oGridRow As ExportedRow
				Dim iRow As Integer
				.BeginUpdate()
				Dim oTotalRecord As CShopDataView.CShopDataViewRecord = m_ShopDataView.NewRecord(lbeRecordState.rsModified)
				For iRow = 0 To .Rows.UBound
					oGridRow = .Rows(iRow)
					pAddToTotal(oTotalRecord, oGridRow)
				Next
				.ColumnFooters.Text("ShopName") = "汇总："
				.ColumnFooters.Text("StoredValueAmount") = Math.Round(CDbl(oTotalRecord.StoredValueAmount), 1)
				.ColumnFooters.Text("StoredScoreQty") = Math.Round(oTotalRecord.StoredScoreQty, 0)
				.ColumnFooters.Text("StoredMsgCount") = Math.Round(oTotalRecord.StoredMsgCount, 0)
				.EndUpdate(False)
			End With
		End Sub

		''' <summary>
		''' Adds one row's three numeric cell values into the running total record.
		''' </summary>
		Private Sub pAddToTotal(ByVal oTotalRecorrd As CShopDataView.CShopDataViewRecord, ByVal oGridRow As ExportedRow)
			With oGridRow
				oTotalRecorrd.StoredValueAmount += .Item("StoredValueAmount").NumericValue
				oTotalRecorrd.StoredScoreQty += .Item("StoredScoreQty").NumericValue
				oTotalRecorrd.StoredMsgCount += .Item("StoredMsgCount").NumericValue
			End With
		End Sub

		''' <summary>
		''' Same sums as pAddToTotal, but read from a record's properties instead of the grid cells.
		''' </summary>
		Public Sub AddToTotal(ByVal oTotalRecorrd As CShopDataView.CShopDataViewRecord, ByVal oShopDataViewRecord As CShopDataView.CShopDataViewRecord)
			With oShopDataViewRecord
				oTotalRecorrd.StoredValueAmount += .StoredValueAmount
				oTotalRecorrd.StoredScoreQty += .StoredScoreQty
				oTotalRecorrd.StoredMsgCount += .StoredMsgCount
			End With
		End Sub

		''' <summary>
		''' Builds the tree in view row order. A child attaches under its parent's grid row, so its
		''' parent's row must already have been added by an earlier iteration.
		''' </summary>
		Private Sub pFillGridTree()
			With m_Grid
				Dim oShopDataViewRecord As CShopDataView.CShopDataViewRecord
				Dim i As Integer
				Dim oParentNode As IRowTreeNode
				Dim oNewNode As IRowTreeNode
				For i = 0 To m_ShopDataView.Rows.UBound
					oShopDataViewRecord = m_ShopDataView.Rows(i)
					' The parent test uses the view's key list. A record whose parent is absent
					' from the view, or is 0, becomes a root node.
					If oShopDataViewRecord.ParentShopID > 0 AndAlso m_ShopDataView.Rows.ContainsKey(CStr(oShopDataViewRecord.ParentShopID)) Then
						oParentNode = .Rows(CStr(oShopDataViewRecord.ParentShopID)).RowTreeNode
						oNewNode = oParentNode.AddChild(CStr(oShopDataViewRecord.ShopID), oShopDataViewRecord.ShopName, 0)
					Else
						oNewNode = .TreeViewManager.AddRootNode(CStr(oShopDataViewRecord.ShopID), oShopDataViewRecord.ShopName, 0)
					End If
					' The record is kept in the row's Tag, and the fill's total and button-state
					' loop later reads it from there.
					oNewNode.RefRow.Tag = oShopDataViewRecord
					oNewNode.NodeImageKey_Idx = oShopDataViewRecord.NodeImgIndex
					OnUpdateGridRow(oShopDataViewRecord, oNewNode.RefRow)
				Next
			End With
		End Sub
		''' <summary>
		''' Groups the view's records through the node manager first. It then adds each manager
		''' node, followed by that node's direct child nodes, so each parent row exists before its
		''' children attach.
		''' </summary>
		Private Sub pFillGridTreeQuick(ByVal oShopDataView As CShopDataView)
			Dim oNodeManager As New TRecordTreeNodeManager
			Dim iRow As Integer
			Dim oRecTreeNode As TRecordTreeNode
			Dim oShopDataViewRecord As CShopDataView.CShopDataViewRecord
			For iRow = 0 To oShopDataView.Rows.UBound
				oShopDataViewRecord = oShopDataView.Rows(iRow)
				oNodeManager.Add(oShopDataViewRecord)
			Next
			With m_Grid
				For iRow = 0 To oNodeManager.Nodes.UBound
					oRecTreeNode = oNodeManager.Nodes(iRow)
					oShopDataViewRecord = oRecTreeNode.MgrTreeNode
					Dim oParentNode As IRowTreeNode
					Dim oNewNode As IRowTreeNode
					If oShopDataViewRecord.ParentShopID > 0 AndAlso m_ShopDataView.Rows.ContainsKey(CStr(oShopDataViewRecord.ParentShopID)) Then
						oParentNode = .Rows(CStr(oShopDataViewRecord.ParentShopID)).RowTreeNode
						oNewNode = oParentNode.AddChild(CStr(oShopDataViewRecord.ShopID), oShopDataViewRecord.ShopName, 0)
					Else
						oNewNode = .TreeViewManager.AddRootNode(CStr(oShopDataViewRecord.ShopID), oShopDataViewRecord.ShopName, 0)
					End If
					oNewNode.RefRow.Tag = oShopDataViewRecord
					oNewNode.NodeImageKey_Idx = oShopDataViewRecord.NodeImgIndex
					OnUpdateGridRow(oShopDataViewRecord, oNewNode.RefRow)
					If oRecTreeNode.Nodes.Count > 0 Then
						For j As Integer = 0 To oRecTreeNode.Nodes.UBound
							oShopDataViewRecord = oRecTreeNode.Nodes(j).MgrTreeNode
							If oShopDataViewRecord.ParentShopID > 0 AndAlso m_ShopDataView.Rows.ContainsKey(CStr(oShopDataViewRecord.ParentShopID)) Then
								oParentNode = .Rows(CStr(oShopDataViewRecord.ParentShopID)).RowTreeNode
								oNewNode = oParentNode.AddChild(CStr(oShopDataViewRecord.ShopID), oShopDataViewRecord.ShopName, 0)
							Else
								oNewNode = .TreeViewManager.AddRootNode(CStr(oShopDataViewRecord.ShopID), oShopDataViewRecord.ShopName, 0)
							End If
							oNewNode.RefRow.Tag = oShopDataViewRecord
							oNewNode.NodeImageKey_Idx = oShopDataViewRecord.NodeImgIndex
							OnUpdateGridRow(oShopDataViewRecord, oNewNode.RefRow)
						Next
					End If
				Next
			End With
			' Releases the grouping once all grid rows have been created. The grid rows keep their
			' own references to the records through Tag.
			oNodeManager.Clear()
			oNodeManager = Nothing
		End Sub

		Private Sub OnCalcTreeNodeTeam(ByVal oGridRow As ExportedRow, ByVal oRowTreeNode As IRowTreeNode, ByVal oChildren As List(Of IRowTreeNode))
		End Sub
		''' <summary>
		''' Copies the record's field values into the matching cells of the grid row.
		''' </summary>
		Private Sub OnUpdateGridRow(ByVal oRecord As CShopDataView.CShopDataViewRecord, ByVal oGrdRow As ExportedRow)
			oRecord.SetValuesToGridRow(oGrdRow)
		End Sub
		Private Sub OnUpdateGridRowTeam(ByVal oRecord As CShopDataView.CShopDataViewRecord, ByVal oGrdRow As ExportedRow)

		End Sub
	End Class
End Namespace
