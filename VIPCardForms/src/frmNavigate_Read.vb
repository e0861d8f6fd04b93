' Shows a read-only navigation screen made of two parts: a left column of image buttons, one for
' each navigation header the current user's group may use, and a right-hand page that draws the
' saved diagram of the selected button. OnMyFormLoad sizes both areas from the screen and stores
' the rights manager. It then builds the left column and selects its first button, so
' UmlAllNavigates_ShapeSelected loads that header's stored bytes into UmlEditor through
' LoadNavContent. Each loaded shape is fixed in place, the diagram is recentred, and a button is
' enabled only when the user holds its right. Clicking an enabled button runs its function through
' the main form; database work is bracketed by BeginTask and EndTask.
Imports VIPCardLibrary
Imports VIPCardLibrary.Sys
Imports VIPCardLibrary.Lisansi
Imports VIPCardLibrary.Arithmetic
Imports VIPCardLibrary.HumanResources
Imports VIPCardLibrary.Cache
Imports VIPCardLibrary.MsgDef
Imports lbDrawEngine
Imports lbDrawEngine.Enums
Imports lbDrawEngine.dorteVel.Shapes
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.elriRel.Border
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnUserRight
Imports lbDataAccessHelper.lbnUtilities

Public Class frmNavigate_Read

#Region "属性和字段"

    ''' <summary>
    ''' Set by Init. LoadAllNavigateTitles and pUpdateImageButton read its Funcs, so Init must run
    ''' before either of them.
    ''' </summary>
    Private m_RightManager As CRightManager
    Private m_ReadOnly As Boolean

    ''' <summary>
    ''' Created anew on every load. A non-null value also marks that an earlier load already
    ''' subscribed to CoreParamChanged.
    ''' </summary>
    Private m_NavigateHeaderTbl As CNavigateHeaderTbl
    ''' <summary>
    ''' Header of the diagram now shown in UmlEditor. ShapeSelected compares its NavigateID to skip
    ''' reloading the same diagram, and Nothing forces the next selection to load.
    ''' </summary>
    Private m_NavigateHeaderRecord As CNavigateHeaderTbl.CNavigateHeaderRecord
    Private m_CurFunc As CFunc

    ''' <summary>
    ''' Both sizes are computed in OnMyFormLoad from the screen bounds. LoadNavContent centres the
    ''' diagram within m_PageSize, and the button column is centred within m_LeftPageSize.
    ''' </summary>
    Private m_PageSize As Size '导航内容
    Private m_LeftPageSize As Size '左边的按钮列表
    Private m_ImgList As System.Windows.Forms.ImageList        '普通图标
    Private m_SmallImgList As System.Windows.Forms.ImageList   '小图标

    ''' <summary>
    ''' Handler for g_App.CoreParamChanged: it reapplies the window and navigation background
    ''' colours to the form and to both pages, then redraws both pages.
    ''' </summary>
    Protected Sub OnCoreParamChanged()
        SetFormBackcolor(Me, g_App.CoreParameter.OutlineParams.窗口背景颜色)
        UmlAllNavigates.ActivePage.Style.Interior.Color = g_App.CoreParameter.OutlineParams.导航背景颜色
        UmlEditor.ActivePage.Style.Interior.Color = g_App.CoreParameter.OutlineParams.导航背景颜色
        Call Me.UmlAllNavigates.RefreshMe()
        Call Me.UmlEditor.RefreshMe()
    End Sub

    ''' <summary>
    ''' Fetched from the icon manager on first use and kept afterwards. Holds the large images,
    ''' looked up by a function's BigIcon, for buttons inside the diagram.
    ''' </summary>
    Public ReadOnly Property ImgList() As System.Windows.Forms.ImageList
        Get
            If m_ImgList Is Nothing Then
                m_ImgList = CType(g_App.IconManager.LargeImages, VIPCardIcons.TImageList).SysImageList
            End If
            Return m_ImgList
        End Get
    End Property

    ''' <summary>
    ''' Cached the same way as ImgList, but from the middle-size images, which are looked up by
    ''' MiddleIcon for the left-hand buttons.
    ''' </summary>
    Public ReadOnly Property SmallImgList() As System.Windows.Forms.ImageList
        Get
            If m_SmallImgList Is Nothing Then
                m_SmallImgList = CType(g_App.IconManager.MiddleImages, VIPCardIcons.TImageList).SysImageList
            End If
            Return m_SmallImgList
        End Get
    End Property

