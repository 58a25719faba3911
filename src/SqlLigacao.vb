''' <summary>
''' Keeps server, database, user and password, and builds a SQL connection string from them each
''' time ConnectionString is read. A string set through the setter is overwritten on the next read.
''' For example, Servidor "srv", BaseDeDados "db", User "u" and Password "p" give
''' "Server=srv;Database=db;User Id=u;Password=p;". The values are inserted as given, without
''' escaping, and empty fields leave empty keys.
''' </summary>
Public Class SqlLigacao
    Private myServidor As String = String.Empty
    Private mybd As String = String.Empty
    Private myUser As String = String.Empty
    Private myPassword As String = String.Empty
    Private myConnectionString As String = String.Empty
    Const mySc As String = "Server={0};Database={1};User Id={2};Password={3};"


    Public Property Servidor() As String
        Get
            Return myServidor
        End Get
        Set(ByVal value As String)
            myServidor = value
        End Set
    End Property

    Public Property BaseDeDados() As String
        Get
            Return mybd
        End Get
        Set(ByVal value As String)
            mybd = value
        End Set
    End Property

    Public Property User() As String
        Get
            Return myUser
        End Get
        Set(ByVal value As String)
            myUser = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return myPassword
        End Get
        Set(ByVal value As String)
            myPassword = value
        End Set
    End Property


    Public Property ConnectionString() As String
        Get
            myConnectionString = String.Format(mySc, myServidor, mybd, myUser, myPassword)
            Return myConnectionString
        End Get
        Set(ByVal value As String)
            myConnectionString = value
        End Set
    End Property


End Class
