' Declares begin and end update calls, an Object-typed update query and a change marker.
Namespace lbDrawEngine

    Namespace dorteVel
        Public Interface IUpdating
            Sub BeginUpdate()
            Sub EndUpdate()
            Function IsUpdating() As Object
            Sub SetChanged()
        End Interface
    End Namespace
End Namespace
