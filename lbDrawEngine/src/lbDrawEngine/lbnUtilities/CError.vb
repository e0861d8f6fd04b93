' An error log entry: a CLogItem holding the message plus a numeric error code, which stays 0 when
' only a message is given.
Namespace lbDrawEngine.lbnUtilities
    Public Class CError
        Inherits CLogItem
        Private m_ErrorNumber As Integer = 0
        Public Sub New(ByVal sErrMsg As String)
            MyBase.New(sErrMsg)
        End Sub

        Public Sub New(ByVal nErrNumber As Integer, ByVal sErrMsg As String)
            MyBase.New(sErrMsg)
            m_ErrorNumber = nErrNumber
        End Sub

        Public ReadOnly Property ErrorNumber() As Integer
            Get
                Return (Me.m_ErrorNumber)
            End Get
        End Property

    End Class
End Namespace
