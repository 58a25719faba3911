' Snapshots a SQL Server database's schema into an XML catalog, and later checks a database
' against such a catalog. GerarCatalogo queries information_schema and the sys views, filtered by
' a name prefix, and builds a CatalogoDEF of views, stored procedures and tables, each table with
' its columns and primary-key columns, then serializes it to a file. VerificaCatalogo deserializes
' such a file and, for each table, checks that it exists and then checks each column's
' nullability, type and length. Progress and mismatches are reported only through events, and
' LigacaoSql must be set first because every query takes its connection string and catalog name
' from it.
Imports System.Xml.Serialization
Imports System.IO
Imports System.Data.SqlClient
Imports System.Xml
Public Class BaseDadosManager
    Private mySql As SqlLigacao
    Private oCatalogo As CatalogoDEF
    Private oTabela As tabela
    ''' <summary>
    ''' The table name is matched by prefix with LIKE, so '_' and '%' inside the prefix keep their
    ''' wildcard meaning; only base tables of the current catalog are returned, ordered by name.
    ''' </summary>
    Const sqlTabelas As String = "SELECT Table_Name FROM information_schema.tables where Table_catalog ='{0}' and Table_Name like '{1}%' and Table_type ='Base table' order by Table_Name"
    Const sqlTVista As String = "select v.name as Nome, m.definition as Definicao from sys.views v join sys.sql_modules m on m.object_id = v.object_id where v.name like '{0}%'"
    Const sqlColunas As String = "SELECT COLUMN_NAME, Ordinal_Position,IS_NULLABLE,DATA_TYPE,CHARACTER_MAXIMUM_LENGTH FROM INFORMATION_SCHEMA.COLUMNS
                                    WHERE TABLE_NAME = N'{0}'
                                    order by Ordinal_Position"
    ''' <summary>
    ''' Returns one row per primary-key column, ordered by key_ordinal, so a two-column key gives
    ''' two rows sharing the same PrimaryKey name.
    ''' </summary>
    Const sqlIndice As String = "SELECT o.type,o.name AS PrimaryKey, ic.index_id, ic.key_ordinal, c.name AS ColumnName, ic.is_descending_key
                                 from sys.objects o inner join sys.indexes i on i.object_id = o.parent_object_id and i.is_primary_key = 1
                                 inner join sys.index_columns ic on ic.object_id = i.object_id and ic.index_id = i.index_id
                                 inner join sys.columns c on c.object_id = o.parent_object_id and c.column_id = ic.column_id
                                 inner join sys.types t ON t.user_type_id = c.user_type_id
                                 where o.type = 'PK' and OBJECT_NAME(o.parent_object_id)='{0}'
                                 ORDER BY OBJECT_SCHEMA_NAME(o.parent_object_id), OBJECT_NAME(o.parent_object_id), ic.key_ordinal