#End Region

#Region "窗体事件"

    ''' <summary>
    ''' Removes the subscription that OnMyFormLoad added, so the application stops calling into a
    ''' closed form.
    ''' </summary>
    Private Sub frmNavigate_Read_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        '不要忘记取消订阅通用窗体参数OnFormCoreParamChanged事件
        RemoveHandler g_App.CoreParamChanged, AddressOf OnCoreParamChanged
    End Sub

    ''' <summary>
    ''' Only closing by the owner or by the MDI parent goes through. Any other reason, such as the
    ''' user closing the window, is cancelled with a message.
    ''' </summary>
    Private Sub frmNavigate_Read_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        If e.CloseReason = CloseReason.FormOwnerClosing OrElse _
            e.CloseReason = CloseReason.MdiFormClosing Then
            Exit Sub
        End If
        e.Cancel = True
        MsgBox("此窗口不可关闭！", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, g_App.MsgBoxTitle)
    End Sub

    ''' <summary>
    ''' Errors from OnMyFormLoad reach this Catch, apart from those in removing the earlier
    ''' handler. EndTask always pairs with BeginTask.
    ''' </summary>
    Private Sub frmNavigate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            g_App.DB.BeginTask() '开始数据库任务
            Me.OnMyFormLoad()
        Catch ex As Exception
            ' On failure the form's controls are disabled and the message is shown, so the screen
            ' stays open but inert.
            EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask() '停止数据库任务
        End Try
    End Sub

#End Region

