' Represents one report page: it holds the page's paper size, scroll state, selection, undo
' history and a mouse-operation manager, and it routes keyboard and mouse input either to the
' selected shape or to that manager. Saving and loading go through named subfiles inside an
' FRootFile. WriteToSubfile writes the page with Write, reads it back into a throwaway page to
' check it, and only then copies it to a "bak" subfile. ReadFromSubfile falls back to that backup
' once if reading fails. Read and Write raise a flag that stops Changed from firing page-changed
' notifications during serialization. The header fields are handled separately by WriteHead and
' ReadHead, which must keep the same field order.
Imports priraRex.lbnFiles
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports lbDrawEngine.Enums
Imports lbDrawEngine.lbnUtilities
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.dorteVel.Actions
Imports lbDrawEngine.dorteVel.Shapes.Editors


Namespace lbDrawEngine.dorteVel.Shapes
''' <summary>
''' Most members call Me.Root without testing HasRoot: the selection setters, Changed, PageVersion,
''' the error logging and the load and save notifications. Only the BeginUpdate/EndUpdate brackets
''' and ClosePage test HasRoot, so a page is expected to have a Root.
''' </summary>
Public Class RptPage
    Inherits RptLowestContainer

    ''' <summary>
    ''' Starts as "A4" in the constructor and is overwritten by Read. Its Width and Height drive
    ''' Size through UpdateSizeFromPaper and the client rectangle through SyncWithPaper.
    ''' </summary>
    Private m_Paper As lbcDocumentPaper

#Region "ScrollBase"
    ''' <summary>
    ''' Serialized right after the paper in both Read and Write. The ScrollBaseInfo setter copies
    ''' values into it with CopyFrom instead of replacing it.
    ''' </summary>
    Private m_ScrollBaseInfo As TScrollBaseInfo


#End Region

    ''' <summary>
    ''' The shape currently flagged as under the mouse. Only MouseHitTest changes it, and it always
    ''' clears the old shape's MouseHitTesting flag before flagging a new one.
    ''' </summary>
    Public MouseHitTestObject As RptShapeBase
    Public ActiveContainer As RptContainerBase

    ''' <summary>
    ''' Sets only Size from the paper's width and height. The client rectangle is updated separately
    ''' by SyncWithPaper.
    ''' </summary>
    Public Sub UpdateSizeFromPaper(ByVal oPaper As lbcDocumentPaper)
        Me.Size = New Size(oPaper.Width, oPaper.Height)
    End Sub

    Public Sub UpdateSizeFromPaper()
        UpdateSizeFromPaper(Paper)
    End Sub


#Region "Read / Write"

    Private m_PageVersion As Byte

    Public Property PageVersion() As Byte
        Get
            Return m_PageVersion
        End Get
        Set(ByVal value As Byte)
            ' Notifies Root only on a real change. Because the constructor assigns this property,
            ' Root must already be usable when the page is constructed. ReadHead writes the field
            ' directly, so loading a header raises no notification.
            If (m_PageVersion <> value) Then
                m_PageVersion = value
                Me.Root.OnShapeNameTextChanged(Nothing)
            End If
        End Set
    End Property

#End Region


#Region "Selection"
    Private m_SelectionMode As NetRptSelectionMode

    Public Property SelectionMode() As NetRptSelectionMode
        Get
            Return m_SelectionMode
        End Get
        Set(ByVal value As NetRptSelectionMode)
            m_SelectionMode = value
        End Set
    End Property


#End Region


    ''' <summary>
    ''' Page state flags that are persisted as one byte in the header by WriteHead and ReadHead.
    ''' </summary>
    Protected m_PageStateArray As MyBitArray
    Private m_Password As String = ""

    Public Property Password() As String
        Get
            Return m_Password
        End Get
        Set(ByVal value As String)
            If (value <> m_Password) Then
                m_Password = value
            End If
        End Set
    End Property

    Public Function HasChildren() As Boolean
        Return (Me.ShapeList.Count > 0)
    End Function

    ''' <summary>
    ''' Example: a shape at index 2 with forward = True gives the shape at index 3. Moving past
    ''' either end returns Nothing instead of wrapping. If IndexOf yields -1 for a shape not in the
    ''' list, moving forward lands on index 0.
    ''' </summary>
    Public Function GetNextControl(ByVal oShape As RptShapeBase, ByVal forward As Boolean) As RptShapeBase
        Dim pos As Integer = Me.ShapeList.IndexOf(oShape) + IIf(forward, 1, -1)
        If (Me.ShapeList.IndexIsValid(pos)) Then
            Return Me.ShapeList(pos)
        End If
        Return Nothing
    End Function

    Private m_isLoaded As Boolean
    Public ReadOnly Property IsLoaded() As Boolean
        Get
            Return m_isLoaded
        End Get
    End Property

    ''' <summary>
    ''' True while Read or Write is running. The Changed setter checks it so that loading or saving
    ''' does not report the page as edited.
    ''' </summary>
    Private m_IsWriteReading As Boolean
    Friend Function IsWriteReading() As Boolean
        Return m_IsWriteReading
    End Function

    Friend Property ScrollBaseInfo() As TScrollBaseInfo
        Get
            Return m_ScrollBaseInfo
        End Get
        Set(ByVal value As TScrollBaseInfo)
            m_ScrollBaseInfo.CopyFrom(value)
        End Set
    End Property


    ''' <summary>
    ''' Any non-empty password gives the protected icon, for example "x" gives "PageProtectedIcon".
    ''' </summary>
    Public Overrides Function GetIconKey() As String
        If Len(Me.Password) > 0 Then
            Return "PageProtectedIcon"
        Else
            Return "PageIcon"
        End If
    End Function


