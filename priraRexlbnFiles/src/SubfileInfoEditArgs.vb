''' <summary>
''' 子文件信息编辑时间的事件参数
''' </summary>
Public Class SubfileInfoEditArgs
    Inherits ObjectEditArgs

    ''' <summary>
    ''' 获取块信息
    ''' </summary>
    Public ReadOnly Property SubfileInfo() As FSubfileInfo
        Get
            Return m_SubfileInfo
        End Get
    End Property

    ''' <summary>
    ''' 字段
    ''' </summary>
    Private m_SubfileInfo As FSubfileInfo

    ''' <summary>
    ''' 构造函数
    ''' </summary>
    Public Sub New(ByVal oSubfileInfo As FSubfileInfo, _
                   ByVal eEditState As lbeEditState, _
                   Optional ByVal vEditColumn As Object = Nothing)
        ' When vEditColumn is omitted, Nothing is passed, so EditColumn ends up Nothing rather
        ' than the base field's initial -1.
        MyBase.New(eEditState, vEditColumn)
        m_SubfileInfo = oSubfileInfo
    End Sub

    ''' <summary>
    ''' 把一个值返回的对象的唯一值
    ''' </summary>
    Public Overrides Function GetUniqueID() As UInteger
        ' Subfile-info edits are identified by the file's ID, while BlockEditArgs uses the block
        ' ID.
        Return m_SubfileInfo.FileID
    End Function
End Class
