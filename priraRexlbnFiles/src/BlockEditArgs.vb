''' <summary>
''' 块编辑时间的事件参数
''' </summary>
Public Class BlockEditArgs
    Inherits ObjectEditArgs
    ''' <summary>
    ''' 获取块信息
    ''' </summary>
    Public ReadOnly Property Block() As FBlock
        Get
            Return m_Block
        End Get
    End Property

    ''' <summary>
    ''' 字段
    ''' </summary>
    Private m_Block As FBlock

    ''' <summary>
    ''' 构造函数
    ''' </summary>
    Public Sub New(ByVal oBlock As FBlock, _
                   ByVal eEditState As lbeEditState, _
                   Optional ByVal vEditColumn As Object = Nothing)
        ' vEditColumn is passed on as the EditColumn for block edits.
        MyBase.New(eEditState, vEditColumn)
        m_Block = oBlock
    End Sub

    ''' <summary>
    ''' 把一个值返回的对象的唯一值
    ''' </summary>
    Public Overrides Function GetUniqueID() As UInteger
        ' A block edit is identified by its block ID.
        Return m_Block.BlockID
    End Function

End Class
