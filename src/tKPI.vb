''' <summary>
''' tKPI class whose Load handler, bound through MyBase.Load, runs no code.
''' </summary>
Public Class tKPI

    Private Sub tKPI_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
