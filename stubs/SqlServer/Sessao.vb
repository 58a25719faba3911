' Part of the SQL Server stand-in: one client connection, from PRELOGIN to the last request.
Imports System.Data
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions
Imports Npgsql

Friend Class Sessao
    Private ReadOnly myCliente As TcpClient
    Private ReadOnly myRede As NetworkStream
    Private myPg As NpgsqlConnection
    Private myPacote As Integer = 4096
    Private myFmtOnly, myBrowse As Boolean

    Private Shared ReadOnly SetOpcao As New Regex("\bSET\s+(\w+)\s+(ON|OFF)\b\s*;?", RegexOptions.IgnoreCase)

    Public Sub New(ByVal cliente As TcpClient)
        myCliente = cliente
        myRede = cliente.GetStream()
    End Sub

    Public Sub Corre()
        Try
            Do
                Dim tipo As Byte
                Dim dados As Byte() = LerMensagem(tipo)
                If dados Is Nothing Then Exit Do
                Select Case tipo
                    ' The PRELOGIN answer is fixed and ignores what the client offered, where SQL
                    ' Server weighs the client's encryption and instance options.
                    Case &H12
                        Envia(PreLogin())
                    Case &H10
                        If Not Login(dados) Then Exit Do
                    Case &H1
                        Dim inicio As Integer = BitConverter.ToInt32(dados, 0)
                        Dim t As New Tokens
                        Executa(Encoding.Unicode.GetString(dados, inicio, dados.Length - inicio), New List(Of NpgsqlParameter), t, &HFD)
                        t.Done(&HFD, 0, 0, 0)
                        Envia(t)
                    Case &H3
                        Envia(Rpc(dados))
                    Case &H6
                        Dim t As New Tokens
                        ' Requests run to completion before the next packet is read, so an
                        ' attention only gets its acknowledging DONE, where SQL Server would
                        ' cancel the running batch.
                        t.Done(&HFD, Tokens.DONE_ATTN, 0, 0)
                        Envia(t)
                    Case Else
                        Dim t As New Tokens
                        ' Other request types, such as transaction manager requests, get error
                        ' 50000 here, where SQL Server handles them.
                        t.Erro(50000, 16, "Request type " & tipo & " is not supported by the stand-in")
                        t.Done(&HFD, Tokens.DONE_ERROR, 0, 0)
                        Envia(t)
                End Select
            Loop
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        Finally
            If myPg IsNot Nothing Then myPg.Dispose()
            myCliente.Close()
        End Try
    End Sub

    ''' <summary>Reads packets up to the one marked end of message; Nothing when the client left.</summary>
    Private Function LerMensagem(ByRef tipo As Byte) As Byte()
        Dim ms As New MemoryStream
        Dim cabecalho(7) As Byte
        Do
            If Not LerTudo(cabecalho) Then Return Nothing
            tipo = cabecalho(0)
            If (cabecalho(1) And &H8) <> 0 Then
                ' The RESETCONNECTION status bit clears only the FMTONLY and browse flags here,
                ' where SQL Server resets the whole session state.
                myFmtOnly = False
                myBrowse = False
            End If
            Dim corpo((cabecalho(2) * 256 + cabecalho(3)) - 9) As Byte
            If Not LerTudo(corpo) Then Return Nothing
            ms.Write(corpo)
            If (cabecalho(1) And &H1) <> 0 Then Return ms.ToArray()
        Loop
    End Function

    Private Function LerTudo(ByVal b As Byte()) As Boolean
        Dim lidos As Integer = 0
        Do While lidos < b.Length
            Dim n As Integer = myRede.Read(b, lidos, b.Length - lidos)
            If n = 0 Then Return False
            lidos += n
        Loop
        Return True
    End Function

    Private Sub Envia(ByVal t As Tokens)
        Dim b As Byte() = t.Bytes()
        Dim pos As Integer = 0
        Dim numero As Byte = 1
        Do
            Dim n As Integer = Math.Min(myPacote - 8, b.Length - pos)
            Dim ultimo As Boolean = pos + n >= b.Length
            Dim tamanho As Integer = n + 8
            ' The SPID bytes are always zero, where SQL Server puts the session id in every packet
            ' header.
            myRede.Write({&H4, CByte(If(ultimo, 1, 0)), CByte(tamanho >> 8), CByte(tamanho And &HFF), 0, 0, numero, 0}, 0, 8)
            myRede.Write(b, pos, n)
            pos += n
            numero = CByte((numero + 1) Mod 256)
            If ultimo Then Exit Do
        Loop
    End Sub

    ''' <summary>Version 15.0, no encryption, no instance, no MARS.</summary>
    Private Function PreLogin() As Tokens
        Dim t As New Tokens
        ' Always version 15.0 with encryption value 2 (not supported), so a client that demands
        ' encryption cannot connect, unlike SQL Server, which can negotiate TLS.
        Dim opcoes As Byte()() = {New Byte() {15, 0, 7, 208, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {0}}
        Dim ids As Byte() = {0, 1, 2, 4}
        Dim posicao As Integer = opcoes.Length * 5 + 1
        For i As Integer = 0 To opcoes.Length - 1
            t.Write(ids(i))
            t.Write(CByte(posicao >> 8))
            t.Write(CByte(posicao And &HFF))
            t.Write(CByte(0))
            t.Write(CByte(opcoes(i).Length))
            posicao += opcoes(i).Length
        Next
        t.Write(CByte(&HFF))
        For Each o As Byte() In opcoes
            t.Write(o)
        Next
        Return t
    End Function

    ''' <summary>
    ''' Opens the PostgreSQL connection with LOGIN7's user, password and database; a refused login
    ''' answers error 18456.
    ''' </summary>
    Private Function Login(ByVal d As Byte()) As Boolean
        Dim campo = Function(p As Integer) Encoding.Unicode.GetString(d, BitConverter.ToUInt16(d, p), BitConverter.ToUInt16(d, p + 2) * 2)
        Dim utilizador As String = campo(40)
        Dim senha As Byte() = New Byte(BitConverter.ToUInt16(d, 46) * 2 - 1) {}
        For i As Integer = 0 To senha.Length - 1
            Dim x As Integer = d(BitConverter.ToUInt16(d, 44) + i) Xor &HA5
            senha(i) = CByte(((x And &HF) << 4) Or (x >> 4))
        Next
        Dim baseDados As String = campo(68)
        ' An empty database falls back to master, where SQL Server uses the login's default
        ' database.
        If baseDados = "" Then baseDados = "master"
        myPacote = Math.Max(512, Math.Min(32767, BitConverter.ToInt32(d, 8)))
        Dim t As New Tokens
        Try
            Dim csb As New NpgsqlConnectionStringBuilder With {.Host = "127.0.0.1", .Port = CInt(Configuracao("PG_PORT")), .Username = utilizador,
                .Password = Encoding.Unicode.GetString(senha), .Database = baseDados.ToLowerInvariant(), .Pooling = False}
            myPg = New NpgsqlConnection(csb.ConnectionString)
            myPg.Open()
        Catch ex As Exception
            t.Erro(18456, 14, "Login failed for user '" & utilizador & "'. " & ex.Message)
            t.Done(&HFD, Tokens.DONE_ERROR, 0, 0)
            Envia(t)
            Return False
        End Try
        ' The old database is always reported as master, and collation and LOGINACK are fixed
        ' values, where SQL Server reports its real state, version and name.
        t.EnvChange(1, baseDados, "master")
        t.ComComprimento(&HE3, Sub(e)
                                   e.Write(CByte(7))
                                   e.Write(CByte(5))
                                   e.Write(Tokens.Colacao)
                                   e.Write(CByte(0))
                               End Sub)
        t.EnvChange(4, myPacote.ToString(), myPacote.ToString())
        t.ComComprimento(&HAD, Sub(e)
                                   e.Write(CByte(1))
                                   e.Write(New Byte() {&H74, 0, 0, 4})
                                   e.BVarchar("SQL Server stand-in")
                                   e.Write(New Byte() {15, 0, 7, 208})
                               End Sub)
        t.Done(&HFD, 0, 0, 0)
        Envia(t)
        Return True
    End Function

    ''' <summary>sp_executesql: the statement, its declarations, then its parameters.</summary>
    Private Function Rpc(ByVal d As Byte()) As Tokens
        Dim r As New BinaryReader(New MemoryStream(d))
        r.ReadBytes(r.ReadInt32() - 4)
        Dim n As Integer = r.ReadUInt16()
        Dim nome As String = If(n = &HFFFF, "#" & r.ReadUInt16(), Encoding.Unicode.GetString(r.ReadBytes(n * 2)))
        r.ReadUInt16()
        Dim valores As New List(Of NpgsqlParameter)
        Do While r.BaseStream.Position < d.Length
            Dim nomeParametro As String = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))
            ' The status flags byte is skipped, and RETURNSTATUS at the end is always 0, so output
            ' parameters never come back, unlike sp_executesql on SQL Server.
            r.ReadByte()
            valores.Add(New NpgsqlParameter(nomeParametro.TrimStart("@"c), Tokens.LerValor(r)))
        Loop
        Dim t As New Tokens
        If nome = "#10" OrElse nome.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
            ' The second parameter, the declarations, is dropped, so each parameter's type comes
            ' from its TDS value alone.
            Executa(CStr(valores(0).Value), valores.Skip(2).ToList(), t, &HFF)
        Else
            t.Erro(2812, 16, "Could not find stored procedure '" & nome & "'.")
            t.Done(&HFF, Tokens.DONE_ERROR, 0, 0)
        End If
        t.Write(CByte(&H79))
        t.Write(0)
        t.Done(&HFE, 0, 0, 0)
        Return t
    End Function

    ''' <summary>
    ''' Runs a batch: SET option ON/OFF statements set FMTONLY and NO_BROWSETABLE, and the text
    ''' between them goes to PostgreSQL.
    ''' </summary>
    Private Sub Executa(ByVal sql As String, ByVal parametros As List(Of NpgsqlParameter), ByVal t As Tokens, ByVal fim As Byte)
        Dim pos As Integer = 0
        For Each m As Match In SetOpcao.Matches(sql)
            Consulta(sql.Substring(pos, m.Index - pos), parametros, t, fim)
            Dim ligado As Boolean = m.Groups(2).Value.Equals("ON", StringComparison.OrdinalIgnoreCase)
            Select Case m.Groups(1).Value.ToUpperInvariant()
                Case "FMTONLY" : myFmtOnly = ligado
                Case "NO_BROWSETABLE" : myBrowse = ligado
            End Select
            pos = m.Index + m.Length
        Next
        Consulta(sql.Substring(pos), parametros, t, fim)
    End Sub

    Private Sub Consulta(ByVal sql As String, ByVal parametros As List(Of NpgsqlParameter), ByVal t As Tokens, ByVal fim As Byte)
        If sql.Trim(" "c, ";"c, vbCr, vbLf, vbTab) = "" Then Return
        Try
            Using cmd As New NpgsqlCommand(Traducao.Traduz(sql), myPg)
                For Each p As NpgsqlParameter In parametros
                    cmd.Parameters.Add(p.Clone())
                Next
                Dim schema As IList(Of Schema.NpgsqlDbColumn) = Nothing
                If myBrowse Then
                    Using leitor As NpgsqlDataReader = cmd.ExecuteReader(CommandBehavior.SchemaOnly Or CommandBehavior.KeyInfo)
                        schema = leitor.GetColumnSchema()
                    End Using
                End If
                Using leitor As NpgsqlDataReader = cmd.ExecuteReader(If(myFmtOnly, CommandBehavior.SchemaOnly, CommandBehavior.Default))
                    Dim conjuntos As Integer = 0
                    Do
                        If leitor.FieldCount > 0 Then
                            conjuntos += 1
                            Resultado(leitor, schema, t, fim, sql)
                        End If
                    Loop While leitor.NextResult()
                    If conjuntos = 0 Then t.Done(fim, Tokens.DONE_MORE Or Tokens.DONE_COUNT, 0, Math.Max(0, leitor.RecordsAffected))
                End Using
            End Using
        Catch ex As Exception
            ' Every failure is error 50000 at severity 16, where SQL Server sends the specific
            ' error number.
            t.Erro(50000, 16, If(TryCast(ex, PostgresException)?.MessageText, ex.Message))
            t.Done(fim, Tokens.DONE_MORE Or Tokens.DONE_ERROR, 0, 0)
        End Try
    End Sub

    ''' <summary>
    ''' One result set: COLMETADATA, in browse mode TABNAME and COLINFO, the rows and DONE.
    ''' </summary>
    Private Sub Resultado(ByVal leitor As NpgsqlDataReader, ByVal schema As IList(Of Schema.NpgsqlDbColumn), ByVal t As Tokens, ByVal fim As Byte, ByVal sql As String)
        Dim linhas As New List(Of Object())
        Do While leitor.Read()
            Dim v(leitor.FieldCount - 1) As Object
            For i As Integer = 0 To v.Length - 1
                ' A type that Npgsql does not know, such as one an extension added later, comes as text.
                v(i) = If(leitor.GetFieldType(i) Is GetType(Object), leitor.GetFieldValue(Of String)(i), leitor.GetValue(i))
            Next
            linhas.Add(v)
        Loop
        Dim colunas As New List(Of Coluna)
        Dim tabelas As New List(Of String)
        For i As Integer = 0 To leitor.FieldCount - 1
            ' SQL Server names a column as the statement spells it; PostgreSQL folds it to lower case.
            Dim grafia As Match = Regex.Match(sql, "(?<!\w)" & Regex.Escape(leitor.GetName(i)) & "(?!\w)", RegexOptions.IgnoreCase)
            Dim c As New Coluna With {.Nome = If(grafia.Success, grafia.Value, leitor.GetName(i))}
            Dim k As Integer = i
            Dim tipo As Type = leitor.GetFieldType(i)
            Select Case tipo
                Case GetType(Short) : c.Tipo = &H26 : c.Tamanho = 2
                Case GetType(Integer) : c.Tipo = &H26 : c.Tamanho = 4
                Case GetType(Long), GetType(UInteger) : c.Tipo = &H26 : c.Tamanho = 8
                Case GetType(Boolean) : c.Tipo = &H68 : c.Tamanho = 1
                Case GetType(Single) : c.Tipo = &H6D : c.Tamanho = 4
                Case GetType(Double) : c.Tipo = &H6D : c.Tamanho = 8
                Case GetType(DateTime) : c.Tipo = &H6F : c.Tamanho = 8
                Case GetType(Decimal)
                    c.Tipo = &H6A
                    For Each l As Object() In linhas
                        If TypeOf l(k) Is Decimal Then c.Escala = Math.Max(c.Escala, Tokens.Escala(CDec(l(k))))
                    Next
                Case GetType(Byte())
                    c.Tipo = &HA5
                    c.Tamanho = If(linhas.Any(Function(l) TypeOf l(k) Is Byte() AndAlso CType(l(k), Byte()).Length > 8000), &HFFFF, 8000)
                Case Else
                    ' Types not listed above, such as Guid or TimeSpan, go out as nvarchar text,
                    ' where SQL Server would use the matching TDS type.
                    c.Tipo = &HE7
                    c.Tamanho = If(linhas.Any(Function(l) Convert.ToString(l(k)).Length > 4000), &HFFFF, 8000)
            End Select
            If schema IsNot Nothing AndAlso Not String.IsNullOrEmpty(schema(i).BaseTableName) Then
                Dim nomeTabela As String = schema(i).BaseTableName
                If Not tabelas.Contains(nomeTabela) Then tabelas.Add(nomeTabela)
                c.Tabela = tabelas.IndexOf(nomeTabela) + 1
                c.Chave = schema(i).IsKey.GetValueOrDefault()
                c.NomeBase = schema(i).BaseColumnName
                c.Flags = c.Flags Or &H8US Or If(c.Chave, &H4000US, 0US)
            End If
            colunas.Add(c)
        Next
        t.Metadados(colunas)
        If schema IsNot Nothing Then
            t.ComComprimento(&HA4, Sub(e)
                                       For Each nomeTabela As String In tabelas
                                           e.Write(CByte(1))
                                           e.UsVarchar(nomeTabela)
                                       Next
                                   End Sub)
            t.ComComprimento(&HA5, Sub(e)
                                       For i As Integer = 0 To colunas.Count - 1
                                           Dim c As Coluna = colunas(i)
                                           Dim diferente As Boolean = c.Tabela > 0 AndAlso c.NomeBase <> c.Nome
                                           e.Write(CByte(i + 1))
                                           e.Write(CByte(c.Tabela))
                                           e.Write(CByte(If(c.Tabela = 0, &H4, 0) Or If(c.Chave, &H8, 0) Or If(diferente, &H20, 0)))
                                           If diferente Then e.BVarchar(c.NomeBase)
                                       Next
                                   End Sub)
        End If
        For Each l As Object() In linhas
            t.Linha(colunas, l)
        Next
        t.Done(fim, Tokens.DONE_MORE Or Tokens.DONE_COUNT, &HC1, linhas.Count)
    End Sub

End Class
