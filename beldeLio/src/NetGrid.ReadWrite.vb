' Saves and restores the grid to a binary stream and places pop-up forms under the current cell.
' Write emits a fixed sequence: an ObjectCheck marker (code 119999), then the grid properties,
' column info, row info, merged ranges and cells. Read consumes the same sequence in the same
' order, and only if the marker matches. The format-only variants stop after merged ranges.
' SaveToFile and LoadFromFile wrap these in file streams and report failures in a message box.
' ShowInsightWindow and ShowChildForm share one placement rule: put the form just under the
' current cell, then flip it left or up when it would pass the parent form's client bottom-right
' corner.
Imports System.IO
Imports beldeLio.lbnCommon
Imports beldeLio.elriRel
Imports beldeLio.lbnDB

Partial Public Class NetGrid
    Inherits System.Windows.Forms.UserControl
    Implements beldeLio.lbnCommon.IFindMore
    Implements IReadWrite

#Region "Member variables"

#Region "Cells, Rows, Columns, MergedRanges"
#End Region

#Region "InsightWindow"
#End Region

#Region "m_AllowUserToDragMe"
#End Region

#End Region

#Region "Delegates"
    Public Delegate Sub AfterColumRemoveEventHandler(ByVal sender As Object, ByVal e As ColumnAfterArgs)
    Public Delegate Sub AfterColumnAddEventHandler(ByVal sender As Object, ByVal e As ColumnAfterArgs)
    Public Delegate Sub AfterColumnEnterEventHandler(ByVal sender As Object, ByVal e As ColumnAfterArgs)
    Public Delegate Sub AfterColumnLeaveEventHandler(ByVal sender As Object, ByVal e As ColumnAfterArgs)
    Public Delegate Sub AfterMoveColumnEventHandler(ByVal sender As Object, ByVal e As MoveColumnArgs)
    Public Delegate Sub AfterMoveRowEventHandler(ByVal sender As Object, ByVal e As MoveRowArgs)
    Public Delegate Sub AfterRowAddEventHandler(ByVal sender As Object, ByVal e As RowAfterArgs)
    Public Delegate Sub AfterRowEnterEventHandler(ByVal sender As Object, ByVal e As RowAfterArgs)
    Public Delegate Sub AfterRowLeaveEventHandler(ByVal sender As Object, ByVal e As RowAfterArgs)
    Public Delegate Sub AfterRowRemoveEventHandler(ByVal sender As Object, ByVal e As RowAfterArgs)
    Public Delegate Sub BeforeColumnAddEventHandler(ByVal sender As Object, ByVal e As ColumnBeforeArgs)
    Public Delegate Sub BeforeColumnEnterEventHandler(ByVal sender As Object, ByVal e As ColumnBeforeEnterArgs)
    Public Delegate Sub BeforeColumnLeaveEventHandler(ByVal sender As Object, ByVal e As ColumnBeforeLeaveArgs)
    Public Delegate Sub BeforeColumnRemoveEventHandler(ByVal sender As Object, ByVal e As ColumnBeforeArgs)
    Public Delegate Sub BeforeRowAddEventHandler(ByVal sender As Object, ByVal e As RowBeforeArgs)
    Public Delegate Sub BeforeRowEnterEventHandler(ByVal sender As Object, ByVal e As RowBeforeEnterArgs)
    Public Delegate Sub BeforeRowLeaveEventHandler(ByVal sender As Object, ByVal e As RowBeforeLeaveArgs)
    Public Delegate Sub BeforeRowRemoveEventHandler(ByVal sender As Object, ByVal e As RowBeforeArgs)
    Public Delegate Sub BindedDatasourceEventHandler()
    Public Delegate Sub BindingDatasourceEventHandler()
    Public Delegate Sub CellBeginEditEventHandler(ByVal sender As Object, ByVal e As CellBeforeArgs)
    Public Delegate Sub CellFindMoreEventHandler(ByVal sender As Object, ByVal e As FindMoreArgs)
    Public Delegate Sub CellFormattingEventHandler(ByVal sender As Object, ByVal e As NetGridCellFormattingArgs)
    Public Delegate Sub CellPreviewKeyDownEventHandler(ByVal sender As Object, ByVal e As PositionPreviewKeyDownArgs)
    Public Delegate Sub CellValidatedEventHandler(ByVal sender As Object, ByVal e As CellEventArgs)
    Public Delegate Sub CellValidatingEventHandler(ByVal sender As Object, ByVal e As ValidatingCellEventArgs)
    Public Delegate Sub CellValueChangedEventHandler(ByVal sender As Object, ByVal e As CellEventArgs)
    Public Delegate Sub ColumnHeaderClickEventHandler(ByVal sender As Object, ByVal e As ColumnAfterArgs)
    Public Delegate Sub ColumnHeaderDblClickEventHandler(ByVal sender As Object, ByVal e As ColumnAfterArgs)
    ''' <summary>
    ''' Unlike the other handlers, the header-height and row-header-width change handlers receive
    ''' the old and new values directly rather than a sender and argument object.
    ''' </summary>
    Public Delegate Sub ColumnHeaderHeightChangedEventHandler(ByVal oldValue As Integer, ByVal newValue As Integer)
    Public Delegate Sub DefaultRowHeightChangedEventHandler(ByVal sender As Object, ByVal e As CRowHeightChangeArgs)
    Public Delegate Sub InsightExecUserFuncEventHandler(ByVal sender As Object, ByVal e As Object)
    Public Delegate Sub InsightWindowVisibleChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub NodeAfterCollapseEventHandler(ByVal sender As Object, ByVal e As RowTreeNodeAfterArgs)
    Public Delegate Sub NodeAfterExpandEventHandler(ByVal sender As Object, ByVal e As RowTreeNodeAfterArgs)
    Public Delegate Sub NodeAfterSelectEventHandler(ByVal sender As Object, ByVal e As RowAfterArgs)
    Public Delegate Sub NodeBeforeCollapseEventHandler(ByVal sender As Object, ByVal e As RowTreeNodeBeforeArgs)
    Public Delegate Sub NodeBeforeExpandEventHandler(ByVal sender As Object, ByVal e As RowTreeNodeBeforeArgs)
    Public Delegate Sub NodeBeforeSelectEventHandler(ByVal sender As Object, ByVal e As RowBeforeEnterArgs)
    Public Delegate Sub RowHeaderClickEventHandler(ByVal sender As Object, ByVal e As RowAfterArgs)
    Public Delegate Sub RowHeaderDblClickEventHandler(ByVal sender As Object, ByVal e As RowAfterArgs)
    Public Delegate Sub RowHeaderWidthChangedEventHandler(ByVal oldValue As Integer, ByVal newValue As Integer)
    Public Delegate Sub RowValidatedEventHandler(ByVal sender As Object, ByVal e As RowAfterArgs)
    Public Delegate Sub RowValidatingEventHandler(ByVal sender As Object, ByVal e As RowBeforeArgs)
    Public Delegate Sub SetScrollBoundsCallback(ByVal VsOrHs As Boolean, ByVal rect As System.Drawing.Rectangle)
    Public Delegate Sub UpdateBatchErrorEventHandler(ByVal sender As Object, ByVal e As CRSErrorParam)
