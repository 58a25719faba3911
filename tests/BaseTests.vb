''' <summary>
''' Checks helpers of Base and the types around it against fixed inputs. It covers connection
''' strings built from parts or read from an INI file, the reversible text encoding, NIF validation,
''' folder creation with log appending, and version formatting. The INI test writes through ini and
''' reads back through Base, so both ends of the same file are exercised.
''' </summary>
Public Class BaseTests

    <Fact>
    Public Sub ConnectionStringIsBuiltFromItsParts()
        Dim esperado As String = "Server=srv;Database=db;User Id=u;Password=p;"
        Assert.Equal(esperado, New SqlLigacao With {.Servidor = "srv", .BaseDeDados = "db", .User = "u", .Password = "p"}.ConnectionString)
        Assert.Equal(esperado, New SageConnection With {.Servidor = "srv", .BaseDeDados = "db", .User = "u", .Password = "p"}.ConnectionString)
    End Sub

    <Fact>
    Public Sub EncriptaIsUndoneByDesencripta()
        Dim b As New Base
        ' Each character of the expected text is 13 code points above the input's: 'a' becomes
        ' 'n', ' ' becomes '-', '#' becomes '0'.
        Assert.Equal("nop-0", b.Encripta("abc #"))
        Assert.Equal("segredo 123", b.Desencripta(b.Encripta("segredo 123")))
    End Sub

    <Fact>
    Public Sub NifChecksCheckDigitFirstDigitAndLength()
        Dim b As New Base
        Assert.True(b.VerificaNIF("123456789"))
        ' Under the usual mod-11 check digit, 501442600 has weighted sum
        ' 5·9+0·8+1·7+4·6+4·5+2·4+6·3+0·2 = 122, remainder 1, and 11−1 = 10 becomes the check
        ' digit 0.
        Assert.True(b.VerificaNIF("501442600"))
        Assert.False(b.VerificaNIF("123456788"))
        Assert.False(b.VerificaNIF("12345678X"))
        Assert.False(b.VerificaNIF("423456789"))
        Assert.False(b.VerificaNIF("12345678"))
        Assert.False(b.VerificaNIF(""))
    End Sub

    <Fact>
    Public Sub ConnectionStringComesFromTheIniFile()
        Dim sIni As String = Path.Combine(NovaPasta(), "ligacao.ini")
        Dim b As New Base
        Dim oIni As New ini With {.FicheiroIni = sIni}
        oIni.Escrever("SQL", "Servidor", "127.0.0.1,1433")
        oIni.Escrever("SQL", "Empresa", "EMPRESA")
        oIni.Escrever("SQL", "Username", "sa")
        ' The password is stored encrypted, and the connection string must hold it decrypted as
        ' "pass".
        oIni.Escrever("SQL", "Password", b.Encripta("pass"))
        Dim s As String = b.ConnectionString_Get(sIni)
        Assert.StartsWith("Data Source=127.0.0.1,1433;Initial Catalog=EMPRESA;", s)
        Assert.EndsWith(";User ID=sa;Password=pass", s)
    End Sub

    <Fact>
    Public Sub DirectoryIsCreatedAndLogLinesAreAppended()
        Dim sPasta As String = Path.Combine(NovaPasta(), "a", "b")
        Dim b As New Base
        Assert.True(b.Directoria_Criar(sPasta))
        Assert.True(Directory.Exists(sPasta))
        Dim sLog As String = Path.Combine(sPasta, "log.txt")
        Dim oLog As New Log_file
        Assert.True(oLog.Log_escrever(sLog, "primeira"))
        ' The second call must append rather than overwrite, giving two lines.
        Assert.True(oLog.Log_escrever(sLog, "segunda"))
        Dim linhas() As String = File.ReadAllLines(sLog)
        Assert.Equal(2, linhas.Length)
        Assert.EndsWith(":primeira", linhas(0))
        Assert.EndsWith(":segunda", linhas(1))
    End Sub

    <Fact>
    Public Sub VersionIsFormatted()
        ' A four-part version moves its last part into " Build (n)" after a leading space; a
        ' two-part one comes back unchanged.
        Assert.Equal(" 1.2.3 Build (4)", veldeLor.FormataVersao("1.2.3.4"))
        Assert.Equal("1.2", veldeLor.FormataVersao("1.2"))
    End Sub

End Class
