' Stand-in for ICSharpCode.TextEditor (TextEditorControl), the code editor 013's SQL log viewer
' and table converter show SQL in; the package is not served. Text editing is a real multi-line
' text box; highlighting modes are looked up by name among the .xshd files of a folder, but the
' text is shown uncoloured.

Imports System.Windows.Forms

Namespace ICSharpCode.TextEditor
    ''' <summary>A multi-line code editor: text, its document, read-only switch and the selection.</summary>
    Public Class TextEditorControl
        Inherits UserControl

        Private ReadOnly m_Box As New TextBox
        Private ReadOnly m_Document As Document.TextDocument
        Private ReadOnly m_TextArea As TextAreaControl

        Public Sub New()
            m_Box.Multiline = True
            m_Box.ScrollBars = ScrollBars.Both
            m_Box.WordWrap = False
            m_Box.Dock = DockStyle.Fill
            m_Box.Font = New Drawing.Font(Drawing.FontFamily.GenericMonospace, 9.0F)
            Controls.Add(m_Box)
            m_Document = New Document.TextDocument(m_Box)
            m_TextArea = New TextAreaControl(m_Box)
        End Sub

        Public Overrides Property Text() As String
            Get
                Return m_Box.Text
            End Get
            Set(ByVal value As String)
                m_Box.Text = value
            End Set
        End Property

        Public Function Document() As Document.IDocument
            Return m_Document
        End Function

        Public Property IsReadOnly() As Boolean
            Get
                Return m_Box.ReadOnly
            End Get
            Set(ByVal value As Boolean)
                m_Box.ReadOnly = value
            End Set
        End Property

        ''' <summary>The vertical ruler of the real editor; a text box has none to show.</summary>
        Public Property ShowVRuler() As Boolean

        Public ReadOnly Property ActiveTextAreaControl() As TextAreaControl
            Get
                Return m_TextArea
            End Get
        End Property
    End Class

    Public Class TextAreaControl
        Private ReadOnly m_TextArea As TextArea
        Friend Sub New(ByVal oBox As TextBox)
            m_TextArea = New TextArea(oBox)
        End Sub
        Public ReadOnly Property TextArea() As TextArea
            Get
                Return m_TextArea
            End Get
        End Property
    End Class

    Public Class TextArea
        Private ReadOnly m_Selection As SelectionManager
        Friend Sub New(ByVal oBox As TextBox)
            m_Selection = New SelectionManager(oBox)
        End Sub
        Public ReadOnly Property SelectionManager() As SelectionManager
            Get
                Return m_Selection
            End Get
        End Property
    End Class

    Public Class SelectionManager
        Private ReadOnly m_Box As TextBox
        Friend Sub New(ByVal oBox As TextBox)
            m_Box = oBox
        End Sub
        Public ReadOnly Property SelectedText() As String
            Get
                Return m_Box.SelectedText
            End Get
        End Property
    End Class
End Namespace

Namespace ICSharpCode.TextEditor.Document
    Public Interface IHighlightingStrategy
        ReadOnly Property Name() As String
    End Interface

    Public Interface IDocument
        Sub Insert(ByVal nOffset As Integer, ByVal sText As String)
        Property HighlightingStrategy() As IHighlightingStrategy
    End Interface

    Friend Class TextDocument
        Implements IDocument
        Private ReadOnly m_Box As TextBox
        Private m_Strategy As IHighlightingStrategy
        Friend Sub New(ByVal oBox As TextBox)
            m_Box = oBox
        End Sub
        Public Sub Insert(ByVal nOffset As Integer, ByVal sText As String) Implements IDocument.Insert
            m_Box.Text = m_Box.Text.Insert(Math.Min(Math.Max(nOffset, 0), m_Box.TextLength), sText)
        End Sub
        Public Property HighlightingStrategy() As IHighlightingStrategy Implements IDocument.HighlightingStrategy
            Get
                Return m_Strategy
            End Get
            Set(ByVal value As IHighlightingStrategy)
                m_Strategy = value
            End Set
        End Property
    End Class

    ''' <summary>A highlighting mode found by name.</summary>
    Public Class NamedHighlighting
        Implements IHighlightingStrategy
        Private ReadOnly m_Name As String
        Public Sub New(ByVal sName As String)
            m_Name = sName
        End Sub
        Public ReadOnly Property Name() As String Implements IHighlightingStrategy.Name
            Get
                Return m_Name
            End Get
        End Property
    End Class

    ''' <summary>The modes of a folder: one per .xshd file, named by the file name.</summary>
    Public Class FileSyntaxModeProvider
        Friend ReadOnly Names As New List(Of String)
        Public Sub New(ByVal sFolder As String)
            If IO.Directory.Exists(sFolder) Then
                For Each sFile As String In IO.Directory.GetFiles(sFolder, "*.xshd")
                    Names.Add(IO.Path.GetFileNameWithoutExtension(sFile))
                Next
            End If
        End Sub
    End Class

    Public Class HighlightingManager
        Private Shared ReadOnly m_Manager As New HighlightingManager
        Private ReadOnly m_Names As New List(Of String)

        Public Shared ReadOnly Property Manager() As HighlightingManager
            Get
                Return m_Manager
            End Get
        End Property

        Public Sub AddSyntaxModeFileProvider(ByVal oProvider As FileSyntaxModeProvider)
            m_Names.AddRange(oProvider.Names)
        End Sub

        ''' <summary>The mode of this name (any case), or Nothing when no provider has it.</summary>
        Public Function FindHighlighter(ByVal sName As String) As IHighlightingStrategy
            Dim s As String = m_Names.Find(Function(n) String.Equals(n, sName, StringComparison.OrdinalIgnoreCase))
            If s Is Nothing Then Return Nothing
            Return New NamedHighlighting(s)
        End Function
    End Class
End Namespace
