' Lists the processing stages of an action, with Unknown as the zero default.
Namespace lbDrawEngine

    Namespace dorteVel
        Namespace Actions
            Public Enum lbeActionProcessState
                Unknown
                AfterBackup
                AfterExecTask
                AfterUndo
            End Enum
        End Namespace
    End Namespace
End Namespace
