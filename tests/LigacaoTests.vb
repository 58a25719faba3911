''' <summary>
''' Checks how Base turns stored settings into a tested database login, and how Sistema records a
''' program version. The Ini helper writes the server, user, an Encripta-encoded password and the
''' database, so each case differs only in its password or database name. LigacaoBaseDados reports
''' through ByRef arguments, and the first test reuses them across calls.
''' </summary>
Public Class LigacaoTests

    Private Shared Function Ini(ByVal sFicheiro As String, ByVal sPassword As String, Optional ByVal sEmpresa As String = Nothing) As String
        Dim oLigacao As SqlLigacao = Ligacao()
        Dim oIni As New ini With {.FicheiroIni = sFicheiro}
        oIni.Escrever("SQL", "Servidor", oLigacao.Servidor)
        oIni.Escrever("SQL", "Username", oLigacao.User)
        oIni.Escrever("SQL", "Password", New Base().Encripta(sPassword))
        ' Nothing selects the test database, while the third case passes a single space, which
        ' LigacaoBaseDados must answer by throwing.
        oIni.Escrever("SQL", "Empresa", If(sEmpresa, oLigacao.BaseDeDados))
        Return sFicheiro
    End Function

    <Fact>
    Public Sub ConnectionConfiguredInIniIsChecked()
        Dim b As New Base
        Dim sPasta As String = NovaPasta()
        Dim sConnection As String = "", sServidor As String = "", sUser As String = "", sPassword As String = "", sBd As String = ""
        Assert.True(b.LigacaoBaseDados(sConnection, sServidor, sUser, sPassword, sBd, Ini(Path.Combine(sPasta, "certa.ini"), Definicao("PASSWORD"))))
        Assert.Equal({Ligacao().Servidor, Definicao("PASSWORD"), BaseDeTeste()}, {sServidor, sPassword, sBd})
        Assert.Contains("Initial Catalog=" & BaseDeTeste(), sConnection)
        Assert.False(b.LigacaoBaseDados(sConnection, sServidor, sUser, sPassword, sBd, Ini(Path.Combine(sPasta, "errada.ini"), "errada")))
        Assert.Throws(Of Exception)(Function() b.LigacaoBaseDados(sConnection, sServidor, sUser, sPassword, sBd, Ini(Path.Combine(sPasta, "falta.ini"), "x", " ")))
    End Sub

    <Fact>
    Public Sub ConnectionConfiguredInWinIniIsChecked()
        ' Writing with no file name and LigacaoBaseDados_Verificar are expected to meet through
        ' WINDIR, here a fresh folder.
        Environment.SetEnvironmentVariable("WINDIR", NovaPasta())
        Ini(Nothing, Definicao("PASSWORD"))
        Dim sConnection As String = "", sServidor As String = "", sUser As String = "", sPassword As String = "", sBd As String = ""
        Assert.True(New Base().LigacaoBaseDados_Verificar(sConnection, sServidor, sUser, sPassword, sBd))
        Assert.Equal(BaseDeTeste(), sBd)
    End Sub

    <Fact>
    Public Sub FirstRunRecordsTheVersionAndANewerOneUpdatesIt()
        Dim oAcesso As New AcessoDados With {.ConectionString = Ligacao().ConnectionString}
        ' Removes any row left by an earlier run, so the first call takes the insert path.
        oAcesso.ExecutaSql("DELETE FROM isi_sistema WHERE Numero = 901")
        Assert.True(New Sistema().sistema(901, "1.2.3.4", oAcesso.ConectionString))
        Dim dt As DataTable = oAcesso.DataTable_Get("SELECT * FROM isi_sistema WHERE Numero = 901")
        Assert.Equal("1.02.003.0004", dt.Rows.Cast(Of DataRow).Single()("versaoEXE"))
        Assert.Equal(0, dt.Rows(0)("VersaoCatalogo"))
        Assert.True(New Sistema().sistema(901, "1.2.10.0", oAcesso.ConectionString))
        Assert.Equal("1.02.010.0000", oAcesso.DataTable_Get("SELECT versaoEXE FROM isi_sistema WHERE Numero = 901").Rows(0)(0))
    End Sub

End Class
