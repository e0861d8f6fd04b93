' Draws every block of an attached root file as a grid of cells in block-manager order, with a
' vertical scrollbar when the rows don't fit. Unused blocks are grey; blocks of the currently
' selected subfile are coral, with their position in that subfile's block list circled. Each cell
' also shows its global block index and size. The four root-file events subscribed in
' AttachRootFile only invalidate the control, so all state is read again in OnPaint. A per-paint
' dictionary caches block positions for the selected subfile.
Imports priraRex.lbnFiles
Imports System.Drawing.Drawing2D

Namespace Global.priraRex
Friend Class CtlBlockInfoList
    Inherits UserControl

    ''' <summary>
    ''' 关联的根文件
    ''' </summary>
    Private m_RootFile As lbnFiles.FRootFile

    ''' <summary>
    ''' Nominal cell size, used only to decide how many columns and rows fit; the real cells are
    ''' then stretched to fill the area.
    ''' </summary>
    Private Const C_BlockWidth As Single = 80.0!
    Private Const C_BlockHeight As Single = 60.0!
    Private Const C_Sep As Integer = 1
    Private Const C_MinLVWidth As Integer = 250

    ''' <summary>
    ''' 绑定一个 根文件到数据
    ''' </summary>
    Public Sub AttachRootFile(ByVal oRootFile As lbnFiles.FRootFile)
        ' Unhooking the previous root file first stops its events from repainting this control.
        If HasRootFile() Then
            DetachRootFile()
        End If
        m_RootFile = oRootFile
        AddHandler m_RootFile.BlockChanged, AddressOf OnBlockChanged
        AddHandler m_RootFile.ClearBlocks, AddressOf OnClearBlocks
        AddHandler m_RootFile.AttachBlockToSubfile, AddressOf OnAttachBlockToSubfile
        AddHandler m_RootFile.SelectedSubFileChanged, AddressOf OnSelectedSubFileChanged
    End Sub

    ''' <summary>
    ''' Set from the root file's selection list; Nothing means no block gets the highlight.
    ''' </summary>
    Private m_SelectedFileInfo As lbnFiles.FSubfileInfo

    ''' <summary>
    ''' Block ID to zero-based position in the selected subfile's block list.
    ''' </summary>
    Private m_SelectedFileDict As Dictionary(Of UInteger, Integer)

    ''' <summary>
    ''' File ID the dictionary was built for; 0 forces a rebuild, and OnPaint resets it on every
    ''' paint.
    ''' </summary>
    Private m_CalcedFileID As UInteger

    ''' <summary>
    ''' 获取未缓冲时计算出来的值
    ''' </summary>
    Private Function SafeGetBlockIndex(ByVal oSelectedFileInfo As lbnFiles.FSubfileInfo, _
            ByVal nFileID As UInteger, ByVal nBlockID As Integer) As Integer
        ' Rebuilds only when the file ID changes, so the subfile is opened once per paint even
        ' though many cells belong to it; a block not found gives -1.
        If m_CalcedFileID = nFileID Then
            If m_SelectedFileDict.ContainsKey(nBlockID) Then
                Return m_SelectedFileDict.Item(nBlockID)
            End If
        Else
            UpdateSelectedFileDict(oSelectedFileInfo)
            m_CalcedFileID = nFileID
            If m_SelectedFileDict.ContainsKey(nBlockID) Then
                Return m_SelectedFileDict.Item(nBlockID)
            End If
        End If
        Return -1
    End Function

    ''' <summary>
    ''' 更新缓冲
    ''' </summary>
    Private Sub UpdateSelectedFileDict(ByVal oSelectedFileInfo As lbnFiles.FSubfileInfo)
        ' Clearing first means a Nothing selection or a failed open leaves an empty map, and every
        ' lookup returns -1.
        m_SelectedFileDict.Clear()

        If oSelectedFileInfo Is Nothing = False Then
            Dim oSub As lbnFiles.FSubfile = Nothing

            ' The files-index and blocks-info files are taken straight from the root file; a
            ' system-required file matching neither leaves oSub Nothing.
            If oSelectedFileInfo.IsSystemRequired() Then
                If oSelectedFileInfo.FileID = m_RootFile.FilesIdxFile.FileID Then
                    oSub = m_RootFile.FilesIdxFile
                ElseIf oSelectedFileInfo.FileID = m_RootFile.BlocksInfoFile.FileID Then
                    oSub = m_RootFile.BlocksInfoFile
                End If
            Else
                oSub = m_RootFile.SubFileManager.OpenExist(oSelectedFileInfo)
            End If

            If oSub Is Nothing = False Then
                ' Positions follow the linked-list order from First; e.g. block IDs 12, 7, 30 map
                ' to 0, 1, 2, so block 7 is labelled 1. A repeated block ID makes Dictionary.Add
                ' throw.
                Dim oNode As LinkedListNode(Of lbnFiles.FBlock) = oSub.Blocks.First
                Dim oBlock As lbnFiles.FBlock
                Dim nIndex As Integer = 0

                While oNode Is Nothing = False
                    oBlock = oNode.Value
                    m_SelectedFileDict.Add(oBlock.BlockID, nIndex)
                    nIndex += 1
                    oNode = oNode.Next
                End While

                ' A file opened here is closed as soon as its block list has been read.
                If Not oSelectedFileInfo.IsSystemRequired() Then
                    ' System-required files are taken from the root file rather than opened here,
                    ' so they are not closed.
                    oSub.CloseFile(True)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' 选择文件变更
    ''' </summary>
    Protected Sub OnSelectedSubFileChanged(ByVal Sender As Object, ByVal e As lbnFiles.SelectionOneArgs)
        ' The new selection is read from the root file's list, not from e.
        m_SelectedFileInfo = m_RootFile.SubfileInfoList.SelectedItem
        Invalidate()
    End Sub

    ''' <summary>
    ''' 当 块信息修改的时候
    ''' </summary>
    Protected Sub OnBlockChanged(ByVal Sender As Object, ByVal e As lbnFiles.BlockEditArgs)
        ' Repainting is enough, because OnPaint resets m_CalcedFileID and the block positions are
        ' rebuilt.
        Invalidate()
    End Sub

    ''' <summary>
    ''' 清除所有的数据时
    ''' </summary>
    Protected Sub OnClearBlocks(ByVal Sender As Object)
        Invalidate()
    End Sub

    ''' <summary>
    ''' 当块 增加到文件的时候
    ''' </summary>
    Protected Sub OnAttachBlockToSubfile(ByVal sender As Object, ByVal e As lbnFiles.AttachBlockToFileArgs)
        Invalidate()
    End Sub

    ''' <summary>
    ''' 解除绑定
    ''' </summary>
    Public Sub DetachRootFile()
        ' With no root file attached, only the field is reset.
        If m_RootFile Is Nothing = False Then
            RemoveHandler m_RootFile.BlockChanged, AddressOf OnBlockChanged
            RemoveHandler m_RootFile.ClearBlocks, AddressOf OnClearBlocks
            RemoveHandler m_RootFile.AttachBlockToSubfile, AddressOf OnAttachBlockToSubfile
            RemoveHandler m_RootFile.SelectedSubFileChanged, AddressOf OnSelectedSubFileChanged
        End If
        m_RootFile = Nothing
    End Sub

    ''' <summary>
    ''' 检测是否已关联文件
    ''' </summary>
    Public Function HasRootFile() As Boolean
        Return m_RootFile Is Nothing = False
    End Function

    ''' <summary>
    ''' 构造
    ''' </summary>
    Public Sub New()
        m_SelectedFileInfo = Nothing
        m_SelectedFileDict = New Dictionary(Of UInteger, Integer)
        m_CalcedFileID = 0
        ' Mode 1 makes the control paint through an off-screen buffer.
        SetControlBufferType(1)
        BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 设置控件的缓冲器类型
    ''' </summary>
    Private Sub SetControlBufferType(ByVal nBufferType As Integer)
        ' Case 0 keeps the existing styles; case 2 sets UserPaint, AllPaintingInWmPaint and Opaque
        ' without double buffering; any other value matches case 1. UpdateStyles applies the
        ' result.
        Select Case nBufferType
            Case 0
                '默认缓冲器，根据控件中的Double Buffered和AllPaintingInWmPaint属性的值的不同组合，
                '可以指定控件缓冲行为。如果不进行任何设置，那么再.NET中，默认的缓冲行为是：双缓冲+（制所有缓冲到画布上）
            Case 1
                Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
            Case 2
                Me.SetStyle(ControlStyles.UserPaint, True)
                Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
                Me.SetStyle(ControlStyles.Opaque, True)
                Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
            Case Else
                'Default:双缓冲+制所有到背景；
                Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        End Select
        Me.UpdateStyles()
    End Sub

    ''' <summary>
    ''' 获取字体高度
    ''' </summary>
    Protected Function GetTextHeight(ByVal g As Graphics)
        ' The height of a sample string in the control's font; OnPaint adds 4 and uses the result
        ' as the scrollbar width.
        Return g.MeasureString("FADFSAF", Font).Height
    End Function

    ''' <summary>
    ''' 重绘消息
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        Dim g As Graphics = e.Graphics
        g.Clear(BackColor)
        ' The position map is rebuilt once per paint, so blocks attached since the last paint count.
        m_CalcedFileID = 0

        Dim nWidth As Integer = 80
        Dim nHeight As Integer = 60
        Dim nCountOfX As Integer
        Dim nCountOfY As Integer
        Dim nTimeCount As Integer = 0
        Dim nTextHeight As Integer = GetTextHeight(g) + 4
        Dim oSizeF As SizeF = g.MeasureString("3", Font)
        ' The drawing area sits one pixel inside the fixed border on every side.
        Dim oSubRect As Rectangle = New Rectangle(1, 1, Width - 2, Height - 2)

        If HasRootFile() Then
' Layout runs twice on every paint: the first pass decides whether the scrollbar is needed, and
' the second repeats the sums with that width. For example, a 402×302 control with nTextHeight 20
' and 40 blocks first gets 5×5 cells (8 rows > 5, so the bar is shown); the second pass uses width
' 380, giving 4 columns and 10 rows.
Label_RESET:
            Dim oBlockMgr As lbnFiles.FBlockManager = m_RootFile.BlockManager
            nTimeCount += 1
            If VS.Visible Then
                oSubRect.Width = Width - 2 - nTextHeight
            Else
                oSubRect.Width = Width - 2
            End If
            ' A control under 60 pixels tall yields no rows and returns after clearing; the column
            ' count is forced to at least 1.
            nCountOfY = Int(oSubRect.Height / C_BlockHeight)
            nCountOfX = Int(oSubRect.Width / C_BlockWidth)

            If nCountOfX < 1 Then
                nCountOfX = 1
            End If

            If nCountOfY = 0 OrElse nCountOfX = 0 Then
                Return
            End If

            ' Cells are stretched to share the whole area, e.g. 380/4 = 95 wide; the Double result
            ' is rounded into the Integer.
            nWidth = oSubRect.Width / nCountOfX
            nHeight = oSubRect.Height / nCountOfY

            Dim nTotalBlockCount As Integer = oBlockMgr.Count()
            ' Ceiling division: 10 blocks in 4 columns gives Int(2.5) = 2, and 8 < 10 adds a third
            ' row.
            Dim nTotalRows As Integer = Int(nTotalBlockCount / nCountOfX)

            If nTotalRows * nCountOfX < nTotalBlockCount Then
                nTotalRows += 1
            End If

            If nTotalRows > nCountOfY Then
                ' The bar takes an nTextHeight-wide strip at the right edge, matching the width
                ' removed from oSubRect.
                VS.Location = New Point(Width - nTextHeight - 1, 1)
                VS.Size = New Size(nTextHeight, Height - 3)
                VS.Visible = True
                If 2 > nTimeCount Then
                    GoTo Label_RESET
                End If
                ' With Maximum = rows - 1 and LargeChange = visible rows, the largest value a user
                ' can scroll to is rows - visible rows. This is the same limit the clamp applies
                ' to m_TopRowIndex; e.g. 10 rows with 5 visible allow top rows 0 to 5.
                VS.Maximum = nTotalRows - 1
                VS.LargeChange = nCountOfY
                If m_TopRowIndex > nTotalRows - nCountOfY Then
                    m_TopRowIndex = nTotalRows - nCountOfY
                ElseIf m_TopRowIndex < 0 Then
                    m_TopRowIndex = 0
                End If
            Else
                ' Everything fits, so the view returns to the first row and the second pass
                ' reclaims the strip.
                m_TopRowIndex = 0
                VS.Visible = False

                If 2 > nTimeCount Then
                    GoTo Label_RESET
                End If
            End If

            Dim nTop As Integer = oSubRect.Top
            Dim nLeft As Integer
            Dim nBlockIndex As Integer
            Dim nSubIndex As Integer
            Dim oStandardPen As Pen = Pens.Black
            Dim oStandardRawPen As Pen = Pens.Black
            Dim oSelectedPen As Pen = Pens.Red
            Dim oTextBrush As Brush = Brushes.Black
            Dim oFont As Font = Font
            Dim oNotUsedBrush As Brush = Brushes.LightGray
            Dim oBrush As Brush = Brushes.LightCoral
            Dim sText As String = ""
            Dim oSize As SizeF
            Dim nSelectedCircleLeft As Integer = 0
            Dim nSelectedCircleTop As Integer = 0
            Dim oBlock As lbnFiles.FBlock

            ' nBlockIndex holds the current row's top pixel; nSubIndex is the first visible block,
            ' e.g. 4 columns with top row 2 starts at block 8.
            nBlockIndex = nTop
            nSubIndex = nCountOfX * m_TopRowIndex
            For nY = m_TopRowIndex To m_TopRowIndex + nCountOfY - 1
                nLeft = oSubRect.Left
                For nX = 0 To nCountOfX - 1
                    ' Past the last block the inner loop exits, and each remaining row exits on
                    ' its first cell, so those rows stay blank.
                    If 0 <= nSubIndex AndAlso nTotalBlockCount > nSubIndex Then
                        oBlock = oBlockMgr.Item(nSubIndex)
                        ' Used blocks of other subfiles keep the background colour and get only
                        ' the label and border below.
                        If oBlock.IsUsed() = False Then
                            g.FillRectangle(oNotUsedBrush, nLeft + 1, nBlockIndex + 1, nWidth, nHeight)
                            sText = "No used"
                            oSize = g.MeasureString(sText, oFont)
                            g.DrawString(sText, oFont, oTextBrush, nLeft + (nWidth - oSize.Width) / 2, nBlockIndex + (nHeight - oSize.Height) / 2)
                        ElseIf m_SelectedFileInfo Is Nothing = False AndAlso oBlock.FileID = m_SelectedFileInfo.FileID Then
                            g.FillRectangle(oBrush, nLeft + 1, nBlockIndex + 1, nWidth, nHeight)
                            ' The position comes from the cached map and is converted to text on
                            ' assignment; -1 appears if the block is missing from the subfile's
                            ' list.
                            sText = SafeGetBlockIndex(m_SelectedFileInfo, oBlock.FileID, oBlock.BlockID)
                            oSize = g.MeasureString(sText, Font)
                            nSelectedCircleLeft = nLeft + (nWidth - oSize.Width) / 2
                            nSelectedCircleTop = nBlockIndex + (nHeight - oSize.Height) / 2
                            ' The ellipse is offset 2 pixels up and left so it surrounds the
                            ' number.
                            g.DrawEllipse(oSelectedPen, nSelectedCircleLeft - 2, nSelectedCircleTop - 2, oSize.Width + 2, oSize.Height + 2)
                            g.DrawString(sText, oFont, oTextBrush, nSelectedCircleLeft, nSelectedCircleTop)
                        End If

                        ' A label such as "12 (4K )" for block 12 whose GetSizeK returns 4.
                        sText = nSubIndex & " (" & oBlock.GetSizeK() & "K )"
                        g.DrawString(sText, oFont, oTextBrush, nLeft + 1, nBlockIndex + 1)
                        ' The fill starts one pixel in and reaches the right edge, so the border
                        ' is drawn after it to stay on top.
                        g.DrawRectangle(oStandardPen, nLeft, nBlockIndex, nWidth, nHeight)
                    Else
                        Exit For
                    End If
                    nLeft += nWidth
                    nSubIndex += 1
                Next
                nBlockIndex += nHeight
            Next

            oBlockMgr = Nothing
        End If
    End Sub

    ''' <summary>
    ''' 改变大小
    ''' </summary>
    Private Sub CtlFileBlockList_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' A resize changes how many cells fit, so the whole layout is redone on repaint.
        Invalidate()
    End Sub

    Private WithEvents m_VS As VScrollBar
    ''' <summary>
    ''' First visible row; OnPaint clamps it and the scrollbar sets it.
    ''' </summary>
    Private m_TopRowIndex As Integer = 0

    Protected ReadOnly Property VS() As VScrollBar
        Get
            ' The scrollbar is created and added on first access; OnPaint later overrides its
            ' width and position.
            If m_VS Is Nothing Then
                m_VS = New VScrollBar
                Controls.Add(m_VS)
                m_VS.Width = 15
                m_VS.Minimum = 0
                m_VS.SmallChange = 1
                m_VS.LargeChange = 1
            End If
            Return m_VS

        End Get
    End Property

    Private Sub VS_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_VS.ValueChanged
        If VS.Visible Then
            ' Repaints only when the shown top row actually changes, and never while the bar is
            ' hidden.
            If m_TopRowIndex <> VS.Value Then
                m_TopRowIndex = VS.Value
                Invalidate()
            End If
        End If
    End Sub

End Class
End Namespace
