' Part of the SQL Server stand-in: what PostgreSQL reads differently from T-SQL, and nothing else.
Imports System.Text

Friend Module Traducao

    ''' <summary>
    ''' N'..' literals lose the N and [bracketed] names lose their brackets; string literals and
    ''' quoted names pass as they are.
    ''' </summary>
    Friend Function Traduz(ByVal sql As String) As String
        Dim sb As New StringBuilder
        Dim i As Integer = 0
        Do While i < sql.Length
            Dim c As Char = sql(i)
            If c = "'"c OrElse c = """"c Then
                Dim j As Integer = i + 1
                Do While j < sql.Length
                    If sql(j) = c Then
                        If j + 1 < sql.Length AndAlso sql(j + 1) = c Then
                            j += 1
                        Else
                            Exit Do
                        End If
                    End If
                    j += 1
                Loop
                j = Math.Min(j, sql.Length - 1)
                sb.Append(sql, i, j - i + 1)
                i = j + 1
            ElseIf (c = "N"c OrElse c = "n"c) AndAlso i + 1 < sql.Length AndAlso sql(i + 1) = "'"c AndAlso (i = 0 OrElse Not (Char.IsLetterOrDigit(sql(i - 1)) OrElse sql(i - 1) = "_"c)) Then
                i += 1
            ElseIf c = "["c AndAlso sql.IndexOf("]"c, i) > i Then
                Dim j As Integer = sql.IndexOf("]"c, i)
                sb.Append(sql, i + 1, j - i - 1)
                i = j + 1
            Else
                sb.Append(c)
                i += 1
            End If
        Loop
        Return sb.ToString()
    End Function

End Module
