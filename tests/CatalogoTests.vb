Imports System.Xml.Serialization

Public Class CatalogoTests

    ''' <summary>
    ''' This is a PostgreSQL script that drops before creating, so each call to Gera starts from the
    ''' same objects. outra_tabela lacks the catx_ prefix and must stay out of the catalog.
    ''' </summary>
    Private Const Objectos As String = "DROP VIEW IF EXISTS catx_vista; DROP PROCEDURE IF EXISTS catx_proc; DROP TABLE IF EXISTS catx_cab, catx_lin, outra_tabela;
        CREATE TABLE catx_cab (Numero int NOT NULL PRIMARY KEY, Nome varchar(40) NULL, Total numeric(18,2));
        CREATE TABLE catx_lin (Numero int NOT NULL, Linha smallint NOT NULL, Artigo varchar(20), PRIMARY KEY (Numero, Linha));
        CREATE TABLE outra_tabela (Id int);
        CREATE VIEW catx_vista AS SELECT Numero, Nome FROM catx_cab;
        CREATE PROCEDURE catx_proc() LANGUAGE sql AS $$ DELETE FROM catx_lin $$;"

    Private Shared Function Gera() As String
        Executa(Objectos)
        Dim sFicheiro As String = Path.Combine(NovaPasta(), "catalogo.xml")
        Dim oManager As New BaseDadosManager With {.LigacaoSql = Ligacao()}
        ' The prefix is given in capitals while the objects are lower case, so the expected
        ' catalog shows the prefix is matched without regard to case.
        oManager.GerarCatalogo(sFicheiro, "CATX")
        Return sFicheiro
    End Function

    <Fact>
    Public Sub CatalogHoldsThePrefixedTablesViewsAndProcedures()
        Dim oCat As CatalogoDEF
        Using leitor As New StreamReader(Gera())
            oCat = CType(New XmlSerializer(GetType(CatalogoDEF)).Deserialize(leitor), CatalogoDEF)
        End Using
        Assert.Equal({"catx_cab", "catx_lin"}, oCat.Tabelas.Select(Function(t) t.Nome))
        Dim oLinhas As tabela = oCat.Tabelas(1)
        ' Each string is name, position from 1, nullability as NO or YES, type and length: 0 for
        ' int and smallint, 20 for varchar(20). The names are lower case because PostgreSQL folds
        ' unquoted identifiers.
        Assert.Equal({"numero 1 NO int 0", "linha 2 NO smallint 0", "artigo 3 YES varchar 20"},
                     oLinhas.colunas.Select(Function(c) String.Join(" ", c.Nome, c.Ordem, c.ENulo, c.Tipo, c.Tamanho)))
        Assert.Equal({"numero 1", "linha 2"}, oLinhas.Indice.Select(Function(i) i.NomeColuna & " " & i.Ordinal))
        Assert.All(oLinhas.Indice, Sub(i) Assert.Equal("PK", i.Tipo))
        Assert.Equal("False", oLinhas.Indice(0).Ordenacao)
        Assert.Equal("numeric", oCat.Tabelas(0).colunas(2).Tipo)
        Assert.Equal("catx_vista", oCat.SqlVistas.Single().Nome)
        Assert.Contains("catx_cab", oCat.SqlVistas.Single().Instrucao)
        Assert.Equal("catx_proc", oCat.SqlStoreds.Single().Nome)
        Assert.Contains("DELETE FROM catx_lin", oCat.SqlStoreds.Single().Instrucao)
    End Sub

    <Fact>
    Public Sub CheckRaisesAnEventForEachDifference()
        Dim sFicheiro As String = Gera()
        Dim erros As New List(Of String)
        Dim oManager As New BaseDadosManager With {.LigacaoSql = Ligacao()}
        AddHandler oManager.ErroTabela, Sub(s) erros.Add(s)
        AddHandler oManager.ErroColuna, Sub(s) erros.Add(s)
        oManager.VerificaCatalogo(sFicheiro)
        Assert.Empty(erros)
        ' CASCADE also drops catx_vista, which depends on catx_cab. Only the missing table and
        ' Artigo's new length are expected, in that order; the added Extra column is not in the
        ' catalog and yields no message.
        Executa("DROP TABLE catx_cab CASCADE; ALTER TABLE catx_lin ALTER COLUMN Artigo TYPE varchar(30); ALTER TABLE catx_lin ADD COLUMN Extra int")
        oManager.VerificaCatalogo(sFicheiro)
        Assert.Equal({"catx_cab não existe !", "Tabela: catx_lin - Coluna: artigo Tem comprimento diferente"}, erros)
    End Sub

    <Fact>
    Public Sub VerificaBDTellsWhetherTheDatabaseMatchesItsCatalog()
        Dim sFicheiro As String = Gera()
        Dim oVerifica As New VerificaBD With {.Ligacao = Ligacao()}
        Assert.True(oVerifica.VerificaBaseDeDados(sFicheiro))
        ' Only nullability changes, so the False result rests on Nome's NULL flag being compared.
        Executa("ALTER TABLE catx_cab ALTER COLUMN Nome SET NOT NULL")
        Assert.False(oVerifica.VerificaBaseDeDados(sFicheiro))
    End Sub

End Class
