' Loads a Crystal Reports file, points its data connections and those of all its subreports at the
' server in the login object, and fills its discrete parameters by name before showing or printing
' it. PrintReport runs three gates in order: load, then connect, then parameters, and stops at the
' first one that returns False. Load and connection failures are caught and sent out through the
' Erro event instead of being thrown. All steps work on the one ReportDocument field, so the load
' step must succeed before the other steps touch it.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Public Class Crystal


#Region "Members"
    Private _reportName As String
    Private _user As String
    Private _Parametros As List(Of crParametro)
    ''' <summary>
    ''' 0 opens the report in a Visu window and 1 prints it; any other value loads and fills the
    ''' report but then does nothing with it.
    ''' </summary>
    Private _destination As Integer
    Private _printerSettings As Drawing.Printing.PrinterSettings
    Private _formPai As Form
    Private _sqlogin As crLoginSql
    ''' <summary>
    ''' Created with the instance and reused by every step; PrintReport loads the file named in
    ''' _reportName into it.
    ''' </summary>
    Private reportDocument As New ReportDocument

#End Region

#Region "Properties"
    Public Property Report() As String
        Get
            Return _reportName
        End Get
        Set(ByVal value As String)
            _reportName = value
        End Set
    End Property

    Public Property user() As String
        Get
            Return _user
        End Get
        Set(ByVal value As String)
            _user = value
        End Set
    End Property

    Public Property Parametros() As List(Of crParametro)
        Get
            Return _Parametros
        End Get
        Set(ByVal value As List(Of crParametro))
            _Parametros = value
        End Set
    End Property

    Public Property destination() As Integer
        Get
            Return _destination
        End Get
        Set(ByVal value As Integer)
            _destination = value
        End Set
    End Property

    Public Property printerSettings() As Drawing.Printing.PrinterSettings
        Get
            Return _printerSettings
        End Get
        Set(ByVal value As Drawing.Printing.PrinterSettings)
            _printerSettings = value
        End Set
    End Property

    Public Property FormPai() As Form
        Get
            Return _formPai
        End Get
        Set(ByVal value As Form)
            _formPai = value
        End Set
    End Property

    Public Property sqlogin() As crLoginSql
        Get
            Return _sqlogin
        End Get
        Set(ByVal value As crLoginSql)
            _sqlogin = value
        End Set
    End Property


#End Region


#Region "Events"

    Public Event Erro(ByVal sMensagem As String)

    Public Event Progresso(ByVal sMensagem As String)


#End Region