#Region "窗体过程"

    ''' <summary>
    ''' Rebuilds the screen by running the load routine again, which creates a fresh header table
    ''' and a new subscription.
    ''' </summary>
    Public Sub RefreshMe()
        Call Me.frmNavigate_Load(Me, Nothing)
    End Sub

    ''' <summary>Shift handover: the pages built again for the user now logged on, as after the logon (none shown yet).</summary>
    Public Sub RefreshForNewUser()
        ' Clearing the record stops ShapeSelected from treating the new user's first button as
        ' already shown. Emptying the editor keeps the previous user's diagram from staying
        ' visible during the reload.
        Me.m_NavigateHeaderRecord = Nothing
        Me.UmlEditor.BeginUpdate()
        Me.UmlEditor.ActivePage.ShapeList.Clear()
        Me.UmlEditor.EndUpdate(True)
        Call Me.RefreshMe()
    End Sub

    Public Sub OnMyFormLoad()
        Try
            ' A table that already exists means an earlier load subscribed. Removing that handler
            ' first leaves exactly one subscription after the AddHandler below; errors raised here
            ' are swallowed.
            If Not m_NavigateHeaderTbl Is Nothing Then
                RemoveHandler g_App.CoreParamChanged, AddressOf OnCoreParamChanged
            End If
        Catch ex As Exception
            '忽略异常
        End Try
        m_NavigateHeaderTbl = New CNavigateHeaderTbl(g_App)

        ' Example: a 1920x1080 screen with UmlAllNavigates 200 wide leaves 880 after the 200
        ' deduction. Both pages become 860 high, and the content page is 1920-200-20 = 1700 wide.
        Dim tBound As Rectangle = PCInfo.GetScreenBounds() '获取屏幕尺寸

        Dim tWidthOfLeftBtns As Integer = 200
        tBound.Height -= tWidthOfLeftBtns '减去底部工具栏高度

        m_LeftPageSize.Height = tBound.Height - 20
        m_LeftPageSize.Width = Me.UmlAllNavigates.Width

        m_PageSize.Height = tBound.Height - 20
        m_PageSize.Width = tBound.Width - m_LeftPageSize.Width - 20

        Try
            ' Init must come first because both routines below read m_RightManager; passing True
            ' stores read-only mode.
            Init(g_App.UR, True)

            Call Me.InitUmlEditor()
            Call Me.LoadAllNavigateTitles()

            AddHandler g_App.CoreParamChanged, AddressOf OnCoreParamChanged
            SetFormBackcolor(Me, g_App.CoreParameter.OutlineParams.窗口背景颜色)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Turns off popup menus on both pages. The left page is wrapped in BeginUpdate/EndUpdate so
    ''' the change redraws once.
    ''' </summary>
    Private Sub InitUmlEditor()
        With UmlAllNavigates
            .BeginUpdate()
            .ActivePage.AllowPopupMenus = False
            .EndUpdate(True)
        End With
        UmlEditor.ActivePage.AllowPopupMenus = False
    End Sub

#End Region

#Region "导航日志组件"

    ''' <summary>
    ''' Counts header rows whose NavigateID is a key of the group's navigation dictionary, so 10
    ''' rows of which 3 IDs belong to the group give 3. A NavigateID repeated among the rows is
    ''' counted each time. LoadAllNavigateTitles applies the same test, so this equals the number of
    ''' buttons it draws and the layout is centred on exactly those.
    ''' </summary>
    Private Function GetUsedNavHeaderCount() As Integer
        '计算所有权限用户的导航图标总和(去掉重复图标)
        Dim tGroupID As Integer = g_App.CurrentUser.GroupID
        Dim tGroupNavIDs As Generic.Dictionary(Of Integer, Integer) = g_App.CurrentUser.CurrentGroup.GetNavIDDict '用户组所有导航ID
        Dim bExists As Boolean = False
        Dim tUsedNavCount As Integer = 0

        Dim oNavHeader As CNavigateHeaderTbl.CNavigateHeaderRecord
        For n As Integer = 0 To m_NavigateHeaderTbl.Rows.UBound
            oNavHeader = m_NavigateHeaderTbl.Rows(n)

            If tGroupNavIDs.ContainsKey(oNavHeader.NavigateID) Then
                tUsedNavCount += 1
            End If
        Next

        Return tUsedNavCount
    End Function

    ''' <summary>
    ''' 加载标题，图标，位置
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadAllNavigateTitles()
        ' Reloads the header rows from their table on every call, so the column reflects the
        ' current data.
        Call m_NavigateHeaderTbl.LoadFromTable()

        Dim tGroupID As Integer
        Dim bExists As Boolean
        Dim aB As Integer
        Dim aH As Integer
        Dim aW3 As Integer
        Dim oLnk As RptConnector = Nothing
        Dim nShapeCache As New Generic.Dictionary(Of String, CNavigateHeaderTbl.CNavigateHeaderRecord)

        Dim oCurrentUser As CUserTbl.CUserRecord
        Dim tFunc As CFunc
        Dim btn As RptImageButton
        Dim tGroupNavIDs As Generic.Dictionary(Of Integer, Integer) '用户组所有导航ID
        Dim oNavHeader As CNavigateHeaderTbl.CNavigateHeaderRecord
        Dim tCacheShapes As New Generic.Dictionary(Of Integer, RptShapeBase)
        tFunc = Nothing
        ' aW3 is the button height, aH the button width and aB the vertical gap between buttons.
        aW3 = 55
        aH = 140
        aB = 20 '纵向间隔

        Dim tUsedNavCount As Integer = Me.GetUsedNavHeaderCount()

        Dim tPageSize As New Size(m_LeftPageSize.Width, m_LeftPageSize.Height)
        Dim tNavOwnerText As String = ""

        ' The gap shrinks to 10 when the table holds more than four rows in total, counted before
        ' the group filter.
        bExists = m_NavigateHeaderTbl.Rows.Count > 4

        If bExists Then
            aB = 10
        End If

        ' Centres the buttons horizontally inside the page margins. For example, width 200 and
        ' margin 10 give (200-20-140)/2 = 20.
        Dim tLeft As Integer = CInt(0 + (tPageSize.Width - Me.UmlAllNavigates.MarginLeft * 2 - aH) / 2)
        ' Centres the stack vertically. With 860 height, three buttons and gap 10: (860-165-20)/2
        ' = 337.5, rounded to 338, which the fewer-than-six rule then caps at 150. With eight
        ' buttons: (860-440-70)/2 = 175, which is kept.
        Dim tTop As Integer = CInt(0 + ((tPageSize.Height - aW3 * tUsedNavCount - aB * (tUsedNavCount - 1)) / 2))

        bExists = tUsedNavCount < 6 '按钮个数小于6个时
        If bExists Then
            bExists = tTop > 150
            If bExists Then
                tTop = 150 '保持默认的上边距
            End If
        End If

        oCurrentUser = g_App.CurrentUser
        tGroupNavIDs = oCurrentUser.CurrentGroup.GetNavIDDict

        tGroupID = g_App.CurrentUser.GroupID
        bExists = False
        With Me.UmlAllNavigates.ActivePage.ShapeList
            Me.UmlAllNavigates.BeginUpdate()
            .Clear()

            For n As Integer = 0 To Me.m_NavigateHeaderTbl.Rows.UBound
                oNavHeader = m_NavigateHeaderTbl.Rows(n)

                ' Only headers in the user's group get a button. Skipped headers leave no gap,
                ' because tTop advances only inside this branch.
                bExists = tGroupNavIDs.ContainsKey(oNavHeader.NavigateID)
                If bExists Then
                    '检查当前用户是否拥有此权限
                    '加载图标
                    Dim lnk As RptShapeBase

                    lnk = New RptImageButton(Me.UmlAllNavigates, True)
                    btn = CType(lnk, RptImageButton)
                    btn.ImageAlign = NetRptImageAlign.CurrentPage
                    btn.BorderDisplayMode = NetRptBorderDisplayMode.ShowNone

                    ' The shape name carries the NavigateID, which ShapeSelected reads back with
                    ' TxtToNum to load the matching diagram.
                    lnk.Name = CStr(oNavHeader.NavigateID)
                    lnk.Left = tLeft
                    lnk.Top = tTop
                    lnk.Width = aH
                    lnk.Height = aW3

                    lnk.CanResize = False
                    lnk.CanMove = False
                    lnk.Style.Alignment.Horizontal = HorizontalAlignment.Center
                    lnk.Style.SetBorders(Color.LightGray, LineStyle.Solid, LineWeight.Medium)
                    lnk.Style.Font.FontSize = CShort(12)

                    ' A header whose related function is missing from the rights manager still
                    ' gets a button, but a disabled one, which ShapeSelected ignores.
                    If Me.m_RightManager.Funcs.ContainsKey(oNavHeader.RelatedFuncID) Then
                        tFunc = Me.m_RightManager.Funcs.Item(oNavHeader.RelatedFuncID)
                        If Me.SmallImgList.Images.ContainsKey(tFunc.MiddleIcon) Then
                            btn.Image = Me.SmallImgList.Images.Item(tFunc.MiddleIcon)
                        End If
                        lnk.Text = tFunc.GetButtonText()
                    Else
                        lnk.Enabled = False
                    End If

                    ' The header's own text, when not empty, replaces the function's button text.
                    tNavOwnerText = oNavHeader.GetButtonText()

                    If Len(tNavOwnerText) > 0 Then
                        lnk.Text = oNavHeader.GetButtonText()
                    End If

                    If Not tCacheShapes.ContainsKey(CInt(lnk.Name)) Then
                        tCacheShapes.Add(CInt(lnk.Name), lnk)
                    End If

                    OnFormatShape(lnk)

                    .Add(lnk)
                    ' Each button pushes the next one down by aW3 + aB, for example 55+10 = 65.
                    tTop = tTop + aW3 + aB
                End If
            Next
            Me.UmlAllNavigates.ActivePage.SelectionMode = NetRptSelectionMode.BandRectSelect
            Me.UmlAllNavigates.ActivePage.Style.SetBorders(Color.DarkGray, LineStyle.Solid, LineWeight.Hairline)
            Me.UmlAllNavigates.ActivePage.Style.Interior.Color = g_App.CoreParameter.OutlineParams.导航背景颜色
            Me.UmlAllNavigates.EndUpdate(True)
        End With
        tCacheShapes.Clear()
        nShapeCache.Clear()

        Me.UmlAllNavigates.ActivePage.Locked = True
        If tUsedNavCount > 0 Then
            ' Item(0) is the first permitted button, since only buttons are added to the list. The
            ' handler is called directly so the first diagram appears without a click.
            Me.UmlAllNavigates.ActivePage.SelectedItem = Me.UmlAllNavigates.ActivePage.ShapeList.Item(0)
            '强制调用一次
            Me.UmlAllNavigates_ShapeSelected(Me.UmlAllNavigates, Me.UmlAllNavigates.ActivePage.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' Returns the bounding box of the top-level shapes whose Left and Top lie in 0..19999; other
    ''' shapes are ignored and nested ones are not visited. Example: shapes at (100,50) sized 140x55
    ''' and at (300,200) sized 40x40 give left 100, top 50, right 340, bottom 240. With no
    ''' qualifying shape the result is an empty rectangle at 0,0.
    ''' </summary>
    Private Function pGetShapesRect(ByVal oUmlEditor As lbDrawEngine.NetPageCtl) As Rectangle
        Dim aX0 As Integer = 0
        Dim bX1 As Integer = 0
        Dim aY0 As Integer = 0
        Dim bY1 As Integer = 0
        Dim bFirst As Boolean = False

        Dim oShape As RptShapeBase

        With oUmlEditor.ActivePage.ShapeList
            For i As Integer = 0 To .UBound
                oShape = .Item(i)
                If oShape.Left >= 0 AndAlso oShape.Left < 20000 AndAlso oShape.Top >= 0 AndAlso oShape.Top < 20000 Then
                    ' The first qualifying shape seeds all four edges; later shapes can only widen
                    ' them.
                    If Not bFirst Then
                        aX0 = oShape.Left
                        bX1 = oShape.Left + oShape.Width
                        aY0 = oShape.Top
                        bY1 = oShape.Top + oShape.Height
                    Else
                        If aX0 > oShape.Left Then aX0 = oShape.Left
                        If bX1 < (oShape.Left + oShape.Width) Then bX1 = oShape.Left + oShape.Width
                        If aY0 > oShape.Top Then aY0 = oShape.Top
                        If bY1 < (oShape.Top + oShape.Height) Then bY1 = oShape.Top + oShape.Height
                    End If
                    bFirst = True
                End If
            Next
        End With

        Return Rectangle.FromLTRB(aX0, aY0, bX1, bY1)
    End Function

    ''' <summary>
    ''' Shared final styling: image buttons get centred text, and every connector arrow gets one
    ''' colour and weight whatever was saved.
    ''' </summary>
    Private Sub OnFormatShape(ByVal oShape As RptShapeBase)
        If TypeOf oShape Is RptImageButton Then  '导航编号图标
            oShape.Style.Alignment.Horizontal = HorizontalAlignment.Center

        ElseIf TypeOf oShape Is RptConnectorArrow Then
            '统一导航箭头颜色和大小
            oShape.Style.SetBorders(Color.White, LineStyle.Solid, LineWeight.Hairline)
            oShape.Style.Interior.Color = Color.LightBlue
        End If
    End Sub

    Private Sub LoadNavContent(ByVal oNavigateHeaderRecord As CNavigateHeaderTbl.CNavigateHeaderRecord)
        Dim oLnk As RptConnector = Nothing
        Dim tNavID As Integer = oNavigateHeaderRecord.NavigateID

        ' When the detail cannot be read, the table's cache update time is reset and the table is
        ' synchronized. The read is then tried once more with the saved NavigateID put back, and
        ' the NavContent checks below decide whether anything is drawn.
        If Not oNavigateHeaderRecord.GetDetail() Then
            Dim tReLoadTableName As String = oNavigateHeaderRecord.Table.TableName
            g_App.CacheApp.TableCacheManager.ResetTableUpdateTime(tReLoadTableName)
            g_App.CacheApp.TableCacheManager.MustCacheGroup.AutoSynchronizeTable(tReLoadTableName)
            oNavigateHeaderRecord.NavigateID = tNavID
            oNavigateHeaderRecord.GetDetail()
        End If

        ' The page is cleared before the content checks, so a header with no stored content leaves
        ' a blank page rather than the previous diagram.
        Me.UmlEditor.BeginUpdate()
        Me.UmlEditor.ActivePage.ShapeList.Clear()
        Me.UmlEditor.EndUpdate(True)

        If oNavigateHeaderRecord.NavContent Is Nothing Then
            Exit Sub
        ElseIf oNavigateHeaderRecord.NavContent.Length < 1 Then
            Exit Sub
        End If

        Dim br As lbDataAccessHelper.lbnUtilities.lbcMemoryReader
        ' The stored bytes are read through the reader's underlying stream. The reader is closed
        ' only after LoadFile returns, and NavContent is then dropped so the record no longer
        ' holds the bytes.
        br = New lbDataAccessHelper.lbnUtilities.lbcMemoryReader(oNavigateHeaderRecord.NavContent)
        Dim sr As System.IO.BinaryReader = br.GetBinReader
        Dim s As System.IO.Stream = sr.BaseStream

        Me.UmlEditor.LoadFile(s)

        br.Close()
        br.Dispose()
        br = Nothing
        oNavigateHeaderRecord.NavContent = Nothing

        ' Sizes the page to the control before the shapes are measured.
        Me.UmlEditor.DoSizeSameAsControl()

        sr = Nothing
        oLnk = Nothing

        Dim tFunc As CFunc
        tFunc = Nothing

        Dim tR As Rectangle

        tR = Me.pGetShapesRect(Me.UmlEditor)
        Dim nW As Integer, nH As Integer
        nW = Me.m_PageSize.Width
        nH = Me.m_PageSize.Height

        Dim tOffsetX As Integer = 1 '自动居中
        ' Top margin: a fifth of the free height, capped at 10. If the content is taller than the
        ' page, this value is negative and is kept.
        Dim tOffsetY As Integer = CInt((nH - tR.Height) / 5)
        If tOffsetY > 10 Then
            tOffsetY = 10 '保持默认的上边距
        End If

        ' These shifts centre the bounding box. Example: page 1700x860 and a box at left 100, top
        ' 50, sized 240x190. The first Y value is 670/5 = 134, capped to 10. The X shift is
        ' 730-100-1 = 629 and the Y shift 335-50-10 = 275, which puts the box at 729,325.
        tOffsetX = CInt(((nW - tR.Width) / 2 - tR.Left - tOffsetX))
        tOffsetY = CInt(((nH - tR.Height) / 2 - tR.Top - tOffsetY))

        Dim oCurrentUser2 As CUserTbl.CUserRecord
        oCurrentUser2 = g_App.CurrentUser
        Dim b As Integer = 0

        Dim bFirst As Boolean = False
        Dim oShape As RptShapeBase

        With Me.UmlEditor.ActivePage.ShapeList
            Me.UmlEditor.BeginUpdate()
            For n As Integer = 0 To .UBound
                oShape = .Item(n)

                ' Every top-level shape is processed here; pDoWithShape walks containers
                ' recursively.
                Me.pDoWithShape(oShape, oCurrentUser2, tOffsetX, tOffsetY)
            Next
            Me.UmlEditor.ActivePage.SelectedItem = Nothing
            Me.UmlEditor.ActivePage.SelectionMode = NetRptSelectionMode.BandRectSelect
            Me.UmlEditor.ActivePage.Style.SetBorders(Color.DarkGray, LineStyle.Solid, LineWeight.Hairline)
            Me.UmlEditor.ActivePage.Style.Interior.Color = g_App.CoreParameter.OutlineParams.导航背景颜色
            Me.UmlEditor.EndUpdate(True)
        End With

        Me.UmlEditor.ActivePage.Locked = True
    End Sub

    ''' <summary>
    ''' Image buttons get their icon and text from the function and stay selectable, enabled only
    ''' when the user holds the right numbered in the shape name. Connector arrows, containers and
    ''' all other shapes become fixed, unselectable and read-only. The arrow test comes before the
    ''' container test, so an arrow is never walked as a container.
    ''' </summary>
    Private Sub pDoWithShape(ByVal oShape As RptShapeBase, ByVal oCurrentUser As CUserTbl.CUserRecord, ByVal tOffsetX As Integer, ByVal tOffsetY As Integer)
        Dim nFuncID As Integer
        Dim oLnk As RptConnector = Nothing
        If TypeOf oShape Is RptImageButton Then
            '加载图标
            Call Me.pUpdateImageButton(oShape)
            ' The shape name holds the function number. CheckRight decides whether clicking does
            ' anything, since ClickShape exits for disabled buttons.
            nFuncID = CInt(TxtToNum(oShape.Name))
            oShape.Enabled = oCurrentUser.CheckRight(nFuncID)

            Me.pFormatProgramShape(oShape)
        ElseIf TypeOf oShape Is RptConnectorArrow Then
            oLnk = DirectCast(oShape, RptConnector)

            Me.pFormatNoProgramShape(oShape)
        ElseIf oShape.IsContainer Then
            Dim cntr As RptContainerBase
            cntr = DirectCast(oShape, RptContainerBase)
            Me.pFormatNoProgramShape(oShape)
            Dim shp As RptShapeBase
            ' Children get the same treatment and receive the same offsets, although only
            ' page-level shapes are moved below.
            For n As Integer = 0 To cntr.ShapeList.UBound
                shp = cntr.ShapeList.Item(n)

                Call Me.pDoWithShape(shp, oCurrentUser, tOffsetX, tOffsetY)
            Next
        Else
            Me.pFormatNoProgramShape(oShape)
        End If

        Call Me.OnFormatShape(oShape)

        ' Only shapes that sit directly on the page are shifted; nested shapes are not moved here.
        ' Connectors are moved only when nothing is attached at their start.
        If oShape.ParentContainer.Type1 = NetRptShapeTypeA.Page Then
            If Not oShape.IsConnector() Then
                oShape.Location = New Point(oShape.Left + tOffsetX, oShape.Top + tOffsetY)
            Else
                oLnk = DirectCast(oShape, RptConnector)
                If oLnk.GetConnectedShapeStart() Is Nothing Then
                    oShape.Location = New Point(oShape.Left + tOffsetX, oShape.Top + tOffsetY)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks up the function by the number in the shape name. When found, the large icon (if the
    ''' list has it) and the function's button text replace the stored ones; otherwise the shape
    ''' keeps what was saved.
    ''' </summary>
    Private Sub pUpdateImageButton(ByVal oShape As RptShapeBase)
        Dim tNavID As Integer = CInt(TxtToNum(oShape.Name))
        Dim tFunc As CFunc
        If Me.m_RightManager.Funcs.ContainsKey(tNavID) Then
            tFunc = Me.m_RightManager.Funcs.Item(tNavID)
            If Me.ImgList.Images.ContainsKey(tFunc.BigIcon) Then
                DirectCast(oShape, RptImageButton).Image = Me.ImgList.Images.Item(tFunc.BigIcon)
            End If
            oShape.Text = tFunc.GetButtonText()
        End If
    End Sub

    ''' <summary>
    ''' Used for clickable buttons: fixed in place and size, but not made unselectable as
    ''' pFormatNoProgramShape does.
    ''' </summary>
    Private Sub pFormatProgramShape(ByVal oShape As RptShapeBase)
        oShape.CanResize = False
        oShape.CanMove = False
        oShape.Style.Alignment.Horizontal = HorizontalAlignment.Center
        oShape.Style.SetBorders(Color.Gray, LineStyle.Solid, LineWeight.Medium)
        oShape.Visible = True
    End Sub

    ''' <summary>
    ''' Applied to everything except image buttons, making those shapes fixed, unselectable and
    ''' read-only so only buttons react to the user.
    ''' </summary>
    Private Sub pFormatNoProgramShape(ByVal oShape As RptShapeBase)
        oShape.CanResize = False
        oShape.CanMove = False
        oShape.CanSelect = False
        oShape.Visible = True
        oShape.ReadOnly = True
    End Sub

