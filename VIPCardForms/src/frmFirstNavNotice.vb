' Runs a first-use guide window: a left drawing page lists one numbered button per guide record,
' and the right drawing page shows the drawing stored in the selected record. Loading reads the
' records and sizes the window from the first record's drawing. It then builds the buttons and
' selects the first one by calling the selection handler directly. Selecting a button loads that
' record's drawing, links its buttons to application functions by ID, and enables each one by the
' current user's rights. Clicking an enabled function button runs it through the main form, and
' the checkbox state is saved to the INI file on close.
Imports VIPCardLibrary
Imports VIPCardLibrary.HumanResources
Imports VIPCardLibrary.Sys
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUserRight
Imports lbDataAccessHelper.lbnUtilities
Imports lbDrawEngine
Imports lbDrawEngine.Enums
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.dorteVel
Imports lbDrawEngine.dorteVel.Shapes
Imports System.IO

Public Class frmFirstNavNotice
    ''' <summary>
    ''' Set by Init before any drawing is loaded; pUpdateImageButton reads its function table for
    ''' every function button.
    ''' </summary>
    Private m_RightManager As lbDataAccessHelper.lbnUserRight.CRightManager
    ''' <summary>
    ''' Stored by Init; OnMyFormLoad always passes True.
    ''' </summary>
    Private m_ReadOnly As Boolean                           '是否只读

    Private m_FirstNavNoticeTbl As CFirstNavNoticeTbl                   '首次使用向导表
    ''' <summary>
    ''' The guide currently shown on the right. UmlAllNavigates_ShapeSelected compares its
    ''' NavigateID with the chosen button so that choosing the same guide again does not reload it.
    ''' </summary>
    Private m_FirstNavNoticeRecord As CFirstNavNoticeTbl.CFirstNavNoticeRecord        '首次使用向导记录
    Private m_CurFunc As CFunc

    ''' <summary>
    ''' Derived from the screen size in OnMyFormLoad.
    ''' </summary>
    Dim m_PageSize As Size                      '页面大小
    ''' <summary>
    ''' Same height as m_PageSize; the width is taken from the left drawing control.
    ''' </summary>
    Dim m_LeftPageSize As Size                  '左边页面大小

    Dim m_ImgList As System.Windows.Forms.ImageList
    Dim m_SmallImgList As System.Windows.Forms.ImageList

    Public ReadOnly Property ImgList() As System.Windows.Forms.ImageList
        Get
            ' Created on first use and then cached; it holds the large icons that
            ' pUpdateImageButton searches by each function's BigIcon key.
            If Me.m_ImgList Is Nothing Then
                m_ImgList = g_App.IconManager.LargeImages.SysImageList
            End If
            Return m_ImgList
        End Get
    End Property

    Public ReadOnly Property SmallImgList() As System.Windows.Forms.ImageList
        Get
            If Me.m_SmallImgList Is Nothing Then
                m_SmallImgList = g_App.IconManager.MiddleImages.SysImageList
            End If
            Return m_SmallImgList
        End Get
    End Property

    Private Sub frmFirstNavNotice_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' CStr of a Boolean gives "True" or "False", which the case-insensitive compare in
        ' OnMyFormLoad reads back.
        g_App.FileManager.Ini.WriteValue("FirstNavNotice", "NotAppear", CStr(Me.chkNotAppear.Checked))
    End Sub

    Private Sub frmFirstNavNotice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The whole load runs in one DB task. If it fails, the form's controls are disabled,
            ' so the user can only read the error. EndTask runs in every case.
            g_App.DB.BeginTask()
            Me.OnMyFormLoad()
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the form in order. It computes sizes, restores the checkbox, and sets the right
    ''' manager. Only then does it build the guide list, because building the list selects the first
    ''' button and loads a drawing that needs m_RightManager.
    ''' </summary>
    Public Sub OnMyFormLoad()
        Me.m_FirstNavNoticeTbl = New CFirstNavNoticeTbl(g_App)

        Dim dlta As Integer
        ' 200 pixels are taken off the screen height, and 20 more off each page. On a 1920x1080
        ' screen with a 160-wide left control, the left page is 160x860 and the right page is
        ' 1740x860.
        Dim rect As Rectangle = PCInfo.GetScreenBounds()
        dlta = 200
        rect.Height = rect.Height - dlta


        Me.m_LeftPageSize.Height = rect.Height - 20
        Me.m_LeftPageSize.Width = Me.UmlAllNavigates.Width
        Me.m_PageSize.Height = rect.Height - 20
        Me.m_PageSize.Width = rect.Width - Me.m_LeftPageSize.Width - 20

        Dim Value As String = g_App.FileManager.Ini.ReadValue("FirstNavNotice", "NotAppear")

        ' Any stored value other than "true" in any letter case, including a missing value, leaves
        ' the checkbox clear.
        If StrComp(Value, "true", CompareMethod.Text) = 0 Then
            Me.chkNotAppear.Checked = True
        Else
            Me.chkNotAppear.Checked = False
        End If


        Const ENTER_RIGHT As Boolean = True
        Try
            ' Must run before LoadAllNavigateTitles.
            Init(g_App.UR, ENTER_RIGHT)
            Me.InitUmlEditor()
            Me.LoadAllNavigateTitles()
        Catch ex As Exception
            ' Rethrown so the Load handler shows the message and disables the form.
            Throw
        End Try
    End Sub

    Private Sub InitUmlEditor()

        With Me.UmlAllNavigates
            ' The extra 2 pixels make the control slightly wider than its paper.
            .Width = Me.m_LeftPageSize.Width + 2
            .BeginUpdate()
            .Paper.Orientation = 1
            .Paper.SetPaper(lbePaperType.USER, Me.m_LeftPageSize.Width, Me.m_LeftPageSize.Height)

            ' The active page covers the whole user-sized paper, so the buttons can be laid out in
            ' its full area.
            .ActivePage.SetBounds(0, 0, .Paper.Width, .Paper.Height)


            .EndUpdate(True)
            .ActivePage.AllowPopupMenus = False
        End With

        ' Fits the right editor to its own active page.
        Me.AdjustPaperSzAfterPage()
    End Sub

    ''' <summary>
    ''' Keeps the right editor in step with its active page. The editor takes the page's interior
    ''' color as its background and copies the page's paper. It runs after each drawing is loaded
    ''' and on every form resize.
    ''' </summary>
    Private Sub AdjustPaperSzAfterPage()
        With Me.UmlEditor
            .BeginUpdate()
            .BackColor = .ActivePage.Style.Interior.Color
            ''根据页设置页面大小

            .Paper.CopyFrom(.ActivePage.Paper)
            .ActivePage.AllowPopupMenus = False
            .EndUpdate(True)
        End With
    End Sub

    '********添加导航树内容*************************************************
    Private Function GetUsedNavHeaderCount() As Integer

        ' Returns 0 when the table has not been created yet, so the layout below treats that case
        ' as an empty list.
        If Not Me.m_FirstNavNoticeTbl Is Nothing Then
            Return Me.m_FirstNavNoticeTbl.Rows.Count
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Builds one numbered button per guide record on the left page and stacks them centred. When
    ''' there are records, it sizes and centres the window from the first record's drawing and then
    ''' selects the first button.
    ''' </summary>
    Private Sub LoadAllNavigateTitles()
        '添加所有的第一导航条上的按钮：ImageButton

        Me.m_FirstNavNoticeTbl.LoadFromTable()

        Dim bFound As Boolean
        Dim btnLeft As Integer
        Dim btnHeight As Integer
        Dim btnWidth As Integer
        Dim rect As Rectangle
        Dim btnSpacing As Integer

        Dim dgcName As String

        Dim oConnector As RptConnector
        Dim oFunc As CFunc

        Dim v_uiGroupID As Integer

        Dim iFuncCount As Integer

        Dim oFirstNavNoticeRecord As CFirstNavNoticeTbl.CFirstNavNoticeRecord
        Dim oShapeList As RptShapeList
        Dim i As Integer

        Dim vwidth, vheight As Integer

        If Me.m_FirstNavNoticeTbl.Rows.Count > 0 Then

            ' Loads the first record's drawing into UmlEditor only to read its paper size, which
            ' leaves that drawing in the editor. A record with no drawing gives an empty size, so
            ' the window is sized from the margins alone.
            Dim pageSize As Size = Me.GetNavPageSize(Me.m_FirstNavNoticeTbl.Rows(0))
            Dim margin As Integer = 10

            ' With a 160-wide left control, an 800x600 page and a 40-high button row, the window
            ' becomes 160+800+10+40 = 1010 wide and 600+10+40+10+40 = 700 high.
            vwidth = UmlAllNavigates.Width + pageSize.Width + margin + 40
            vheight = pageSize.Height + margin + Me.TableLayoutPanel1.RowStyles.Item(1).Height + margin + 40
            Me.Size = New Size(vwidth, vheight)
            rect = Screen.GetBounds(g_App.MainForm)
            ' Centres the window on the screen that holds the main form. The halved values are
            ' converted to Integer.
            Me.Location = New Point((rect.Width - vwidth) / 2, (rect.Height - vheight) / 2)
        End If

        oConnector = Nothing

        Dim i_ShapeNameDic As New System.Collections.Generic.Dictionary(Of String, CFirstNavNoticeTbl.CFirstNavNoticeRecord)

        Dim i_ShapeIDDic As New System.Collections.Generic.Dictionary(Of Integer, RptShapeBase)


        oFunc = Nothing
        btnHeight = 55
        btnWidth = 140
        btnSpacing = 10

        iFuncCount = GetUsedNavHeaderCount()

        Dim oCurrentUser As CUserTbl.CUserRecord

        oCurrentUser = g_App.CurrentUser
        v_uiGroupID = g_App.CurrentUser.GroupID

        bFound = False

        Dim vwidth1 As Integer = 0, vHeight1 As Integer = 0

        With Me.UmlAllNavigates
            vwidth1 = .Width
            vHeight1 = .Height
            ' The left paper is set to the control's current pixel size, so the button layout
            ' below fills the visible area.
            Me.UmlAllNavigates.ActivePage.Paper.SetPaper(lbePaperType.USER, lbeScaleMode.Pixel, New SizeF(vwidth1, vHeight1), 1)
            Me.UmlAllNavigates.Paper.CopyFrom(.ActivePage.Paper)
        End With

        Dim oSzPage As Size
        oSzPage = New Size(vwidth1, vHeight1)

        dgcName = ""
        Dim btnTop As Integer

        ' Centres the column of buttons. For a 160x860 page and 5 records, the left edge is
        ' (160-140)/2 = 10. The stack is 5*55 + 4*10 = 315 high, so the top is (860-315)/2 =
        ' 272.5, which is converted to Integer.
        btnLeft = 0 + (oSzPage.Width - btnWidth) / 2
        btnTop = 0 + (oSzPage.Height - btnHeight * iFuncCount - btnSpacing * (iFuncCount - 1)) / 2

        oShapeList = Me.UmlAllNavigates.ActivePage.ShapeList

        Me.UmlAllNavigates.BeginUpdate()
        ' Clears earlier buttons so that running this again does not duplicate them.
        oShapeList.Clear()
        Dim oShape As RptShapeBase
        For i = 0 To Me.m_FirstNavNoticeTbl.Rows.UBound
            oFirstNavNoticeRecord = Me.m_FirstNavNoticeTbl.Rows(i)
            bFound = True

            If bFound Then
                Dim imgBtn As RptImageButton
                oShape = New RptImageButton(Me.UmlAllNavigates, True)
                imgBtn = oShape
                imgBtn.ImageAlign = NetRptImageAlign.Top
                imgBtn.BorderDisplayMode = NetRptBorderDisplayMode.Raised
                ' The image shows the position number, starting at 1, not the function's icon.
                imgBtn.Image = g_App.IconManager.MiddleImages.GetNumberImg(i + 1)

                ' The button's name carries the guide's NavigateID. UmlAllNavigates_ShapeSelected
                ' converts it back with TxtToNum to find the guide.
                oShape.Name = oFirstNavNoticeRecord.NavigateID
                oShape.Left = btnLeft
                oShape.Top = btnTop
                oShape.Width = btnWidth
                oShape.Height = btnHeight
                oShape.CanResize = False
                oShape.CanMove = False
                oShape.Style.Alignment.Horizontal = Enums.HorizontalAlignment.Center

                oShape.Style.SetBorders(Color.LightGray, Border.LineStyle.Solid, Border.LineWeight.Thin)
                oShape.Text = oFirstNavNoticeRecord.GetButtonText()

                If Not i_ShapeIDDic.ContainsKey(oShape.Name) Then
                    i_ShapeIDDic.Add(oShape.Name, oShape)
                End If
                OnFormatShape(oShape)
                oShapeList.Add(oShape)

                ' Each following button sits 65 pixels lower, which is its 55-pixel height plus
                ' the 10-pixel spacing.
                btnTop = btnTop + btnHeight + btnSpacing
            End If
        Next

        Me.UmlAllNavigates.ActivePage.Style.SetBorders(Color.DarkGray, Border.LineStyle.Solid, Border.LineWeight.Hairline)
        Me.UmlAllNavigates.EndUpdate(True)
        oShapeList = Nothing

        i_ShapeIDDic.Clear()
        i_ShapeNameDic.Clear()

        ' Locks the page so the layout can't be edited. The buttons stay selectable.
        Me.UmlAllNavigates.ActivePage.Locked = True
        If iFuncCount > 0 Then

            ' Selects the first button and calls the handler directly, so the first guide is shown
            ' as soon as the form opens.
            Me.UmlAllNavigates.ActivePage.SelectedItem = Me.UmlAllNavigates.ActivePage.ShapeList(0)

            Me.UmlAllNavigates_ShapeSelected(Me.UmlAllNavigates, Me.UmlAllNavigates.ActivePage.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' Returns the bounding box of the page's shapes whose Left and Top lie strictly between 0 and
    ''' 20000. Shapes placed exactly at 0 are left out. If no shape qualifies, the result is an
    ''' empty rectangle at the origin.
    ''' </summary>
    Private Function pGetShapesRect(ByVal oUmlEditor As NetPageCtl) As Rectangle

        Dim oShape As Shapes.RptShapeBase
        Dim i As Integer
        Dim leftMost, rightMost As Integer
        Dim topMost, bottomMost As Integer
        leftMost = 0
        rightMost = 0
        topMost = 0
        bottomMost = 0

        Dim bFound As Boolean

        bFound = False
        With oUmlEditor.ActivePage
            With .ShapeList
                For i = 0 To .UBound
                    oShape = .Item(i)
                    If oShape.Left > 0 AndAlso oShape.Left < 20000 AndAlso oShape.Top > 0 AndAlso oShape.Top < 20000 Then
                        ' The first qualifying shape sets all four edges. Later shapes only widen
                        ' the box.
                        If Not bFound Then
                            leftMost = oShape.Left
                            rightMost = oShape.Left + oShape.Width
                            topMost = oShape.Top
                            bottomMost = oShape.Top + oShape.Height
                        Else
                            If leftMost > oShape.Left Then leftMost = oShape.Left
                            If rightMost < oShape.Left + oShape.Width Then rightMost = oShape.Left + oShape.Width
                            If topMost > oShape.Top Then topMost = oShape.Top
                            If bottomMost < oShape.Top + oShape.Height Then bottomMost = oShape.Top + oShape.Height
                        End If
                        bFound = True
                    End If
                Next
            End With
        End With

        Return Rectangle.FromLTRB(leftMost, topMost, rightMost, bottomMost)
    End Function


    ''' <summary>
    ''' Final styling applied after the other formatting. Image buttons are centred, and connector
    ''' arrows get a white hairline border with a light blue fill.
    ''' </summary>
    Private Sub OnFormatShape(ByVal oShape As Shapes.RptShapeBase)
        If TypeOf oShape Is Shapes.RptImageButton Then
            oShape.Style.Alignment.Horizontal = Enums.HorizontalAlignment.Center
        ElseIf TypeOf oShape Is Shapes.RptConnectorArrow Then
            oShape.Style.SetBorders(Color.White, Border.LineStyle.Solid, Border.LineWeight.Hairline)
            oShape.Style.Interior.Color = Color.LightBlue
        End If

    End Sub

    ''' <summary>
    ''' Shows one guide's drawing in the right editor. It fetches the record's detail, clears the
    ''' editor, and loads the stored bytes if there are any. Then it prepares every top-level shape
    ''' through pDoWithShape and locks the page.
    ''' </summary>
    Private Sub LoadNavContent(ByVal oFirstNavNoticeRecord As CFirstNavNoticeTbl.CFirstNavNoticeRecord)
        oFirstNavNoticeRecord.GetDetail()
        Me.UmlEditor.BeginUpdate()
        ' Cleared before the empty checks, so a guide without content shows a blank page instead
        ' of the previous guide's drawing.
        Me.UmlEditor.ActivePage.ShapeList.Clear()
        Me.UmlEditor.EndUpdate(True)
        If oFirstNavNoticeRecord.NavContent Is Nothing Then
            Exit Sub
        End If
        If oFirstNavNoticeRecord.NavContent.Length < 1 Then
            Exit Sub
        End If
        Dim oMemoryReader As New lbcMemoryReader(oFirstNavNoticeRecord.NavContent)
        Dim oBinReader As BinaryReader = oMemoryReader.GetBinReader()
        Me.UmlEditor.LoadFile(oBinReader.BaseStream)
        oMemoryReader.Close()
        oMemoryReader.Dispose()
        oMemoryReader = Nothing

        ' The bytes are released once they are loaded. Each new selection therefore calls
        ' GetDetail again.
        oFirstNavNoticeRecord.NavContent = Nothing
        Me.AdjustPaperSzAfterPage()


        oBinReader = Nothing

        Dim oConnector As RptConnector

        Dim oFunc As CFunc

        oConnector = Nothing

        Dim oCurrentUser As CUserTbl.CUserRecord
        oFunc = Nothing

        oCurrentUser = g_App.CurrentUser
        Dim iMsID As Integer = 0
        Dim bIsMs1 As Boolean = False



        Dim oShapeList As Shapes.RptShapeList

        oShapeList = Me.UmlEditor.ActivePage.ShapeList
        Dim oShape As RptShapeBase
        Me.UmlEditor.BeginUpdate()
        For i As Integer = 0 To oShapeList.UBound
            oShape = oShapeList(i)
            ' Offsets of 0 mean grouped shapes keep their stored positions.
            Me.pDoWithShape(oShape, oCurrentUser, 0, 0)
        Next
        ' Clears any selection saved in the file and hides the page border, so the guide reads as
        ' a plain picture.
        Me.UmlEditor.ActivePage.SelectedItem = Nothing
        Me.UmlEditor.ActivePage.Style.SetBorders(Color.DarkGray, Border.LineStyle.None, Border.LineWeight.None)
        Me.UmlEditor.EndUpdate(True)
        oShapeList = Nothing
        ''锁住整个页面
        Me.UmlEditor.ActivePage.Locked = True
    End Sub

    ''' <summary>
    ''' Prepares one shape and, for containers, its child shapes through recursion. Image buttons
    ''' are linked to the function whose ID is their name, enabled only if the user has that right,
    ''' and stay selectable. All other shapes become read-only and can't be selected.
    ''' </summary>
    Private Sub pDoWithShape(ByVal oShape As Shapes.RptShapeBase, ByVal oCurrentUser As CUserTbl.CUserRecord _
                           , ByVal tOffsetX As Integer, ByVal tOffsetY As Integer)
        Dim Id As Integer


        Dim oConnector As RptConnector = Nothing
        Dim oChildShape As RptShapeBase
        Dim oContainer As RptContainerBase
        Dim i As Integer
        If TypeOf oShape Is RptImageButton Then
            Me.pUpdateImageButton(oShape)
            Id = TxtToNum(oShape.Name)
            oShape.Enabled = oCurrentUser.CheckRight(Id)
            Me.pFormatProgramShape(oShape)
        ElseIf TypeOf oShape Is dorteVel.Shapes.RptConnectorArrow Then
            oConnector = oShape
            pFormatNoProgramShape(oShape)
        ElseIf oShape.IsContainer Then
            oContainer = oShape
            pFormatNoProgramShape(oShape)
            ' Child shapes get the same offsets as their container, and are not shifted from it.
            For i = 0 To oContainer.ShapeList.UBound
                oChildShape = oContainer.ShapeList.Item(i)
                Me.pDoWithShape(oChildShape, oCurrentUser, tOffsetX, tOffsetY)
            Next
        Else
            pFormatNoProgramShape(oShape)
        End If
        Me.OnFormatShape(oShape)
        ' Only shapes inside a group are shifted. A connector is moved only when it has no shape
        ' attached at its start, because an attached connector follows its shape.
        If oShape.ParentContainer.Type1 = Shapes.NetRptShapeTypeA.sGroup Then
            If Not oShape.IsConnector Then
                oShape.Location = New Point(oShape.Left + tOffsetX, oShape.Top + tOffsetY)
            Else
                oConnector = oShape
                If oConnector.GetConnectedShapeStart Is Nothing Then
                    oShape.Location = New Point(oShape.Left + tOffsetX, oShape.Top + tOffsetY)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Loads a record's drawing into UmlEditor and returns its paper size. Empty or missing content
    ''' gives Size.Empty. It shares the loading steps and side effects of LoadNavContent, but leaves
    ''' the shapes unprepared.
    ''' </summary>
    Private Function GetNavPageSize(ByVal oFirstNavNoticeRecord As CFirstNavNoticeTbl.CFirstNavNoticeRecord) As Size

        oFirstNavNoticeRecord.GetDetail()
        Me.UmlEditor.BeginUpdate()
        Me.UmlEditor.ActivePage.ShapeList.Clear()
        Me.UmlEditor.EndUpdate(True)
        If oFirstNavNoticeRecord.NavContent Is Nothing Then
            Return Size.Empty
        End If
        If oFirstNavNoticeRecord.NavContent.Length < 1 Then
            Return Size.Empty
        End If
        Dim oMemoryReader As New lbcMemoryReader(oFirstNavNoticeRecord.NavContent)
        Dim oBinReader As BinaryReader = oMemoryReader.GetBinReader()
        Me.UmlEditor.LoadFile(oBinReader.BaseStream)
        oMemoryReader.Close()
        oMemoryReader.Dispose()
        oMemoryReader = Nothing

        oFirstNavNoticeRecord.NavContent = Nothing


        oBinReader = Nothing

        Return New Size(Me.UmlEditor.ActivePage.Paper.Width, Me.UmlEditor.ActivePage.Paper.Height)

    End Function

    ''' <summary>
    ''' Replaces the stored image and text of a function button with the function's current large
    ''' icon and button text. If the ID is not in the right manager's function table, the button
    ''' keeps what the file held. If the icon key is missing, only the text changes.
    ''' </summary>
    Private Sub pUpdateImageButton(ByVal oShape As RptShapeBase)
        Dim iFuncID As Integer


        iFuncID = TxtToNum(oShape.Name)

        Dim oFunc As CFunc
        If Me.m_RightManager.Funcs.ContainsKey(iFuncID) Then
            oFunc = Me.m_RightManager.Funcs.Item(iFuncID)

            If Me.ImgList.Images.ContainsKey(oFunc.BigIcon) Then
                CType(oShape, dorteVel.Shapes.RptImageButton).Image() = Me.ImgList.Images.Item(oFunc.BigIcon)
            End If

            oShape.Text = oFunc.GetButtonText()

        End If

    End Sub

    Private Sub pFormatProgramShape(ByVal oShape As RptShapeBase)
        ' Function buttons can't be moved or resized but stay selectable, so the user can click
        ' them.
        oShape.CanResize = False
        oShape.CanMove = False
        oShape.Style.Alignment.Horizontal = Enums.HorizontalAlignment.Center
        oShape.Style.SetBorders(Color.Gray, Border.LineStyle.Solid, Border.LineWeight.Thin)
        oShape.Visible = True
    End Sub

    Private Sub pFormatNoProgramShape(ByVal oShape As RptShapeBase)
        oShape.CanResize = False
        oShape.CanMove = False
        ' Other shapes can't be selected or edited, so clicks only reach function buttons.
        oShape.CanSelect = False
        oShape.Visible = True
        oShape.ReadOnly = True
    End Sub


    Public Sub Init(ByVal oRightManager As lbDataAccessHelper.lbnUserRight.CRightManager, ByVal bReadOnly As Boolean)
        Me.m_RightManager = oRightManager
        Me.m_ReadOnly = bReadOnly
    End Sub

    ''' <summary>
    ''' Runs the function behind a clicked button in the guide drawing. Disabled buttons, which the
    ''' user has no right to, are ignored. The function is looked up by the button name in g_App.UR.
    ''' </summary>
    Private Sub UmlEditor_ClickShape(ByVal sender As Object, ByVal oShape As RptShapeBase) Handles UmlEditor.ClickShape

        Dim oFunc As CFunc

        If TypeOf oShape Is dorteVel.Shapes.RptImageButton Then
            If Not oShape.Enabled Then
                Exit Sub
            End If

            Dim frmMain As IMainForm
            Dim oExecArgs As CFuncExecArgs

            Dim iMenuID As Integer


            frmMain = g_App.MainForm

            oFunc = g_App.UR.Funcs(oShape.Name)
            If Not oFunc Is Nothing Then

                ' Clears the main form's menu execution state before a new function starts.
                frmMain.ResetMenuExec()

                oExecArgs = New CFuncExecArgs(oFunc, lbeExecMethod.ClickImageButton)
                iMenuID = oFunc.FuncType
                ' Top, normal and shortcut menu items go through OnExecMenuItemFunc with this form
                ' as the sender. All other function types go straight to ExecMenuItemFunc.
                Select Case iMenuID
                    Case CFuncTypeList.TopMenuItem
                        frmMain.OnExecMenuItemFunc(Me, oExecArgs)
                    Case CFuncTypeList.NormalMenuItem, CFuncTypeList.ShortCutMenuItem
                        frmMain.OnExecMenuItemFunc(Me, oExecArgs)
                    Case Else
                        frmMain.ExecMenuItemFunc(oExecArgs)
                End Select
            End If
        End If
    End Sub

    Private Sub UmlEditor_DoubleClickShape(ByVal sender As Object, ByVal oShape As RptShapeBase) Handles UmlEditor.DoubleClickShape
        Dim vValue As Integer = 0
    End Sub

    ''' <summary>
    ''' Shows the guide for the chosen left button. Reselecting the guide already shown is skipped.
    ''' Otherwise a new record with that NavigateID is created and its drawing is loaded inside a DB
    ''' task. The step buttons are updated whether the load succeeds or fails.
    ''' </summary>
    Private Sub UmlAllNavigates_ShapeSelected(ByVal sender As Object, ByVal oShape As RptShapeBase) Handles UmlAllNavigates.ShapeSelected
        If TypeOf oShape Is dorteVel.Shapes.RptImageButton Then
            If Not oShape.Enabled Then
                Exit Sub
            End If
            If Not Me.m_FirstNavNoticeRecord Is Nothing Then
                If Me.m_FirstNavNoticeRecord.NavigateID = TxtToNum(oShape.Name) Then
                    Exit Sub
                End If

            End If
            ' A fresh record is created for each selection. Only NavigateID is set, and
            ' LoadNavContent fills the rest through GetDetail.
            Me.m_FirstNavNoticeRecord = Me.m_FirstNavNoticeTbl.NewRecord(lbeRecordState.rsAdded)
            Me.m_FirstNavNoticeRecord.NavigateID = TxtToNum(oShape.Name)
            Try
                g_App.DB.BeginTask()
                Me.LoadNavContent(Me.m_FirstNavNoticeRecord)
                ' A failed load disables the editor, and the next successful load enables it
                ' again.
                If Not Me.UmlEditor.Enabled Then
                    Me.UmlEditor.Enabled = True
                End If


            Catch ex As Exception
                Me.UmlEditor.Enabled = False
                MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Finally
                g_App.DB.EndTask()
            End Try
            Me.pManageNavButtons()
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub frmFirstNavNotice_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The window size does not change the paper. This only re-syncs the right editor with its
        ' loaded page.
        Me.AdjustPaperSzAfterPage()
    End Sub

    ''' <summary>
    ''' Moves the selection to the next button. The guide content and the step buttons are refreshed
    ''' only through UmlAllNavigates_ShapeSelected.
    ''' </summary>
    Private Sub btnNextStep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextStep.Click
        Dim oPage As RptPage
        Dim oSelectedShape As Shapes.RptShapeBase
        Dim iIndex As Integer

        oPage = Me.UmlAllNavigates.ActivePage
        iIndex = Me.pGetCurNavIndex()
        ' On the last button the index equals UBound, so nothing happens.
        If iIndex < oPage.ShapeList.UBound AndAlso oPage.ShapeList.Count > 0 Then
            oSelectedShape = oPage.ShapeList.Item(iIndex + 1)
            oPage.SelectedItem = oSelectedShape
        End If

        oPage = Nothing
    End Sub

    Private Sub btnPrevStep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevStep.Click
        Dim oPage As RptPage
        Dim oSelectedShape As Shapes.RptShapeBase
        Dim iIndex As Integer

        oPage = Me.UmlAllNavigates.ActivePage
        iIndex = Me.pGetCurNavIndex()
        ' On the first button, or with no selection (index 0), nothing happens.
        If iIndex > 0 AndAlso oPage.ShapeList.Count > 0 Then
            oSelectedShape = oPage.ShapeList.Item(iIndex - 1)
            oPage.SelectedItem = oSelectedShape
        End If

        oPage = Nothing
    End Sub

    ''' <summary>
    ''' Returns the list position of the selected left button. It returns 0 when nothing is selected
    ''' or the selection is not in the list, so those cases act like the first button.
    ''' </summary>
    Private Function pGetCurNavIndex() As Integer
        Dim i As Integer
        Dim oPage As RptPage
        Dim oSelectedShape As Shapes.RptShapeBase
        Dim oTempShape As Shapes.RptShapeBase

        oPage = Me.UmlAllNavigates.ActivePage
        oSelectedShape = oPage.SelectedItem
        If oSelectedShape Is Nothing Then
            Return 0
        End If
        If oPage.ShapeList.Count > 0 Then
            For i = 0 To oPage.ShapeList.UBound
                oTempShape = oPage.ShapeList.Item(i)
                If oTempShape Is oSelectedShape Then
                    Return i
                End If
            Next
        End If

        Return 0
    End Function

    Private Sub pManageNavButtons()
        Dim iIndex As Integer
        Dim oPage As RptPage

        oPage = Me.UmlAllNavigates.ActivePage
        ' With zero or one guide there is nowhere to step, so both buttons are disabled.
        If oPage.ShapeList.Count <= 1 Then
            Me.btnNextStep.Enabled = False
            Me.btnPrevStep.Enabled = False
        Else
            iIndex = Me.pGetCurNavIndex()

            If iIndex <= 0 AndAlso oPage.ShapeList.Count > 1 Then
                ''first
                Me.btnPrevStep.Enabled = False
                Me.btnNextStep.Enabled = True
            ElseIf iIndex >= oPage.ShapeList.UBound AndAlso oPage.ShapeList.Count > 1 Then
                Me.btnPrevStep.Enabled = True
                Me.btnNextStep.Enabled = False
            ElseIf oPage.ShapeList.Count > 1 Then
                Me.btnPrevStep.Enabled = True
                Me.btnNextStep.Enabled = True
            End If
        End If
        oPage = Nothing
    End Sub

End Class
