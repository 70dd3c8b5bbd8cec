''' <summary>
''' Handles the base class's Shown event with a handler that runs no code.
''' </summary>
Public Class Progreso

    Private Sub Progreso_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
    End Sub
End Class