"
    Const sqlStored As String = "SELECT DISTINCT o.name AS Nome, m.Definition as Definicao FROM sys.sql_modules m INNER JOIN sys.objects o ON m.object_id = o.object_id
                                where (o.type_desc ='SQL_STORED_PROCEDURE') and (o.name like '{0}%')"
    ''' <summary>
    ''' Always returns exactly one row, whose Existe column is 0 or 1, which is why TabelaExiste can
    ''' read Rows(0) without a count check.
    ''' </summary>
    Const SqlVerificaTabela = "SELECT count(Table_Name) as Existe FROM information_schema.tables where Table_catalog ='{0}' and Table_Name ='{1}' "
    Const SqlVerificaColuna As String = "SELECT COLUMN_NAME, IS_NULLABLE,DATA_TYPE,CHARACTER_MAXIMUM_LENGTH FROM INFORMATION_SCHEMA.COLUMNS
                                          WHERE (TABLE_NAME = N'{0}') and (COLUMN_NAME= N'{1}')"
    ''' <summary>
    ''' Lists every index (not just the primary key) on table {0} that contains column {1}.
    ''' </summary>
    Const sqlColuna_In_Chave As String = "SELECT i.name AS IndexName, COL_NAME(ic.object_id,ic.column_id) AS ColumnName FROM sys.indexes AS i INNER JOIN sys.index_columns AS ic ON  i.object_id = ic.object_id AND i.index_id = ic.index_id
                                          WHERE i.object_id = OBJECT_ID('{0}') AND COL_NAME(ic.object_id,ic.column_id) = '{1}'"
    ''' <summary>
    ''' The rai* events report progress with the current object name; during verification they carry
    ''' a "Verificar ..." prefix.
    ''' </summary>
    Public Event raitabela(ByVal sNomedatabela As String)
    Public Event raiColuna(ByVal sNomedacoluna As String)
    Public Event raiIndice(ByVal sNomedoIndice As String)
    ''' <summary>
    ''' The Erro* events carry a ready-made message rather than a bare name, despite the parameter
    ''' name.
    ''' </summary>
    Public Event ErroTabela(ByVal SNomeTabela As String)
    Public Event ErroColuna(ByVal SNomeTabela As String)
    Public Event ErroIndice(ByVal SNomeTabela As String)
    Public Event ErroVista(ByVal SNomeTabela As String)
    Public Event ErroStored(ByVal SNomeTabela As String)
    Public Property LigacaoSql As SqlLigacao
        Get
            Return mySql
        End Get
        Set(ByVal value As SqlLigacao)
            mySql = value
        End Set
    End Property
    Public Sub New()
        oCatalogo = New CatalogoDEF
    End Sub
    ''' <summary>
    ''' Views and stored procedures are loaded before the tables; then each table row triggers
    ''' separate column and key queries, so a database with N tables costs 2N+3 queries in all. A
    ''' null LigacaoSql fails here with a NullReferenceException on mySql.
    ''' </summary>
    Public Sub GerarCatalogo(ByVal sCaminhoArquivo As String, ByVal sPrefixo As String)
        'devolve uma colecção de class catalogo para ser depois serializado 
        Dim SqlTabela As String
        ' Both values pass through TextoSql so that a quote in the catalog name or prefix cannot
        ' end the SQL literal early.
        SqlTabela = String.Format(sqlTabelas, TextoSql(mySql.BaseDeDados), TextoSql(sPrefixo))
        Dim ds As New AcessoDados
        ds.ConectionString = mySql.ConnectionString
        Dim dts As DataTable
        oCatalogo = New CatalogoDEF
        oCatalogo.Id = 5
        oCatalogo.Nome = "sytaFen5"
        oCatalogo.SqlVistas = VistasGet(sPrefixo)
        oCatalogo.SqlStoreds = StoredGet(sPrefixo)


        dts = ds.DataTable_Get(SqlTabela)
        Dim dr As DataRow

        For Each dr In dts.Rows
            oTabela = New tabela
            RaiseEvent raitabela(dr("Table_Name"))
            oTabela.Nome = dr("Table_Name")
            oTabela.colunas = colunasGet(dr("Table_Name"))
            oTabela.Indice = IndicesGet(dr("Table_Name"))
            oCatalogo.Tabelas.Add(oTabela)
        Next

        ' Overwrites any existing file at sCaminhoArquivo; nothing is written if an earlier query
        ' throws.
        SerializaSalvaXML(oCatalogo, sCaminhoArquivo)

    End Sub
    Public Sub VerificaCatalogo(ByVal sCaminhoArquivo As String)

        Dim oCat As CatalogoDEF = LerCatalogo(sCaminhoArquivo)
        For Each oTabela As tabela In oCat.Tabelas
            RaiseEvent raitabela("Verificar tabela:" & oTabela.Nome)
            ' Columns are checked only for tables that exist; a missing table raises one
            ' ErroTabela and its columns are skipped.
            If TabelaExiste(oTabela.Nome) Then

                For Each oColuna As Coluna In oTabela.colunas
                    RaiseEvent raiColuna("Verificar Coluna:" & oColuna.Nome)
                    ' The Boolean result is not used here; a column mismatch reaches the caller
                    ' only through the ErroColuna event.
                    ColunaExiste(oTabela.Nome, oColuna)
                Next
            Else
                RaiseEvent ErroTabela(oTabela.Nome & " não existe !")
            End If
        Next

    End Sub
