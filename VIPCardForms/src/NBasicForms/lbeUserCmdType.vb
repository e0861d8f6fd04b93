' Progress command kinds: set range, set value, or completion; None means no command.
Namespace NBasicForms
    Public Enum lbeUserCmdType As Byte
        None = 0
        SetProgressMaxMin = 1
        SetProgressValue = 2
        ProgressComplete = 3
    End Enum
End Namespace
