''' <summary>
''' Drives the dialog that Base.Ligacaodados_Criar opens, with no one at the keyboard. Criar hooks
''' Application.Idle, which keeps firing while the dialog runs. It finds the visible frmSql form,
''' fills it once and passes a control lookup to a callback that either confirms or quits. One test
''' picks a database and checks the ini file it writes. The other gives a wrong password, quits, and
''' checks the file is unchanged byte for byte.
''' </summary>
Public Class FrmSqlTests

    ''' <summary>
    ''' Runs Base.Ligacaodados_Criar on sIni. Once its dialog shows, types the stand-in's server and
    ''' login with sPassword, leaves the password field and hands the dialog's controls to fim; an
    ''' exception on the way clicks Sair and fails the test.
    ''' </summary>
    Private Shared Function Criar(ByVal sIni As String, ByVal sPassword As String, ByVal fim As Action(Of Func(Of String, Control))) As Boolean
        ' Idle fires many times while the dialog is open, so feito makes the handler act only on
        ' the first pass that finds the form.
        Dim feito As Boolean = False
        Dim erro As Exception = Nothing
        Dim acao As EventHandler = Sub()
                                       Dim frm As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Name = "frmSql" AndAlso f.Visible)
                                       If frm Is Nothing OrElse feito Then Return
                                       feito = True
                                       ' Searches only the form's direct children, and Single
                                       ' throws if a name matches no control or more than one.
                                       Dim campo = Function(s As String) frm.Controls.Find(s, False).Single()
                                       campo("cb_Servidor").Text = Ligacao().Servidor
                                       campo("campo_Username").Text = Ligacao().User
                                       campo("campo_Password").Text = sPassword
                                       Try
                                           ' Moving focus from the password field to the database
                                           ' list makes the dialog leave the password field before
                                           ' fim runs, so anything it does on leaving has happened
                                           ' before fim reads cb_BaseDeDados.
                                           campo("campo_Password").Focus()
                                           campo("cb_BaseDeDados").Focus()
                                           fim(campo)
                                       Catch ex As Exception
                                           erro = ex
                                           ' Clicking Sair closes the dialog so that
                                           ' Ligacaodados_Criar can return, and Assert.Null below
                                           ' then fails on the saved exception.
                                           CType(campo("btSair"), Button).PerformClick()
                                       End Try
                                   End Sub
        AddHandler Application.Idle, acao
        Try
            Criar = New Base().Ligacaodados_Criar(sIni)
        Finally
            ' Application.Idle is a shared event, so the handler is removed even when the call
            ' throws, or it would stay hooked for the rest of the run.
            RemoveHandler Application.Idle, acao
        End Try
        Assert.Null(erro)
    End Function

    <Fact>
    Public Sub DialogListsTheDatabasesAndSavesTheChoice()
        Dim oLigacao As SqlLigacao = Ligacao()
        Dim sIni As String = Path.Combine(NovaPasta(), "ligacao.ini")
        Dim listadas As New List(Of String)
        Assert.True(Criar(sIni, oLigacao.Password, Sub(campo)
                                                       Dim bases As ComboBox = CType(campo("cb_BaseDeDados"), ComboBox)
                                                       listadas.AddRange(bases.Items.Cast(Of String))
                                                       bases.Text = BaseDeTeste().ToLowerInvariant()
                                                       CType(campo("btConfirmar"), Button).PerformClick()
                                                   End Sub))
        Assert.Contains(BaseDeTeste().ToLowerInvariant(), listadas)
        Assert.DoesNotContain("master", listadas)
        Assert.DoesNotContain("postgres", listadas)
        Dim oIni As New ini With {.FicheiroIni = sIni}
        Assert.Equal({oLigacao.Servidor, BaseDeTeste().ToLowerInvariant(), oLigacao.User}, {oIni.Ler("SQL", "Servidor"), oIni.Ler("SQL", "Empresa"), oIni.Ler("SQL", "Username")})
        ' The stored password must differ from the plain one, yet read back as it with
        ' bDesencripta.
        Assert.NotEqual(oLigacao.Password, oIni.Ler("SQL", "Password"))
        Assert.Equal(oLigacao.Password, oIni.Ler("SQL", "Password", bDesencripta:=True))
    End Sub

    <Fact>
    Public Sub AWrongPasswordThenSairLeavesTheSavedConnectionAsItWas()
        Dim sIni As String = Path.Combine(NovaPasta(), "ligacao.ini")
        File.WriteAllText(sIni, "[SQL]" & vbCrLf & "Servidor=srv" & vbCrLf & "Empresa=db" & vbCrLf & "Username=u" & vbCrLf & "Password=" & New Base().Encripta("pw") & vbCrLf)
        Dim antes As String = File.ReadAllText(sIni)
        Assert.False(Criar(sIni, "errada", Sub(campo) CType(campo("btSair"), Button).PerformClick()))
        Assert.Equal(antes, File.ReadAllText(sIni))
    End Sub

End Class