#Region "ORGANIZAR ESTRUTURA "


    Private Function SerializaSalvaXML(ByVal v As Object, ByVal dest As String) As Boolean


        Try
            Dim xmlser As XmlSerializer
            Dim strm As Stream

            xmlser = New XmlSerializer(v.GetType())
            ' FileMode.Create truncates an existing file; FileShare.None blocks other readers and
            ' writers until the stream is closed.
            strm = New FileStream(dest, FileMode.Create, FileAccess.Write, FileShare.None)

            xmlser.Serialize(strm, v)

            strm.Close()

            Return True

        Catch ex As Exception

            ' Any serialization or file error is passed on to the caller, so the function returns
            ' True or throws and never returns False.
            Throw ex
        End Try

    End Function

    Private Function colunasGet(ByVal sNomeTabela As Object) As List(Of Coluna)
        Dim Ocoluna As Coluna
        Dim lsColuna As New List(Of Coluna)
        Dim ds As New AcessoDados
        ds.ConectionString = mySql.ConnectionString
        Dim dts As DataTable
        Dim sSqlColunas As String
        sSqlColunas = String.Format(BaseDadosManager.sqlColunas, TextoSql(sNomeTabela))
        Dim dr As DataRow

        dts = ds.DataTable_Get(sSqlColunas)

        For Each dr In dts.Rows
            Ocoluna = New Coluna
            RaiseEvent raiColuna(dr("COLUMN_NAME"))
            Ocoluna.Nome = dr("COLUMN_NAME")
            Ocoluna.Ordem = dr("Ordinal_Position")
            Ocoluna.ENulo = (dr("IS_NULLABLE"))
            Ocoluna.Tipo = dr("DATA_TYPE")
            ' Types without a character length (int, datetime, ...) give DBNull, stored as "0";
            ' SQL Server reports (max) types as -1, which is kept as is.
            Ocoluna.Tamanho = IIf(IsDBNull(dr("CHARACTER_MAXIMUM_LENGTH")), "0", dr("CHARACTER_MAXIMUM_LENGTH"))
            lsColuna.Add(Ocoluna)
        Next
        colunasGet = lsColuna

    End Function
    Private Function IndicesGet(ByVal sNomeTabela As Object) As List(Of Indice)
        Dim Oindice As Indice
        Dim lsindice As New List(Of Indice)
        Dim ds As New AcessoDados
        ds.ConectionString = mySql.ConnectionString
        Dim dts As DataTable
        Dim sqlIn As String
        sqlIn = String.Format(BaseDadosManager.sqlIndice, TextoSql(sNomeTabela))
        Dim dr As DataRow

        dts = ds.DataTable_Get(sqlIn)

        For Each dr In dts.Rows
            Oindice = New Indice
            RaiseEvent raiIndice(dr("PrimaryKey"))
            Oindice.Tipo = dr("type")
            Oindice.Nome = dr("PrimaryKey")
            Oindice.Ordinal = dr("key_ordinal")
            Oindice.NomeColuna = dr("ColumnName")
            ' is_descending_key is a bit, so Ordenacao holds True for a descending key column and
            ' False for an ascending one.
            Oindice.Ordenacao = dr("is_descending_key")
            lsindice.Add(Oindice)
        Next
        IndicesGet = lsindice

    End Function
    ''' <summary>
    ''' Reads every view whose name starts with sPrefixo together with its full CREATE text from
    ''' sys.sql_modules.
    ''' </summary>
    Private Function VistasGet(ByVal sPrefixo As String) As List(Of Indice.SqlVista)

        Dim oVista As Indice.SqlVista
        Dim lsVista As New List(Of Indice.SqlVista)
        Dim SQL As String
        Dim ds As AcessoDados = New AcessoDados
        ds.ConectionString = mySql.ConnectionString
        Dim dts As DataTable
        SQL = String.Format(BaseDadosManager.sqlTVista, TextoSql(sPrefixo))
        dts = ds.DataTable_Get(SQL)
        For Each dr As DataRow In dts.Rows
            oVista = New lanleLix.Indice.SqlVista
            oVista.Nome = dr("Nome")
            oVista.Instrucao = dr("Definicao")
            lsVista.Add(oVista)
        Next
        VistasGet = lsVista
    End Function
    ''' <summary>
    ''' Same pattern as VistasGet, limited to SQL_STORED_PROCEDURE objects; DISTINCT guards against
    ''' repeated name and definition pairs.
    ''' </summary>
    Private Function StoredGet(ByVal sPrefixo As String) As List(Of Indice.SqlStored)

        Dim oStored As Indice.SqlStored
        Dim lsStored As New List(Of Indice.SqlStored)
        Dim SQL As String
        Dim ds As AcessoDados = New AcessoDados
        ds.ConectionString = mySql.ConnectionString
        Dim dts As DataTable
        SQL = String.Format(BaseDadosManager.sqlStored, TextoSql(sPrefixo))
        dts = ds.DataTable_Get(SQL)
        For Each dr As DataRow In dts.Rows
            oStored = New lanleLix.Indice.SqlStored
            oStored.Nome = dr("Nome")
            oStored.Instrucao = dr("Definicao")
            lsStored.Add(oStored)
        Next
        StoredGet = lsStored
    End Function
    ''' <summary>
    ''' carrega o xml 
    ''' </summary>
    Private Function LerCatalogo(ByVal sCatalogo As String) As CatalogoDEF

        Dim x As New XmlSerializer(GetType(CatalogoDEF))
        Dim cat As CatalogoDEF
        Using reader As New StreamReader(sCatalogo)
            ' Deserialize returns Object; the assignment relies on late-bound conversion to
            ' CatalogoDEF and fails if the file's root element is not a CatalogoDEF.
            cat = x.Deserialize(reader)
        End Using
        LerCatalogo = cat
    End Function

    Private Function TextoSql(ByVal vValor As Object) As String
        'duplica as plicas para uso seguro dentro de literais SQL
        Return Replace(CStr(vValor), "'", "''")
    End Function
#End Region
#Region "Verificar "

    Private Function TabelaExiste(ByVal sNomeTabela As String) As Boolean
        'returna true se a tabela existir na base de dados 
        Dim sqlTb As String
        sqlTb = String.Format(BaseDadosManager.SqlVerificaTabela, TextoSql(mySql.BaseDeDados.ToString), TextoSql(sNomeTabela))
        Dim ds As New AcessoDados
        ds.ConectionString = mySql.ConnectionString
        Dim dt As DataTable = ds.DataTable_Get(sqlTb)
        ' Existe is a count, so any nonzero value counts as present.
        If dt.Rows(0)("Existe") = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    Private Function ColunaExiste(ByVal sNomeTabela As String, ByVal cColuna As Coluna) As Boolean
        'retorna true se tabela e coluna existir na base de dados 
        Dim sqlCol As String
        sqlCol = String.Format(BaseDadosManager.SqlVerificaColuna, TextoSql(sNomeTabela), TextoSql(cColuna.Nome))
        Dim ds As New AcessoDados
        ds.ConectionString = mySql.ConnectionString
        Dim dt As DataTable = ds.DataTable_Get(sqlCol)
        ' Checks run in a fixed order (existence, nullability, type, length) and stop at the first
        ' difference, so one column raises at most one ErroColuna.
        If dt.Rows.Count = 0 Then
            RaiseEvent ErroColuna("Coluna: " & cColuna.Nome & " não existe.")
            Return False
        ElseIf dt.Rows(0)("IS_NULLABLE") <> cColuna.ENulo Then
            RaiseEvent ErroColuna("Tabela: " & sNomeTabela & " - " & "Coluna: " & cColuna.Nome & " Tem definição de Nulos diferente")
            Return False
        ElseIf dt.Rows(0)("DATA_TYPE") <> cColuna.Tipo Then
            RaiseEvent ErroColuna("Tabela: " & sNomeTabela & " - " & "Coluna: " & cColuna.Nome & " Tem definição tipo diferente")
            Return False
        ElseIf IsDBNull(dt.Rows(0)("CHARACTER_MAXIMUM_LENGTH")) = False Then
            If dt.Rows(0)("CHARACTER_MAXIMUM_LENGTH") <> cColuna.Tamanho Then
                RaiseEvent ErroColuna("Tabela: " & sNomeTabela & " - " & "Coluna: " & cColuna.Nome & " Tem comprimento diferente")
                sqlCol = "ALTER TABLE " & sNomeTabela & vbCrLf & " ALTER COLUMN " & cColuna.Nome & " " & dt.Rows(0)("DATA_TYPE") & "(" & cColuna.Tamanho & ")"
                sqlCol = "-- Drop the primary key constraint
                            ALTER TABLE sytaFen5
                            DROP CONSTRAINT PK_sytaFen5_DocCab;

                            -- Alter the column data type
                            ALTER TABLE sytaFen5
                            ALTER COLUMN Pic_Id NVARCHAR(50);

                            -- Add the primary key constraint back
                            ALTER TABLE sytaFen5
                            ADD CONSTRAINT PK_sytaFen5_DocCab PRIMARY KEY (Pic_Id);"
                Return False
            Else
                Return True
            End If
        Else
            Return True
        End If
    End Function

#End Region

End Class
