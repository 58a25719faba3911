' Reads document-type print settings from TPDOC and queues print requests in IMPRESSA. Each public
' method opens its own AcessoDados with the connection string it is given. SQL is built with
' String.Format, and text values first pass through SqlTexto. Doc_ModeloCristal picks one report
' model and copy count. LerModelosPorDocumento lists all four model slots. PedeImpressaoDocumentol
' replaces the user's queued rows with one row per copy.
Imports System.Data

Public Class SageUtils

    Public KeyDoc As SageKeyDoc
    ''' <summary>
    ''' Returns the four report/copy-count pairs and AREAG for one document type code.
    ''' </summary>
    Const sqlModelo As String = "SELECT EMISSAO1 AS R1, NRVIAS_MODELO_1 AS V1, EMISSAO2 AS R2, NRVIAS_MODELO_2 AS V2, EMISSAO3 AS R3, NRVIAS_MODELO_3 AS V3, EMISSAO4 AS R4, NRVIAS_MODELO_4 AS V4, AREAG 
                                        FROM TPDOC WHERE (CODIGO = N'{0}')"
    Const sqlLimpa As String = "DELETE FROM IMPRESSA WHERE (UTILIZ = N'{0}')"
    ''' <summary>
    ''' The next key is the highest CHAVE plus 1234; on an empty table COALESCE gives 0, so the key
    ''' is 1234.
    ''' </summary>
    Const sqlProximoNumero As String = "SELECT COALESCE(MAX(CHAVE), 0) + 1234 AS Chave FROM IMPRESSA"
    ''' <summary>
    ''' Chave joins characters 1, 11, 21 and 31 of HASHSIGN into a four-character string.
    ''' </summary>
    Const sqlCert As String = "SELECT SUBSTRING(HASHSIGN, 1, 1) + SUBSTRING(HASHSIGN, 11, 1) + SUBSTRING(HASHSIGN, 21, 1) + SUBSTRING(HASHSIGN, 31, 1) AS Chave, HASHCERTIFICATE
                               FROM DOCGCCAB WHERE (ANO = {0}) AND (TPDOC = N'{1}') AND (SERIE = N'{2}') AND (NNUMDOC = {3})"
    ''' <summary>
    ''' Placeholders are out of order: {7} fills NUMVIA and {6} fills CERT, so callers must pass the
    ''' copy number last. ANO and NUMDOC are written as quoted text.
    ''' </summary>
    Const sqlInsere As String = "INSERT INTO IMPRESSA(CHAVE, UTILIZ, TPDOC, ANO, SERIE, NUMDOC, NUMVIA, CERT, COUNTART36ALIF) 
                                              VALUES ({0}, N'{1}', N'{2}', N'{3}', N'{4}', N'{5}', {7}, N'{6}', 2)"
    ''' <summary>
    ''' Produces one row per model slot, with Id 1 to 4.
    ''' </summary>
    Const sqlListaDocumentos As String = "SELECT 1 AS Id, EMISSAO1 AS Report, NRVIAS_MODELO_1 AS nVias FROM TPDOC WHERE (CODIGO = N'{0}')
                                                Union all
                                                SELECT 2 AS Id, EMISSAO2 AS Report, NRVIAS_MODELO_2 AS nVias FROM TPDOC WHERE (CODIGO = N'{0}')
                                                Union all
                                                SELECT 3 AS Id, EMISSAO3 AS Report, NRVIAS_MODELO_3 AS nVias FROM TPDOC WHERE (CODIGO = N'{0}')
                                                Union all
                                                SELECT 4 AS Id, EMISSAO4 AS Report, NRVIAS_MODELO_4 AS nVias FROM TPDOC WHERE (CODIGO = N'{0}')"
    Sub New()

    End Sub

    ''' <summary>
    ''' Doubles single quotes so the value stays inside an N'...' literal, e.g. a'b becomes a''b.
    ''' </summary>
    Private Shared Function SqlTexto(valor As String) As String
        Return Replace(valor, "'", "''")
    End Function

    ''' <summary>
    ''' If no row matches, Rows(0) throws and the exception reaches the caller. If AREAG is non-zero
    ''' and R1 does not end in .rpt, Modelo stays Nothing and nvias stays 0.
    ''' </summary>
    Public Function Doc_ModeloCristal(sTipoDoc As String, myC As String) As DocConfig
        Dim DocConfig As New DocConfig
        Dim Sql As String
        Dim Ds As DataTable
        Dim oAcesso As New AcessoDados()
        oAcesso.ConectionString = myC

        Sql = String.Format(sqlModelo, SqlTexto(sTipoDoc))
        Ds = oAcesso.DataTable_Get(Sql)
        If Not IsNothing(Ds) Then
            If Ds.Rows(0)("AREAG") = 0 Then
                DocConfig.Modelo = "1GCO_DocumentoInterno.rpt"
                DocConfig.nvias = 1
            ElseIf Right(Ds.Rows(0)("R1"), 4) = ".rpt" Then
                DocConfig.Modelo = Ds.Rows(0)("R1")
                DocConfig.nvias = Ds.Rows(0)("v1")
            End If
        End If
        Return DocConfig
    End Function
    ''' <summary>
    ''' Any exception returns False, but statements already executed stay applied.
    ''' </summary>
    Public Function PedeImpressaoDocumentol(KeyDoc As SageKeyDoc, UserId As String, NumeroVias As Integer, myC As String) As Boolean
        Try
            Dim oAcesso As New AcessoDados()
            oAcesso.ConectionString = myC
            Dim Sql As String
            ' The user's earlier rows are deleted first, so only this request remains queued for
            ' them.
            Sql = String.Format(sqlLimpa, SqlTexto(UserId))
            oAcesso.ExecutaSql(Sql)
            Sql = sqlProximoNumero
            Dim DsData As DataTable = oAcesso.DataTable_Get(Sql)
            ' All copies share this one key; NUMVIA tells them apart, e.g. NumeroVias 3 inserts
            ' rows with NUMVIA 1, 2 and 3.
            Dim Chave As Integer = DsData.Rows(0)("Chave")
            Sql = String.Format(sqlCert, KeyDoc.Ano, SqlTexto(KeyDoc.TdDoc), SqlTexto(KeyDoc.Serie), KeyDoc.Numero)
            DsData = oAcesso.DataTable_Get(Sql)
            Dim Strcert As String = DsData.Rows(0)("Chave")
            Dim Strhash As String = DsData.Rows(0)("HASHCERTIFICATE")
            ' With NumeroVias zero or less, nothing is inserted, yet the result is still True.
            For S = 1 To NumeroVias
                Sql = String.Format(sqlInsere, Chave, SqlTexto(UserId), SqlTexto(KeyDoc.TdDoc), KeyDoc.Ano, SqlTexto(KeyDoc.Serie), KeyDoc.Numero, Strcert, S)
                oAcesso.ExecutaSql(Sql)
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' On failure returns Nothing instead of a table, so callers must check for it.
    ''' </summary>
    Public Function LerModelosPorDocumento(sTipoDoc As String, myC As String) As DataTable
        Try
            Dim oAcesso As New AcessoDados()
            oAcesso.ConectionString = myC
            Dim Sql As String
            Sql = String.Format(sqlListaDocumentos, SqlTexto(sTipoDoc))
            Dim Ds As DataTable = oAcesso.DataTable_Get(Sql)
            Return Ds
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
End Class
Public Class DocConfig
    Property Modelo As String
    Property nvias As Integer
End Class
    ''' <summary>
    ''' Identifies a document by type, series, number and year for the certificate lookup and
    ''' inserts.
    ''' </summary>
    Public Class SageKeyDoc
        Property TdDoc As String
        Property Serie As String
        Property Numero As Integer
        Property Ano As Integer
        Property Sector As String
    End Class
