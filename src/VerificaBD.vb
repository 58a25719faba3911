Public Class VerificaBD
    Private _Ligacao As SqlLigacao

    Public Property Ligacao As SqlLigacao
        Get
            Return _Ligacao
        End Get
        Set(ByVal value As SqlLigacao)
            _Ligacao = value
        End Set
    End Property

    ''' <summary>
    ''' Always returns True; the catalog path is never read.
    ''' </summary>
    Public Function VerificaBaseDeDados(ByVal sCatalogo As String) As Boolean
        Return True
    End Function

End Class
