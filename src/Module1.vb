Imports CrystalDecisions.CrystalReports.Engine
Imports System.Net.Mail
Imports System.Data.Odbc
Imports System.IO

''' <summary>
''' Holds the four parts of a SQL Server login and turns them into a connection string through the
''' mySc template.
''' </summary>
Public Class SageConnection
    Private myServidor As String = String.Empty
    Private mybd As String = String.Empty
    Private myUser As String = String.Empty
    Private myPassword As String = String.Empty
    Private myConnectionString As String = String.Empty

    ''' <summary>
    ''' The four placeholders are filled in this order: server, database, user, password.
    ''' </summary>
    Private Const mySc As String = "Server={0};Database={1};User Id={2};Password={3};"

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
            ' The string is rebuilt from the four fields on every read, so a value assigned
            ' through the setter is replaced the next time ConnectionString is read.
            myConnectionString = String.Format(mySc, myServidor, mybd, myUser, myPassword)
            Return myConnectionString
        End Get
        Set(ByVal value As String)
            myConnectionString = value
        End Set
    End Property

End Class
Public Class Base

    ''' <summary>
    ''' Reverses Encripta by lowering each character code by 5 and then by 8, 13 in all. For example
    ''' "N" (78) gives 73 and then 65, "A". If a conversion throws, the error is shown in a message
    ''' box and only the characters decoded so far are returned.
    ''' </summary>
    Public Function Desencripta(ByVal Texto As String) As String
        Dim vLetra As String = String.Empty
        Dim sLetra As String = String.Empty
        Dim sOriginal As String = String.Empty
        Dim Comprimento As Integer
        vLetra = Texto
        Comprimento = Len(Texto)

        Try
            ' Mid and the loop are 1-based, so this covers characters 1 through Comprimento. An
            ' empty input skips the loop and returns an empty string.
            For i = 1 To Comprimento
                sLetra = Mid(vLetra, i, 1)
                ' sLetra is a String, so the character code is stored as numeric text here and
                ' converted back by CDbl on the next line.
                sLetra = Asc(sLetra)
                sLetra = CDbl(sLetra) - 10 + 5
                sLetra = Chr(CInt(sLetra))
                sLetra = Asc(sLetra)
                sLetra = CDbl(sLetra) - 10 + 2
                sLetra = Chr(CInt(sLetra))
                sOriginal = sOriginal & sLetra
            Next
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "Encripta")
        End Try

        Return sOriginal
    End Function
    ''' <summary>
    ''' Raises each character code by 5 and then by 8, 13 in all, so "A" (65) becomes "N" (78).
    ''' Desencripta here and the private copies in ini use the same steps, so a value written by one
    ''' can be read back by the others.
    ''' </summary>
    Public Function Encripta(ByVal Valor As String) As String
        Dim vLetra As String
        Dim sLetra As String
        Dim sEncripta As String
        Dim Comprimento As Integer
        Comprimento = Len(Valor)
        sEncripta = ""
        vLetra = Valor

        Try

            For i = 1 To Comprimento
                sLetra = Mid(vLetra, i, 1)
                sLetra = Asc(sLetra)
                sLetra = CDbl(sLetra) + 10 - 5
                sLetra = Chr(CInt(sLetra))
                sLetra = Asc(sLetra)
                sLetra = CDbl(sLetra) + 10 - 2
                sLetra = Chr(CInt(sLetra))
                sEncripta = sEncripta & sLetra
            Next
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "Desencripta")
        End Try

        Return sEncripta
    End Function
    ''' <summary>
    ''' Returns True only for a 9-character number whose first digit is 1, 2, 3, 5, 6, 8 or 9 and
    ''' whose last digit matches the weighted mod-11 check digit. For example, for "123456789" the
    ''' weighted sum is 156, 156 Mod 11 is 2, and 11 - 2 gives 9, which matches the last digit.
    ''' </summary>
    Function VerificaNIF(ByVal sNIF As String) As Boolean

        Dim iSoma As Integer = 0
        Dim i As Integer
        Dim e As Boolean = False

        ' Len returns 0 for Nothing, so this check lets a Nothing argument return False before
        ' sNIF.Length is read.
        If Len(sNIF) = 0 Then Return e
        If sNIF.Length <> 9 Then Return e

        If InStr("1235689", Microsoft.VisualBasic.Left(sNIF, 1)) = 0 Then Return e

        ' The first eight digits are weighted 9 down to 2. Val turns a non-digit character into 0
        ' instead of throwing.
        For i = 1 To 8
            iSoma = iSoma + (Val(Mid(sNIF, i, 1)) * (10 - i))
        Next

        iSoma = iSoma Mod 11
        ' A remainder of 0 or 1 gives the check digit 0. Any other remainder r gives 11 - r, which
        ' is always a single digit from 2 to 9.
        Select Case iSoma
            Case 0, 1
                iSoma = 0
            Case Else
                iSoma = 11 - iSoma
        End Select
        If CStr(iSoma) = Microsoft.VisualBasic.Right(sNIF, 1) Then e = True
        Return e
    End Function

    ''' <summary>
    ''' Reads the server, database, user and encrypted password from the [SQL] section of the given
    ''' INI file and joins them into a SqlClient-style connection string. Unlike
    ''' ConstruirConnectionString, it does not trim the server name.
    ''' </summary>
    Public Function ConnectionString_Get(FicheiroIni As String) As String
        Dim myConnectionString As String = String.Empty
        Dim sServer, sEmpresa, sUser, sPassword As String
        sServer = String.Empty
        sEmpresa = String.Empty
        sUser = String.Empty
        sPassword = String.Empty

        Dim myIni As New lanleLix.ini
        myIni.FicheiroIni = FicheiroIni
        sServer = myIni.Ler("SQL", "Servidor", False)
        sEmpresa = myIni.Ler("SQL", "Empresa", False)
        sUser = myIni.Ler("SQL", "Username", False)
        sPassword = myIni.Ler("SQL", "Password", False)
        ' The password is read without decryption and decoded here with Base.Desencripta, to match
        ' how Ligacaodados_Criar stores it.
        sPassword = Desencripta(sPassword)

        myConnectionString = "Data Source=" & sServer & ";Initial Catalog=" & sEmpresa.Trim & ";Persist security info=True; Application Name=" & My.Application.Info.ProductName & ";User ID=" & sUser.Trim & ";Password=" & sPassword.Trim
        Return myConnectionString

    End Function
    ''' <summary>
    ''' Asks for the SQL details in frmSql and saves them to the [SQL] section. It returns False if
    ''' the dialog was not left with Saida = 1 or if a write throws. Any False returned by Escrever
    ''' is not checked.
    ''' </summary>
    Public Function Ligacaodados_Criar(ByVal sFicheiroIni As String) As Boolean

        Dim frm As New frmSql
        frm.ShowDialog()
        If frm.Saida <> 1 Then Return False
        Try

            Dim oPersistencia As New lanleLix.ini
            oPersistencia.FicheiroIni = sFicheiroIni

            oPersistencia.Escrever("SQL", "Servidor", frm.cb_Servidor.Text, bEncripata:=False)
            oPersistencia.Escrever("SQL", "Empresa", frm.cb_BaseDeDados.Text, bEncripata:=False)
            oPersistencia.Escrever("SQL", "Username", frm.campo_Username.Text, bEncripata:=False)
            ' The password is encrypted here and passed with bEncripata False, so it is encoded
            ' exactly once. ConnectionString_Get and LigacaoBaseDados depend on this when they
            ' decode it.
            oPersistencia.Escrever("SQL", "Password", Encripta(frm.campo_Password.Text), bEncripata:=False)
            frm = Nothing
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True if the folder already exists or was created, and False if the path is invalid
    ''' or creation fails.
    ''' </summary>
    Public Function Directoria_Criar(ByVal sPercurso As String) As Boolean
        Try
            If Not System.IO.Directory.Exists(sPercurso) Then
                System.IO.Directory.CreateDirectory(sPercurso)
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Reads the SQL settings, returns them through the ByRef arguments, and tests them by opening
    ''' and closing a connection. It returns False if the connection fails, and throws if any
    ''' setting is empty. No INI path is assigned to myIni here, unlike in LigacaoBaseDados.
    ''' </summary>
    Public Function LigacaoBaseDados_Verificar(ByRef myConnectionString As String, ByRef SqlServer As String, ByRef SqlUser As String, ByRef sqlPassword As String, ByRef sqlDatabase As String) As Boolean
        Dim sServer, sEmpresa, sUser, sPassword, sPasswordIni As String
        sServer = String.Empty
        sUser = String.Empty
        sPassword = String.Empty
        sEmpresa = String.Empty
        sPasswordIni = String.Empty
        Dim myIni As New ini
        sServer = myIni.Ler("SQL", "Servidor", False)
        ' Windows INI lookups ignore case, so the sections "SQL" and "Sql" refer to the same
        ' section.
        sUser = myIni.Ler("Sql", "Username", False)
        sPasswordIni = myIni.Ler("Sql", "Password", False)
        sPassword = Desencripta(sPasswordIni)
        sEmpresa = myIni.Ler("Sql", "Empresa", False)

        ' This check runs before any ByRef output is assigned, so when it throws, the caller's
        ' variables are left unchanged.
        If sServer = "" Or sUser = "" Or sPassword = "" Or sEmpresa = "" Then
            Throw New System.Exception("Erro no preenchimento da configuração de ligação ao SQL")
        End If

        myConnectionString = ConstruirConnectionString(sServer, sUser, sPassword, sEmpresa)
        ' The outputs are set before the connection test, so the caller gets them even when the
        ' method returns False.
        SqlServer = sServer
        SqlUser = sUser
        sqlPassword = sPassword
        sqlDatabase = sEmpresa
        Try
            ' The connection is opened only to prove that the server, database and credentials
            ' work. Using disposes it even if Open throws.
            Using cnn As New SqlClient.SqlConnection(myConnectionString)
                cnn.Open()
                cnn.Close()

            End Using
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same as LigacaoBaseDados_Verificar, except that the settings are read from the INI file at
    ''' sPercursoIni.
    ''' </summary>
    Public Function LigacaoBaseDados(ByRef myConnectionString As String, ByRef SqlServer As String, ByRef SqlUser As String, ByRef sqlPassword As String, ByRef sqlDatabase As String, ByVal sPercursoIni As String) As Boolean
        Dim sServer, sEmpresa, sUser, sPassword, sPasswordIni As String
        sServer = String.Empty
        sUser = String.Empty
        sPassword = String.Empty
        sEmpresa = String.Empty
        sPasswordIni = String.Empty
        Dim myIni As New ini
        myIni.FicheiroIni = sPercursoIni
        sServer = myIni.Ler("SQL", "Servidor", False)
        sUser = myIni.Ler("Sql", "Username", False)
        sPasswordIni = myIni.Ler("Sql", "Password", False)
        sPassword = Desencripta(sPasswordIni)
        sEmpresa = myIni.Ler("Sql", "Empresa", False)

        If sServer = "" Or sUser = "" Or sPassword = "" Or sEmpresa = "" Then
            Throw New System.Exception("Erro no preenchimento da configuração de ligação ao SQL")
        End If


        myConnectionString = ConstruirConnectionString(sServer, sUser, sPassword, sEmpresa)
        SqlServer = sServer
        SqlUser = sUser
        sqlPassword = sPassword
        sqlDatabase = sEmpresa
        Try
            Using cnn As New SqlClient.SqlConnection(myConnectionString)
                cnn.Open()
                cnn.Close()

            End Using
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Trims every part before joining. Application Name is set to the product name so the
    ''' connection can be identified on the server.
    ''' </summary>
    Private Function ConstruirConnectionString(ByVal sServidor As String, ByVal sUser As String, sPassword As String, sEmpresa As String) As String
        Dim sConnectionString As String = String.Empty
        sConnectionString = "Data Source=" & sServidor.Trim & ";Initial Catalog=" & sEmpresa.Trim & ";persist security info=True; Application Name=" & My.Application.Info.ProductName & ";User ID=" & sUser.Trim & ";Password=" & sPassword.Trim
        Return sConnectionString
    End Function

    ''' <summary>
    ''' Returns the LorveNo folder inside the parent of the all-users desktop, creating it if
    ''' needed. For example, C:\Users\Public\Desktop gives C:\Users\Public\LorveNo. It returns an
    ''' empty string if the path cannot be built or the folder cannot be created.
    ''' </summary>
    Public Function GetPublicLorvenoFolder() As String
        Dim myReturn As String = String.Empty
        Try
            Dim myFolder As String = String.Empty
            myFolder = System.IO.Path.GetDirectoryName(Environment.GetFolderPath(Environment.SpecialFolder.CommonDesktopDirectory)) & "\LorveNo"
            If System.IO.Directory.Exists(myFolder) = True Then
                myReturn = myFolder
            Else
                System.IO.Directory.CreateDirectory(myFolder)
                myReturn = myFolder
            End If
        Catch ex As Exception
            myReturn = ""
        End Try

        Return myReturn
    End Function
