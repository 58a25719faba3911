''' <summary>
''' Reads the fixed rows that tests/Data/sage.sql loads, through the classes that wrap those tables:
''' lists, code checks, document types, VAT regimes, customers, sales documents, print layouts and
''' the print queue. Every expected value comes from that script, so a change to the script means a
''' change to these asserts. The last test writes to IMPRESSA, which stays changed for later tests
''' in the same run.
''' </summary>
Public Class SageTests

    ''' <summary>
    ''' Each test gets a new instance, and Ligacao loads the script only on its first call in a run.
    ''' </summary>
    Private ReadOnly myC As String = Ligacao().ConnectionString

    <Fact>
    Public Sub ListsComeFromTheSageTables()
        Dim oListas As New Sage100C_Listas(myC)
        Assert.Equal("Porto", oListas.Obter(Sage100C_Listas.tv.CodigosPostais).Select("Codigo = '4000-001'").Single()("Nome"))
        Dim dt As DataTable = oListas.Obter(Sage100C_Listas.tv.Armazens)
        ' Sorted before comparing, since the assert does not depend on the query's row order.
        Assert.Equal({"A1", "A2", "A3"}, dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("CODIGO"))).OrderBy(Function(s) s))
        Assert.Equal("Quilograma", oListas.Obter(Sage100C_Listas.tv.Unidades).Select("Codigo = 'KG'").Single()("Nome"))
        ' Compared unsorted, so Unidades_Cod must return KG before UN.
        Assert.Equal({"KG", "UN"}, oListas.Obter(Sage100C_Listas.tv.Unidades_Cod).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Codigo"))))
        Assert.Equal("FT", oListas.Obter(Sage100C_Listas.tv.Serie).Rows(0)("TIPODOC"))
        Assert.Equal("Loja", oListas.Obter(Sage100C_Listas.tv.Sectores).Select("CODIGO = 'S1'").Single()("Nome"))
        Assert.Equal("Empresa de teste", oListas.Obter(Sage100C_Listas.tv.ParamAPL).Rows.Cast(Of DataRow).Single()("EMPRESA"))
        Dim modos As DataTable = oListas.Obter(Sage100C_Listas.tv.ModoExpedicao)
        Assert.Equal(3, modos.Rows.Count)
        ' The list has three rows, one of them with code -1 and an empty description.
        Assert.Equal("", modos.Select("Codigo = '-1'").Single()("Descr"))
    End Sub

    <Fact>
    Public Sub ValidaGivesTheDescriptionAndThrowsForAMissingCode()
        Dim oValidar As New Sage100C_Validar(myC)
        Assert.Equal("Lisboa", oValidar.Valida(Sage100C_Validar.tv.CodigosPostais, "1000-001"))
        Assert.Equal("Portugal", oValidar.Valida(Sage100C_Validar.tv.Paises, "PT"))
        Assert.Equal("Guia interna", oValidar.Valida(Sage100C_Validar.tv.TpDoc, "GI"))
        ' A code that holds a quote must throw rather than return a description, and ThrowsAny
        ' accepts any exception type.
        Assert.ThrowsAny(Of Exception)(Function() oValidar.Valida(Sage100C_Validar.tv.Paises, "X'Y"))
    End Sub

    <Fact>
    Public Sub DocumentTypeTellsWhetherItCanBeSigned()
        Dim oTipo As New SageTipoDoc With {.ConnectionString = myC}
        Dim oFatura As InfoTipoDoc = oTipo.ValidaDocumento("FT")
        Assert.True(oFatura.Existe)
        Assert.Equal("Fatura", oFatura.Nome)
        Assert.True(oFatura.PodeSerAssinado)
        Assert.False(oTipo.ValidaDocumento("GI").PodeSerAssinado)
        Assert.False(oTipo.ValidaDocumento("EC").PodeSerAssinado)
        ' An unknown type returns an object with Existe False and Nome Nothing instead of
        ' throwing.
        Dim oNada As InfoTipoDoc = oTipo.ValidaDocumento("ZZ")
        Assert.False(oNada.Existe)
        Assert.Null(oNada.Nome)
    End Sub

    <Fact>
    Public Sub VatRegimeIsReadIntoTheObject()
        Dim oRegime As New RegimeIva100C(myC)
        Assert.True(oRegime.Ler("1"))
        Assert.Equal("Continente", oRegime.DESCR)
        Assert.Equal(23D, oRegime.TX1)
        Assert.Equal(4S, oRegime.I4)
        Assert.Equal("M07", oRegime.MOTIVO_ISENCAO_TX4)
        ' Regime 1 gives New Date where regime 2 gives a real date, so a DTLIMIT with no value
        ' reads as the default Date, and regime 3 likewise reads its empty text columns as empty
        ' strings.
        Assert.Equal(New Date, oRegime.DTLIMIT)
        Assert.True(oRegime.Ler("2"))
        Assert.Equal(#12/31/2030#, oRegime.DTLIMIT)
        Assert.True(oRegime.Ler("3"))
        Assert.Equal({"Madeira", "", ""}, {oRegime.DESCR, oRegime.OBSFISC, oRegime.MOTIVO_ISENCAO_TX4})
        ' A missing code gives False rather than an exception.
        Assert.False(oRegime.Ler("9"))
    End Sub

    <Fact>
    Public Sub CustomerIsReadIntoTheObject()
        Dim oCliente As New Clientes100C(myC)
        Assert.True(oCliente.Ler("C001"))
        Assert.Equal("Cliente Um", oCliente.NOME)
        Assert.Equal(1500.5D, oCliente.PLAFOND)
        Assert.Equal(2S, oCliente.TPPRECO)
        Assert.Equal(#3/4/2020#, oCliente.DATACRI)
        Assert.Equal(New Date, oCliente.VLDTINI)
        Assert.Equal(#1/31/2025#, oCliente.VLDTFIM)
        Assert.Equal(New Byte() {1, 2}, oCliente.DBTS)
        Assert.False(oCliente.Ler("C999"))
        ' After a failed read, Registo is Nothing.
        Assert.Null(oCliente.Registo)
    End Sub

    <Fact>
    Public Sub SalesDocumentIsReadWithItsLines()
        Dim oDoc As New SageDoc With {.ConectionString = myC}
        Assert.True(oDoc.Ler(New SageDoc.KD With {.TdDoc = "FT", .Serie = "2024", .Numero = 7, .Ano = 2024}))
        ' TOTDOC is a Decimal that keeps four decimal places, so the invariant ToString gives
        ' 123.4500.
        Assert.Equal({"FT", "7", "123.4500"}, {oDoc.Cab.TPDOC, CStr(oDoc.Cab.NNUMDOC), oDoc.Cab.TOTDOC.ToString(Globalization.CultureInfo.InvariantCulture)})
        Assert.Equal({"ART-A 1", "ART-B 2", "ART-C 3"}, oDoc.Lin.Select(Function(l) l.ARTIGO & " " & l.QUANT))
        ' Unlike Clientes100C.Ler, a missing document still returns True, and the caller tells it
        ' apart by Cab being Nothing and Lin being empty.
        Assert.True(oDoc.Ler(New SageDoc.KD With {.TdDoc = "FT", .Serie = "2024", .Numero = 99, .Ano = 2024}))
        Assert.Null(oDoc.Cab)
        Assert.Empty(oDoc.Lin)
    End Sub

    <Fact>
    Public Sub PrintLayoutsOfADocumentType()
        Dim oUtils As New SageUtils
        Dim oInterno As DocConfig = oUtils.Doc_ModeloCristal("GI", myC)
        Assert.Equal("1GCO_DocumentoInterno.rpt", oInterno.Modelo)
        Assert.Equal(1, oInterno.nvias)
        Dim oFatura As DocConfig = oUtils.Doc_ModeloCristal("FT", myC)
        Assert.Equal("Fatura.rpt", oFatura.Modelo)
        Assert.Equal(3, oFatura.nvias)
        Dim dt As DataTable = oUtils.LerModelosPorDocumento("FT", myC)
        ' FT has four layouts, checked as sorted ids.
        Assert.Equal({1, 2, 3, 4}, dt.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("Id"))).OrderBy(Function(i) i))
        Assert.Equal("Fatura2.rpt", dt.Select("Id = 2").Single()("Report"))
    End Sub

    <Fact>
    Public Sub PrintRequestQueuesOneRowACopy()
        Dim oUtils As New SageUtils
        Dim oChave As New SageKeyDoc With {.TdDoc = "FT", .Serie = "2024", .Numero = 7, .Ano = 2024}
        Assert.True(oUtils.PedeImpressaoDocumentol(oChave, "teste", 3, myC))
        Dim dt As DataTable = New AcessoDados With {.ConectionString = myC}.DataTable_Get("SELECT * FROM IMPRESSA ORDER BY NUMVIA")
        Dim linhas = dt.Select("UTILIZ = 'teste'")
        ' Three copies give NUMVIA 1 to 3, and all of them share one CHAVE above 101 and carry
        ' CERT AKU4.
        Assert.Equal({1, 2, 3}, linhas.Select(Function(r) CInt(r("NUMVIA"))))
        Assert.Single(linhas.Select(Function(r) r("CHAVE")).Distinct())
        Assert.True(CInt(linhas(0)("CHAVE")) > 101)
        Assert.All(linhas, Sub(r) Assert.Equal("AKU4", r("CERT")))
        ' The row for user outro that the script loaded is left alone.
        Assert.Single(dt.Select("UTILIZ = 'outro'"))
        Assert.False(oUtils.PedeImpressaoDocumentol(New SageKeyDoc With {.TdDoc = "FT", .Serie = "2024", .Numero = 99, .Ano = 2024}, "teste", 1, myC))
        ' Empties IMPRESSA to show that a request still succeeds when the queue has no earlier
        ' rows.
        Executa("DELETE FROM IMPRESSA")
        Assert.True(oUtils.PedeImpressaoDocumentol(oChave, "teste", 1, myC))
    End Sub

End Class
