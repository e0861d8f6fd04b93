''' <summary>
''' 文件大小改变时用的事件参数
''' </summary>
Public Class FileSizeArgs

    ''' <summary>
    ''' 旧的大小
    ''' </summary>
    Public ReadOnly Property OldSize() As Long
        Get
            Return m_OldSize
        End Get
    End Property

    ''' <summary>
    ''' 旧的大小
    ''' </summary>
    Protected m_OldSize As Long

    ''' <summary>
    ''' 新的大小
    ''' </summary>
    Public ReadOnly Property NewSize() As Long
        Get
            Return m_NewSize
        End Get
    End Property

    ''' <summary>
    ''' 新的大小
    ''' </summary>
    Protected m_NewSize As Long

    ''' <summary>
    ''' 构造
    ''' </summary>
    Public Sub New(ByVal nOldSize As Long, ByVal nNewSize As Long)
        ' Sizes are Long, so values above 2 GB fit. Both sizes are fixed at construction.
        m_OldSize = nOldSize
        m_NewSize = nNewSize
    End Sub
End Class
