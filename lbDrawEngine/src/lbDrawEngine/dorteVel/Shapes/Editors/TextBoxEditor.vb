' Implements the editor with a borderless, multiline TextBox whose Name is the editor's name, so
' EditorManager.RemoveControl can find it by key. Key events from the box go to the root's
' EditorManager, and from there to the shape being edited, only while the box is visible.
' OnMouseClickAt turns a click offset into a caret position. SyncCellProperties fits the line mode
' and font to the shape before editing starts.
Imports System.Windows.Forms
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.dorteVel

Namespace lbDrawEngine.dorteVel.Shapes.Editors
Public Class TextBoxEditor
    Inherits ShapeEditorBase

    Public Sub New(ByVal oRoot As IRoot, ByVal sName As String)
        MyBase.New(oRoot, sName)
    End Sub
    ''' <summary>
    ''' Called from the base constructor, so only the base fields m_Root and m_Name are available
    ''' here. The starting font is the root style's font.
    ''' </summary>
    Protected Overrides Function CreateControl() As Control
        Dim oTextBox As New TextBox

        With oTextBox
            .AutoSize = False
            .TextAlign = HorizontalAlignment.Left
            .BorderStyle = BorderStyle.None
            .Font = Me.ReportDesigner.GdiManager.GetFont(Me.ReportDesigner.Style.Font)
            .Multiline = True
            .Name = Me.Name
            .TabStop = False
        End With
        AddHandler oTextBox.Validating, AddressOf OnValidating
        AddHandler oTextBox.Validated, AddressOf OnValidated
        AddHandler oTextBox.TextChanged, AddressOf OnTextChanged
        AddHandler oTextBox.KeyDown, AddressOf OnKeyDown

        AddHandler oTextBox.KeyPress, AddressOf OnKeyPress
        AddHandler oTextBox.KeyUp, AddressOf OnKeyUp
        Return oTextBox
    End Function
    ''' <summary>
    ''' Typing marks the editor changed; text loaded through CopyText does not.
    ''' </summary>
    Protected Sub OnTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If (Me.m_isSettingText) Then Exit Sub


        m_Changed = True
    End Sub
    Protected Sub OnValidated(ByVal sender As Object, ByVal e As EventArgs)
        If (Me.isSettingText) Then Exit Sub

        If (Me.Visible) Then
        End If

    End Sub

    Protected Sub OnValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If (Me.isSettingText) Then Exit Sub

        If (Me.Visible) Then
        End If
    End Sub

    Protected Sub OnKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If (Me.Visible) Then
            Me.ReportDesigner.EditorManager.OnKeyDown(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' While hidden, the key is not forwarded and the character is replaced with Chr(0).
    ''' </summary>
    Protected Sub OnKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If (Not Me.Visible) Then
            e.KeyChar = Chr(0)
        ElseIf (Me.Visible) Then
            Me.ReportDesigner.EditorManager.OnKeyPress(sender, e)
        End If
    End Sub
    Protected Sub OnKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If (Me.Visible) Then
            Me.ReportDesigner.EditorManager.OnKeyUp(sender, e)
        End If
    End Sub



    ''' <summary>
    ''' Returns the line that holds the caret, found by scanning outward from SelectionStart for
    ''' vbCrLf with 1-based Mid positions. For "ab" &amp; vbCrLf &amp; "cd" with the caret before
    ''' "d", the next pair found going back is the CrLf at 3, so the line starts at 5 and the result
    ''' is "cd".
    ''' </summary>
    Public Property CurrentLineText() As String
        Get
            Dim sText As String
            Dim nStartIndex As Integer
            Dim nEndIndex As Integer
            Dim nSelStart As Integer

            nSelStart = TextBox.SelectionStart
            sText = Me.GetText()
            nEndIndex = Len(sText)
            nStartIndex = 1
            ' Searches forward for the line end; with no vbCrLf ahead, the line runs to the end of
            ' the text.
            For nIndex1 As Integer = Math.Max(nSelStart, 1) To Len(sText) - 1
                Dim sCR_LF As String = Mid(sText, nIndex1, 2)
                If sCR_LF = vbCrLf Then
                    nEndIndex = nIndex1 - 1
                    Exit For
                End If
            Next
            ' Searches backward for the previous line break; with none, the line starts at
            ' position 1.
            For nIndex1 As Integer = nSelStart - 1 To 1 Step -1

                Dim sCR_LF As String = Mid(sText, nIndex1, 2)
                If sCR_LF = vbCrLf Then
                    nStartIndex = nIndex1 + 2
                    Exit For
                End If
            Next

            Return Mid(sText, nStartIndex, nEndIndex - nStartIndex + 1)
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Protected Overrides Sub AddToEditorManager()
        Me.ReportDesigner.EditorManager.Add(Me)
    End Sub

    Public Overrides Function GetText() As String
        Return m_Control.Text
    End Function

    ''' <summary>
    ''' Writing Text also raises TextChanged, which sets Changed unless isSettingText is on. The
    ''' comparison here flags text that differs from OldText either way.
    ''' </summary>
    Public Overrides Sub SetText(ByVal sText As String)
        m_Control.Text = sText
        If sText <> m_OldText Then
            m_Changed = True
        End If
    End Sub

    ''' <summary>
    ''' Puts back the text recorded when editing began.
    ''' </summary>
    Public Overrides Sub Restore()
        m_Control.Text = m_OldText

    End Sub

    ''' <summary>
    ''' A non-negative XOffset is converted from pixels to width units and then to a character
    ''' index. A negative one puts the caret at the end of the text. Exceptions are swallowed.
    ''' </summary>
    Public Overloads Overrides Sub OnMouseClickAt(ByVal XOffset As Integer, ByVal YOffset As Integer, ByVal oShape As RptShapeBase)

        Try
            Dim txb As TextBox = TextBox
            If XOffset > -1 Then

                Dim nAnsiCharsOffset As Integer
                Dim sText As String
                sText = Me.GetText
                nAnsiCharsOffset = Me.GetAnsiCharsOffset(XOffset)

                txb.SelectionStart = Me.GetUnicodeCharsOffset(nAnsiCharsOffset, sText)
                txb.SelectionLength = 0

            Else

                txb.SelectionStart = Len(Me.GetText())
                txb.SelectionLength = 0
            End If

            If txb.Enabled AndAlso txb.Visible Then
                txb.Select()
            End If

        Catch ex As Exception


        End Try
    End Sub

    Public Overrides Property SectionLength() As Integer
        Get
            Return Me.TextBox.SelectionLength
        End Get
        Set(ByVal Value As Integer)
            Me.TextBox.SelectionLength = Value
        End Set
    End Property

    ''' <summary>
    ''' Applies the shape's line mode, selects all text in single-line mode, and uses the root
    ''' style's font at the designer's current zoom.
    ''' </summary>
    Public Overrides Sub SyncCellProperties(ByVal oShape As RptShapeBase)
        If Not Me.Control Is Nothing Then
            Dim tEditor As TextBox = TextBox
            With tEditor
                .Multiline = oShape.EditorMultiLine()
                If Not .Multiline Then
                    .SelectAll()
                End If
                Dim tFont As CFont = oShape.Root.Style.Font
                tFont.Zoom = Me.ReportDesigner.Zoom
                tEditor.Font = oShape.Root.GdiManager.GetFont(tFont)
            End With

        End If
    End Sub

    ''' <summary>
    ''' This editor never blocks key-down handling.
    ''' </summary>
    Public Overrides Function RequestKeyDownContinue(ByVal KeyData As System.Windows.Forms.Keys) As Boolean

        Return True

    End Function

    Public Overrides Property SectionStart() As Integer
        Get
            Return TextBox.SelectionStart

        End Get
        Set(ByVal Value As Integer)
            TextBox.SelectionStart = Value
        End Set
    End Property

    ''' <summary>
    ''' Visible is assigned only when it changes.
    ''' </summary>
    Public Overrides Property Visible() As Boolean
        Get
            Return m_Control.Visible
        End Get
        Set(ByVal Value As Boolean)
            If Value <> m_Control.Visible Then

                m_Control.Visible = Value
            End If
        End Set
    End Property

End Class
End Namespace
