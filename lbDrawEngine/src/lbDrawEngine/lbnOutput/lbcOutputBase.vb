' Abstract base for writing report pages to an output file. A subclass opens the file, writes each
' page, handles the end of pages and closes the file. The base keeps the parent control, the file
' name, the drawer and the document metadata.
Namespace lbDrawEngine.lbnOutput
    Public MustInherit Class lbcOutputBase
        ''' <summary>
        ''' Subclasses set this field and the base class never assigns it, so Drawer returns Nothing
        ''' until a subclass does.
        ''' </summary>
        Protected m_Drawer As lbDrawEngine.elriRel.IExtendedDrawing
        Protected m_ParentCtl As NetScrollBase
        Protected m_FileName As String
        Protected m_CharWidth As Single
        Protected m_TextFixWidth As Single
        ''' <summary>
        ''' These default to empty, and a subclass may read them when it opens the file.
        ''' </summary>
        Public FileAuthor As String = ""
        Public FileTitle As String = ""
        Public FileSubject As String = ""

        Public MustOverride Function OpenFileForWrite() As Boolean
        Public MustOverride Sub CloseFile(ByVal bOpenFileAfterClosed As Boolean)
        Public MustOverride Function WritePageToFile(ByVal oPage As lbDrawEngine.dorteVel.Shapes.RptPage, ByVal nPageIndex As Integer) As Boolean
        Public MustOverride Function FinishPageEvent() As Boolean

        Public ReadOnly Property Drawer() As lbDrawEngine.elriRel.IExtendedDrawing
            Get
                Return m_Drawer
            End Get
        End Property

        Public Property FileName() As String
            Get
                Return m_FileName
            End Get
            Set(ByVal value As String)
                m_FileName = value
            End Set
        End Property

        Public Sub New(ByVal oParentCtl As NetScrollBase)
            MyBase.New()
            m_ParentCtl = oParentCtl
        End Sub

        Public ReadOnly Property ParentCtl() As NetScrollBase
            Get
                Return m_ParentCtl
            End Get
        End Property
    End Class
End Namespace
