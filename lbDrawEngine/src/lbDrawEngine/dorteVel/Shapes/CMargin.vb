' Stores four integer margins and a visibility flag as plain get/set state with no range checks,
' so any value, negatives included, is kept exactly as given.
Imports lbDrawEngine.Enums
Namespace lbDrawEngine.dorteVel.Shapes
Public Class CMargin

    Private m_MarginLeft As Integer = 0
    Private m_MarginTop As Integer = 0
    Private m_MarginRight As Integer = 0
    Private m_MarginBottom As Integer = 0
    ''' <summary>
    ''' Visible starts True and the constructor never assigns it, so a newly built margin is visible
    ''' until a caller clears it.
    ''' </summary>
    Private m_Visible As Boolean = True

#Region " Properties "

    Public Property Visible() As Boolean
        Get
            Return m_Visible
        End Get
        Set(ByVal Value As Boolean)
            m_Visible = Value
        End Set
    End Property

    Public Property MarginLeft() As Integer
        Get
            Return m_MarginLeft
        End Get
        Set(ByVal Value As Integer)
            m_MarginLeft = Value
        End Set
    End Property

    Public Property MarginTop() As Integer
        Get
            Return m_MarginTop
        End Get
        Set(ByVal Value As Integer)
            m_MarginTop = Value
        End Set
    End Property

    Public Property MarginRight() As Integer
        Get
            Return m_MarginRight
        End Get
        Set(ByVal Value As Integer)
            m_MarginRight = Value
        End Set
    End Property

    Public Property MarginBottom() As Integer
        Get
            Return m_MarginBottom
        End Get
        Set(ByVal Value As Integer)
            m_MarginBottom = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Arguments come in left, top, right, bottom order and are stored unchanged; nothing rejects
    ''' negative or oversized values.
    ''' </summary>
    Public Sub New(ByVal nMLeft As Integer, ByVal nMTop As Integer, ByVal nMRight As Integer, ByVal nMBottom As Integer)
        m_MarginLeft = nMLeft
        m_MarginTop = nMTop
        m_MarginRight = nMRight
        m_MarginBottom = nMBottom
    End Sub

End Class
End Namespace
