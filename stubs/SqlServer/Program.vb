' Stand-in for SQL Server. It listens on 127.0.0.1, speaks TDS as far as System.Data.SqlClient
' needs (PRELOGIN without encryption, LOGIN7, SQL batches, RPC sp_executesql, attention) and hands
' every statement to PostgreSQL: a login opens a PostgreSQL connection with the same user and
' password to the database of the same name in lower case.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets

Module Program

    ''' <summary>The settings file's KEY=value lines.</summary>
    Friend Configuracao As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Sub Main(args As String())
        Dim ficheiro As String = If(args.Length > 0, args(0), Path.Combine(AppContext.BaseDirectory, "settings.conf"))
        For Each linha As String In File.ReadAllLines(ficheiro)
            Dim i As Integer = linha.IndexOf("="c)
            If linha.TrimStart.StartsWith("#") OrElse i < 0 Then Continue For
            Configuracao(linha.Substring(0, i).Trim) = linha.Substring(i + 1).Trim
        Next
        Dim ouvinte As New TcpListener(IPAddress.Parse(Configuracao("HOST")), CInt(Configuracao("PORT")))
        ouvinte.Start()
        Console.WriteLine("SQL Server stand-in listening on " & Configuracao("HOST") & ":" & Configuracao("PORT"))
        Do
            Dim cliente As TcpClient = ouvinte.AcceptTcpClient()
            Dim t As New Threading.Thread(Sub() Call New Sessao(cliente).Corre()) With {.IsBackground = True}
            t.Start()
        Loop
    End Sub

End Module
