Namespace lbnReport
    ''' <summary>
    ''' The texts of one printed row, one per column. A line given to the constructor is split at
    ''' the separator ("|" unless another is given).
    ''' </summary>
    Public Class TStringList
        Inherits Utilities.MyListBase(Of String)

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal sLine As String, Optional ByVal sSeparator As String = "|")
            MyBase.New()
            Dim s As String
            For Each s In Split(sLine, sSeparator)
                Add(s)
            Next
        End Sub
    End Class
End Namespace