#End Region

#Region "图标设计器"

    ''' <summary>
    ''' Only stores its arguments, but it must run before the layout routines that read
    ''' m_RightManager.
    ''' </summary>
    Public Sub Init(ByVal oRightManager As CRightManager, ByVal bReadOnly As Boolean)
        Me.m_RightManager = oRightManager
        Me.m_ReadOnly = bReadOnly

    End Sub

#End Region

#Region "uml事件"

    ''' <summary>
    ''' Runs the function behind an enabled diagram button as a shortcut, after resetting the main
    ''' form's menu state. Menu-item types go through OnExecMenuItemFunc with this form as sender;
    ''' every other type goes to ExecMenuItemFunc.
    ''' </summary>
    Private Sub UmlEditor_ClickShape(ByVal sender As Object, ByVal oShape As RptShapeBase) Handles UmlEditor.ClickShape
        If TypeOf oShape Is RptImageButton Then
            If Not oShape.Enabled Then
                Exit Sub
            End If
            Dim c As IMainForm = g_App.MainForm
            Dim oExecFunc As CFunc = g_App.UR.Funcs.Item(CInt(oShape.Name))
            If Not oExecFunc Is Nothing Then
                c.ResetMenuExec()
                Dim oExecFuncArgs As New CFuncExecArgs(oExecFunc, lbeExecMethod.Shortcut)
                Select Case oExecFunc.FuncType
                    Case CFuncTypeList.TopMenuItem '菜单上
                        c.OnExecMenuItemFunc(Me, oExecFuncArgs)
                    Case CFuncTypeList.NormalMenuItem, CFuncTypeList.ShortCutMenuItem
                        c.OnExecMenuItemFunc(Me, oExecFuncArgs)
                    Case Else
                        c.ExecMenuItemFunc(oExecFuncArgs) '调用MAIN函数
                End Select
            Else

            End If
        End If
    End Sub

    Private Sub UmlEditor_DoubleClickShape(ByVal sender As Object, ByVal oShape As lbDrawEngine.dorteVel.Shapes.RptShapeBase) Handles UmlEditor.DoubleClickShape
    End Sub

    ''' <summary>
    ''' While the main form's background work is busy, and only when a cache app exists, a new
    ''' selection in the left column is refused with a message.
    ''' </summary>
    Private Sub UmlAllNavigates_BeforeShapeSelected(ByVal sender As Object, ByVal e As lbDrawEngine.dorteVel.Shapes.RptBeforeShapeSelectedArgs) Handles UmlAllNavigates.BeforeShapeSelected
        If g_App.HasCacheApp AndAlso g_App.MainForm.BackgroupIsBusy Then
            MsgBox("正在初始化数据，请稍后再试。。。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, g_App.MsgBoxTitle)
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Loads the diagram for the selected left button, unless the button is disabled or its diagram
    ''' is already shown. A failed load disables the editor, and a later successful load enables it
    ''' again.
    ''' </summary>
    Private Sub UmlAllNavigates_ShapeSelected(ByVal sender As Object, ByVal oShape As lbDrawEngine.dorteVel.Shapes.RptShapeBase) Handles UmlAllNavigates.ShapeSelected
        If TypeOf oShape Is RptImageButton Then
            If Not oShape.Enabled Then
                Exit Sub
            End If
            If Not Me.m_NavigateHeaderRecord Is Nothing Then
                If Me.m_NavigateHeaderRecord.NavigateID = TxtToNum(oShape.Name) Then
                    '和现在显示的一样,不必更改了
                    Exit Sub
                End If
            End If
            ' The record is replaced before loading. After a failed load it is cleared, so
            ' selecting the same button again retries.
            Me.m_NavigateHeaderRecord = Me.m_NavigateHeaderTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsModified)
            ' The shape name is the NavigateID that LoadAllNavigateTitles assigned.
            Me.m_NavigateHeaderRecord.NavigateID = CInt(TxtToNum(oShape.Name))
            Try
                g_App.DB.BeginTask() '开始数据库任务
                Me.LoadNavContent(Me.m_NavigateHeaderRecord)

                If Not Me.UmlEditor.Enabled Then
                    Me.UmlEditor.Enabled = True
                End If
            Catch ex As Exception
                Me.UmlEditor.Enabled = False
                Me.m_NavigateHeaderRecord = Nothing
                MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, g_App.MsgBoxTitle)
            Finally
                g_App.DB.EndTask() '停止数据库任务
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Escape is passed on to the main form; Return is routed to the double-click handler for the
    ''' selected shape.
    ''' </summary>
    Private Sub UmlEditor_ProcessCmdKeyEvent(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) Handles UmlEditor.ProcessCmdKeyEvent
        If keyData = Keys.Escape Then
            g_App.MainForm.ProcessCmdKey(msg, keyData)
        ElseIf keyData = Keys.Return Then
            Me.UmlEditor_DoubleClickShape(Me, Me.UmlEditor.ActivePage.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' Only Escape is forwarded from the left column.
    ''' </summary>
    Private Sub UmlAllNavigates_ProcessCmdKeyEvent(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) Handles UmlAllNavigates.ProcessCmdKeyEvent
        If keyData = Keys.Escape Then
            g_App.MainForm.ProcessCmdKey(msg, keyData)
        End If
    End Sub

    Private Sub UmlAllNavigates_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles UmlAllNavigates.Load

    End Sub
#End Region

End Class