End Class
Public Class Log_file
    ''' <summary>
    ''' Appends one time-stamped line to the given file, creating the file if it does not exist. It
    ''' returns False only on an IOException; other exceptions reach the caller.
    ''' </summary>
    Public Function Log_escrever(ByVal sPerCursoFicheiro As String, ByVal sMensagem As String) As Boolean
        Dim myPercurso As String = sPerCursoFicheiro
        ' A blank path falls back to a daily file in the folder named by the PUBLIC environment
        ' variable. The month part of the name depends on the current culture.
        If myPercurso.Trim = "" Then myPercurso = Environment.GetEnvironmentVariable("PUBLIC") & "\belnoTec_" & DateTime.Today.ToString("dd-MMM-yyyy") & ".txt"

        Dim SW As StreamWriter
        Try
            If Not File.Exists(myPercurso) Then
                SW = File.CreateText(myPercurso)
            Else
                SW = File.AppendText(myPercurso)
            End If

            ' Each line is written as the current date and time, then ":", then the message.
            SW.WriteLine(Date.Now() & ":" & sMensagem)
            SW.Close()
            Return True

        Catch ex As IOException
            Return False
        End Try

    End Function
End Class
''' <summary>
''' Carries the outcome of an operation: an error flag, a message, a result object, an integer type,
''' and a success, error or warning status.
''' </summary>
Public Class Resultado

    Public Enum EnumResultType
        success
        [error]
        warning
    End Enum
    Public Property Erro As Boolean
    Public Property Mensagem As String
    Public Property Res As Object
    Public Property Tipo As Integer
    Public Property Resultado As EnumResultType

