' Base for the in-place editors. Each editor wraps one WinForms control: the subclass builds it in
' CreateControl, it is hidden at once, and it is then registered through AddToEditorManager. The
' editor keeps the text loaded at edit start (OldText) and a Changed flag. isSettingText is raised
' while the editor loads text itself, so text-change handlers can tell loaded text from typing.
' GetAnsiCharsOffset and GetUnicodeCharsOffset together turn a horizontal pixel offset into a
' caret index.
Option Strict On
Option Explicit On
Imports System
Imports System.Data
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports lbDrawEngine.lbnUtilities
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.Enums

Imports lbDrawEngine.dorteVel
Imports lbDrawEngine.lbnReport.Shapes.Grid
Imports lbDrawEngine.dorteVel.Shapes
Imports lbDrawEngine.Attributes


Namespace lbDrawEngine.dorteVel.Shapes.Editors
Public MustInherit Class ShapeEditorBase
    Protected m_Name As String = ""
    Protected m_Root As IRoot
    Protected m_Control As Control
    Protected m_OldText As String = ""
    Protected m_Changed As Boolean = False
    Protected m_CharState As NetGridCharState = NetGridCharState.Normal
    Protected m_isSettingText As Boolean = False
    Protected MustOverride Function CreateControl() As Control
    Protected MustOverride Sub AddToEditorManager()
    ''' <summary>
    ''' m_Root and m_Name are set before CreateControl runs, because overrides read ReportDesigner
    ''' and Name. Derived-class field initializers have not run yet at this point, so overrides must
    ''' not depend on them.
    ''' </summary>
    Public Sub New(ByVal oRoot As IRoot, ByVal sName As String)
        m_Root = oRoot
        m_Name = sName
        m_Control = CreateControl()
        If (m_Control Is Nothing) Then Throw New Exception("Control cannot be null")
        m_Control.Hide()
        AddToEditorManager()
    End Sub
    ''' <summary>
    ''' Location and size are assigned only when they differ, avoiding layout work when the editor
    ''' is re-placed at the same rectangle.
    ''' </summary>
    Public Sub PlaceControl(ByVal location As Point, ByVal ControlSize As Size)
        If (Not Object.Equals(m_Control.Location, location)) Then
            m_Control.Location = location
        End If
        If (Not Object.Equals(m_Control.Size, ControlSize)) Then
            m_Control.Size = ControlSize
        End If

    End Sub
    Public Sub PlaceControl(ByVal CellRect As Rectangle)
        PlaceControl(CellRect.Location, CellRect.Size)
    End Sub
    Public ReadOnly Property ReportDesigner() As IRoot
        Get
            Return m_Root
        End Get
    End Property
    Public MustOverride Sub OnMouseClickAt(ByVal XOffset As Integer, ByVal YOffset As Integer, ByVal oShape As RptShapeBase)


    Public Overridable Sub SendCharToEditor(ByVal key As Char)

    End Sub

    ''' <summary>
    ''' SetText may flag a change because m_OldText still holds the previous text at that point.
    ''' Clearing m_Changed last therefore makes freshly loaded text count as unchanged.
    ''' </summary>
    Public Sub CopyText(ByVal sText As String)
        Me.isSettingText = True
        SetText(sText)
        RecordOldText(sText)

        Me.isSettingText = False
        m_Changed = False

    End Sub

    Public MustOverride Sub SetText(ByVal sText As String)
    Public MustOverride Function GetText() As String
    Public ReadOnly Property Name() As String
        Get
            Return m_Name
        End Get
    End Property
    Public Function Changed() As Boolean
        Return m_Changed
    End Function
    Friend Sub RecordOldText(ByVal sOldText As String)
        m_OldText = sOldText
    End Sub
    Public ReadOnly Property OldText() As String
        Get
            Return m_OldText
        End Get
    End Property

    ''' <summary>
    ''' Maps an offset counted in width units to a 1-based character index used as SelectionStart.
    ''' Characters whose ANSI code is above 255 count as 2 units and all others as 1.
    ''' </summary>
    Public Function GetUnicodeCharsOffset(ByVal AnsiCharsOffset As Integer, ByVal sText As String) As Integer
        Try
            Dim nUnicodeCharsLen As Integer = 0
            Dim nUnicodeCharsLen2 As Integer = 0
            Dim nCharLen As Integer
            Dim bFind As Boolean = False
            Dim nCharIndex As Integer
            If AnsiCharsOffset > 0 Then
                For nCharIndex = 1 To sText.Length
                    ' Asc can return a negative code for some characters, so the absolute value is
                    ' taken before the width test.
                    nCharLen = Math.Abs(Asc(sText.Chars(nCharIndex - 1)))
                    If nCharLen > 255 Then
                        nUnicodeCharsLen += 2
                    Else
                        nUnicodeCharsLen += 1
                    End If
                    ' Example: for "abc" and offset 1, the first character spans units 0 to 1, so
                    ' the result is 1 and the caret goes after "a". A wide character spanning
                    ' units 1 to 3 matches offsets 2 and 3.
                    If AnsiCharsOffset >= nUnicodeCharsLen2 AndAlso AnsiCharsOffset <= nUnicodeCharsLen Then
                        Return nCharIndex
                    End If
                    nUnicodeCharsLen2 = nUnicodeCharsLen
                Next

            End If

            ' Reached when no character matched: an offset past the total units becomes the text
            ' length, a negative one becomes 0, and 0 stays 0. Any exception returns the offset as
            ' it was at that point.
            If Not bFind Then

                If AnsiCharsOffset > nUnicodeCharsLen Then
                    AnsiCharsOffset = sText.Length
                ElseIf AnsiCharsOffset < 0 Then
                    AnsiCharsOffset = 0
                End If

            End If

        Catch ex As Exception


        End Try
        Return AnsiCharsOffset

    End Function
    ''' <summary>
    ''' Estimates a character count as the pixel offset divided by the width of "A" in the control's
    ''' font. For example, 25 px with an 8 px "A" gives 3.125, which CInt rounds to 3.
    ''' </summary>
    Public Function GetAnsiCharsOffset(ByVal XOffset As Integer) As Integer
        Dim fontSize As Size
        fontSize = MeasureString.GetStringSize("A", Me.Control.Font)
        GetAnsiCharsOffset = CInt((XOffset / fontSize.Width))
    End Function
    Public MustOverride Property SectionStart() As Integer
    Public MustOverride Property SectionLength() As Integer
    Public ReadOnly Property Control() As Control
        Get
            Return m_Control
        End Get
    End Property

    Public MustOverride Sub SyncCellProperties(ByVal oShape As RptShapeBase)

    ''' <summary>
    ''' Selects the whole text through the selection properties, and moves focus only when the
    ''' control is enabled and visible. Exceptions are swallowed.
    ''' </summary>
    Public Sub SelectAll()
        If Not m_Control Is Nothing Then
            Try
                SectionStart = 0
                SectionLength = Len(GetText())
                If m_Control.Enabled AndAlso m_Control.Visible Then

                    m_Control.Select()
                End If

            Catch ex As Exception

            End Try


        End If
    End Sub

    Public MustOverride Function RequestKeyDownContinue(ByVal KeyData As System.Windows.Forms.Keys) As Boolean

    ''' <summary>
    ''' CType throws InvalidCastException if a subclass's control is not a TextBox.
    ''' </summary>
    Public ReadOnly Property TextBox() As TextBox
        Get
            Return CType(m_Control, TextBox)

        End Get
    End Property

    Public MustOverride Property Visible() As Boolean

    Public MustOverride Sub Restore()


    ''' <summary>
    ''' Set around SetText in CopyText so that TextChanged handlers ignore the update.
    ''' </summary>
    Protected Property isSettingText() As Boolean
        Get
            Return m_isSettingText
        End Get
        Set(ByVal value As Boolean)
            m_isSettingText = value
        End Set
    End Property
End Class
End Namespace
