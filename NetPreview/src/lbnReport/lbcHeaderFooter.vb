Namespace lbnReport
    ''' <summary>
    ''' The page header: it starts at the top of the body area (user Y 0) and is Height high.
    ''' </summary>
    Public Class lbcHeader
        Inherits lbcAreaBase
        Public Event HeightChanged(ByVal NewHeight As Single)

        Public Sub New(ByVal oReportData As lbcReportData)
            MyBase.New(oReportData)
        End Sub
        Public Overrides Property Top() As Single
            Get
                Return 0
            End Get
            Set(ByVal Value As Single)
            End Set
        End Property
        Public Overrides Property Bottom() As Single
            Get
                Return Top + Height
            End Get
            Set(ByVal Value As Single)
                Height = Value - Top
            End Set
        End Property
        Public Overrides Property Height() As Single
            Get
                Return m_Height
            End Get
            Set(ByVal Value As Single)
                If m_Height = Value Then Exit Property
                m_Height = Value
                RaiseEvent HeightChanged(Value)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The page footer: the last Height of the body area, ending at the bottom margin.
    ''' </summary>
    Public Class lbcFooter
        Inherits lbcAreaBase
        Public Event HeightChanged(ByVal NewHeight As Single)

        Public Sub New(ByVal oReportData As lbcReportData)
            MyBase.New(oReportData)
        End Sub
        Public Overrides Property Top() As Single
            Get
                Return Bottom - Height
            End Get
            Set(ByVal Value As Single)
                Height = Bottom - Value
            End Set
        End Property
        Public Overrides Property Bottom() As Single
            Get
                Return m_ReportData.Paper.BodyHeight
            End Get
            Set(ByVal Value As Single)
            End Set
        End Property
        Public Overrides Property Height() As Single
            Get
                Return m_Height
            End Get
            Set(ByVal Value As Single)
                If m_Height = Value Then Exit Property
                m_Height = Value
                RaiseEvent HeightChanged(Value)
            End Set
        End Property
    End Class
End Namespace