End Class
''' <summary>
''' Shows a DataTable in FrmLista and returns the row the user picked. Set Titulo and
''' LarguraDaJanela first, because Lista_Prepara applies them. Lista_Prepara must run before Grelha
''' or Lista_Mostra is used, since it creates the form they read.
''' </summary>
Public Class Lista
    Private myLarguraDaJanela As Integer

    Private myRecord As Syncfusion.Grouping.Record
    Private myTitulo As String
    Private oFrm As FrmLista

    Public Property Grelha As Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl
        Get
            Return oFrm.ListaGrid
        End Get
        Set(ByVal value As Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl)
            oFrm.ListaGrid = value
        End Set
    End Property
    Public WriteOnly Property LarguraDaJanela As Integer
        Set(value As Integer)
            myLarguraDaJanela = value
        End Set
    End Property
    Public ReadOnly Property Retorno As Syncfusion.Grouping.Record
        Get
            Return myRecord
        End Get
    End Property
    Public WriteOnly Property Titulo As String
        Set(ByVal value As String)
            myTitulo = value
        End Set
    End Property
    ''' <summary>
    ''' Returns Nothing if the dialog does not end with OK or if no row is current. The same record
    ''' stays readable through Retorno.
    ''' </summary>
    Public Function Lista_Mostra() As Syncfusion.Grouping.Record
        'Se o utilizador cancelou
        If oFrm.ShowDialog() <> DialogResult.OK OrElse IsNothing(oFrm.ListaGrid.Table.CurrentRecord) Then
            myRecord = Nothing
        Else
            myRecord = oFrm.ListaGrid.Table.CurrentRecord
        End If

        ' The form is released after each showing, so Lista_Prepara has to be called again before
        ' the next Lista_Mostra.
        oFrm = Nothing
        Return myRecord
    End Function
    Public Function Lista_Prepara(ByVal oDataTable As DataTable) As Boolean
        oFrm = New FrmLista
        oFrm.Text = myTitulo

        ' A width of zero or less keeps the form's designed width.
        If myLarguraDaJanela > 0 Then oFrm.Width = myLarguraDaJanela

        oFrm.ListaGrid.DataSource = oDataTable
        oFrm.Lista_Act()
        Return True
    End Function

End Class
