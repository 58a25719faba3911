''' <summary>
''' Looks up the description for a code in the postal-code or country table, or hands document types
''' to SageTipoDoc, and returns it as a string.
''' </summary>
Public Class Sage100C_Validar
	Public _ConnectionString As String = String.Empty 'ConnectionString

	Public Sub New(ByVal ConnectionString As String)
		_ConnectionString = ConnectionString
	End Sub

	Public Enum tv
		CodigosPostais = 0
		TpDoc
		Paises
	End Enum

	Public Function Valida(ByVal sTabela As tv, ByVal inCodigo As String) As String

		Dim sSql As String = String.Empty

		Select Case sTabela
			Case tv.CodigosPostais
				sSql = String.Format("SELECT DESCR AS Descricao FROM CODPOST WHERE (COD = N'{0}')", Replace(inCodigo, "'", "''"))

			Case tv.Paises
				sSql = String.Format("SELECT DESCR FROM PAISES WHERE (COD = N'{0}')", Replace(inCodigo, "'", "''"))

			Case tv.TpDoc
				Return New SageTipoDoc With {.ConnectionString = _ConnectionString}.ValidaDocumento(inCodigo).Nome

			Case Else
				Return ""

		End Select

		'DataTable

		Dim oDatatable As DataTable

		Dim cAcesso As New AcessoDados With {.ConectionString = _ConnectionString}

		oDatatable = cAcesso.DataTable_Get(sSql)

		' Returns the first column of the first row. With no matching row, Rows(0) raises an
		' exception to the caller, as nothing here catches it.
		Return oDatatable.Rows(0).Item(0)

	End Function


End Class
