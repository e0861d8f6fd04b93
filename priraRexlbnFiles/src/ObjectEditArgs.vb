''' <summary>
''' 对象编辑的共同基类，防止重复模式化此类
''' </summary>
Public MustInherit Class ObjectEditArgs

    ''' <summary>
    ''' 对象的状态
    ''' </summary>
    Protected m_EditState As lbeEditState

    ''' <summary>
    ''' 对象编辑事件中最小基本操作 2009－03-14
    ''' </summary>
    Public ReadOnly Property EditState() As lbeEditState
        Get
            Return m_EditState
        End Get
    End Property

    ''' <summary>
    ''' 当状态是改变一项的时候
    ''' </summary>
    Public RemoveIndex As Integer = -1

    ''' <summary>
    ''' 改变的列
    ''' </summary>
    Protected m_EditColumn As Object = -1

    ''' <summary>
    ''' 把一个值返回的对象的唯一值
    ''' </summary>
    Public MustOverride Function GetUniqueID() As UInteger

    ''' <summary>
    ''' 改变的列
    ''' </summary>
    Public ReadOnly Property EditColumn() As Object
        Get
            Return m_EditColumn
        End Get
    End Property

    ''' <summary>
    ''' 构造函数
    ''' </summary>
    Public Sub New(ByVal eEditState As lbeEditState, _
                   ByVal vEditColumn As Object)
        m_EditState = eEditState
        m_EditColumn = vEditColumn
    End Sub
End Class
