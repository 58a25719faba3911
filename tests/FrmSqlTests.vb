Public Class FrmSqlTests

    <Fact>
    Public Sub DialogListsTheDatabasesAndSavesTheChoice()
        Dim oLigacao As SqlLigacao = Ligacao()
        Dim sIni As String = Path.Combine(NovaPasta(), "ligacao.ini")
        Dim listadas As New List(Of String)
        Dim feito As Boolean = False
        Dim acao As EventHandler = Sub()
                                       Dim frm As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Name = "frmSql" AndAlso f.Visible)
                                       If frm Is Nothing OrElse feito Then Return
                                       feito = True
                                       Dim campo = Function(s As String) frm.Controls.Find(s, False).Single()
                                       campo("cb_Servidor").Text = oLigacao.Servidor
                                       campo("campo_Username").Text = oLigacao.User
                                       campo("campo_Password").Text = oLigacao.Password
                                       campo("campo_Password").Focus()
                                       campo("cb_BaseDeDados").Focus()
                                       Dim bases As ComboBox = CType(campo("cb_BaseDeDados"), ComboBox)
                                       listadas.AddRange(bases.Items.Cast(Of String))
                                       bases.Text = BaseDeTeste().ToLowerInvariant()
                                       CType(campo("btConfirmar"), Button).PerformClick()
                                   End Sub
        AddHandler Application.Idle, acao
        Try
            Assert.True(New Base().Ligacaodados_Criar(sIni))
        Finally
            RemoveHandler Application.Idle, acao
        End Try
        Assert.Contains(BaseDeTeste().ToLowerInvariant(), listadas)
        Assert.DoesNotContain("master", listadas)
        Assert.DoesNotContain("postgres", listadas)
        Dim oIni As New ini With {.FicheiroIni = sIni}
        Assert.Equal({oLigacao.Servidor, BaseDeTeste().ToLowerInvariant(), oLigacao.User}, {oIni.Ler("SQL", "Servidor"), oIni.Ler("SQL", "Empresa"), oIni.Ler("SQL", "Username")})
        Assert.NotEqual(oLigacao.Password, oIni.Ler("SQL", "Password"))
        Assert.Equal(oLigacao.Password, oIni.Ler("SQL", "Password", bDesencripta:=True))
    End Sub

    <Fact>
    Public Sub AWrongPasswordThenSairLeavesTheSavedConnectionAsItWas()
        Dim sIni As String = Path.Combine(NovaPasta(), "ligacao.ini")
        File.WriteAllText(sIni, "[SQL]" & vbCrLf & "Servidor=srv" & vbCrLf & "Empresa=db" & vbCrLf & "Username=u" & vbCrLf & "Password=" & New Base().Encripta("pw") & vbCrLf)
        Dim antes As String = File.ReadAllText(sIni)
        Dim erro As Exception = Nothing
        Dim acao As EventHandler = Sub()
                                       Dim frm As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Name = "frmSql" AndAlso f.Visible)
                                       If frm Is Nothing Then Return
                                       Dim campo = Function(s As String) frm.Controls.Find(s, False).Single()
                                       campo("cb_Servidor").Text = Ligacao().Servidor
                                       campo("campo_Username").Text = Ligacao().User
                                       campo("campo_Password").Text = "errada"
                                       Try
                                           campo("campo_Password").Focus()
                                           campo("cb_BaseDeDados").Focus()
                                       Catch ex As Exception
                                           erro = ex
                                       End Try
                                       CType(campo("btSair"), Button).PerformClick()
                                   End Sub
        AddHandler Application.Idle, acao
        Try
            Assert.False(New Base().Ligacaodados_Criar(sIni))
        Finally
            RemoveHandler Application.Idle, acao
        End Try
        Assert.Null(erro)
        Assert.Equal(antes, File.ReadAllText(sIni))
    End Sub

End Class
