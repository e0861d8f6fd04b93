Imports beldeLio.lbnGCursor

Namespace lbnGCursor
Public Class gCursorDesigner
    Inherits System.ComponentModel.Design.ComponentDesigner

    Private _gCursor As gCursor

    Private _Lists As System.ComponentModel.Design.DesignerActionListCollection

    Public Overrides Sub Initialize(ByVal component As System.ComponentModel.IComponent)
        MyBase.Initialize(component)
        _gCursor = CType(component, gCursor)
    End Sub

    Public Overrides ReadOnly Property ActionLists() As System.ComponentModel.Design.DesignerActionListCollection
        Get

            If _Lists Is Nothing Then
                _Lists = New System.ComponentModel.Design.DesignerActionListCollection()
                Dim colSource As New gCursorActionList(Me.Component)
                _Lists.Add(colSource)
            End If
            Return _Lists
        End Get
    End Property
End Class
End Namespace
