''' <summary>
''' Carries three values a lookup fills: Existe, PodeSerAssinado, Nome.
''' </summary>
Public Class InfoTipoDoc

    Public Property Existe As Boolean
    Public Property PodeSerAssinado As Boolean
    Public Property Nome As String

End Class
