''' <summary>
''' Wraps BaseDadosManager so that a catalog check over the Ligacao connection yields a single pass
''' or fail result instead of a stream of events.
''' </summary>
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
    ''' Checks the database of Ligacao against the catalog file sCatalogo; False when a difference
    ''' was found.
    ''' </summary>
    Public Function VerificaBaseDeDados(ByVal sCatalogo As String) As Boolean
        Dim bErro As Boolean = False
        Dim oManager As New BaseDadosManager With {.LigacaoSql = _Ligacao}
        ' Each handler only sets the flag, so the message text is discarded and any one error
        ' event turns the result False.
        AddHandler oManager.ErroTabela, Sub(s) bErro = True
        AddHandler oManager.ErroColuna, Sub(s) bErro = True
        AddHandler oManager.ErroIndice, Sub(s) bErro = True
        AddHandler oManager.ErroVista, Sub(s) bErro = True
        AddHandler oManager.ErroStored, Sub(s) bErro = True
        oManager.VerificaCatalogo(sCatalogo)
        Return Not bErro
    End Function

End Class
