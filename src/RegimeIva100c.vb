''' <summary>
''' Holds one record of the RgIva table: a code, a description, four decimal rates TX1 to TX4, each
''' with a MOTIVO_ISENCAO column of the same suffix, four Int16 values I1 to I4 and further fiscal
''' fields. The object is built with a connection string and filled by Ler. Ler queries RgIva by
''' code through AcessoDados and copies the first returned row into the backing fields. Every
''' property therefore reflects the last successful Ler, or whatever a caller set since. The
''' properties only store and return their fields, with no checks.
''' </summary>
Public Class RegimeIva100C

	''' <summary>
	''' Set only by the constructor and read on every Ler call to build a new AcessoDados.
	''' </summary>
	Private _connectionString As String = String.Empty

	Private _CODIGO As String
	Private _DESCR As String
	Private _TX1 As Decimal
	Private _TX2 As Decimal
	Private _TX3 As Decimal
	Private _TX4 As Decimal
	Private _MERCADO As Int16
	Private _I1 As Int16
	Private _I2 As Int16
	Private _I3 As Int16
	Private _I4 As Int16
	Private _ESPFIS As Int16
	Private _OBSFISC As String
	Private _DTLIMIT As Date
	Private _ISO3166 As String
	Private _MOTIVO_ISENCAO_TX1 As String
	Private _MOTIVO_ISENCAO_TX2 As String
	Private _MOTIVO_ISENCAO_TX3 As String
	Private _MOTIVO_ISENCAO_TX4 As String

	Public Property CODIGO() As String
		Get
			Return _CODIGO

		End Get
		Set(ByVal value As String)
			_CODIGO = value
		End Set
	End Property

	Public Property DESCR() As String
		Get
			Return _DESCR

		End Get
		Set(ByVal value As String)
			_DESCR = value
		End Set
	End Property

	Public Property TX1() As Decimal
		Get
			Return _TX1

		End Get
		Set(ByVal value As Decimal)
			_TX1 = value
		End Set
	End Property

	Public Property TX2() As Decimal
		Get
			Return _TX2

		End Get
		Set(ByVal value As Decimal)
			_TX2 = value
		End Set
	End Property

	Public Property TX3() As Decimal
		Get
			Return _TX3

		End Get
		Set(ByVal value As Decimal)
			_TX3 = value
		End Set
	End Property

	Public Property TX4() As Decimal
		Get
			Return _TX4

		End Get
		Set(ByVal value As Decimal)
			_TX4 = value
		End Set
	End Property

	Public Property MERCADO() As Int16
		Get
			Return _MERCADO

		End Get
		Set(ByVal value As Int16)
			_MERCADO = value
		End Set
	End Property

	Public Property I1() As Int16
		Get
			Return _I1

		End Get
		Set(ByVal value As Int16)
			_I1 = value
		End Set
	End Property


	Public Property I2() As Int16
		Get
			Return _I2

		End Get
		Set(ByVal value As Int16)
			_I2 = value
		End Set
	End Property

	Public Property I3() As Int16
		Get
			Return _I3

		End Get
		Set(ByVal value As Int16)
			_I3 = value
		End Set
	End Property

	Public Property I4() As Int16
		Get
			Return _I4

		End Get
		Set(ByVal value As Int16)
			_I4 = value
		End Set
	End Property

	Public Property ESPFIS() As Int16
		Get
			Return _ESPFIS

		End Get
		Set(ByVal value As Int16)
			_ESPFIS = value
		End Set
	End Property

	Public Property OBSFISC() As String
		Get
			Return _OBSFISC

		End Get
		Set(ByVal value As String)
			_OBSFISC = value
		End Set
	End Property

	Public Property DTLIMIT() As Date
		Get
			Return _DTLIMIT

		End Get
		Set(ByVal value As Date)
			_DTLIMIT = value
		End Set
	End Property

	Public Property ISO3166() As String
		Get
			Return _ISO3166

		End Get
		Set(ByVal value As String)
			_ISO3166 = value
		End Set
	End Property

	Public Property MOTIVO_ISENCAO_TX1() As String
		Get
			Return _MOTIVO_ISENCAO_TX1

		End Get
		Set(ByVal value As String)
			_MOTIVO_ISENCAO_TX1 = value
		End Set
	End Property

	Public Property MOTIVO_ISENCAO_TX2() As String
		Get
			Return _MOTIVO_ISENCAO_TX2

		End Get
		Set(ByVal value As String)
			_MOTIVO_ISENCAO_TX2 = value
		End Set
	End Property

	Public Property MOTIVO_ISENCAO_TX3() As String
		Get
			Return _MOTIVO_ISENCAO_TX3

		End Get
		Set(ByVal value As String)
			_MOTIVO_ISENCAO_TX3 = value
		End Set
	End Property

	Public Property MOTIVO_ISENCAO_TX4() As String
		Get
			Return _MOTIVO_ISENCAO_TX4

		End Get
		Set(ByVal value As String)
			_MOTIVO_ISENCAO_TX4 = value
		End Set
	End Property

	Public Sub New(ByVal ConnectionString As String)
		_connectionString = ConnectionString
	End Sub

	''' <summary>
	''' Returns True after copying the row whose codigo equals sCodigo, and False when no row
	''' matches or any step throws. With no match the fields keep their previous values, so callers
	''' must check the result before reading the properties.
	''' </summary>
	Public Function Ler(ByVal sCodigo As String) As Boolean

		' Single quotes are doubled so the code stays one SQL string literal, e.g. O'X becomes
		' 'O''X'.
		Dim sSql As String = "select * from RgIva where (codigo ='" + Replace(sCodigo, "'", "''") + "')"
		Try
			Dim dt As DataTable

			'Local variable
			Dim cAcesso As New AcessoDados With {
				.ConectionString = _connectionString
				}

			dt = cAcesso.DataTable_Get(sSql)

			'0 registos , então sai
			If dt.Rows.Count = 0 Then
				Return False
			End If

			'carregar os valores
			Dim dr As DataRow
			' When several rows share the code, only the first in the returned order is used.
			dr = dt.Rows(0)
			' A null observation or exemption reason becomes "". A null in the other columns, DTLIMIT
			' aside, raises an exception, which the Catch below handles, and fields assigned before
			' it stay overwritten.
			_CODIGO = dr("CODIGO")
			_DESCR = dr("DESCR")
			_TX1 = dr("TX1")
			_TX2 = dr("TX2")
			_TX3 = dr("TX3")
			_TX4 = dr("TX4")
			' Columns are converted implicitly to the field types, so a stored value that does not
			' fit an Int16 raises an OverflowException, which the Catch below handles.
			_MERCADO = dr("MERCADO")
			_I1 = dr("I1")
			_I2 = dr("I2")
			_I3 = dr("I3")
			_I4 = dr("I4")
			_ESPFIS = dr("ESPFIS")
			_OBSFISC = IIf(IsDBNull(dr("OBSFISC")), "", dr("OBSFISC"))
			' IIf evaluates both branches, so dr("DTLIMIT") is read even when null. A null date
			' yields the Object Nothing, which converts to the default Date value rather than
			' raising.
			_DTLIMIT = IIf(IsDBNull(dr("DTLIMIT")) Or IsNothing(dr("DTLIMIT")), Nothing, dr("DTLIMIT"))
			_ISO3166 = dr("ISO3166")
			_MOTIVO_ISENCAO_TX1 = IIf(IsDBNull(dr("MOTIVO_ISENCAO_TX1")), "", dr("MOTIVO_ISENCAO_TX1"))
			_MOTIVO_ISENCAO_TX2 = IIf(IsDBNull(dr("MOTIVO_ISENCAO_TX2")), "", dr("MOTIVO_ISENCAO_TX2"))
			_MOTIVO_ISENCAO_TX3 = IIf(IsDBNull(dr("MOTIVO_ISENCAO_TX3")), "", dr("MOTIVO_ISENCAO_TX3"))
			_MOTIVO_ISENCAO_TX4 = IIf(IsDBNull(dr("MOTIVO_ISENCAO_TX4")), "", dr("MOTIVO_ISENCAO_TX4"))
			Return True
		Catch ex As Exception
			' The error is shown in a message box, a modal call that blocks until dismissed, and
			' is then reported to the caller only as False.
			MsgBox(ex.Message)
			Return False
		End Try

	End Function

End Class