#Region "Constructor"

    ''' <summary>
    ''' Only stores the values; no file is opened and no connection is made until PrintReport runs.
    ''' </summary>
    Public Sub New(ByVal reportName As String, ByVal user As String, ByVal Parametros As List(Of crParametro), ByVal destination As Integer, _
                   ByVal printerSettings As Drawing.Printing.PrinterSettings, ByVal formPai As Form, ByVal sqlogin As crLoginSql)

        MyBase.New()
        _reportName = reportName
        _user = user
        _Parametros = Parametros
        _destination = destination
        _printerSettings = printerSettings
        _formPai = formPai
        _sqlogin = sqlogin

    End Sub

#End Region

#Region "Public API"

    ''' <summary>
    ''' If any gate fails, nothing is shown or printed; a failed load or connection also raises Erro
    ''' first.
    ''' </summary>
    Public Sub PrintReport()

        If ExisteMapa() Then
            If LigarMapa() Then
                If AtribuirParametros() Then

                    ' _printerSettings must be set here or this line throws, because the exception
                    ' is not caught. The report's orientation is then copied back onto the
                    ' caller's settings object, so the printer matches the report layout.
                    reportDocument.PrintOptions.PrinterName = _printerSettings.PrinterName
                    If reportDocument.PrintOptions.PaperOrientation = PaperOrientation.Landscape Then
                        _printerSettings.DefaultPageSettings.Landscape = True
                    Else
                        _printerSettings.DefaultPageSettings.Landscape = False
                    End If

                    If _destination = 0 Then ''Visualizar no ecran do computador
                        ' The viewer reads from the same document, so the document is not closed
                        ' on this path.
                        Dim frm As New Visu(reportDocument) With {._formPai = _formPai}

                        frm.Show()
                    ElseIf _destination = 1 Then ''imprimir
                        ' One copy, not collated; a start and end page of 0 asks Crystal for all
                        ' pages. The document is closed right after because nothing else uses it
                        ' on this path.
                        reportDocument.PrintToPrinter(1, False, 0, 0)
                        reportDocument.Close()
                    End If

                End If
            End If
        End If

    End Sub
#End Region


#Region "Private"

    ''' <summary>
    ''' Any load exception, such as a wrong path or an unreadable file, becomes an Erro message
    ''' prefixed with "Crystal::ExisteMapa:", and the method returns False.
    ''' </summary>
    Private Function ExisteMapa() As Boolean
        Try
            reportDocument.Load(_reportName)
            Return True
        Catch ex As Exception
            RaiseEvent Erro("Crystal::ExisteMapa: " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Only discrete string and number parameters get a value here, looked up by name through
    ''' GetParametro. The method always returns True, so this gate never stops PrintReport.
    ''' </summary>
    Private Function AtribuirParametros() As Boolean
        For Each prmField As CrystalDecisions.Shared.ParameterField In reportDocument.ParameterFields


            ' Parameters the report does not use are left alone.
            If prmField.ParameterFieldUsage2 = CrystalDecisions.Shared.ParameterFieldUsage2.NotInUse Then
                Continue For
            End If

            ' Crystal gives this prefix to subreport parameters that are linked from the main
            ' report, so the engine supplies their values.
            If Left(prmField.Name, 4) = "Pm-@" Then
                Continue For
            End If

            Select Case prmField.PromptingType
                Case CrystalDecisions.Shared.DiscreteOrRangeKind.DiscreteValue '0
                    Select Case prmField.ParameterValueType
                        Case CrystalDecisions.Shared.ParameterValueKind.StringParameter '4
                            ' An unmatched name adds an empty string as the value.
                            prmField.CurrentValues.AddValue(GetParametro(prmField.Name))
                        Case CrystalDecisions.Shared.ParameterValueKind.NumberParameter '0
                            ' The engine takes only a number here; a missing name gives 0.
                            prmField.CurrentValues.AddValue(Val(GetParametro(prmField.Name)))
                        Case Else

                    End Select

                Case CrystalDecisions.Shared.DiscreteOrRangeKind.RangeValue '1
                    Select Case prmField.ParameterValueType
                        Case CrystalDecisions.Shared.ParameterValueKind.BooleanParameter '2
                        Case CrystalDecisions.Shared.ParameterValueKind.CurrencyParameter '1
                        Case CrystalDecisions.Shared.ParameterValueKind.DateParameter '3
                        Case CrystalDecisions.Shared.ParameterValueKind.NumberParameter '0
                        Case CrystalDecisions.Shared.ParameterValueKind.StringParameter '4
                        Case Else
                            'nenhum caso

                    End Select


                Case CrystalDecisions.Shared.DiscreteOrRangeKind.DiscreteAndRangeValue '2
                    Select Case prmField.ParameterValueType
                        Case CrystalDecisions.Shared.ParameterValueKind.BooleanParameter '2

                        Case CrystalDecisions.Shared.ParameterValueKind.CurrencyParameter '1

                        Case CrystalDecisions.Shared.ParameterValueKind.DateParameter '3

                        Case CrystalDecisions.Shared.ParameterValueKind.NumberParameter '0

                        Case CrystalDecisions.Shared.ParameterValueKind.StringParameter '4

                    End Select
            End Select
        Next

        Return True

    End Function


    ''' <summary>
    ''' Every connection gets the same server, database, user and password. Any exception, including
    ''' a _sqlogin of Nothing, becomes an Erro message and a False result.
    ''' </summary>
    Private Function LigarMapa() As Boolean

        Try
            '//Muda o servidor, base de dados, utilizador, password
            For Each CrLigacao As CrystalDecisions.Shared.IConnectionInfo In reportDocument.DataSourceConnections
                CrLigacao.SetConnection(_sqlogin.crServidor, _sqlogin.crBaseDados, _sqlogin.crUser, _sqlogin.crPassword)

            Next

            ' Subreports carry their own connection lists, so without this loop they would keep
            ' the connection saved in the report file.
            For Each CrSubReports As CrystalDecisions.CrystalReports.Engine.ReportDocument In reportDocument.Subreports
                For Each CrSubLigacao As CrystalDecisions.Shared.IConnectionInfo In CrSubReports.DataSourceConnections
                    CrSubLigacao.SetConnection(_sqlogin.crServidor, _sqlogin.crBaseDados, _sqlogin.crUser, _sqlogin.crPassword)
                Next
            Next
            Return True
        Catch ex As Exception
            RaiseEvent Erro("Crystal::LigarMapa: " & ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The two reserved names are matched without regard to case and return fixed text, for example
    ''' "inf_lic" gives "-1", without reading _Parametros. For any other name, the first list entry
    ''' whose name matches without regard to case wins, and no match gives an empty string.
    ''' _Parametros must not be Nothing unless the name is reserved.
    ''' </summary>
    Private Function GetParametro(ByVal sNomeDoParametro As String) As String
        Dim ret As String = String.Empty

        Select Case UCase(sNomeDoParametro)
            Case "INF_LIC"
                ret = "-1"
            Case "INF_CERTIFICATE"
                ret = "Processado por programa certificado nº 2649/AT - Sage"
            Case Else
                For Each item As crParametro In _Parametros
                    If UCase(item.crNomeParametro) = UCase(sNomeDoParametro) Then
                        ret = item.crValorDoParametro
                        Exit For
                    End If
                Next
        End Select

        Return ret

    End Function


#End Region


End Class
