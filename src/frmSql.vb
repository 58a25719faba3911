' Lets the user pick a SQL Server connection. On load the form centres itself, fills the server
' list with instances found on the network, and, when sServidor is preset, copies the preset
' values into the fields and loads the database list. Leaving the password field reloads the
' database names by querying master. The confirm and exit buttons set Saida and hide the form
' instead of closing it, so the instance and its controls remain available after the dialog ends.
Imports System.Data
Imports System.Data.SqlClient
Public Class frmSql

    ''' <summary>
    ''' Result of the dialog: 1 after confirm, -1 after exit or while no choice has been made.
    ''' </summary>
    Public Saida As Integer = -1
    ''' <summary>
    ''' These preset values are applied only in CarregaComboServidor, and only when sServidor is not
    ''' blank after trimming.
    ''' </summary>
    Public sServidor As String = String.Empty
    Public sUser As String = String.Empty
    Public sPassword As String = String.Empty
    Public sBaseDados As String = String.Empty
    Private Sub btConfirmar_Click(sender As Object, e As EventArgs) Handles btConfirmar.Click
        ' Hiding rather than closing keeps the form instance and the values in its controls.
        Saida = 1
        Me.Hide()
    End Sub

    Private Sub btSair_Click(sender As Object, e As EventArgs) Handles btSair.Click
        Saida = -1
        Me.Hide()
    End Sub

    Private Sub campo_password_KeyDown(sender As Object, e As KeyEventArgs) Handles campo_Password.KeyDown
        ' Enter acts as Tab and moves focus on, which also lets the field's Validated event run.
        If e.KeyCode = Keys.Enter Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub campo_password_TextChanged(sender As Object, e As EventArgs) Handles campo_Password.TextChanged
    End Sub

    Private Sub campo_password_Validated(sender As Object, e As EventArgs) Handles campo_Password.Validated
        ' Leaving the password field reloads the database list; a connection error leaves the list
        ' as it was.
        Try
            GetDatabaseNames()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub campo_username_KeyDown(sender As Object, e As KeyEventArgs) Handles campo_Username.KeyDown
        If e.KeyCode = Keys.Enter Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub campo_username_TextChanged(sender As Object, e As EventArgs) Handles campo_Username.TextChanged

    End Sub

    Private Function CarregaComboServidor() As Boolean
        Dim dtServers As DataTable

        Try
            Me.cb_Servidor.Items.Clear()
            ' The enumerator returns ServerName and InstanceName columns. A default instance has
            ' no instance name and is listed by server name alone; a named instance is listed as,
            ' for example, "SRV01\SQLEXPRESS".
            dtServers = Sql.SqlDataSourceEnumerator.Instance.GetDataSources()

            For Each rowDbName In dtServers.Rows

                If rowDbName("InstanceName").ToString = "" Then
                    Me.cb_Servidor.Items.Add(rowDbName("ServerName"))
                Else
                    Me.cb_Servidor.Items.Add(rowDbName("ServerName").ToString + "\" + rowDbName("InstanceName").ToString)
                End If

            Next rowDbName


            dtServers = Nothing

            If Me.cb_Servidor.Items.Count > 0 Then
                ' Selecting the first server found keeps the server box from being empty.
                Me.cb_Servidor.SelectedIndex = 0
            End If

            If Me.sServidor.Trim > "" Then
                Me.cb_Servidor.Text = Me.sServidor
                Me.campo_Username.Text = Me.sUser
                Me.campo_Password.Text = Me.sPassword

                ' The database list is loaded before its text is set. If the connection fails, the
                ' exception jumps to the catch block, and the preset database name is never
                ' applied.
                GetDatabaseNames()

                Me.cb_BaseDeDados.Text = Me.sBaseDados

            End If

            Return True
        Catch ex As Exception
            dtServers = Nothing

            ' A failure in either the server enumeration or the database lookup ends here;
            ' frmSQL_Load ignores the result.
            Return False
        End Try

    End Function



    Private Sub cb_Servidor_KeyDown(sender As Object, e As KeyEventArgs) Handles cb_Servidor.KeyDown
        If e.KeyCode = Keys.Enter Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub cb_Servidor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_Servidor.SelectedIndexChanged

    End Sub

    Private Sub frmSQL_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Integer division centres the form in the screen's working area.
        Me.Top = My.Computer.Screen.WorkingArea.Height \ 2 - Me.Height \ 2
        Me.Left = My.Computer.Screen.WorkingArea.Width \ 2 - Me.Width \ 2
        CarregaComboServidor()
    End Sub


    Private Function GetDatabaseNames()
        ' The connection string is built from the current control text, uses SQL authentication
        ' and connects to master.
        Dim sqlConnectionString As String = "data source=" & Me.cb_Servidor.Text & "; initial catalog=MASTER; persist security info=True" _
                & "; Application Name=" & My.Application.Info.ProductName & ";user id=" & Me.campo_Username.Text & "; password=" & Me.campo_Password.Text

        If Not String.IsNullOrWhiteSpace(sqlConnectionString) Then

            Using conn As New SqlConnection(sqlConnectionString)
                conn.Open()
                ' The four system databases are excluded and the names are sorted alphabetically.
                Dim sql As String = "Select  Name From master.sys.databases Where Name Not In('master','tempdb','model','msdb') order by name;  "

                Using cmd As New SqlCommand
                    cmd.Connection = conn
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = sql
                    Using reader As SqlDataReader = cmd.ExecuteReader
                        Me.cb_BaseDeDados.Items.Clear()

                        Do While reader.Read

                            Me.cb_BaseDeDados.Items.Add(reader.GetString(0))
                        Loop
                    End Using
                End Using
                conn.Close()

            End Using
        End If
        ' Errors are not caught here; they reach the caller as exceptions.
        Return True

    End Function


    Private Sub Titulo_Click(sender As Object, e As EventArgs) Handles Titulo_Servidor.Click

    End Sub
End Class
