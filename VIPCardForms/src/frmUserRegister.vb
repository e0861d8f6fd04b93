''' <summary>
''' Form whose Load handler is empty, so loading it runs none of its own code.
''' </summary>
Public Class frmUserRegister

    Private Sub frmUserRegister_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

End Class