#Region "Rpeort Engine Feature Implemetation"
    Private m_ActionManager As FActionManager
    Public ReadOnly Property ActionManager() As FActionManager
        Get
            If m_ActionManager Is Nothing Then
                ' Created lazily with the page's Root. It is cleared after each successful save
                ' and after every load, so undo history does not survive either.
                m_ActionManager = New FActionManager(Root)
            End If
            Return m_ActionManager
        End Get
    End Property


    Private m_Changed As Boolean
    Public Property Changed() As Boolean
        Get
            Return m_Changed
        End Get
        Set(ByVal value As Boolean)
            ' Only a change from False to True, made outside Read or Write, raises OnPageChanged.
            ' Clearing the flag is silent. GetTabText shows the flag as a trailing "*".
            If (m_Changed <> value) Then
                m_Changed = value

                If Not (Me.IsWriteReading) AndAlso (value = True) Then
                    Me.Root.OnPageChanged(Me)
                End If

            End If
        End Set
    End Property

    Private m_PageSubFileName As String
    Public Property PageSubFileName() As String
        Get
            Return m_PageSubFileName
        End Get
        Set(ByVal value As String)
            ' The value is trimmed, so a name made only of blanks becomes empty. AutoSave then
            ' falls back to the ID-based name from GetSubfileName.
            m_PageSubFileName = Trim(value)
        End Set
    End Property
#End Region
#Region "Selection"

    Private m_SelectedItem As RptShapeBase

    Public Property SelectedItem() As RptShapeBase
        Get
            Return m_SelectedItem
        End Get
        Set(ByVal value As RptShapeBase)
            ' On a locked page, disabled or unselectable shapes are ignored. Assigning Nothing
            ' still goes through and clears the selection.
            If (Me.Locked) AndAlso (value IsNot Nothing) Then
                If (value.Enabled = False) OrElse (value.CanSelect = False) Then
                    Return
                End If
            End If

            Dim oOldShape As RptShapeBase = Me.SelectedItem

            ' Re-selecting the same shape is a no-op. Assigning Nothing when nothing is selected
            ' still raises the before and after events.
            If (value IsNot Nothing) AndAlso (oOldShape Is value) Then
                Return
            End If

            ' Any handler of OnBeforeShapeSelected can veto the change by setting Cancel, and then
            ' no state is touched.
            Dim args As New RptBeforeShapeSelectedArgs(oOldShape, value)
            Me.Root.OnBeforeShapeSelected(args)
            If (args.Cancel) Then
                Return
            End If

            Me.BeginUpdate()

            ' A single selection replaces any multi-selection built up by AddToSelection.
            Me.SelectedItems.Clear()

            If (oOldShape Is Nothing) = False Then
                oOldShape.Selected = False
            End If

            m_SelectedItem = value

            If (m_SelectedItem Is Nothing) = False Then
                m_SelectedItem.Selected = True
            End If

            ' Any open in-place editor is closed whenever the selection actually changes.
            Root.EditorManager.HideEditor(False)

            Me.EndUpdate(True)

            ' Raised after EndUpdate, so handlers see the new Selected flags already applied.
            Me.Root.OnShapeSelected(Me.m_SelectedItem)

        End Set
    End Property

    Private m_SelectedItems As RptSelectedItems
    Public ReadOnly Property SelectedItems() As RptSelectedItems
        Get
            If (m_SelectedItems Is Nothing) Then
                m_SelectedItems = New RptSelectedItems()
            End If
            Return m_SelectedItems
        End Get
    End Property

    Private m_Selection As RptSelection
    Public ReadOnly Property Selection() As RptSelection
        Get
            If m_Selection Is Nothing Then
                m_Selection = New RptSelection(Me.Root)
            End If
            Return m_Selection
        End Get
    End Property

    ''' <summary>
    ''' On a locked page only CanSelect is checked here, while the SelectedItem setter also rejects
    ''' disabled shapes.
    ''' </summary>
    Public Sub AddToSelection(ByVal oSelectedItem As RptShapeBase)

        If (Me.Locked) AndAlso (oSelectedItem IsNot Nothing) Then
            If (oSelectedItem.CanSelect = False) Then
                Return
            End If
        End If

        ' In single-selection mode this goes through the SelectedItem setter, including its
        ' cancellable before-event.
        If (SelectionMode = NetRptSelectionMode.SingleSelection) Then
            Me.SelectedItem = oSelectedItem
            Return
        End If

        Me.BeginUpdate()

        ' In multi-selection mode the shape is only added to SelectedItems. SelectedItem is
        ' unchanged and no selection events are raised.
        Me.SelectedItems.Add(oSelectedItem)

        Me.EndUpdate(True)

    End Sub


    ''' <summary>
    ''' A shape counts as selected if it is the primary SelectedItem or is in SelectedItems.
    ''' OnMouseMove uses this so that move and resize signs are offered only over selected shapes.
    ''' </summary>
    Friend Function F_IsAlreadySelected(ByVal oShape As RptShapeBase) As Boolean
        Dim bResult As Boolean
        If (Me.SelectedItem Is oShape) Then
            Return True
        Else
            bResult = Me.SelectedItems.Contains(oShape)

            If (bResult) Then
                Return True
            End If
        End If

        Return False
    End Function

