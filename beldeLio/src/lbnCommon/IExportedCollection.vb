' Gives exported collections one shared Integer Count function.
Option Strict On
Option Explicit On

Namespace lbnCommon
    Public Interface IExportedCollection
        Function Count() As Integer
    End Interface


End Namespace
