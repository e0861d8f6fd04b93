' Coordinates in-place text editing of report shapes. It lazily creates one TextBoxEditor, places
' it over a shape's editor rectangle, and keeps in an OldEditInfo value which shape is being
' edited and whether editing is on. PlaceEditor starts an edit by copying the shape's text into
' the editor. HideEditor ends it by writing the root editing control's text back into that shape.
' Resize and move notifications for the edited shape, or for the container it belongs to, re-place
' the editor without restarting the edit. Key events raised by the text box come back here and go
' on to the edited shape only while editing is on.
Option Strict On
Option Explicit On

Imports System.Drawing
Imports System.Windows.Forms
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.Enums
Imports lbDrawEngine.dorteVel

Namespace lbDrawEngine.dorteVel.Shapes.Editors
''' <summary>
''' Owns the editing state for one IRoot; every method reads the editing control, parent control or
''' page through m_Root, so the root must be set before use.
''' </summary>
Public Class EditorManager
    Private m_Root As IRoot
    Private m_ReadOnly As Boolean = False
    Private m_OldEditor As ShapeEditorBase
    Public Sub New(ByVal oRoot As IRoot)
        m_Root = oRoot
        Me.MouseClickLocation.X = -1
        Me.MouseClickLocation.Y = -1
    End Sub
    Public ReadOnly Property ReportDesigner() As IRoot
        Get
            Return m_Root
        End Get
    End Property

    Private m_TextBoxEditor As TextBoxEditor
    Public ReadOnly Property TextBoxEditor() As TextBoxEditor
        Get
            ' Built on first access. Constructing the editor also runs its AddToEditorManager,
            ' which calls the root's EditorManager.Add and attaches the new control to the root's
            ' parent control.
            If m_TextBoxEditor Is Nothing Then
                m_TextBoxEditor = New TextBoxEditor(m_Root, "TextBox1")
            End If

            Return m_TextBoxEditor
        End Get
    End Property
    ''' <summary>
    ''' Ends editing without saving: the editing control is hidden and the edit state cleared, but
    ''' its text is not copied back to the shape.
    ''' </summary>
    Friend Sub ResetAndHideEditor()
        If (Not m_Root.EditingControl Is Nothing) Then
            If m_Root.EditingControl.Visible Then
                m_Root.EditingControl.Visible = False
            End If
        End If
        m_OldEditorInfo.Reset()
    End Sub
    ''' <summary>
    ''' Saves before hiding: the root editing control's text is written into the edited shape's
    ''' Text, so an edit is kept rather than discarded.
    ''' </summary>
    Friend Sub HideEditor(ByVal bOnPaintedControl As Boolean)

        If (Not m_Root.EditingControl Is Nothing) Then
            If (Not m_OldEditorInfo.OldShape Is Nothing) Then
                m_OldEditorInfo.OldShape.Text = m_Root.EditingControl.GetText
            End If
            m_Root.EditingControl.Visible = False
        End If
        ' When bOnPaintedControl is True, only the control's visibility changes and the edited
        ' shape stays recorded, so editing can continue after the repaint.
        If (Not bOnPaintedControl) Then
            ' reset the variables

            m_OldEditorInfo.IsStartEditing = False
            m_OldEditorInfo.OldShape = Nothing
            Me.TextBoxEditor.Visible = False

            ' Reset also clears ReadOnly and NotInVisibleArea, which the two assignments above
            ' leave alone.
            m_OldEditorInfo.Reset()

        End If

    End Sub

    Public Function IsStartEditing() As Boolean
        Return m_OldEditorInfo.IsStartEditing
    End Function

    ''' <summary>
    ''' Structure holding the current edit session; being a value type, any copy handed out is
    ''' independent of the manager's own field.
    ''' </summary>
    Public Structure OldEditInfo
        Public OldShape As RptShapeBase
        Public IsStartEditing As Boolean
        Public [ReadOnly] As Boolean
        Public NotInVisibleArea As Boolean ' Current editing shape is not in visible area
        Public Sub Reset()
            OldShape = Nothing
            IsStartEditing = False
            Me.[ReadOnly] = False
            Me.NotInVisibleArea = False
        End Sub

        ''' <summary>
        ''' Compares by reference, so only the exact shape instance being edited matches, not an
        ''' equal-looking one.
        ''' </summary>
        Public Function IsEquals(ByVal oRptShapeBase As RptShapeBase) As Boolean
            Return (Me.OldShape Is oRptShapeBase)

        End Function

    End Structure
    Private m_StartEditingMethod As lbeStartEditingMethod = lbeStartEditingMethod.NoneEditing
    Public Property StartEditingMethod() As lbeStartEditingMethod
        Get
            Return m_StartEditingMethod

        End Get
        Set(ByVal value As lbeStartEditingMethod)
            m_StartEditingMethod = value
        End Set
    End Property

    ''' <summary>
    ''' A field of structure type, so calls such as m_OldEditorInfo.Reset() change this stored value
    ''' in place.
    ''' </summary>
    Private m_OldEditorInfo As OldEditInfo


    Public Sub Clear()

    End Sub


    ''' <summary>
    ''' Attaching is delegated to the root's parent control; this manager keeps no list of editors.
    ''' </summary>
    Public Sub Add(ByVal oEditor As ShapeEditorBase)
        m_Root.ParentCtl.F_AttachEditControl(oEditor)
    End Sub
    ''' <summary>
    ''' The lookup is by the editor's Name, which TextBoxEditor also gives its control, so removal
    ''' only happens when the two names match.
    ''' </summary>
    Public Sub RemoveControl(ByVal oEditor As ShapeEditorBase)
        Dim oParent As System.Windows.Forms.UserControl = m_Root.ParentCtl
        If oParent.Controls.ContainsKey(oEditor.Name) Then
            oParent.Controls.Remove(oEditor.Control)
        End If

    End Sub
    Public Function GetEditor() As ShapeEditorBase
        Return Me.TextBoxEditor
    End Function
    ''' <summary>
    ''' Clears the edit state and empties the editing control's text, but leaves its visibility as
    ''' it is.
    ''' </summary>
    Friend Sub Reset()
        m_OldEditorInfo.Reset()
        If (Not m_Root.EditingControl Is Nothing) Then
            m_Root.EditingControl.SetText("")
        End If

    End Sub
    Private m_EditMode As NetGridEditMode = NetGridEditMode.AutoEdit
    Public Property EditMode() As NetGridEditMode
        Get
            Return m_EditMode
        End Get
        Set(ByVal value As NetGridEditMode)
            If (m_EditMode <> value) Then
                m_EditMode = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Public field of a structure type, so X and Y can be set directly, as the constructor does;
    ''' CalcOffsetXY reads it as the click point.
    ''' </summary>
    Public MouseClickLocation As Point


    ' Calcualte the x_offset and y_offset for textbox editor
    Private Sub CalcOffsetXY(ByVal oDrawingStyle As Style, _
                             ByVal sText As String, _
                             ByRef tEditorRect As Rectangle, _
                             ByRef rtX As Integer, _
                             ByRef rtY As Integer)
        ' Works out where the text starts inside tEditorRect from the style's alignment and indent
        ' and the measured text size. It then returns the click's distance from that origin
        ' through rtX and rtY, clamped to zero.
        Dim nEditor_X As Integer
        Dim nEditor_Y As Integer

        nEditor_X = tEditorRect.X
        nEditor_Y = tEditorRect.Y

        Dim tStyle As Alignment = oDrawingStyle.Alignment
        Dim eHorz As Enums.HorizontalAlignment = tStyle.Horizontal

        Dim oFont As Font = m_Root.GdiManager.GetFont(oDrawingStyle.Font)
        Dim InstanceSize As SizeF = lbnUtilities.MeasureString.GetStringSize(sText, oFont)

        Dim tClickLoc As Point = Me.MouseClickLocation

        ' Example: Center alignment with rect X=100 and Width=80 and text width 40 gives
        ' 100+20-3=117; a click at X=130 then yields rtX=13.
        If eHorz = Enums.HorizontalAlignment.Center Then
            nEditor_X += (CInt((tEditorRect.Width - InstanceSize.Width)) \ 2)
            nEditor_X -= 3
        ElseIf eHorz = Enums.HorizontalAlignment.Right Then
            nEditor_X = CInt(tEditorRect.Right - InstanceSize.Width - 3 - (tStyle.Indent * 1))
        Else

            nEditor_X += (1 + (tStyle.Indent * 1))
        End If
        ' A click left of or above the text origin gives a negative distance, which is clamped to
        ' 0, meaning the start of the text.
        rtX = tClickLoc.X - nEditor_X
        If rtX < 0 Then
            rtX = 0
        End If

        ' Top adds a 1-pixel margin and Center splits the spare height. Any other vertical value
        ' is treated as bottom alignment, 1 pixel above the rect's bottom.
        Select Case tStyle.Vertical
            Case Enums.VerticalAlignment.Top
                nEditor_Y += 1


            Case Enums.VerticalAlignment.Center
                nEditor_Y += (CInt((tEditorRect.Height - InstanceSize.Height)) \ 2)
            Case Else
                nEditor_Y = CInt(tEditorRect.Bottom - InstanceSize.Height - 1)

        End Select
        rtY = tClickLoc.Y - nEditor_Y
        If rtY < 0 Then
            rtY = 0
        End If



    End Sub
    ''' <summary>
    ''' Two modes. With bRepaint True, it only moves or hides the editor and leaves the text and the
    ''' edit state alone. Otherwise it starts editing oShape, or ends editing if the shape has no
    ''' editor rectangle.
    ''' </summary>
    Public Sub PlaceEditor(ByVal oShape As RptShapeBase, ByVal bRepaint As Boolean)
        Dim EditorRect As Rectangle
        EditorRect = oShape.GetEditorRect()
        If (bRepaint) Then
            ' when repaint the control, should not start editing but just re-place the texteditor
            Dim ClientRect As Rectangle = m_Root.RectToScreen(m_Root.ActivePage.GetClientRect())
            ' The editor is shown only when its rectangle overlaps the active page's client area;
            ' otherwise it is hidden so it does not float over another part of the window.
            If (ClientRect.IntersectsWith(EditorRect)) Then
                TextBoxEditor.PlaceControl(EditorRect)
                TextBoxEditor.Visible = True
            Else
                TextBoxEditor.Visible = False
            End If

            Exit Sub ' only repaint the control but not start editing
        End If
        If (Not EditorRect.IsEmpty) Then
            TextBoxEditor.PlaceControl(EditorRect)
            ' The text is copied before SyncCellProperties, because a single-line editor selects
            ' all of its text there, and that needs the shape's text already loaded. CopyText also
            ' records it as OldText and clears Changed.
            TextBoxEditor.CopyText(oShape.Text)
            TextBoxEditor.SyncCellProperties(oShape)
            TextBoxEditor.Visible = True

            m_OldEditorInfo.IsStartEditing = True
            m_OldEditorInfo.OldShape = oShape
        Else

            ' An empty editor rectangle ends any current edit, saving its text to the previously
            ' edited shape.
            HideEditor(False)
        End If

    End Sub

    ''' <summary>
    ''' Keeps the editor over its shape when a size changes, using the repaint mode of PlaceEditor
    ''' so the text being typed is not reloaded.
    ''' </summary>
    Friend Sub OnShapeResize(ByVal sender As Object, ByVal e As RptShapeSizeArgs)
        If (Not m_OldEditorInfo.OldShape Is Nothing) Then
            ' A shape that is a part moves with its parent container, so a resize of that
            ' container also re-places the editor.
            If (m_OldEditorInfo.OldShape.IsPart) Then
                If (e.Shape Is m_OldEditorInfo.OldShape.ParentContainer) Then
                    PlaceEditor(m_OldEditorInfo.OldShape, True)
                    Exit Sub
                End If
            End If
        End If
        If (m_OldEditorInfo.OldShape Is e.Shape) Then
            PlaceEditor(e.Shape, True)

        End If
    End Sub
    ''' <summary>
    ''' Same rule as OnShapeResize, applied to location changes.
    ''' </summary>
    Friend Sub OnShapeLocationChanged(ByVal sender As Object, ByVal e As RptShapeLocationArgs)
        If (Not m_OldEditorInfo.OldShape Is Nothing) Then
            If (m_OldEditorInfo.OldShape.IsPart) Then
                If (e.Shape Is m_OldEditorInfo.OldShape.ParentContainer) Then
                    PlaceEditor(m_OldEditorInfo.OldShape, True)
                    Exit Sub
                End If
            End If
        End If
        If (m_OldEditorInfo.OldShape Is e.Shape) Then
            PlaceEditor(e.Shape, True)
        End If
    End Sub

    ''' <summary>
    ''' Returns a copy of the structure; changing the result does not affect this manager.
    ''' </summary>
    Friend Function GetOldEditorInfo() As OldEditInfo
        Return m_OldEditorInfo
    End Function

    ''' <summary>
    ''' The three key handlers receive the text box's key events through TextBoxEditor and pass them
    ''' on only while a shape is being edited.
    ''' </summary>
    Public Sub OnKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If (IsStartEditing()) Then
            If (Not m_OldEditorInfo.OldShape Is Nothing) Then

                m_OldEditorInfo.OldShape.OnKeyDown(sender, e)
            End If

        End If

    End Sub
    Public Sub OnKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If (IsStartEditing()) Then
            If (Not m_OldEditorInfo.OldShape Is Nothing) Then

                m_OldEditorInfo.OldShape.OnKeyPress(sender, e)
            End If

        End If

    End Sub
    Public Sub OnKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If (IsStartEditing()) Then
            If (Not m_OldEditorInfo.OldShape Is Nothing) Then

                m_OldEditorInfo.OldShape.OnKeyUp(sender, e)

            End If

        End If

    End Sub

End Class
End Namespace
