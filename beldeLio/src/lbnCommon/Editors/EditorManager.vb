Imports beldeLio.Enums
Imports beldeLio.elriRel

Namespace lbnCommon.Editors
    ''' <summary>
    ''' EditorManager : Neu thiet ke cac dieu khien Edit nhu CellTextBox cho phep nguoi
    '''     su dung code du lieu vao de tiet kiem thoi gianing dung cac thao tác trên grid
    '''     thi ngon ngu hay thu vien dieu hanh nay se su dung nhieu.
    '''     Trong phiên bán hiện an cua minh thi cac dieu khien cua minh khon co du lieu,
    '''     do vay toc do thao tac tren grid bi giam. De giai quyet van de nay
    '''     nguoi su dung grid phai vao du lieu cho tung o, dong coi nhu cac thu tuc load hoan toan, 
    '''     khon co loai du lieu cho grid. Do vay cac thao tac tren grid nhu CellTextBox phai thuc
    '''     hien qua cac thao tac tren controls. Ket qua la cung thu tuc la load hoan toan, 
    '''     do vay moi thao tac tren grid phai su dung code, bi gian hon, ....
    '''     Cac dieu khien thong dung trong forms nay phai lien lac voi dieu khien lbNetGrid2
    '''     Qua code. EditorManger cung cap 1 cach linh hoat cac thao tac tren controls, 
    '''     khi hoat dong linh hoat thi lai de bi loi. Chon luc do cong la nguyen tac chung
    '''     cua cac lap trinh, tuy nhien muc do chinh xac cao thi de giam so buoc nen viet code de bi loi
    '''     Tôi không thé viết ra giải thich quyet code, de code bé bang, tôi chi ve cac state machine, tuy nhién
    '''     cung ko co gi ho tro them cho code o day.
    ''' </summary>


    Public Class EditorManager
        Inherits MyObectBase

        Private m_ReadOnly As Boolean = False
        Private m_EditMode As NetGridEditMode = NetGridEditMode.AutoEdit
        Friend MouseClickLocation As Point

        Private m_StartEditingMethod As lbeStartEditingMethod = lbeStartEditingMethod.NoneEditing
        Private m_OldEditorInfo As OldEditInfo
        Private m_OldEditor As EditControlBase

        Friend Sub ResetAndHideEditor()
            If m_Grid.EditingControl IsNot Nothing Then
                If m_Grid.EditingControl.Visible Then _
                    m_Grid.EditingControl.Visible = False
            End If
            m_OldEditorInfo.Reset()
        End Sub

        ''' <summary>
        ''' With bOnPaintedControl True the tracked cell survives, so a later repaint of that cell
        ''' only repositions the editor instead of reloading its text.
        ''' </summary>
        Friend Sub HideEditor(ByVal bOnPaintedControl As Boolean)
            ' Hide editor when refresh data, ...
            If m_Grid.EditingControl IsNot Nothing Then
                m_Grid.EditingControl.Visible = False
            End If
            If bOnPaintedControl = False Then
                m_OldEditorInfo.Reset()
            End If
        End Sub

        Friend Sub HideEditor(ByVal oCell As ExportedCell)
            m_OldEditorInfo.ReadOnly = m_Grid.F_ReadOnly(oCell)
            If m_OldEditorInfo.ReadOnly Then _
                m_OldEditorInfo.Reset()
            ' Passing False always resets the tracking, whatever the read-only check found.
            HideEditor(False)
        End Sub

        '/// <summary>
        '/// Bắt đầu nhập dữ liệu vào editor hay chưa.
        '/// </summary>
        Public Function IsStartEditing() As Boolean
            ' Editing counts only while the tracking flag is set and the editor is visible. An
            ' editor hidden during a painted pass keeps the flag but reports not editing.
            If m_Grid.EditingControl IsNot Nothing Then
                Return (m_OldEditorInfo.IsStartEditing AndAlso _
                    m_Grid.EditingControl.Visible)
            Else
                Return False
            End If
        End Function

        '/// <summary>
        '/// Neu Start_Editing_  <> 0 thi tra ve chi so cua dong dang
        '/// duoc editing. Nguoc lai thi tra ve -1.
        '/// </summary>
        Public Function EditingRowIndex() As Integer
            If IsStartEditing() Then
                Return m_OldEditorInfo.OldRowIndex
            Else
                ' The result is -1 whenever no cell is being edited, including when the editor is
                ' hidden.
                Return -1
            End If
        End Function

        '/// <summary>
        '/// Neu Start_Editing_  <> 0 thi tra ve chi so cua cot dang
        '/// duoc editing. Nguoc lai thi tra ve -1
        '/// </summary>
        Public Function EditingColumnIndex() As Integer
            If IsStartEditing() Then
                Return m_OldEditorInfo.OldColumnIndex
            Else
                Return -1
            End If
        End Function

        '/// <summary>
        '/// Neu Start_Editing_  <> 0 thi tra ve con tro den cell dang
        '/// editing.
        '/// </summary>
        Public Function EditingCell() As ExportedCell
            If Me.IsStartEditing Then
                Return New ExportedCell(Grid, m_OldEditorInfo.OldRowIndex, m_OldEditorInfo.OldColumnIndex)
            Else
                Return Nothing
            End If
        End Function

        Friend Function F_CellIsEditing(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Boolean
            If Me.IsStartEditing Then
                Return (nRowIndex = m_OldEditorInfo.OldRowIndex AndAlso nColumnIndex = m_OldEditorInfo.OldColumnIndex)
            Else
                Return False
            End If
        End Function

        Friend Property StartEditingMethod() As lbeStartEditingMethod
            Get
                Return m_StartEditingMethod
            End Get
            Set(ByVal Value As lbeStartEditingMethod)
                m_StartEditingMethod = Value
            End Set
        End Property


        Public Sub New(ByVal p_Grid As NetGrid)
            MyBase.New(p_Grid)

            ' (-1, -1) stands for no click yet.
            MouseClickLocation.X = -1
            MouseClickLocation.Y = -1
            m_OldEditorInfo.Reset()
        End Sub

        Friend Sub Clear()

        End Sub

        Friend Sub Add(ByVal EditorType As NetGridEditorType, ByVal oEditor As EditControlBase)
            ' A control with the same name is removed first, so adding an editor again does not
            ' leave two controls under one name.
            If m_Grid.Controls.ContainsKey(oEditor.Name) Then _
               m_Grid.Controls.RemoveByKey(oEditor.Name)
            m_Grid.Controls.Add(oEditor.Control)
        End Sub

        Friend Sub RemoveControl(ByVal oEditor As EditControlBase)
            If m_Grid.Controls.ContainsKey(oEditor.Name) Then _
                m_Grid.Controls.Remove(oEditor.Control)
        End Sub

        Friend Function GetEditor(ByVal ColumnIndex As Integer) As EditControlBase
            Return Grid.ColumnsInfo.GetEditor(ColumnIndex)
        End Function

        ''' <summary>
        ''' This clears the tracking and the editor text but does not change visibility.
        ''' </summary>
        Friend Sub Reset()
            m_OldEditorInfo.Reset()
            If m_Grid.EditingControl IsNot Nothing Then m_Grid.EditingControl.SetText("")
        End Sub

        Friend Sub PlaceEditor(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer)
            PlaceEditor(RowIndex, ColumnIndex, False, lbeCallerFlag.Edit_ChangeCell)
        End Sub

        Friend Sub PlaceEditor(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer, ByVal bOnPaintedControl As Boolean, ByVal eCallerFlag As lbeCallerFlag)
            Dim e As New PlaceEditorArgs(m_Grid.CurrentCell, Rectangle.Empty, bOnPaintedControl, eCallerFlag)
            PlaceEditor(e)
        End Sub

        ''' <summary>
        ''' Hanh dong [PlaceEditor] nay khtong giong cac kieu khac, no hd khi ma user lam cho repaint, va repaint se
        ''' xu, neu khong can resize thi se ko place editor. Trong khi cac phan khac place editor deu do resize.
        ''' Thuc hien place editor tai vi tri hien tai sau khi repaint xong. 
        ''' </summary>
        ''' <remarks>Su dung trogn m_Grid_Repaint() ngay truoc khi ket thuc su kien nay.</remarks>
        ''' <history>
        ''' Friday, September 20, 2002
        '''-02.4- Loi resize se lam thay doi hien trang row, thi su dung he thong this.PlaceEditor se move
        '''        dong trang thai~ cu' cua dong hien tai editing, do vay terminator se load sai cell. 
        ''' </history>
        Friend Sub Repaint_PlaceEditor(ByVal bOnPaintedControl As Boolean)
            With m_Grid
                If .CurrentCell.IsValid Then
                    ' The start cell of a merged range is used, so the tracked row and column are
                    ' those of that start cell.
                    Dim e As New PlaceEditorArgs(.CurrentCell.GetMergedStartCell, Rectangle.Empty, bOnPaintedControl, lbeCallerFlag.Repaint)
                    PlaceEditor(e)
                Else
                    HideEditor(bOnPaintedControl)
                End If
            End With
        End Sub

        ''' <summary>
        '''  Khi m_PlaceEditors ve vi tri, thi neu nhu no rot vao row moi, thi no se la row cuoi 
        '''  cung cua phan luoi, va nua sang trai them no se chiem them 1 hang thu 2 trong phan luoi
        ''' nhung ma khong phai la 1 hang day du. Thay vi phai thi quet ve phia tren 1 dong, khi do
        ''' higjght [bottom] va [bottom whole visible] se trung nhau.
        ''' </summary>
        ''' <history>
        ''' 02.9- Highlight sai khi chon [bv] va [don thuoc]
        ''' </history>
        Private Sub pAdjustNotWholeVisibleRow(ByVal nRowIndex As Integer)
            ' If the row is the bottom row but only partly shown, the grid scrolls down one row.
            ' Nothing happens when TopRowIndex + 1 would pass UBound.
            With m_Grid.RowsInfo
                If (nRowIndex = .BottomRowIndex AndAlso nRowIndex <> .BottomWholeVisibleRowIdx) Then
                    ' Truong hop nay nam cung hang voi hang duoc chon, thay vi hien bottom row ma lai 
                    ' hien bottom whole row ==> sai
                    Dim n As Integer = .TopRowIndex + 1
                    If n > .UBound Then
                    Else
                        .TopRowIndex = n
                        .RefreshMe()
                    End If
                End If
            End With
        End Sub

        Friend Sub PlaceEditor(ByVal e As PlaceEditorArgs)
            Dim ColumnIndex As Integer = e.Cell.ColumnIndex
            Dim RowIndex As Integer = e.Cell.RowIndex
            ' Every call overwrites the stored click location with the one from the args, so a
            ' value left by an earlier call is not used below.
            Me.MouseClickLocation = e.MouseClickLocation
            Dim oEditor As EditControlBase = GetEditor(ColumnIndex)
            Dim PlaceAndShowEditor As Boolean
            Dim acell As ExportedCell
            Dim acol As ExportedColumn
            ' When the column's editor differs from the last one, the last one is hidden. With the
            ' same editor outside a painted-control pass, an open popup list is closed.
            If Not (m_OldEditor Is Nothing) Then
                If m_OldEditor Is oEditor Then
                    If Not e.OnPaintedControl Then
                        If TypeOf m_OldEditor Is CellPopupList Then
                            ' Neu lam an hoac hien lai edit thi phan nay se bi chay luon
                            ' nhu xua kia, vi the ta can luu lai xem list duoc hien len tu
                            ' ben ngoai hay no.
                            CType(m_OldEditor, CellPopupList).HideListBox()
                        End If
                    End If
                Else
                    ' Khi goi lai nhap cung 1 o khong co gi xay ra, neu khac thi phai an edt di
                    m_OldEditor.Visible = False
                End If
            End If
            ' oEditor may be Nothing here, and then the remembered editor is cleared too.
            If m_OldEditor Is oEditor Then
            Else
                m_OldEditor = oEditor
            End If
            PlaceAndShowEditor = False
            If Not (oEditor Is Nothing) Then
                acell = e.Cell
                acol = m_Grid.Columns.Item(ColumnIndex)
                ' Only columns that show text (normal, button-and-text, image-and-text, tree) can show an editor. Any other
                ' column type leaves it hidden.
                Select Case acol.ColumnType
                    Case NetGridColumnType.Normal, NetGridColumnType.ButtonAndText, NetGridColumnType.ImageAndText, NetGridColumnType.TreeNode
                        PlaceAndShowEditor = True
                End Select
                ' A hidden row or column never shows the editor.
                If m_Grid.RowsInfo.GetVisible(RowIndex) AndAlso m_Grid.ColumnsInfo.GetVisible(ColumnIndex) Then
                Else
                    PlaceAndShowEditor = False
                End If
                If PlaceAndShowEditor Then
                    ' In the double-click modes the editor appears only for a double click, a key
                    ' press, or a repaint of the cell already being edited. Any other caller
                    ' leaves it hidden. The AutoEdit modes add no restriction here.
                    Select Case EditMode
                        Case NetGridEditMode.EditOnDblClick, NetGridEditMode.EditOnKeyDownOrDblClick
                            If (e.CallerFlag = lbeCallerFlag.Edit_DblClick) OrElse (e.CallerFlag = lbeCallerFlag.Edit_KeyPress) Then
                            Else
                                If e.CallerFlag = lbeCallerFlag.Repaint Then
                                    If m_OldEditorInfo.IsEquals(RowIndex, ColumnIndex) Then
                                        If Not m_OldEditorInfo.IsStartEditing Then
                                            PlaceAndShowEditor = False
                                        End If
                                    Else
                                        PlaceAndShowEditor = False
                                    End If
                                Else
                                    PlaceAndShowEditor = False
                                End If
                            End If
                        Case NetGridEditMode.AutoEdit, NetGridEditMode.AutoEditAndSelectingText
                    End Select
                End If
                Dim bWasInVisibleArea As Boolean = m_OldEditorInfo.CellInVisibleArea
                m_OldEditorInfo.CellInVisibleArea = m_Grid.F_CellInVisibleArea(RowIndex, ColumnIndex)
                If PlaceAndShowEditor Then
                    If Not m_OldEditorInfo.CellInVisibleArea Then
                        oEditor.Visible = False
                    Else
                        ' This runs before the clip rectangle is taken below, so any scroll it
                        ' does is already in place.
                        pAdjustNotWholeVisibleRow(RowIndex)
                        With acell
                            Dim rctEditor As Rectangle = e.EditorRect
                            Dim oDrawingStyle As Style = m_Grid.CellsInfo.F_GetCellStyle(acell)
                            If rctEditor.IsEmpty Then _
                                rctEditor = acell.GetClipRect
                            Dim tEditorRect As Rectangle = m_Grid.GetZoomedRectangle(rctEditor)


                            If TypeOf oEditor Is CellTextBox Then
                                ' The text box and popup list are shrunk by 2 pixels on every
                                ' side, so 100x20 becomes 96x16 at (X+2, Y+2). Other editors cover
                                ' the whole zoomed cell rectangle.
                                tEditorRect.Inflate(-2, -2)
                            ElseIf TypeOf oEditor Is CellPopupList Then
                                tEditorRect.Inflate(-2, -2)
                            End If

                            Dim bReadOnly As Boolean = .ReadOnly
                            m_OldEditorInfo.ReadOnly = bReadOnly
                            If .Visible AndAlso Not bReadOnly Then
                                Dim bcea As New CellBeforeArgs(.RowIndex, .ColumnIndex)
                                Me.m_Grid.OnCellBeginEdit(bcea)
                                ' A cancelled begin-edit exits before the row and column are
                                ' recorded and before F_PlaceEditor at the end is called.
                                If bcea.Cancel Then
                                    Exit Sub
                                End If

                                ' Properties are synced only when moving to a different cell, so
                                ' repeated repaints of the editing cell keep the editor's current
                                ' settings.
                                If Not m_OldEditorInfo.IsEquals(RowIndex, ColumnIndex) Then _
                                        oEditor.SyncCellProperties(acell)

                                Dim sText As String = acell.FormatedText

                                ' A painted-control pass keeps an edit in progress. For the cell
                                ' already tracked it only moves the editor, so typed text is not
                                ' replaced by the cell's formatted text.
                                If e.OnPaintedControl Then
                                    ' Chi hien thi data db ma thoi, khong thay doi cac start editing
                                    ' Chi vi hien thi va ko thay doi cac editor dang goi, 
                                    ' thi neu goi nho nhu thuong khi editting se bi nhay data.
                                    ' Neu truoc do no Editting roi thi nho ghe vao o.
                                    If Not m_OldEditorInfo.IsEquals(RowIndex, ColumnIndex) Then
                                        oEditor.CopyText(sText)
                                        oEditor.PlaceControl(tEditorRect)
                                        oEditor.Visible = True
                                        ' AutoEdit puts the caret after the last character with
                                        ' nothing selected. AutoEditAndSelectingText selects
                                        ' everything.
                                        Select Case EditMode
                                            Case NetGridEditMode.AutoEdit
                                                oEditor.SectionStart = Len(sText)
                                                oEditor.SectionLength = 0
                                                oEditor.Select()

                                            Case NetGridEditMode.AutoEditAndSelectingText
                                                oEditor.SelectAll()
                                        End Select
                                    Else
                                        ' Neu la editor tren chinh no thi van hien thi (cai nay khong hieu lam).
                                        oEditor.PlaceControl(tEditorRect)
                                        If Not bWasInVisibleArea Then
                                            oEditor.Visible = True
                                        End If
                                    End If
                                    m_OldEditorInfo.SetData(True, RowIndex, ColumnIndex)
                                Else
                                    ' paint xu ly
                                    If m_OldEditorInfo.IsEquals(RowIndex, ColumnIndex) Then
                                        ' Neu no da editting thi van de nay, thi editor cung cung~ tuong tu
                                        ' nhu editor noi tren thoi.
                                        oEditor.PlaceControl(tEditorRect)
                                    Else
                                        ' For a new cell outside a painted pass, its text is
                                        ' loaded, the editor is shown, and the start method is
                                        ' reset before the mode decides caret or selection.
                                        oEditor.CopyText(sText)

                                        ' Place and show the textbox
                                        oEditor.PlaceControl(tEditorRect)
                                        oEditor.Visible = True

                                        Me.StartEditingMethod = lbeStartEditingMethod.NoneEditing

                                        ' Dung cho ki~ng EditOnKeyDownOrDblClick
                                        Select Case EditMode
                                            Case NetGridEditMode.AutoEdit, NetGridEditMode.AutoEditAndSelectingText, NetGridEditMode.EditOnKeyDownOrDblClick
                                                ' A key press in EditOnKeyDownOrDblClick mode
                                                ' replaces the cell text: the editor is emptied and
                                                ' the typed character becomes its content.
                                                If EditMode = NetGridEditMode.EditOnKeyDownOrDblClick AndAlso e.CallerFlag = lbeCallerFlag.Edit_KeyPress Then
                                                    oEditor.CopyText("", Len(sText) > 0)
                                                    oEditor.SendCharToEditor(e.KeyPressChar)
                                                    oEditor.Select()
                                                    StartEditingMethod = lbeStartEditingMethod.MouseClickEditing
                                                ElseIf Not MouseClickLocation.IsEmpty Then
                                                    ' this line must be called after settext, and settext must not call moveit
                                                    Dim nAbsoluteX As Integer = 0, nAbsoluteY As Integer = 0

                                                    Me.CalcOffsetXY(oDrawingStyle, sText, tEditorRect, nAbsoluteX, nAbsoluteY)
                                                    oEditor.OnMouseClickAt(nAbsoluteX, nAbsoluteY, acell)

                                                    StartEditingMethod = lbeStartEditingMethod.MouseClickEditing
                                                    MouseClickLocation.X = -1
                                                Else
                                                    If EditMode = NetGridEditMode.AutoEditAndSelectingText Then
                                                        oEditor.SelectAll()
                                                    Else
                                                        oEditor.OnMouseClickAt(-1, 0, acell)
                                                    End If
                                                End If

                                            Case NetGridEditMode.EditOnDblClick
                                                Me.StartEditingMethod = lbeStartEditingMethod.ProgramEditing
                                        End Select
                                    End If

                                    m_OldEditorInfo.SetData(True, RowIndex, ColumnIndex)
                                End If
                            ElseIf bReadOnly Then
                                ' A read-only cell also clears the tracked cell and the editor
                                ' text, not just the visibility.
                                Reset()
                                HideEditor(e.OnPaintedControl)
                            Else
                                HideEditor(e.OnPaintedControl)
                            End If
                        End With
                    End If
                Else
                    HideEditor(e.OnPaintedControl)
                End If
            End If
            ' This is reached on every path except the cancel exit, even when the column has no
            ' editor and oEditor is Nothing.
            If Not m_Grid Is Nothing Then
                m_Grid.F_PlaceEditor(oEditor)
            End If
        End Sub

        ' Cau hình cho Editor (array dã dyna khai báo trong m_EditorControls
        ' Trong các thu ta trên thì hay có call RefershMe truc tiep, nhu
        ' vay thi phat sinh ko can thiet, trong khi do update luc refresh grid
        '
        ReadOnly Property F_ReadOnly() As Boolean
            Get
                Return m_ReadOnly
            End Get
        End Property

        Friend Property [ReadOnly]() As Boolean
            Get
                Return m_ReadOnly
            End Get
            Set(ByVal Value As Boolean)
                ' RefreshMe runs only on a real change.
                If m_ReadOnly = Value Then Exit Property
                m_ReadOnly = Value
                RefreshMe()
            End Set
        End Property

        Property EditMode() As NetGridEditMode
            Get
                Return m_EditMode
            End Get
            Set(ByVal Value As NetGridEditMode)
                ' Nothing is refreshed here. The new mode applies from the next PlaceEditor call.
                If m_EditMode = Value Then Exit Property
                m_EditMode = Value
            End Set
        End Property

        ''' <summary>
        ''' This turns the click point into an offset from where the cell text is drawn inside the
        ''' editor rectangle, following the style's alignment. Both results are clamped at 0, so a
        ''' click before the text maps to its start. For example, with centred text, rect X=10,
        ''' width 100 and text width 40, the start is 10 + 30 - 3 = 37, and a click at X=50 gives
        ''' rtX = 13.
        ''' </summary>
        Private Sub CalcOffsetXY(ByVal oDrawingStyle As Style, ByVal sText As String, ByRef tEditorRect As Rectangle, ByRef rtX As Integer, ByRef rtY As Integer)
            Dim nLeft As Integer = tEditorRect.X
            Dim nTop As Integer = tEditorRect.Y
            Dim oAlign As Alignment = oDrawingStyle.Alignment
            Dim eHorz As HorizontalAlignment = oAlign.Horizontal
            Dim oDataFont As System.Drawing.Font = m_Grid.GdiManager.GetFont(oDrawingStyle.Font)
            Dim sizF As SizeF = Grid.MeasureText.GetStringSize(sText, oDataFont)
            Dim tMouseClickLocation As Point = Me.MouseClickLocation

            ' The first lets align horizontial
            Select Case eHorz
                Case HorizontalAlignment.Center
                    nLeft = CInt(nLeft + (tEditorRect.Width - sizF.Width) \ 2)
                    nLeft = nLeft - 3

                Case HorizontalAlignment.Right
                    ' Right-aligned text starts at the right edge minus the text width, 3 pixels
                    ' and the indent. For example, Right=110, width 40 and indent 0 give 67.
                    nLeft = CInt(tEditorRect.Right - sizF.Width - 2 * 1.5F - oAlign.Indent * 1)

                Case Else
                    ' Left and any other alignment place the text 1 pixel plus the indent past the
                    ' left edge.
                    nLeft = nLeft + (1 + oAlign.Indent * 1)

            End Select

            rtX = tMouseClickLocation.X - nLeft
            If rtX < 0 Then
                rtX = 0
            End If

            ' The second align vertical
            Select Case oAlign.Vertical
                Case VerticalAlignment.Top
                    nTop = nTop + 1

                Case VerticalAlignment.Center
                    ' For example, text height 14 in a rect 20 high at Y=0 gives a top of 3.
                    nTop = CInt(nTop + (tEditorRect.Height - sizF.Height) \ 2)

                Case Else
                    ' Bottom and any other value place the text 1 pixel above the rectangle's
                    ' bottom.
                    nTop = CInt(tEditorRect.Bottom - sizF.Height - 1.0F)

            End Select

            rtY = tMouseClickLocation.Y - nTop
            If rtY < 0 Then
                rtY = 0
            End If
        End Sub

        ''' <summary>
        ''' This is a value type held in a field. Its methods change that field in place, but a copy
        ''' taken into a local would not carry changes back.
        ''' </summary>
        Friend Structure OldEditInfo
            Private m_OldRowIndex As Integer
            Private m_OldColumnIndex As Integer
            Private m_IsStartEditing As Boolean
            Public [ReadOnly] As Boolean
            Public NotInVisibleArea As Boolean
            Public CellInVisibleArea As Boolean

            ReadOnly Property OldRowIndex() As Integer
                Get
                    Return m_OldRowIndex
                End Get
            End Property

            ReadOnly Property OldColumnIndex() As Integer
                Get
                    Return m_OldColumnIndex
                End Get
            End Property

            ''' <summary>
            ''' Reset leaves CellInVisibleArea untouched, so the visibility comparison in
            ''' PlaceEditor still works across a reset. Indexes of -1 never match a real cell, so
            ''' the next PlaceEditor treats any cell as new and copies its text into the editor.
            ''' </summary>
            Sub Reset()
                m_OldRowIndex = -1
                m_OldColumnIndex = -1
                m_IsStartEditing = False
                [ReadOnly] = False
                NotInVisibleArea = False
            End Sub

            Public Function IsEquals(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) As Boolean
                Return (m_OldRowIndex = RowIndex AndAlso m_OldColumnIndex = ColumnIndex)
            End Function

            Public Function IsEquals(ByVal oCell As ExportedCell) As Boolean
                Return IsEquals(oCell.RowIndex, oCell.ColumnIndex)
            End Function

            Public Sub SetData(ByVal bStartEditing As Boolean, ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer)
                m_OldRowIndex = nRowIndex
                m_OldColumnIndex = nColumnIndex
                m_IsStartEditing = bStartEditing
            End Sub

            '/// <summary>
            '/// True : nghia la cell nay da~ nhan gia tri tu editor vao, editor nay da start editing.
            '/// </summary>
            '/// <remarks>KHong dung de bat dau start editor, chi dung kiem tra cell co start editor hay khong
            '/// thoi. Do bo vi van de nay se de bi hieu lam, coi' gia tri nay nhu la su kien bat dau edit.
            '/// Hanh dong bat dau qua cac dieu khien se la delta start editing, thuc su don gian la hanh
            '/// dong kick hoat goi editing of cac dieu khien.
            '''
            '''</remarks>
            ReadOnly Property IsStartEditing() As Boolean
                Get
                    Return m_IsStartEditing
                End Get
            End Property

        End Structure

    End Class

End Namespace
