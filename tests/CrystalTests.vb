Public Class CrystalTests

    Private ReadOnly mySaida As String = NovaPasta()
    Private ReadOnly myMapa As String

    Public Sub New()
        Dim sPasta As String = NovaPasta()
        myMapa = Path.Combine(sPasta, "Fatura.rpt")
        File.WriteAllLines(myMapa, {"orientation=Landscape", "connection=Sage",
            "parameter=NumDoc;DiscreteValue;NumberParameter;InUse",
            "parameter=Cliente;DiscreteValue;StringParameter;InUse",
            "parameter=Copias;DiscreteValue;NumberParameter;InUse",
            "parameter=INF_LIC;DiscreteValue;StringParameter;InUse",
            "parameter=Pm-@Filtro;DiscreteValue;StringParameter;InUse",
            "subreport=Linhas.rpt", "text=Documento {NumDoc} de {Cliente}"})
        File.WriteAllLines(Path.Combine(sPasta, "Linhas.rpt"), {"connection=SageLinhas", "text=Linhas"})
        Environment.SetEnvironmentVariable("CRYSTAL_PRINTER_FOLDER", mySaida)
    End Sub

    Private Function Relatorio(ByVal sMapa As String, ByVal iDestino As Integer, ByVal erros As List(Of String), Optional ByVal pai As Form = Nothing) As Crystal
        ' The names differ in case from the definition's NumDoc and Cliente. Also, "12" is a
        ' string although NumDoc is a number parameter whose AddValue rejects strings; the print
        ' test expects neither to raise Erro.
        Dim parametros As New List(Of crParametro) From {
            New crParametro With {.crNomeParametro = "numdoc", .crValorDoParametro = "12"},
            New crParametro With {.crNomeParametro = "CLIENTE", .crValorDoParametro = "C001"},
            New crParametro With {.crNomeParametro = "Pm-@Filtro", .crValorDoParametro = "x"}}
        Dim login As New crLoginSql With {.crServidor = "srv", .crBaseDados = "db", .crUser = "u", .crPassword = "p"}
        Dim oCrystal As New Crystal(sMapa, "u", parametros, iDestino, New Drawing.Printing.PrinterSettings, pai, login)
        AddHandler oCrystal.Erro, Sub(s) erros.Add(s)
        Return oCrystal
    End Function

    <Fact>
    Public Sub PrintFillsConnectionsAndParameters()
        Dim erros As New List(Of String)
        Relatorio(myMapa, 1, erros).PrintReport()
        Assert.Empty(erros)
        Dim sTexto As String = File.ReadAllText(Directory.GetFiles(mySaida).Single())
        Assert.Contains("Orientation: Landscape", sTexto)
        Assert.Contains("Connection Sage: Server=srv; Database=db; User=u", sTexto)
        ' The subreport's connection receives the same login as the main report's.
        Assert.Contains("Connection SageLinhas: Server=srv; Database=db; User=u", sTexto)
        Assert.Contains("Parameter NumDoc: 12" & Environment.NewLine, sTexto)
        Assert.Contains("Parameter Cliente: C001" & Environment.NewLine, sTexto)
        ' Copias and INF_LIC were not supplied, yet they are expected to print 0 and -1;
        ' Pm-@Filtro prints empty although "x" was supplied.
        Assert.Contains("Parameter Copias: 0" & Environment.NewLine, sTexto)
        Assert.Contains("Parameter INF_LIC: -1" & Environment.NewLine, sTexto)
        Assert.Contains("Parameter Pm-@Filtro: " & Environment.NewLine, sTexto)
        Assert.Contains("Documento 12 de C001", sTexto)
    End Sub

    <Fact>
    Public Sub PreviewOpensTheViewerOwnedByTheGivenForm()
        Dim erros As New List(Of String)
        Dim pai As New Form
        pai.Show()
        Relatorio(myMapa, 0, erros, pai).PrintReport()
        Dim frm As Visu = Application.OpenForms.OfType(Of Visu)().Single()
        ' Controls(0) is the viewer stub's TextBox holding the filled text.
        Assert.Contains("Documento 12 de C001", frm.crVisu.Controls(0).Text)
        Assert.Same(pai, frm.Owner)
        frm.Close()
        pai.Close()
        Assert.Empty(Directory.GetFiles(mySaida))
    End Sub

    <Fact>
    Public Sub MissingReportRaisesErro()
        Dim erros As New List(Of String)
        Relatorio(myMapa & ".nao", 1, erros).PrintReport()
        ' A missing definition is reported through Erro with this prefix, and nothing is printed.
        Assert.StartsWith("Crystal::ExisteMapa: ", erros.Single())
        Assert.Empty(Directory.GetFiles(mySaida))
    End Sub

End Class
