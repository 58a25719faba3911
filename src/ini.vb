Imports System.IO
Imports System.Runtime.InteropServices


''' <summary>
''' Reads and writes values in one Windows INI file through the profile-string API. It creates the
''' file and its folder when needed, and can encode values with the same per-character shift that
''' Base uses.
''' </summary>
Public Class ini
    Private myPercurso As String
    Public WriteOnly Property FicheiroIni() As String
        Set(ByVal value As String)
            myPercurso = value
            ' Setting the path creates an empty file straight away if none exists. A failure to
            ' create it is not reported.
            ExisteFicheiro()
        End Set
    End Property
    Public Function Escrever(ByVal sSeccao As String, ByVal sParametro As String, ByVal sValor As String, Optional ByVal bEncripata As Boolean = False) As Boolean

        Dim sValorOutput As String = String.Empty

        ExistePasta()

        Try
            If bEncripata = True Then
                sValorOutput = Encripta(sValor)
            Else
                sValorOutput = sValor
            End If

            ' WritePrivateProfileString returns 0 when the write fails. That becomes False here.
            If WritePrivateProfileString(sSeccao, sParametro, sValorOutput, myPercurso) = 0 Then Return False
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' A key that is missing or holds only spaces is written back with ValorDoDefeito, encoded if
    ''' bDesencripta is set, and the default is returned. An exception returns an empty string.
    ''' </summary>
    Public Function Ler(ByVal sSeccao As String, ByVal sParametro As String, Optional ByVal bDesencripta As Boolean = False, Optional ByVal ValorDoDefeito As String = "") As String
        Dim sHolder As String = Space(1024)
        Dim sValorReturn As String = String.Empty

        ExistePasta()

        Try

            Dim lRetorno As Long
            ' The API returns the number of characters copied, not counting the terminator, so
            ' Left cuts off the space padding. Values longer than the 1024-character buffer are
            ' truncated.
            lRetorno = GetPrivateProfileString(sSeccao, sParametro, "", sHolder, Len(sHolder), myPercurso)
            sValorReturn = Microsoft.VisualBasic.Left(sHolder, lRetorno)

            If Not bDesencripta Then
                If sValorReturn.Trim = "" Then
                    'Caso não o encontre, cria o registo
                    Escrever(sSeccao, sParametro, ValorDoDefeito, bEncripata:=False)
                    Return ValorDoDefeito
                Else
                    Return sValorReturn
                End If
            Else
                'Desencripta se exigido
                sValorReturn = Desencripta(sValorReturn)
                ' The blank check runs after decoding. The default is stored encoded so that a
                ' later read with bDesencripta decodes it back to ValorDoDefeito.
                If sValorReturn.Trim = "" Then
                    'Caso não o encontre, cria o registo
                    Escrever(sSeccao, sParametro, Encripta(ValorDoDefeito), bEncripata:=False)
                    Return ValorDoDefeito
                Else
                    Return sValorReturn
                End If
            End If

        Catch ex As Exception
            Return ""
        End Try

    End Function

    Private Function ExisteFicheiro() As Boolean

        If My.Computer.FileSystem.FileExists(myPercurso) Then
            Return True
        Else
            Try
                ' Dispose releases the handle that File.Create opens. Otherwise the later profile
                ' writes to the same file could fail while it is still held open.
                System.IO.File.Create(myPercurso).Dispose()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End If


    End Function
    Private Function ExistePasta() As Boolean
        ' Called before each read and write so that the folder of myPercurso exists.
        Dim myDirectory As String = System.IO.Path.GetDirectoryName(myPercurso)
        If System.IO.Directory.Exists(myDirectory) Then
            Return True
        Else
            Try
                System.IO.Directory.CreateDirectory(myDirectory)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End If

    End Function

    ''' <summary>
    ''' Same +13 shift per character as Base.Encripta, kept private for this class's encoded reads
    ''' and writes.
    ''' </summary>
    Private Function Encripta(ByVal Valor As String) As String
        Dim vLetra, sLetra, sEncripta As String
        Dim Comprimento As Integer
        Comprimento = Len(Valor)
        sEncripta = ""
        vLetra = Valor


        Try

            For i = 1 To Comprimento

                sLetra = Mid(vLetra, i, 1)
                sLetra = Asc(sLetra)
                sLetra = CDbl(sLetra) + 10 - 5
                sLetra = Chr(CInt(sLetra))
                sLetra = Asc(sLetra)
                sLetra = CDbl(sLetra) + 10 - 2
                sLetra = Chr(CInt(sLetra))
                sEncripta = sEncripta & sLetra
            Next
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "Desencripta")
        End Try

        Return (sEncripta)

    End Function
    ''' <summary>
    ''' Same -13 shift per character as Base.Desencripta. On error it shows a message box and
    ''' returns what was decoded so far.
    ''' </summary>
    Private Function Desencripta(ByVal Texto As String) As String
        Dim vLetra As String = String.Empty
        Dim sLetra As String = String.Empty
        Dim sOriginal As String = String.Empty
        Dim Comprimento As Integer
        vLetra = Texto
        Comprimento = Len(Texto)

        Try
            For i = 1 To Comprimento
                sLetra = Mid(vLetra, i, 1)
                sLetra = Asc(sLetra)
                sLetra = CDbl(sLetra) - 10 + 5
                sLetra = Chr(CInt(sLetra))
                sLetra = Asc(sLetra)
                sLetra = CDbl(sLetra) - 10 + 2
                sLetra = Chr(CInt(sLetra))
                sOriginal = sOriginal & sLetra
            Next
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "Encripta")
        End Try

        Return (sOriginal)
    End Function

    ''' <summary>
    ''' Reads the server, database, user and password keys of one section into a sqlC. The key names
    ''' can be overridden. Each Ler call writes an empty entry for any key that is missing.
    ''' </summary>
    Public Function SQLConnectionInfo(Optional ByVal sGrupo As String = "Sql", Optional ByVal sServidor As String = "Servidor", Optional ByVal sBd As String = "Empresa", Optional ByVal sUsername As String = "Username", Optional ByVal sPassword As String = "Password") As sqlC
        Dim oSql As New sqlC With {.Servidor = Ler(sGrupo, sServidor), .BaseDeDados = Ler(sGrupo, sBd), .Utilizador = Ler(sGrupo, sUsername)}
        ' The password is read raw and decoded separately, matching the single encoding applied by
        ' Base.Ligacaodados_Criar.
        Dim sPasswordIni As String = Ler(sGrupo, sPassword)
        oSql.Password = Desencripta(sPasswordIni)
        Return oSql
    End Function

    ''' <summary>
    ''' Holds connection details. SQLConnectionInfo does not fill ConnectionString, so it stays
    ''' empty unless the caller sets it.
    ''' </summary>
    Public Class sqlC
        Public Property BaseDeDados As String = String.Empty
        Public Property Password As String = String.Empty
        Public Property Servidor As String = String.Empty
        Public Property Utilizador As String = String.Empty
        Public Property ConnectionString As String = String.Empty
    End Class

#Region "API"
#End Region


End Class
