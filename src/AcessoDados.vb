Imports System.Data.SqlClient

''' <summary>
''' Data access on SQL Server for the library's classes, one connection a call, opened with
''' ConectionString. DataTable_Get gives Nothing when the query fails; DataTable_Set and ExecutaSql
''' let the error reach the caller.
''' </summary>
Public Class AcessoDados

    Public Property ConectionString As String = String.Empty

    Public Function DataTable_Get(ByVal sSql As String) As DataTable
        Try
            Dim dt As New DataTable
            Using da As New SqlDataAdapter(sSql, ConectionString)
                da.Fill(dt)
            End Using
            Return dt
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes the table's added, changed and deleted rows back through the select that read it.
    ''' </summary>
    Public Function DataTable_Set(ByVal dt As DataTable, ByVal sSql As String) As Boolean
        Using da As New SqlDataAdapter(sSql, ConectionString)
            Using cb As New SqlCommandBuilder(da)
                da.Update(dt)
            End Using
        End Using
        Return True
    End Function

    Public Function ExecutaSql(ByVal sSql As String) As Integer
        Using cnn As New SqlConnection(ConectionString)
            cnn.Open()
            Using cmd As New SqlCommand(sSql, cnn)
                Return cmd.ExecuteNonQuery()
            End Using
        End Using
    End Function

End Class
