''' <summary>
''' Plain data classes describing a database catalog. A catalog holds table definitions plus lists
''' of view and stored-procedure SQL. Each table holds its columns and index entries. Only
''' CatalogoDEF carries the Serializable attribute.
''' </summary>
<Serializable>
Public Class CatalogoDEF
    Property Id As Integer
    Property Nome As String
    Property Tabelas As New List(Of tabela)
    Property SqlVistas As New List(Of Indice.SqlVista)
    Property SqlStoreds As New List(Of Indice.SqlStored)

End Class
Public Class tabela
    Property Nome As String
    Property colunas As New List(Of Coluna)
    Property Indice As New List(Of Indice)
End Class

Public Class Coluna
    Property Ordem As Integer
    Property Nome As String
    Property Tipo As String
    ''' <summary>
    ''' Size and nullability are kept as text, not as numbers or booleans.
    ''' </summary>
    Property Tamanho As String
    Property ENulo As String
End Class
''' <summary>
''' Each entry has one column name, ordinal and ordering. The nested view and stored classes are
''' referenced from CatalogoDEF as Indice.SqlVista and Indice.SqlStored.
''' </summary>
Public Class Indice
    Property Nome As String
    Property Tipo As String
    Property Ordinal As Integer
    Property NomeColuna As String
    Property Ordenacao As String
    Class SqlVista
        Property Nome As String
        Property Instrucao As String
    End Class
    Class SqlStored
        Property Nome As String
        Property Instrucao As String
    End Class
End Class
