''' <summary>The times of the automatic tasks.</summary>
Partial Public Class TAutoTaskBase
    Private m_AutoTasksTimeRecord As AutoTasks.CAutoTasksTimeTbl.CAutoTasksTimeRecord

    ''' <summary>The tenant's task times, read once (added with the defaults when none is stored yet).</summary>
    Public ReadOnly Property AutoTasksTimeRecord() As AutoTasks.CAutoTasksTimeTbl.CAutoTasksTimeRecord
        Get
            If m_AutoTasksTimeRecord Is Nothing Then m_AutoTasksTimeRecord = New AutoTasks.CAutoTasksTimeTbl(m_App).LoadSetting()
            Return m_AutoTasksTimeRecord
        End Get
    End Property
End Class
