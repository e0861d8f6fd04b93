''' <summary>The context menus of the program's list forms (lbnMenu.CMenuManager on the application object).</summary>
Public Class TVIPMenuManager
    Inherits lbDataAccessHelper.lbnMenu.CMenuManager

    Private ReadOnly m_App As TVIPCardApplicationLib

    Public Sub New(ByVal oApp As TVIPCardApplicationLib)
        MyBase.New()
        m_App = oApp
    End Sub

    Public ReadOnly Property App() As TVIPCardApplicationLib
        Get
            Return m_App
        End Get
    End Property
End Class
