' Stand-in for Windows' kernel32 INI functions GetPrivateProfileString and
' WritePrivateProfileString, which cannot be had here. Same names and argument order; the returned
' string comes back ByRef. Sections and keys are found without regard to case, and a file name of
' Nothing means win.ini in the Windows folder, taken from the WINDIR environment variable.
Imports System.IO

Public Module Kernel32Ini

    ''' <summary>The system's code page, as Windows writes INI files: no byte order mark.</summary>
    Private ReadOnly Codificacao As System.Text.Encoding = If(System.Text.Encoding.Default.CodePage = 65001, New System.Text.UTF8Encoding(False), System.Text.Encoding.Default)

    Private Function Ficheiro(ByVal lpFileName As String) As String
        If String.IsNullOrEmpty(lpFileName) Then lpFileName = "win.ini"
        If Path.GetDirectoryName(lpFileName) = "" Then lpFileName = Path.Combine(If(Environment.GetEnvironmentVariable("WINDIR"), ""), lpFileName)
        Return lpFileName
    End Function

    Private Function Chave(ByVal linha As String) As String
        Dim i As Integer = linha.IndexOf("="c)
        Return If(i < 0, Nothing, linha.Substring(0, i).Trim)
    End Function

    Private Function Seccao(ByVal linha As String) As String
        Dim t As String = linha.Trim
        Return If(t.StartsWith("[") AndAlso t.EndsWith("]"), t.Substring(1, t.Length - 2).Trim, Nothing)
    End Function

    ''' <summary>
    ''' Copies the value, or lpDefault when the key is missing, into lpReturnedString, at most
    ''' nSize - 1 characters, and returns how many it copied.
    ''' </summary>
    Public Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByRef lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim valor As String = If(lpDefault, "")
        Dim sFile As String = Ficheiro(lpFileName)
        If File.Exists(sFile) Then
            Dim dentro As Boolean = False
            For Each linha As String In File.ReadAllLines(sFile, Codificacao)
                If Seccao(linha) IsNot Nothing Then
                    If dentro Then Exit For
                    dentro = String.Equals(Seccao(linha), lpApplicationName, StringComparison.OrdinalIgnoreCase)
                ElseIf dentro AndAlso String.Equals(Chave(linha), lpKeyName, StringComparison.OrdinalIgnoreCase) Then
                    valor = linha.Substring(linha.IndexOf("="c) + 1).Trim
                    Exit For
                End If
            Next
        End If
        If valor.Length > nSize - 1 Then valor = valor.Substring(0, Math.Max(nSize - 1, 0))
        lpReturnedString = valor
        Return valor.Length
    End Function

    ''' <summary>
    ''' Writes key=value into the section, creating the file, the section and the key as needed.
    ''' Returns non-zero on success.
    ''' </summary>
    Public Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        Dim sFile As String = Ficheiro(lpFileName)
        Dim linhas As New List(Of String)
        If File.Exists(sFile) Then linhas.AddRange(File.ReadAllLines(sFile, Codificacao))
        Dim novaLinha As String = lpKeyName & "=" & lpString
        Dim inicio As Integer = linhas.FindIndex(Function(l) String.Equals(Seccao(l), lpApplicationName, StringComparison.OrdinalIgnoreCase))
        If inicio < 0 Then
            linhas.Add("[" & lpApplicationName & "]")
            linhas.Add(novaLinha)
        Else
            Dim fim As Integer = inicio + 1
            Do While fim < linhas.Count AndAlso Seccao(linhas(fim)) Is Nothing
                If String.Equals(Chave(linhas(fim)), lpKeyName, StringComparison.OrdinalIgnoreCase) Then Exit Do
                fim += 1
            Loop
            If fim < linhas.Count AndAlso Seccao(linhas(fim)) Is Nothing Then
                linhas(fim) = novaLinha
            Else
                linhas.Insert(fim, novaLinha)
            End If
        End If
        File.WriteAllLines(sFile, linhas, Codificacao)
        Return 1
    End Function

End Module
