' Keeps one ImageList per column index for a NetGrid, and passes the grid's own ImageList through
' unchanged. Callers register lists with AddImageList and look them up with TryGetItem. Clear
' empties the map without touching the grid.
Namespace lbnCommon
    Public Class ImageListManager
        Protected m_Grid As NetGrid

        ''' <summary>
        ''' Stays Nothing until the first AddImageList, and Clear and TryGetItem both allow for
        ''' that.
        ''' </summary>
        Dim m_IntDict As Dictionary(Of Integer, System.Windows.Forms.ImageList)

        Public Sub Clear()
            If m_IntDict IsNot Nothing Then m_IntDict.Clear()
        End Sub

        Public Sub AddImageList(ByVal vColumnIdx As Integer, oImageList As System.Windows.Forms.ImageList)
            If m_IntDict Is Nothing Then m_IntDict = New Dictionary(Of Integer, System.Windows.Forms.ImageList)
            ' Registering a second list for the same column replaces the earlier one instead of
            ' throwing.
            If Not m_IntDict.ContainsKey(vColumnIdx) Then
                m_IntDict.Add(vColumnIdx, oImageList)
            Else
                m_IntDict(vColumnIdx) = oImageList
            End If
        End Sub

        Public Function TryGetItem(ByVal vColumnIdx As Integer, ByRef rtImageList As System.Windows.Forms.ImageList) As Boolean
            If m_IntDict IsNot Nothing Then
                If m_IntDict.ContainsKey(vColumnIdx) Then
                    rtImageList = m_IntDict.Item(vColumnIdx)
                    Return True
                End If
            End If
            ' On a miss rtImageList keeps whatever the caller passed in, so only the return value
            ' shows success.
            Return False
        End Function

        Public Sub New(ByVal oGrid As NetGrid)
            m_Grid = oGrid
        End Sub

        Public ReadOnly Property Grid As NetGrid
            Get
                Return m_Grid
            End Get
        End Property

        Public Property ImageList As System.Windows.Forms.ImageList
            Get
                Return m_Grid.ImageList
            End Get
            Set(value As System.Windows.Forms.ImageList)
                m_Grid.ImageList = value
            End Set
        End Property

    End Class
End Namespace