#End Region

    Public ReadOnly Property Paper() As lbcDocumentPaper
        Get
            Return m_Paper
        End Get
    End Property

    Public Function GetSubfileName() As String
        Return gSubfileName(ID)
    End Function

    ''' <summary>
    ''' Example: page ID 7 gives "P7.pge", and the backup copy used by the save and load routines is
    ''' "P7.pgebak".
    ''' </summary>
    Public Shared Function gSubfileName(ByVal nPageID As Integer) As String
        Return "P" & nPageID & ".pge"
    End Function

    Private Sub AdjustIfPaperNotRight()
        ' A paper read with no scale unit is reset to a custom pixel paper of size 0 by 0, keeping
        ' its orientation.
        If (m_Paper.PageUnit = lbeScaleMode.smNone) Then
            m_Paper.SetPaper(lbePaperType.Custom, lbeScaleMode.smPixel, New SizeF(0, 0), m_Paper.Orientation)
        End If
    End Sub


    ''' <summary>
    ''' The read order must mirror Write: paper, then scroll info, then the base container data. The
    ''' flag is cleared in Finally, so a failed read does not leave Changed notifications
    ''' suppressed.
    ''' </summary>
    Public Overrides Sub Read(ByVal rd As System.IO.BinaryReader)
        m_IsWriteReading = True
        Try

        '首先读入纸张信息
        m_Paper.Read(rd)

        AdjustIfPaperNotRight()


        ' No branch reads anything, so the stored layout is the same for every page version.
        Select Case Me.PageVersion
            Case 1
                'Do Nothing

            Case 2
                'Do Nothing
            Case 3

        End Select

        '读入Scroll Base Info
        m_ScrollBaseInfo.Read(rd)

        MyBase.Read(rd)

        ' Runs after the base data is read, so the client rectangle always ends up matching the
        ' paper just loaded.
        SyncWithPaper()

        Finally
            m_IsWriteReading = False
        End Try

    End Sub

    ''' <summary>
    ''' Writes paper, scroll info and then the base container data, the exact order Read expects.
    ''' </summary>
    Public Overrides Sub Write(ByVal wt As System.IO.BinaryWriter)
        m_IsWriteReading = True

        Me.m_Paper.Write(wt)

        m_ScrollBaseInfo.Write(wt)

        Const CursorPageVersion As Integer = 2
        Select Case CursorPageVersion
            Case 1
                'Do Nothing
            Case 2
                'Do Nothing
            Case 3


        End Select

        MyBase.Write(wt)
        m_IsWriteReading = False
    End Sub

    ''' <summary>
    ''' Copies only the paper's width and height into m_ClientRect. Its location is left as it is.
    ''' </summary>
    Friend Sub SyncWithPaper()
        With Me.Paper
            m_ClientRect.Width = .Width
            m_ClientRect.Height = .Height
        End With
    End Sub

    ''' <summary>
    ''' The order must match WriteHead exactly: Int32 ID, Int32 package ID, state byte, name string,
    ''' version byte, password string, then four Int32 values that are read but not kept.
    ''' </summary>
    Public Sub ReadHead(ByVal rd As System.IO.BinaryReader)

        m_ID = rd.ReadInt32

        m_PackageID = rd.ReadInt32

        m_PageStateArray.ByteValue = rd.ReadByte()

        m_Name = rd.ReadString

        m_PageVersion = rd.ReadByte()
        m_Password = rd.ReadString

        'Temp data
        rd.ReadInt32()

        Dim AddRefresh As Integer = rd.ReadInt32
        Dim Frequency As Integer = rd.ReadInt32
        Dim TextFrequency As Integer = rd.ReadInt32
    End Sub

    ''' <summary>
    ''' The four trailing integers 2, 3, 4 and 5 are fixed values that keep the header at the length
    ''' ReadHead consumes.
    ''' </summary>
    Public Sub WriteHead(ByVal wt As System.IO.BinaryWriter)
        wt.Write(m_ID)
        wt.Write(m_PackageID)
        wt.Write(m_PageStateArray.ByteValue)
        wt.Write(m_Name)

        wt.Write(PageVersion)
        wt.Write(m_Password)

        'Tempt data for version compatible
        wt.Write(CInt(2))
        wt.Write(CInt(3))
        wt.Write(CInt(4))
        wt.Write(CInt(5))
    End Sub

    Public Sub AutoSave(ByVal oRootFile As FRootFile)
        AutoSave(oRootFile, Me.PageSubFileName)
    End Sub

    ''' <summary>
    ''' The page is written when it has changed, or when its subfile does not yet exist, so a new
    ''' unchanged page is still stored once.
    ''' </summary>
    Public Sub AutoSave(ByVal oRootFile As FRootFile, ByVal sPageSubfileName As String)
        Dim sSubfileName As String = sPageSubfileName
        If (Len(sSubfileName) < 1) Then
            '' Save to Current subfilename
            sSubfileName = GetSubfileName()
        End If

        If (Me.Changed) Then
            WriteToSubfile(oRootFile, sSubfileName)
        Else
            '' if not changed, check if already exists
            If Not oRootFile.SubfileInfoList.ContainsName(sSubfileName) Then
                WriteToSubfile(oRootFile, sSubfileName)
            End If
        End If

    End Sub


    Public Sub WriteToSubfile(ByVal oRootFile As FRootFile, Optional ByVal sPageSubfileName As String = "")

        ' Root updates are suspended for the whole write and verify sequence and resumed before
        ' the saved notifications are raised.
        If (Me.HasRoot) Then
            Me.Root.BeginUpdate()
        End If

        Dim sSubfileName As String = sPageSubfileName
        If (Len(sSubfileName) < 1) Then
            '' Save to Current subfilename
            sSubfileName = GetSubfileName()
        End If

        Dim oSubFile As FSubfile
        ' The writer is opened with False and the file is closed in Finally with True, whereas the
        ' read paths close with False.
        oSubFile = oRootFile.SubFileManager.OpenOrCreate(sSubfileName)
        Dim wt As FBinaryWriter
        wt = oSubFile.OpenBinaryWriter(False)

        Dim bHasErr As Boolean = False
        Dim sErr As String = ""
        Try
            Me.Write(wt)

            wt.Flush()
            wt.Close()

        Catch ex As Exception
            bHasErr = True
            sErr = ex.Message

            Me.Root.AddLog(" WriteToSubfile   写文件错误: " & ex.Message)

        Finally
            oSubFile.CloseFile(True)
        End Try

        ' The written subfile is read back into a separate page. The backup is refreshed only from
        ' a subfile that read back without error.
        If Not (bHasErr) Then
            '一定要测试
            '这是安全措施
            If Me.CheckHasReadError(oRootFile, sSubfileName) Then
                '在写时没有错,可再读时有错,要做处理
                bHasErr = True
            Else
                'Make a copy
                Dim sSubfileBak As String = sSubfileName & "bak"
                oRootFile.SubFileManager.CopySubFile(sSubfileName, sSubfileBak)

            End If

        End If

        If (HasRoot()) Then
            Me.Root.EndUpdate(False)
        End If

        ' On failure Changed stays True, so a later AutoSave tries again. On success the flag is
        ' cleared silently and the undo history is dropped.
        If Not (bHasErr) Then
            Me.Changed = False
            Me.ActionManager.Clear()

            Me.Root.OnPageSaved(Me)

        End If

    End Sub

    ''' <summary>
    ''' Returns True when the subfile is missing or when reading it throws. The temporary page has
    ''' its own m_IsWriteReading flag, so this page's Changed state is not touched.
    ''' </summary>
    Private Function CheckHasReadError(ByVal oRootFile As FRootFile, ByVal sPageSubfileName As String) As Boolean
        If oRootFile.SubFileManager.Contains(sPageSubfileName) Then
            Dim oSubFile As FSubfile
            oSubFile = oRootFile.SubFileManager.OpenExist(sPageSubfileName)

            Dim rd As FBinaryReader
            rd = oSubFile.OpenBinaryReader()

            Dim oPage As New RptPage(Me.Root, False)

            Dim bHasErr As Boolean = False
            Try
                oPage.Read(rd)

                rd.Close()

            Catch ex As Exception
                bHasErr = True

                Me.Root.AddLog(" CheckHasReadError   读文件错误: " & ex.Message)

            Finally
                ' '谨防文件不能真正关闭
                oSubFile.CloseFile(False)

            End Try
            Return bHasErr
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Clears only the shapes and the loaded flag. Paper, selection and undo history are left as
    ''' they are.
    ''' </summary>
    Public Sub ClosePage()
        ShapeList.Clear()
        m_isLoaded = False

        If Me.HasRoot Then
            Me.Root.OnPageClosed(Me)
        End If
    End Sub

    Public Sub ReadFromSubfile(ByVal oRootFile As FRootFile, Optional ByVal sPageSubfileName As String = "")

        If Me.HasRoot Then
            Me.Root.BeginUpdate()
        End If

        Dim sSubfileName As String = sPageSubfileName
        If (Len(sSubfileName) < 1) Then
            ' An empty name means the ID-based name, for example "P7.pge" for ID 7.
            sSubfileName = GetSubfileName()
        Else
            ' A name with no dot that is not in the container gets ".pge" added, so it matches
            ' the names GetSubfileName produces.
            If InStr(sSubfileName, ".", CompareMethod.Text) < 1 AndAlso Not oRootFile.SubfileInfoList.ContainsKey(sSubfileName) Then
                sSubfileName &= ".pge"
            End If
        End If

        ' The backup name is derived from the resolved name, for example "P7.pge" gives
        ' "P7.pgebak".
        Dim sSubfileBak As String = sSubfileName & "bak"
        Dim nIndex As Integer = 0
        Dim bError As Boolean = False

        ' At most two attempts are made. If "P7.pge" fails to read, the loop tries "P7.pgebak" if
        ' it exists. A second failure, or a missing backup, ends the loop. Each failed read is
        ' logged and shown in a message box.
        While (oRootFile.SubfileInfoList.ContainsKey(sSubfileName))

            Dim oSubFile As FSubfile
            oSubFile = oRootFile.SubFileManager.OpenExist(sSubfileName)
            Dim rd As FBinaryReader
            rd = oSubFile.OpenBinaryReader()

            Dim bHasErr As Boolean = False
            Dim sErr As String = ""
            Try
                Me.Read(rd)

                rd.Close()

            Catch ex As Exception
                bHasErr = True
                sErr = ex.Message

                Me.Root.AddLog(" ReadFromSubfile   读文件错误: " & ex.Message)

                MsgBox("读文件错误: " & sErr, MsgBoxStyle.Critical, "ReadFromSubfile")

            Finally
                oSubFile.CloseFile(False)
            End Try

            nIndex += 1
            If (bHasErr) Then
                If nIndex <= 1 Then
                    sSubfileName = sSubfileBak
                Else
                    Exit While
                End If
            Else
                Exit While
            End If

        End While


        ' bError is set only when the last name tried is not in the container. In that case
        ' Changed keeps its earlier value.
        If Not (oRootFile.SubfileInfoList.ContainsKey(sSubfileName)) Then
            bError = True
        End If

        If Me.HasRoot Then
            Me.Root.EndUpdate(False)
        End If

        If Not (bError) Then
            Me.Changed = False
        End If

        ' Whatever the outcome, the undo history is cleared, the page is marked loaded and
        ' OnPageLoaded is raised.
        ActionManager.Clear()

        m_isLoaded = True

        Me.Root.OnPageLoaded(Me)
    End Sub

    ''' <summary>
    ''' Uses the ID-based name, not PageSubFileName, and removes both the page subfile and its "bak"
    ''' copy when they are present.
    ''' </summary>
    Public Sub DeletePagePermanent(ByVal oRootFile As FRootFile)
        Dim sSubfileName As String = GetSubfileName()
        Dim sSubfileBak As String = sSubfileName & "bak"

        If oRootFile.SubfileInfoList.ContainsName(sSubfileName) Then
            oRootFile.SubFileManager.DeleteSubfile(sSubfileName)
        End If

        If oRootFile.SubfileInfoList.ContainsName(sSubfileBak) Then
            oRootFile.SubFileManager.DeleteSubfile(sSubfileBak)
        End If

    End Sub

    Friend Function GetTabText() As String
        Dim sName As String = Me.Name
        ' Examples with ID 3: an empty name gives "3" and the name "Page" gives "Page3". A name
        ' containing a dot is passed through MdlFunctions.LeftString with ".".
        If (Len(sName) < 1) OrElse sName = "Page" Then
            sName &= Me.ID
        Else
            If InStr(sName, ".", CompareMethod.Text) > 0 Then
                sName = MdlFunctions.LeftString(sName, ".")
            End If
        End If

        ' Unsaved changes are marked with a trailing "*", for example "Page3*".
        If (Me.Changed) Then
            sName &= "*"
        End If
        Return sName
    End Function

    Public Sub New(ByVal oRoot As IRoot, ByVal bAddToScr As Boolean)
        ' The base constructor runs first. The paper, version and scroll info are then set to
        ' their defaults before any Read replaces them.
        MyBase.New(oRoot, bAddToScr)

        m_PageStateArray = MyBitArray.GetInstance()

        m_Paper = New lbcDocumentPaper("A4")

        Me.PageVersion = MdlEnums.CurrentRptVersion

        m_ScrollBaseInfo.Init()
    End Sub


#Region "Mouse Proecess"

    '从page 向下 到各控件容器 
    'Page
    ' +--Shape
    '    +--Container1
    '       +--Part1 (a)
    '       +--Part2 (b)   
    '       (a,b是root单位中的任何一个可能的控件)

    '在它下面可以有符标部件
    ' Part 只有Focus 意义
    'Mouse OP Part

    '描述mouse 操作对象

    Public Overrides Sub OnKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        '定义键盘事件对象
        Dim theMouseOPManager As RptMouseOPManager = Me.MouseOPManager
        ' The key is recorded before the editing check, so the manager sees every key down even
        ' while an in-place editor is open.
        theMouseOPManager.CopyKeyDown(e)

        ' While an editor is active, the key goes no further than the manager.
        If (Me.Root.EditorManager.IsStartEditing()) Then
            Return
        End If


        '即使在Editing Text的时候,OnKeyDown会直接下去,
        If (Me.SelectedItem IsNot Nothing) Then
            ' A selected shape takes the key instead of the page's own base handling.
            Me.SelectedItem.OnKeyDown(sender, e)
        Else
            MyBase.OnKeyDown(sender, e)
        End If
    End Sub


    ''' <summary>
    ''' There is no editor check here. The manager sees key presses only when nothing is selected.
    ''' </summary>
    Public Overrides Sub OnKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Me.SelectedItem IsNot Nothing Then
            Me.SelectedItem.OnKeyPress(sender, e)
        Else
            With Me.MouseOPManager
                .KeyPress(sender, e)

                MyBase.OnKeyPress(sender, e)
            End With
        End If
    End Sub

    ''' <summary>
    ''' ResetKeyDown runs first and always, pairing with the CopyKeyDown call in OnKeyDown.
    ''' </summary>
    Public Overrides Sub OnKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        '定义键盘事件对象
        Me.MouseOPManager.ResetKeyDown()

        If (Me.Root.EditorManager.IsStartEditing()) Then
            Return
        End If

        If (Me.SelectedItem IsNot Nothing) Then
            Me.SelectedItem.OnKeyUp(sender, e)
        Else
            MyBase.OnKeyUp(sender, e)
        End If
    End Sub

    Public Overrides Sub OnPreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        If Me.SelectedItem IsNot Nothing Then
            Me.SelectedItem.OnPreviewKeyDown(sender, e)

        Else
            Me.MouseOPManager.PreviewKeyDown(sender, e)

            MyBase.OnPreviewKeyDown(sender, e)
        End If

    End Sub


    ''' <summary>
    ''' The selected shape's answer is returned as it is. The manager decides only when nothing is
    ''' selected.
    ''' </summary>
    Public Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        If Me.SelectedItem IsNot Nothing Then
            Return Me.SelectedItem.ProcessCmdKey(msg, keyData)
        End If

        With Me.MouseOPManager
            Return .ProcessCmdKey(msg, keyData)
        End With

    End Function


    Public Overrides Sub OnMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseClick(sender, e)
    End Sub

    Public Overrides Sub OnMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDoubleClick(sender, e)
    End Sub

    ''' <summary>
    ''' While a mouse sign is active, the manager handles the press instead of the base container.
    ''' </summary>
    Public Overrides Sub OnMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        With Me.MouseOPManager
            If .HasMouseSign Then
                .MouseDown(sender, e)
            Else
                MyBase.OnMouseDown(sender, e)
            End If
        End With
    End Sub

    Public Overrides Sub OnMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        With Me.MouseOPManager

            ' In create-shape mode the manager gets every move directly, with no hit testing.
            If .HasMouseSign AndAlso (.MouseSign = lbeMouseSign.MouseCreateShape) Then
                '创建对象时显示
                .MouseMove(sender, e)
                Return
            End If


            Dim bInPage As Boolean = Me.ContainsScreenPt(e.Location)

            ' A drag is in progress when the left button is held and the manager has both a sign
            ' and an operation object.
            Dim bMouseAlreadyDown As Boolean = (e.Button = MouseButtons.Left) AndAlso (.HasMouseSign = True) AndAlso (.MouseOPObject IsNot Nothing)

            Dim tFindShape As RptShapeBase = Nothing
            If bInPage Then
                '每一层
                tFindShape = Me.FindTopLevelControl(e.Location)
            End If

            If (tFindShape IsNot Nothing) Then
                '找到了,进入对象
                Dim nPostion As Enums.NetRptMarkPostion = NetRptMarkPostion.None

                ' Move, resize and part signs are offered only over shapes that are already
                ' selected. An unselected shape under the pointer resets the manager unless a drag
                ' is in progress.
                If Me.F_IsAlreadySelected(tFindShape) Then
                    Dim bHasPart As Boolean = False

                    ' For a selected container, a part under the pointer takes priority. Otherwise
                    ' a child control under the pointer replaces tFindShape, so its edges are the
                    ' ones tested.
                    If (tFindShape.IsContainer) AndAlso Not (bMouseAlreadyDown) Then
                        '判断是否有Part
                        Dim oCon As RptContainerBase = tFindShape

                        Dim oFoundPart As RptShapeBase = oCon.FindTopLevelPart(e.Location)
                        If (oFoundPart IsNot Nothing) Then
                            .DefaultMouseOPForPart.UpdateData(oFoundPart)
                            .CreateMouseOPForPart(.DefaultMouseOPForPart)

                            bHasPart = True
                        Else
                            Dim opCtl As RptShapeBase = oCon.FindTopLevelControl(e.Location)
                            If (opCtl IsNot Nothing) Then
                                tFindShape = opCtl
                            Else
                                ''找到了Container了的时间
                                oCon.OnMouseMove(sender, e)
                            End If
                        End If

                    End If

                    If Not bHasPart AndAlso Not (bMouseAlreadyDown) Then
                        ' The pointer is converted to the parent's client coordinates. A result
                        ' other than None means it is over a resize mark.
                        Dim pt As Point = tFindShape.ParentContainer.PointToClient(e.Location)
                        nPostion = tFindShape.GetMousePosition(pt)
                        If (nPostion <> NetRptMarkPostion.None) Then
                            '如果可调整大小的,给予外观
                            If (tFindShape.CanResize) Then
                                .DefaultMouseResizeShape.UpdateData(tFindShape, nPostion)
                                .CreateMouseResizeShapeSign(.DefaultMouseResizeShape)
                            End If

                        Else
                            If (tFindShape.IsContainer) Then
                                Dim oCon As RptContainerBase = tFindShape

                                ' If the container handles the move itself, it gets the event and
                                ' no move sign is created.
                                If (oCon.InnerDoWithMouseMove(sender, e)) Then
                                    '已经有处理
                                    '在这个面板中应该得到控制
                                    oCon.OnMouseMove(sender, e)

                                Else

                                    ' A move sign needs the shape to allow moving and its parent
                                    ' container to be unlocked.
                                    If (tFindShape.CanMove) AndAlso Not (tFindShape.ParentContainer.Locked) Then
                                        .DefaultMouseMoveShape.UpdateData(tFindShape)
                                        .CreateMouseMoveShapeSign(.DefaultMouseMoveShape)
                                    End If
                                End If

                            Else
                                If (tFindShape.CanMove) AndAlso Not (tFindShape.ParentContainer.Locked) Then
                                    .DefaultMouseMoveShape.UpdateData(tFindShape)
                                    .CreateMouseMoveShapeSign(.DefaultMouseMoveShape)

                                End If

                            End If

                        End If

                    End If

                Else
                    If Not bMouseAlreadyDown Then
                        .Reset()
                    End If

                End If
            Else
                ' Over empty space during a drag, the drag goes on inside the page. Outside the
                ' page the no-move cursor is shown and processing stops.
                If bMouseAlreadyDown Then
                    If (bInPage) Then
                        '当有移动对象的时候,look 的时候需要到他 
                        .MouseMove(sender, e)
                    Else
                        Me.Root.UpdateCursor(CursorManager.NoMoveCursor)
                    End If
                    Return
                Else
                    .Reset()
                End If
            End If


            ' The manager receives the move after any sign has been chosen above.
            .MouseMove(sender, e)

            ' Hover highlighting is updated only when not dragging, and base handling runs only
            ' when no sign was created.
            If Not bMouseAlreadyDown Then

                Me.MouseHitTest(tFindShape)

                If Not .HasMouseSign() Then
                    MyBase.OnMouseMove(sender, e)
                End If
            End If

        End With
    End Sub

    ''' <summary>
    ''' Prepares the manager's default scroll operation for oShape and makes it the active sign.
    ''' </summary>
    Friend Sub CreateMouseScrollSign(ByVal oShape As RptShapeBase)
        With Me.MouseOPManager
            .DefaultMouseScrollShape.UpdateData(oShape)
            .CreateMouseScrollSign(.DefaultMouseScrollShape)
        End With
    End Sub


    Public Overrides Sub OnMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim bHasMouseSign As Boolean

        With Me.MouseOPManager

            ' Captured before MouseUp runs, so a finished drag or resize is still known after the
            ' manager handles the release.
            bHasMouseSign = (e.Button = MouseButtons.Left) AndAlso .HasMouseSign

            If (e.Button = MouseButtons.Left) Then
                .MouseUp(sender, e)

                Dim oShape As RptShapeBase = Me.FindTopLevelControl(e.Location)
                ' Ctrl+left click adds the shape to the selection. A plain left click on empty
                ' space sets the selection to Nothing. A finished mouse operation keeps the selection.
                If (bHasMouseSign) Then
                    'Do Nothing
                ElseIf (.PressControlKey) Then
                    If (oShape IsNot Nothing) Then
                        ' Selection changes go to Root.ActivePage, not necessarily to this page.
                        Me.Root.ActivePage.AddToSelection(oShape)
                    End If
                Else
                    If (oShape IsNot Nothing) Then
                        oShape.OnMouseUp(sender, e)
                    End If
                    Me.Root.ActivePage.SelectedItem = oShape
                End If

            ElseIf (e.Button = MouseButtons.Right) Then
                '当点击Right,与Selected Items 无关
                Dim oShape As RptShapeBase = Me.Root.ActivePage.SelectedItem
                ' The menu targets the primary SelectedItem and ignores SelectedItems. With no
                ' selection, PopupContextMenu falls back to the page itself.
                Me.PopupContextMenu(Me, oShape, e.Location)
            Else
                MyBase.OnMouseUp(sender, e)
            End If

            ' The manager is reset after every mouse up, so no sign carries over to the next
            ' gesture.
            .Reset()
        End With
    End Sub


    Private m_MouseClickLocation As Point

    Public Sub MouseHitTest(ByVal oShape As RptShapeBase)
        ' Nothing clears and repaints the current highlight, if there is one.
        If oShape Is Nothing Then
            If (MouseHitTestObject IsNot Nothing) Then
                MouseHitTestObject.MouseHitTesting = False
                MouseHitTestObject.RefreshMe()
                MouseHitTestObject = Nothing
            Else
                'No Mouse Hit Test 
            End If
        Else

            ' On a locked page, unselectable or disabled shapes are ignored and the previous
            ' highlight stays.
            If Me.Locked AndAlso (oShape IsNot Nothing) Then
                If (oShape.CanSelect = False) OrElse (oShape.Enabled = False) Then
                    Return
                End If
            End If


            ' Only an actual change repaints, first the old shape and then the new one.
            If (MouseHitTestObject Is oShape) Then
                Return
            Else
                If (MouseHitTestObject IsNot Nothing) Then
                    MouseHitTestObject.MouseHitTesting = False
                    MouseHitTestObject.RefreshMe()
                End If
                MouseHitTestObject = oShape
                oShape.MouseHitTesting = True
                oShape.RefreshMe()

            End If
        End If
    End Sub

    Public Sub PopupContextMenu(ByVal oParentContainer As RptContainerBase, ByVal oShape As RptShapeBase, ByVal tMouseLocation As Point)
        ' AllowPopupMenus is False unless set, so no menu appears by default.
        If (Me.AllowPopupMenus = False) Then
            Return
        End If

        If oShape Is Nothing Then
            oShape = Me
        End If

        ' The shape gets a chance to adjust its menus before the menu strip is fetched.
        If (oShape IsNot Nothing) Then
            oShape.ManagePopupMenus(tMouseLocation)
        End If

        Dim tMenu As ContextMenuStrip = Root.MenuManager.GetPopupMenusStrip(oParentContainer, oShape)
        If (tMenu IsNot Nothing) Then

            ' The location is converted to screen coordinates through Root, and the menu is shown
            ' on Root.ParentCtl().
            Dim tPoint As Point = Root.PointToScreen(tMouseLocation)

            tMenu.Show(Me.Root.ParentCtl(), tPoint)

            ' MouseClickLocation keeps the click point only while a menu was shown. Otherwise it
            ' becomes Point.Empty.
            m_MouseClickLocation = tMouseLocation
        Else
            m_MouseClickLocation = Point.Empty
        End If

    End Sub

    Friend ReadOnly Property MouseClickLocation() As Point
        Get
            Return m_MouseClickLocation
        End Get
    End Property

    Private m_MouseOPManager As RptMouseOPManager
    Public ReadOnly Property MouseOPManager() As RptMouseOPManager
        Get
            ' Created lazily with the page's Root, and shared by every key and mouse handler on
            ' this page.
            If (m_MouseOPManager Is Nothing) Then
                m_MouseOPManager = New RptMouseOPManager(Me.Root)
            End If
            Return m_MouseOPManager
        End Get
    End Property

    Public Sub CreateShape(ByVal oRptShapeType As Type)
        CreateShape(oRptShapeType.FullName)
    End Sub

    ''' <summary>
    ''' This only arms the create sign. The next OnMouseMove goes straight to the manager through
    ''' the create-shape branch.
    ''' </summary>
    Public Sub CreateShape(ByVal RptShapeFullName As String)
        With Me.MouseOPManager
            .DefaultMouseCreateShape.UpdateData(RptShapeFullName)
            .CreateMouseCreateShapeSign(.DefaultMouseCreateShape)
        End With
    End Sub

    ''' <summary>
    ''' Resets the whole manager, so any other active sign is dropped as well as a pending create.
    ''' </summary>
    Public Sub ResetCreateShape()
        Me.MouseOPManager.Reset()
    End Sub

    ''' <summary>
    ''' The file name is given without an extension. The format defaults to Bmp, and the drawer uses
    ''' Root.ParentCtl() together with this page.
    ''' </summary>
    Public Sub ExportToImageFile(ByVal sImageFileNoExt As String, Optional ByVal eImageFormat As NetRptImageFormat = NetRptImageFormat.Bmp)
        Dim oPageDrawer As New RptImageDrawer(Me.Root.ParentCtl(), Me)
        oPageDrawer.ExportTo(sImageFileNoExt, eImageFormat)
    End Sub

    Public AllowPopupMenus As Boolean

#End Region

End Class
End Namespace
