' Wraps a Form together with its reported width and height, a way to dispose it, and an
' ExecUserFunc event whose two arguments are both plain Objects.
Option Explicit On
Option Strict On

Imports System
Imports System.Windows.Forms
Namespace lbnCommon
    Public Interface IGridInsightWindow
        Function InsightForm() As Form
        Sub DisposeForm()
        Function FormWidth() As Integer
        Function FormHeight() As Integer

        Event ExecUserFunc(ByVal sender As Object, ByVal e As Object)

    End Interface
End Namespace
