' Event data for a change of active page. It holds the page that was active before and the page
' that is active now, both fixed at construction.
Imports lbDrawEngine.Enums
Namespace lbDrawEngine.dorteVel.Shapes
    Public Class RptActivePageChangedArgs

        Protected m_OldPage As RptPage
        Public ReadOnly Property OldPage() As RptPage
            Get
                Return Me.m_OldPage
            End Get
        End Property
        Protected m_NewPage As RptPage
        Public ReadOnly Property NewPage() As RptPage
            Get
                Return Me.m_NewPage
            End Get
        End Property

        ''' <summary>
        ''' Both pages are stored as given, so the caller supplies the new page.
        ''' </summary>
        Public Sub New(ByVal tOldPage As RptPage, ByVal tNewPage As RptPage)
            Me.m_OldPage = tOldPage
            Me.m_NewPage = tNewPage
        End Sub
    End Class

End Namespace
