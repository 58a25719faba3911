''' <summary>
''' Loads one document as a header and its lines. Ler formats the SqlCab and SqlLin queries from a
''' KD key and runs both through one AcessoDados. CarregaCab and CarregaLin then turn the rows into
''' DOCGCCAB and DOCGCLIN objects via Novo, which fills constructor arguments by reflection.
''' ConectionString must be set before Ler, since it is only read there.
''' </summary>
Public Class SageDoc


	Private _Cab As DOCGCCAB
	Private _Lin As List(Of DOCGCLIN)
	Private _ConectionString As String = String.Empty
	Private Const SqlCab As String = "SELECT * FROM DOCGCCAB WHERE (TPDOC = N'{0}') AND (NNUMDOC = {1}) AND (SERIE = N'{2}') AND (ANO = {3})"
	Private Const SqlLin As String = "SELECT * FROM DOCGCLIN WHERE (TPDOCUM = N'{0}') AND (NNUMDOC = {1}) AND (SERIE = N'{2}') AND (ANO = {3}) ORDER BY ORDENACA"

	Public Property Cab() As DOCGCCAB
		Get
			Return _Cab
		End Get
		Set(ByVal value As DOCGCCAB)
			_Cab = value
		End Set
	End Property

	Public Property Lin() As List(Of DOCGCLIN)
		Get
			Return _Lin
		End Get
		Set(ByVal value As List(Of DOCGCLIN))
			_Lin = value
		End Set
	End Property

	Public Property ConectionString() As String
		Get
			Return _ConectionString
		End Get
		Set(ByVal value As String)
			_ConectionString = value
		End Set
	End Property

	Public Structure KD
		Public TdDoc As String
		Public Serie As String
		Public Numero As Integer
		Public Ano As Integer
	End Structure

	Public Function Ler(ByVal sKey As KD) As Boolean

		' Only TdDoc and Serie need quote doubling, because Numero and Ano are integers and enter
		' the SQL unquoted.
		Dim sSql As String = String.Format(SqlCab, Replace(sKey.TdDoc, "'", "''"), sKey.Numero, Replace(sKey.Serie, "'", "''"), sKey.Ano)

		'DataTable
		Dim oDatatable As DataTable

		Dim cAcesso As New AcessoDados With {.ConectionString = ConectionString}

		oDatatable = cAcesso.DataTable_Get(sSql)

		CarregaCab(oDatatable)

		sSql = String.Format(SqlLin, Replace(sKey.TdDoc, "'", "''"), sKey.Numero, Replace(sKey.Serie, "'", "''"), sKey.Ano)
		CarregaLin(cAcesso.DataTable_Get(sSql))

		' Ler returns True even when no header matched, so callers test Cab for Nothing.
		Return True

	End Function

	''' <summary>
	''' Cab is the header row, Nothing when no row matched.
	''' </summary>
	Private Function CarregaCab(ByVal dt As DataTable) As Boolean
		_Cab = If(dt.Rows.Count = 0, Nothing, Novo(Of DOCGCCAB)(dt.Rows(0)))
		Return True
	End Function

	Private Function CarregaLin(ByVal dt As DataTable) As Boolean
		' When no lines match, the result is an empty list, never Nothing, and the lines keep the
		' ORDENACA order of the query.
		_Lin = dt.Rows.Cast(Of DataRow).Select(Function(dr) Novo(Of DOCGCLIN)(dr)).ToList()
		Return True
	End Function

	''' <summary>
	''' Builds T through its only constructor, each argument from the row's column of the
	''' parameter's name less its trailing underscore, DBNull as Nothing.
	''' </summary>
	Private Shared Function Novo(Of T)(ByVal dr As DataRow) As T
		Dim construtor As Reflection.ConstructorInfo = GetType(T).GetConstructors()(0)
		' For a parameter named DESCR_ the column DESCR is read, and a Nullable(Of Decimal)
		' parameter is converted to Decimal. A column missing from the row makes the indexer
		' throw.
		Dim argumentos As Object() = construtor.GetParameters().Select(Function(p) If(IsDBNull(dr(p.Name.TrimEnd("_"c))), Nothing,
			CTypeDynamic(dr(p.Name.TrimEnd("_"c)), If(Nullable.GetUnderlyingType(p.ParameterType), p.ParameterType)))).ToArray()
		Return CType(construtor.Invoke(argumentos), T)
	End Function

End Class
