' Returns a lookup list as a DataTable, the list chosen by the tv value passed to Obter. Obter
' maps each of the eight members to a fixed query and runs it through a new AcessoDados built from
' the connection string given to the constructor.
Imports System.Data.SqlClient

Public Class Sage100C_Listas
	Private myConnectionString As String = String.Empty

	'construtor de classe
	' a cada onjecto de acesso deverá ser passado obrigatóriamente
	' a respectiva string e ligação
	Public Sub New(ByVal sConnectionString As String)
		myConnectionString = sConnectionString
	End Sub

	Public Enum tv
		CodigosPostais = 0
		Armazens = 1
		Unidades = 2
		Unidades_Cod = 3
		Serie = 4
		Sectores = 5
		ParamAPL = 6
		ModoExpedicao = 7
	End Enum

	Public Function Obter(ByVal sTabela As tv) As DataTable

		Dim sSql As String = String.Empty
		Select Case sTabela
			Case tv.CodigosPostais
				sSql = "SELECT COD AS Codigo, DESCR AS Nome FROM CODPOST"
			Case tv.Armazens
				sSql = "SELECT CODIGO, NOME FROM ARMAZENS"
			Case tv.Unidades
				sSql = "SELECT COD AS Codigo, DESCR AS Nome FROM UNID"
			Case tv.Unidades_Cod
				sSql = "SELECT Cod as Codigo FROM UNID order by Cod"
			Case tv.Serie
				sSql = "SELECT SERIE AS Codigo, DESCR AS Nome, TIPODOC FROM NOMSERIE"
			Case tv.Sectores
				sSql = "SELECT CODIGO, DESCR AS Nome FROM SECTORES "
			Case tv.ParamAPL
				sSql = " Select * from ParamAPL  Where Numreg=1 "
			Case tv.ModoExpedicao
				' Adds a row with code '-1' and an empty description alongside the EXPEDIR rows,
				' with the columns named Codigo and Descr.
				sSql = "SELECT '-1' AS Codigo, '' AS Descr UNION ALL SELECT CODIGO, DESCR FROM EXPEDIR"

		End Select

		Dim cAcesso As New AcessoDados With {.ConectionString = myConnectionString}

		Return cAcesso.DataTable_Get(sSql)

	End Function

End Class
