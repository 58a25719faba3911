''' <summary>
''' One named report parameter value, which Crystal matches by name without regard to case.
''' </summary>
Public Class crParametro
    Public crNomeParametro As String
    Public crValorDoParametro As String
    Public crSegundoValor As String
End Class
