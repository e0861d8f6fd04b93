''' <summary>
''' Event data for a block being attached to a sub-file. Both references are set once in the
''' constructor and exposed read-only.
''' </summary>
Public Class AttachBlockToFileArgs

    ''' <summary>
    ''' 获取文件
    ''' </summary>
    Public ReadOnly Property Subfile() As FSubfile
        Get
            Return m_Subfile
        End Get
    End Property

    ''' <summary>
    ''' 字段
    ''' </summary>
    Protected m_Subfile As FSubfile

    ''' <summary>
    ''' 增加的块
    ''' </summary>
    Protected m_Block As FBlock

    ''' <summary>
    ''' 增加的块
    ''' </summary>
    Public ReadOnly Property Block() As FBlock
        Get
            Return m_Block
        End Get
    End Property

    ''' <summary>
    ''' 构造
    ''' </summary>
    Public Sub New(ByVal oSubfile As FSubfile, ByVal oBlock As FBlock)
        m_Subfile = oSubfile
        m_Block = oBlock
    End Sub
End Class
