Imports System.Data.SqlClient

''' <summary>
''' The SQL Server stand-in that stubs/start-sqlserver.sh started, as its settings file describes
''' it, and the test database, whose Sage tables tests/Data/sage.sql creates once a run.
''' </summary>
Friend Module SqlServerTeste
    Private ReadOnly myRaiz As String = Raiz()
    Private ReadOnly myDefinicoes As New Dictionary(Of String, String)
    Private myCarregado As Boolean

    Private Function Raiz() As String
        Dim d As String = AppDomain.CurrentDomain.BaseDirectory
        ' Walks up from the test binaries' folder until it finds stubs/SqlServer/settings.conf,
        ' and that folder becomes the root for both the settings and the SQL script.
        Do Until File.Exists(Path.Combine(d, "stubs", "SqlServer", "settings.conf"))
            d = Path.GetDirectoryName(d.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Return d
    End Function

    Friend Function Definicao(ByVal sChave As String) As String
        If myDefinicoes.Count = 0 Then
            For Each linha As String In File.ReadAllLines(Path.Combine(myRaiz, "stubs", "SqlServer", "settings.conf"))
                ' The key is the text before the first = and the value is everything after it, so
                ' PASSWORD=a=b gives PASSWORD and a=b; lines starting with # are skipped, and a
                ' repeated key keeps its last value.
                If linha.Contains("=") AndAlso Not linha.StartsWith("#") Then myDefinicoes(linha.Split("="c)(0)) = linha.Substring(linha.IndexOf("="c) + 1)
            Next
        End If
        ' An unknown key throws KeyNotFoundException.
        Return myDefinicoes(sChave)
    End Function

    Friend Function BaseDeTeste() As String
        ' DATABASES holds space-separated names and the last one is used, so a b gives b.
        Return Definicao("DATABASES").Split(" "c).Last()
    End Function

    ''' <summary>A login to the test database, the Sage tables loaded.</summary>
    Friend Function Ligacao(Optional ByVal sBaseDados As String = Nothing) As SqlLigacao
        Dim oLigacao As New SqlLigacao With {.Servidor = Definicao("HOST") & "," & Definicao("PORT"), .BaseDeDados = If(sBaseDados, BaseDeTeste()),
            .User = Definicao("LOGIN"), .Password = Definicao("PASSWORD")}
        If Not myCarregado Then
            ' The connection string is passed in because Executa without one calls Ligacao, which
            ' would recurse before myCarregado is set; the flag is set only after the script
            ' succeeds.
            Executa(File.ReadAllText(Path.Combine(myRaiz, "tests", "Data", "sage.sql")), oLigacao.ConnectionString)
            myCarregado = True
        End If
        Return oLigacao
    End Function

    Friend Sub Executa(ByVal sSql As String, Optional ByVal sLigacao As String = Nothing)
        Using cnn As New SqlConnection(If(sLigacao, Ligacao().ConnectionString))
            cnn.Open()
            Using cmd As New SqlCommand(sSql, cnn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub
End Module
