''' <summary>
''' Checks the ini helper against files in fresh temporary folders. Reads and writes ignore the case
''' of section and key names. Reading a missing key with a default writes that default to the file.
''' A value written with bEncripata is not stored as plain text. SQLConnectionInfo gathers the four
''' SQL settings.
''' </summary>
Public Class IniTests

    <Fact>
    Public Sub ValueWrittenIsReadBackWithoutRegardToCase()
        ' The cfg subfolder does not exist yet, so Escrever has to create the path before it can
        ' return True.
        Dim sIni As String = Path.Combine(NovaPasta(), "cfg", "a.ini")
        Dim oIni As New ini With {.FicheiroIni = sIni}
        Assert.True(oIni.Escrever("SQL", "Servidor", "srv1"))
        Assert.True(oIni.Escrever("Outra", "Servidor", "srv2"))
        Assert.True(oIni.Escrever("sql", "SERVIDOR", "srv3"))
        Assert.Equal("srv3", oIni.Ler("Sql", "servidor"))
        Assert.Equal("srv2", oIni.Ler("Outra", "Servidor"))
    End Sub

    <Fact>
    Public Sub MissingKeyIsCreatedWithItsDefault()
        Dim sIni As String = Path.Combine(NovaPasta(), "a.ini")
        Dim oIni As New ini With {.FicheiroIni = sIni}
        Assert.Equal("PT", oIni.Ler("Geral", "Pais", ValorDoDefeito:="PT"))
        Assert.Contains("Pais=PT", File.ReadAllText(sIni))
        ' The key now exists, so the stored PT wins over the new default.
        Assert.Equal("PT", oIni.Ler("Geral", "Pais", ValorDoDefeito:="ES"))
    End Sub

    <Fact>
    Public Sub ObfuscatedValueIsStoredHiddenAndReadBack()
        Dim sIni As String = Path.Combine(NovaPasta(), "a.ini")
        Dim oIni As New ini With {.FicheiroIni = sIni}
        oIni.Escrever("SQL", "Password", "abc", bEncripata:=True)
        Assert.DoesNotContain("abc", File.ReadAllText(sIni))
        Assert.Equal("abc", oIni.Ler("SQL", "Password", bDesencripta:=True))
        Assert.Equal("def", oIni.Ler("SQL", "Outra", bDesencripta:=True, ValorDoDefeito:="def"))
        ' There is no default here, yet def comes back, so the default written just above is
        ' stored in a form that bDesencripta turns back into def.
        Assert.Equal("def", oIni.Ler("SQL", "Outra", bDesencripta:=True))
    End Sub

    <Fact>
    Public Sub SqlConnectionInfoReadsTheFourSettings()
        Dim sIni As String = Path.Combine(NovaPasta(), "a.ini")
        Dim oIni As New ini With {.FicheiroIni = sIni}
        oIni.Escrever("Sql", "Servidor", "srv")
        oIni.Escrever("Sql", "Empresa", "db")
        oIni.Escrever("Sql", "Username", "u")
        oIni.Escrever("Sql", "Password", "pw", bEncripata:=True)
        Dim oSql As ini.sqlC = oIni.SQLConnectionInfo()
        Assert.Equal({"srv", "db", "u", "pw"}, {oSql.Servidor, oSql.BaseDeDados, oSql.Utilizador, oSql.Password})
    End Sub

End Class