#End Region

#Region "Read/Write"
    ''' <summary>
    ''' Reads the property block in exactly the order WriteGridProperties writes it, so a field
    ''' added to one must be added to the other at the same position. The expand-last-column flag is
    ''' stored as a Boolean and kept internally as a byte: True gives 1 and False gives 0.
    ''' </summary>
    Private Sub ReadGridProperties(ByVal rd As BinaryReader)
        Me.m_GridID = rd.ReadString()
        Dim bExpandLastColumnWidth As Boolean = rd.ReadBoolean()
        m_ExpandLastColumnWidthOption = CByte(IIf(bExpandLastColumnWidth, 1, 0))
        Me.m_DefaultDateFormat = rd.ReadString()
        Me.m_AllowUserToDragRow = rd.ReadBoolean()
        Me.m_AllowUserToDragColumn = rd.ReadBoolean()
        Me.Properties.Read(rd)
    End Sub


    ''' <summary>
    ''' The second field must serialize as a Boolean, because ReadGridProperties reads that position
    ''' back with ReadBoolean.
    ''' </summary>
    Public Sub WriteGridProperties(ByVal wt As BinaryWriter)
        wt.Write(Me.m_GridID)
        wt.Write(Me.ExpandLastColumnWidth)
        wt.Write(Me.m_DefaultDateFormat)
        wt.Write(Me.m_AllowUserToDragRow)
        wt.Write(Me.m_AllowUserToDragColumn)
        Me.Properties.Write(wt)
    End Sub

#Region "IReadWrite"
    ''' <summary>
    ''' The section reads run only when the leading ObjectCheck code equals 119999. On any other
    ''' code nothing after the check is consumed, and the grid keeps its current contents. EndUpdate
    ''' sits in Finally, so BeginUpdate stays balanced even when a section read throws.
    ''' </summary>
    Public Sub Read(ByVal rd As BinaryReader) Implements IReadWrite.Read
        Me.BeginUpdate()
        Try
            Dim objChk As New ObjectCheck()
            objChk.Read(rd)
            If (objChk.ObjCode = 119999) Then
                Me.ReadGridProperties(rd)
                Me.ColumnsInfo.Read(rd)
                Me.RowsInfo.Read(rd)
                Me.MergedRanges.Read(rd)
                Me.m_Cells.Read(rd)
            End If
        Finally
            Me.EndUpdate(True)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the 119999 marker that Read and Read_FormatOnly test for, then the five sections in
    ''' the order Read expects them.
    ''' </summary>
    Public Sub Write(ByVal wt As BinaryWriter) Implements IReadWrite.Write
        Me.BeginUpdate()
        Try
            Dim objChk As New ObjectCheck(119999)
            objChk.Write(wt)
            Me.WriteGridProperties(wt)
            Me.ColumnsInfo.Write(wt)
            Me.RowsInfo.Write(wt)
            Me.MergedRanges.Write(wt)
            Me.m_Cells.Write(wt)
        Finally
            Me.EndUpdate(False)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Reads the same sections as Read except the cells, which matches what Write_FormatOnly
    ''' produces. On a stream from the full Write, the cell data is left unread after the merged
    ''' ranges.
    ''' </summary>
    Public Sub Read_FormatOnly(ByVal rd As BinaryReader)
        Me.BeginUpdate()
        Try
            Dim objChk As New ObjectCheck()
            objChk.Read(rd)
            If (objChk.ObjCode = 119999) Then
                Me.ReadGridProperties(rd)
                Me.ColumnsInfo.Read(rd)
                Me.RowsInfo.Read(rd)
                Me.MergedRanges.Read(rd)
            End If
        Finally
            Me.EndUpdate(True)
        End Try
    End Sub
    ''' <summary>
    ''' Same as Write without the cell section, so only the layout and formatting are saved.
    ''' </summary>
    Public Sub Write_FormatOnly(ByVal wt As BinaryWriter)
        Me.BeginUpdate()
        Try
            Dim objChk As New ObjectCheck(119999)
            objChk.Write(wt)
            Me.WriteGridProperties(wt)
            Me.ColumnsInfo.Write(wt)
            Me.RowsInfo.Write(wt)
            Me.MergedRanges.Write(wt)
        Finally
            Me.EndUpdate(False)
        End Try
    End Sub

    ''' <summary>
    ''' FileMode.Create creates the file or truncates an existing one before anything is written. If
    ''' File.Open itself fails, the exception reaches the caller, because the open happens outside
    ''' the Try. A failure during writing only shows a message box. The early Return still runs the
    ''' Finally block, which flushes and closes the writer and the stream, so a partly written file
    ''' stays on disk.
    ''' </summary>
    Public Sub SaveToFile(ByVal sFileName As String, Optional ByVal eSaveOption As Enums.NetGridSaveOption = Enums.NetGridSaveOption.SaveAll)
        Dim strFile As Stream = File.Open(sFileName, FileMode.Create, FileAccess.ReadWrite)
        Dim wrt As New BinaryWriter(strFile)
        Try
            If eSaveOption = Enums.NetGridSaveOption.SaveFormatOnly Then
                Me.Write_FormatOnly(wrt)
            Else
                Me.Write(wrt)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Return
        Finally
            wrt.Flush()
            wrt.Close()
            strFile.Close()
        End Try

    End Sub
    ''' <summary>
    ''' A missing file is ignored without any message.
    ''' </summary>
    Public Sub LoadFromFile(ByVal sFileName As String, Optional ByVal eLoadOption As Enums.NetGridLoadOption = Enums.NetGridLoadOption.LoadAll)
        If File.Exists(sFileName) Then
            Dim strFile As Stream = File.Open(sFileName, FileMode.Open, FileAccess.Read)
            Dim rd As New BinaryReader(strFile)
            Try
                If eLoadOption = Enums.NetGridLoadOption.LoadFormatOnly Then
                    Me.Read_FormatOnly(rd)
                Else
                    Me.Read(rd)
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
                Me.Clear()
                Me.RefreshMe()
            Finally
                rd.Close()
                strFile.Close()
            End Try
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Re-raises the insight window's ExecUserFunc event as this grid's InsightExecUserFunc,
    ''' unchanged, so callers only need to handle the grid.
    ''' </summary>
    Public Sub OnInsightExecUserFunc(ByVal sender As Object, ByVal e As Object)
        RaiseEvent InsightExecUserFunc(sender, e)
    End Sub
    Public Sub ShowInsightWindow(ByVal oInsightWindow As IGridInsightWindow, Optional ByVal bAlignLeft_Right As Boolean = True)
        ' A different insight window that is still open is closed first, which unhooks its
        ' handlers and disposes its form, so only one is tracked at a time.
        If m_InsightWindow IsNot Nothing AndAlso m_InsightWindow IsNot oInsightWindow Then Me.CloseInsightWindow(Me, EventArgs.Empty)
        Me.m_InsightWindow = oInsightWindow
        Dim sizWin As Size
        Dim ptWin As Point

        ' The window is stored in m_InsightWindow before this check, so it stays tracked even when
        ' it cannot be shown here.
        If Me.ParentForm() Is Nothing Then
            MsgBox("ParentForm is nothing.", MsgBoxStyle.Critical)
        Else
            If m_InsightWindow IsNot Nothing Then
                ' Closed is routed to CloseInsightWindow, so closing the form by any means unhooks
                ' these handlers and releases the reference.
                AddHandler m_InsightWindow.InsightForm().Closed, AddressOf Me.CloseInsightWindow
                AddHandler m_InsightWindow.ExecUserFunc, AddressOf Me.OnInsightExecUserFunc
                AddHandler m_InsightWindow.InsightForm().VisibleChanged, AddressOf OnInsightWindowVisibleChanged

                If (Me.Parent() IsNot Nothing) Then
                    Dim rectCell As Rectangle = Me.CurrentCell.ClientRect

                    '--- calc win point and size
                    sizWin = New Size(m_InsightWindow.FormWidth(), m_InsightWindow.FormHeight())

                    '--- check can show at bottom of cell?

                    If bAlignLeft_Right Then
                        ' Grid Left/Top are in the parent's client coordinates and the cell
                        ' rectangle is in the grid's, so their sum is converted to screen
                        ' coordinates. The top edge sits one pixel below the cell. The
                        ' right-aligned branch puts the window's right edge on the cell's right
                        ' edge.
                        ptWin = Me.Parent.PointToScreen(New Point(Me.Left + rectCell.Left, Me.Top + rectCell.Bottom + 1))
                    Else
                        ptWin = Me.Parent.PointToScreen(New Point(Me.Left + rectCell.Right - sizWin.Width, Me.Top + rectCell.Bottom + 1))
                    End If
                    ' A width of zero or less is replaced by the grid width only after the
                    ' position has been computed, so right alignment above still uses the original
                    ' width.
                    If sizWin.Width <= 0 Then sizWin.Width = Me.Width

                    Dim oFrm As Form = Me.ParentForm
                    ' ptParent is the screen position of the parent form's client bottom-right
                    ' corner, used as the limit for both overflow checks below.
                    Dim ptParent As Point = oFrm.PointToScreen(New Point(oFrm.ClientSize))
                    If ptWin.X + sizWin.Width > ptParent.X Then
                        ' Shifts left by the amount the window is wider than the grid. For
                        ' example, a 300-wide window on a 200-wide grid moves 100 to the left.
                        ptWin.X = ptWin.X - (sizWin.Width - Me.Width)
                    End If
                    If ptWin.Y + sizWin.Height > ptParent.Y Then
                        ' Moves the window above the cell so its bottom meets the cell top.
                        ' Example: cell screen top 400 and bottom 420, window height 150; Y starts
                        ' at 421 and becomes 421 - 20 - 150 - 1 = 250, so the window spans 250 to
                        ' 400.
                        ptWin.Y = ptWin.Y - rectCell.Height - sizWin.Height - 1
                    End If

                    oFrm = Nothing

                    With m_InsightWindow.InsightForm()
                        .ControlBox = False
                        .Text = ""
                        .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
                        .ShowInTaskbar = False
                        .ShowIcon = False
                        .MaximizeBox = False
                        .MinimizeBox = False
                        ' Manual start position is required, or the Location assigned next would
                        ' be ignored when the form is shown.
                        .StartPosition = FormStartPosition.Manual
                        .Location = ptWin
                        .Size = sizWin
                        .Show()
                    End With
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Used both directly and as the form's Closed handler. The Nothing check makes a second call
    ''' do nothing. Handlers are removed before DisposeForm so the disposed form raises no further
    ''' events into the grid.
    ''' </summary>
    Protected Sub CloseInsightWindow(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_InsightWindow IsNot Nothing Then
            RemoveHandler m_InsightWindow.InsightForm().Closed, AddressOf Me.CloseInsightWindow
            RemoveHandler m_InsightWindow.ExecUserFunc, AddressOf Me.OnInsightExecUserFunc
            RemoveHandler m_InsightWindow.InsightForm().VisibleChanged, AddressOf OnInsightWindowVisibleChanged

            m_InsightWindow.DisposeForm()
            m_InsightWindow = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Forwards the insight form's VisibleChanged event as the grid's InsightWindowVisibleChanged
    ''' event, with the same sender and arguments.
    ''' </summary>
    Protected Sub OnInsightWindowVisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent InsightWindowVisibleChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Uses the same placement and overflow rules as ShowInsightWindow, but takes the size from the
    ''' form itself and attaches no handlers. With bShowDialog (the default) the call blocks until
    ''' the form closes; otherwise it returns right after Show.
    ''' </summary>
    Public Sub ShowChildForm(ByVal oChildForm As Form, Optional ByVal bAlignLeft_Right As Boolean = True, Optional ByVal bShowDialog As Boolean = True)
        Dim sizWin As Size
        Dim ptWin As Point

        If Me.ParentForm() Is Nothing Then
            MsgBox("ParentForm is nothing.", MsgBoxStyle.Critical)
        Else
            If oChildForm IsNot Nothing Then
                If (Me.Parent() IsNot Nothing) Then
                    Dim rectCell As Rectangle = Me.CurrentCell.ClientRect

                    '--- calc win point and size
                    sizWin = New Size(oChildForm.Width, oChildForm.Height)

                    '--- check can show at bottom of cell?

                    If bAlignLeft_Right Then
                        ptWin = Me.Parent.PointToScreen(New Point(Me.Left + rectCell.Left, Me.Top + rectCell.Bottom + 1))
                    Else
                        ptWin = Me.Parent.PointToScreen(New Point(Me.Left + rectCell.Right - sizWin.Width, Me.Top + rectCell.Bottom + 1))
                    End If
                    If sizWin.Width <= 0 Then sizWin.Width = Me.Width

                    Dim oFrm As Form = Me.ParentForm
                    Dim ptParent As Point = oFrm.PointToScreen(New Point(oFrm.ClientSize))
                    If ptWin.X + sizWin.Width > ptParent.X Then
                        ptWin.X = ptWin.X - (sizWin.Width - Me.Width)
                    End If
                    If ptWin.Y + sizWin.Height > ptParent.Y Then
                        ptWin.Y = ptWin.Y - rectCell.Height - sizWin.Height - 1
                    End If

                    oFrm = Nothing

                    With oChildForm
                        .ControlBox = False
                        .Text = ""
                        .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
                        .ShowInTaskbar = False
                        .ShowIcon = False
                        .MaximizeBox = False
                        .MinimizeBox = False
                        .StartPosition = FormStartPosition.Manual
                        .Location = ptWin
                        .Size = sizWin
                        If bShowDialog Then
                            .ShowDialog()
                        Else
                            .Show()
                        End If
                    End With
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds a root node with an empty key.
    ''' </summary>
    Public Function AddRootNode(ByVal sText As String, ByVal nPositon As Integer) As beldeLio.lbnCommon.IRowTreeNode
        Return Me.AddRootNode("", sText, nPositon)
    End Function
    ''' <summary>
    ''' Prepares the grid for tree display before adding the row. It turns tree view on, ensures at
    ''' least one column exists, and makes column 0 visible and of TreeNode type. The node text goes
    ''' into column 0 of the new row.
    ''' </summary>
    Public Function AddRootNode(ByVal sKey As String, ByVal sText As String, ByVal nPositon As Integer) As beldeLio.lbnCommon.IRowTreeNode
        Me.BeginUpdate()
        Dim nColIndex As Integer = 0
        If EnableTreeView = False Then EnableTreeView = True
        If ColumnsCount < 1 Then
            ColumnsCount = 1
        End If
        If Columns(nColIndex).Visible = False Then
            Columns(nColIndex).Visible = True
        End If
        Columns(nColIndex).ColumnType = Enums.NetGridColumnType.TreeNode
        Dim oRow As beldeLio.lbnCommon.ExportedRow = Me.Rows.Add(sKey)
        oRow(nColIndex).Value = sText
        Dim oRowTreeNode As beldeLio.lbnCommon.RowTreeNodeInfo = oRow.RowTreeNode

        Dim nLevel As Byte = 0
        ' Level 0 marks the node as a root. nPositon is passed through to the node unchanged.
        oRowTreeNode.F_SetData(nPositon, nLevel)
        Me.EndUpdate(False)

        Return oRowTreeNode
    End Function
End Class
