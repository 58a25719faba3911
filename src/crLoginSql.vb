''' <summary>
''' Server, database, user and password that Crystal applies to every report connection.
''' </summary>
Public Class crLoginSql
    Public crServidor As String
    Public crBaseDados As String
    Public crUser As String
    Public crPassword As String
End Class
