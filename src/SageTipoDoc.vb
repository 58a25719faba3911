''' <summary>
''' Looks up a document-type code in the TPDOC table and reports the result as an InfoTipoDoc.
''' ValidaDocumento gives each call a new AcessoDados built from the ConnectionString property,
''' inserts the code into the sqlTP query and reads the first row returned.
''' </summary>
Public Class SageTipoDoc

#Region "Fields"

    Private _ConnectionString As String = String.Empty
    Private Const sqlTP As String = "SELECT * FROM TPDOC WHERE (CODIGO = N'{0}')"

#End Region

#Region "Properties"

    Public Property ConnectionString() As String
        Get
            Return _ConnectionString
        End Get
        Set(Value As String)
            _ConnectionString = Value
        End Set
    End Property

#End Region

#Region "Methods"

    Public Function ValidaDocumento(ByVal sCodigoDocumento As String) As InfoTipoDoc

        Dim SQL As String
        Dim oDt As DataTable
        Dim NovoAC As New AcessoDados() With {.ConectionString = _ConnectionString}
        Dim oInfo As New InfoTipoDoc()

        ' Doubling single quotes keeps the code inside the N'...' literal, so O'X becomes O''X.
        SQL = String.Format(sqlTP, Replace(sCodigoDocumento, "'", "''"))
        oDt = NovoAC.DataTable_Get(SQL)

        If oDt.Rows.Count = 0 Then
            ' Não existe
            oInfo.Existe = False
        Else
            ' Existe
            oInfo.Existe = True
            ' Only the first row is read; CStr throws InvalidCastException if DESCR is DBNull.
            oInfo.Nome = CStr(oDt.Rows(0)("DESCR"))

            'Vendas
            If oDt.Rows(0)("Entidade") = 2 Then
                ' PodeSerAssinado becomes True only for AREAG 2 or 4; it stays False when Entidade
                ' is not 2 or when no row exists.
                Select Case oDt.Rows(0)("AREAG")
                    Case 0
                        oInfo.PodeSerAssinado = False
                    Case 2
                        oInfo.PodeSerAssinado = True
                    Case 4
                        oInfo.PodeSerAssinado = True
                    Case Else
                        oInfo.PodeSerAssinado = False
                End Select
            End If
        End If

        Return oInfo
    End Function

#End Region

End Class
