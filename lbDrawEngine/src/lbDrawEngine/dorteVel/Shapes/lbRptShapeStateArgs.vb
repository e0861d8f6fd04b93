' Two shape event data classes, one for a docking change and one for a byte-valued state change.
' The dock class reads the new dock from the shape at construction, while the state class takes
' both old and new values from the caller.
Namespace lbDrawEngine.dorteVel.Shapes
    Public Class RptShapeDockArgs
        Inherits RptShapeArgsBase

        Protected m_OldDock As lbDrawEngine.Enums.NetRptDock
        Public ReadOnly Property oldDock() As lbDrawEngine.Enums.NetRptDock
            Get
                Return Me.m_OldDock
            End Get
        End Property

        Protected m_Dock As lbDrawEngine.Enums.NetRptDock
        Public ReadOnly Property Dock() As lbDrawEngine.Enums.NetRptDock
            Get
                Return Me.m_Dock
            End Get
        End Property


        Public Sub New(ByVal oShape As RptShapeBase, ByVal eOldDock As lbDrawEngine.Enums.NetRptDock)
            MyBase.New(oShape)
            Me.m_OldDock = eOldDock
            ' This is read from the shape, so build the object after the dock has been changed.
            Me.m_Dock = oShape.Dock
        End Sub

    End Class

    Public Class RptShapeStateArgs
        Inherits RptShapeArgsBase
        Protected m_OldState As Byte
        Public ReadOnly Property OldState() As Byte
            Get
                Return Me.m_OldState
            End Get
        End Property

        Protected m_State As Byte
        Public ReadOnly Property State() As Byte
            Get
                Return Me.m_State
            End Get
        End Property


        Public Sub New(ByVal oShape As RptShapeBase, ByVal tOldState As Byte, ByVal tNewState As Byte)
            MyBase.New(oShape)
            Me.m_OldState = tOldState
            ' Stored as passed. Unlike Dock above, nothing here is read from the shape.
            Me.m_State = tNewState
        End Sub

    End Class

End Namespace
