''' <summary>The tenant's SMS settings.</summary>
Partial Public Class TObjectManager
    Private m_MsgSettingRecord As Sys.Msg.CMsgSettingTbl.CMsgSettingRecord

    ''' <summary>The SMS settings record, read once (added when none is stored yet).</summary>
    Public ReadOnly Property MsgSettingRecord() As Sys.Msg.CMsgSettingTbl.CMsgSettingRecord
        Get
            If m_MsgSettingRecord Is Nothing Then m_MsgSettingRecord = New Sys.Msg.CMsgSettingTbl(m_App).LoadSetting()
            Return m_MsgSettingRecord
        End Get
    End Property
End Class
