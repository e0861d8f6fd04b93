Option Strict On
Option Explicit On

Imports beldeLio.Enums
Imports beldeLio.lbnCommon
Imports beldeLio.lbnCommon.Triggers

Partial Friend Class frmFindMoreTrigger

#Region " Member Variables "
    ''' <summary>
    ''' Supplies the rows, the optional header format string, the parent bounds and the anchor
    ''' rectangle, and receives the chosen row index when the user picks a row.
    ''' </summary>
    Private m_FindMoreTrigger As FindMoreTrigger
#End Region

    Public Sub New(ByVal oFindMoreTrigger As FindMoreTrigger)
        MyBase.New()

        m_FindMoreTrigger = oFindMoreTrigger

        'This call is required by the Windows Form Designer.
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Fills the read-only grid from the trigger and then sizes and places the form. Any exception
    ''' is shown in a message box, and EndUpdate in Finally always runs, so the grid leaves update
    ''' mode even after a failure.
    ''' </summary>
    Private Sub frmFindMore_Load(ByVal sender As Object, ByVal e As EventArgs) _
            Handles MyBase.Load
        Try
            Me.grd.BeginUpdate()
            Me.grd.ReadOnly = True
            Me.grd.Clear()
            Me.grd.ReadOnly = True
            Me.grd.SetDataSource(Me.m_FindMoreTrigger.GetDataSource())
            ' Len returns 0 for Nothing, so a missing or empty format string leaves the headers as
            ' the data source set them.
            If Len(m_FindMoreTrigger.FormatString) > 0 Then
                Me.grd.ColumnHeaders.FormatString = Me.m_FindMoreTrigger.FormatString
            End If
            Me.FormatGrid()
            '
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, " Error")
        Finally
            Me.grd.EndUpdate(True)
        End Try

    End Sub
    Private Sub FormatGrid()
        grd.BorderStyle = BorderStyle.None
        grd.ExpandLastColumnWidth = True
        grd.RowHeaders.AllowUserToShowPopupIcon = False
        grd.RowHeaders.Visible = False
        With grd.KeyPressManager
            .EnterKeyDirection = NetGridEnterDirection.ToDown
        End With
        With grd.SelectionManager
            .MultiSelect = False
            .SelectionMode = NetGridSelectionMode.FullRowSelect
            .AllowUserToDeleteRows = False
            .Focus.Weight = elriRel.Border.LineWeight.Hairline
        End With
        '
        Dim r1 As Rectangle
        Dim lHeight, lWidth As Integer, lRowCount As Integer
        Dim PT1 As Point
        Dim i As Integer
        ' At 5000 rows or more, auto-sizing is skipped and the columns keep their current widths.
        If grd.Rows.Count < 5000 Then
            grd.AutoResizeColumns()
        End If
        Dim rParent As Rectangle = m_FindMoreTrigger.GetParentBounds()
        '
        lWidth = 20 + grd.RowHeaders.Width      ' Right margin + Left Margin
        For i = 0 To grd.Columns.Count - 1
            lWidth += grd.Columns(i).Width
        Next i
        lWidth += 15
        ' The width is the row header plus every column plus 35 of margin, capped at three
        ' quarters of the parent width and floored at 70. For example, a parent 800 wide caps it
        ' at CInt(600.0) = 600.
        If lWidth > rParent.Width * 0.75 Then lWidth = CInt(rParent.Width * 0.75)
        If lWidth < 70 Then lWidth = 70
        lRowCount = 15
        ' The visible row count steps with the number of rows: 5 rows give 10, 120 rows give 25,
        ' and 1000 or more give 30. With a row height of 20 and 25 rows, the height is 20*25+15 =
        ' 515.
        Select Case grd.Rows.Count
            Case Is < 10
                lRowCount = 10
            Case 10 To 49
                lRowCount = 15
            Case 50 To 99
                lRowCount = 20
            Case 100 To 999
                lRowCount = 25
            Case Else
                lRowCount = 30
        End Select
        lHeight = grd.Rows.DefaultRowHeight * lRowCount + 15
        r1 = Me.m_FindMoreTrigger.GetCurrentScreenRC()
        PT1 = r1.Location
        ' If the list fits to the right, X stays at the anchor. Otherwise its right edge is
        ' aligned with the anchor's right edge, clamped at 0.
        If PT1.X + lWidth <= rParent.Width Then
        ElseIf PT1.X + lWidth > rParent.Width Then
            PT1.X = PT1.X - lWidth + r1.Width
            If PT1.X < 0 Then PT1.X = 0
        End If
        ' The list normally goes 5 below the anchor. If it would overflow, it goes above: with
        ' Y=600, height 515, anchor height 20 and parent height 900, 600+515 > 900, so Y =
        ' 600-515-20 = 65.
        If PT1.Y + lHeight <= rParent.Height Then
            PT1.Y = PT1.Y + r1.Height + 5
        ElseIf PT1.Y + lHeight > rParent.Height Then
            PT1.Y = PT1.Y - lHeight - r1.Height
            If PT1.Y < 0 Then PT1.Y = 0
        End If

        grd.Width = lWidth
        grd.Height = lHeight
        Me.Location = PT1
        ' The form is 15 larger than the grid in each direction.
        Me.Width = lWidth + 15
        Me.Height = lHeight + 15
    End Sub
    '
    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As PositionEventArgs) _
            Handles grd.CellDoubleClick
        ' Setting UserChoosenRow before closing is how the selection reaches the trigger. Escape
        ' closes without setting it.
        Me.m_FindMoreTrigger.UserChoosenRow = grd.CurrentCell.RowIndex
        Me.Close()
    End Sub

    Private Sub grd_CellPreviewKeyDown(ByVal sender As Object, ByVal e As PositionPreviewKeyDownArgs) Handles grd.CellPreviewKeyDown
        If e.KeyData = Windows.Forms.Keys.Enter Then
            ' Enter is cancelled and handled like a double-click on the current cell. The
            ' double-click handler never reads its args, so Nothing is passed.
            e.Cancel = True
            grd_CellDoubleClick(sender, Nothing)
        ElseIf e.KeyData = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

End Class
