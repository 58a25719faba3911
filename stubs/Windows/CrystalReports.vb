' Stand-in for Crystal Reports: ReportDocument, CrystalReportViewer and the CrystalDecisions.Shared
' types that lanleLix uses. The renderer and the printer are not rebuilt. A report is a small text
' definition in this stand-in's own format; PrintToPrinter stands in for the printer by writing the
' filled report as text to a file in the folder that the environment variable
' CRYSTAL_PRINTER_FOLDER names (the temporary folder's crystal-printer when it is not set); the
' viewer shows that same text.
'
' The format, one "key=value" a line, # starting a comment:
'   orientation=Portrait or Landscape
'   connection=Name                                   a data source connection
'   parameter=Name;PromptingType;ValueType;Usage      for instance NumDoc;DiscreteValue;NumberParameter;InUse
'   subreport=File                                    another definition, beside this one
'   text=A line, with {Name} where a parameter's values go
Imports System.IO
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.Shared
    Public Enum PaperOrientation
        DefaultPaperOrientation = 0
        Portrait = 1
        Landscape = 2
    End Enum

    Public Enum DiscreteOrRangeKind
        DiscreteValue = 0
        RangeValue = 1
        DiscreteAndRangeValue = 2
    End Enum

    Public Enum ParameterValueKind
        NumberParameter = 0
        CurrencyParameter = 1
        BooleanParameter = 2
        DateParameter = 3
        StringParameter = 4
    End Enum

    Public Enum ParameterFieldUsage2
        InUse = 0
        NotInUse = 1
    End Enum

    Public Class ParameterValues
        Inherits List(Of Object)

        Friend Field As ParameterField

        ''' <summary>
        ''' As the engine does, refuses a value whose type does not match the field's: a number
        ''' parameter takes a number and a string parameter a string.
        ''' </summary>
        Public Sub AddValue(ByVal value As Object)
            Dim codigo As TypeCode = Type.GetTypeCode(value.GetType())
            Dim numero As Boolean = codigo >= TypeCode.SByte AndAlso codigo <= TypeCode.Decimal
            If (Field.ParameterValueType = ParameterValueKind.NumberParameter AndAlso Not numero) OrElse
               (Field.ParameterValueType = ParameterValueKind.StringParameter AndAlso Not TypeOf value Is String) Then
                Throw New ArgumentException("The value's type does not match the type of parameter " & Field.Name)
            End If
            Add(value)
        End Sub
    End Class

    Public Class ParameterField
        Public Property Name As String
        Public Property PromptingType As DiscreteOrRangeKind
        Public Property ParameterValueType As ParameterValueKind
        Public Property ParameterFieldUsage2 As ParameterFieldUsage2
        Public ReadOnly Property CurrentValues As New ParameterValues With {.Field = Me}
    End Class

    Public Interface IConnectionInfo
        Sub SetConnection(ByVal server As String, ByVal database As String, ByVal user As String, ByVal password As String)
    End Interface

    Friend Class ConnectionInfo
        Implements IConnectionInfo
        Public Name, Server, Database, User As String

        Public Sub SetConnection(ByVal server As String, ByVal database As String, ByVal user As String, ByVal password As String) Implements IConnectionInfo.SetConnection
            Me.Server = server
            Me.Database = database
            Me.User = user
        End Sub
    End Class
End Namespace

Namespace CrystalDecisions.CrystalReports.Engine
    Public Class PrintOptions
        Public Property PrinterName As String
        Public Property PaperOrientation As PaperOrientation
    End Class

    Public Class ReportDocument
        Private ReadOnly myLines As New List(Of String)
        Private myName As String

        Public ReadOnly Property ParameterFields As New List(Of ParameterField)
        Public ReadOnly Property DataSourceConnections As New List(Of IConnectionInfo)
        Public ReadOnly Property Subreports As New List(Of ReportDocument)
        Public ReadOnly Property PrintOptions As New PrintOptions

        ''' <summary>
        ''' Throws for a missing file, and for one that is not a definition in this format.
        ''' </summary>
        Public Sub Load(ByVal filename As String)
            Dim lines() As String = File.ReadAllLines(filename)
            myName = Path.GetFileNameWithoutExtension(filename)
            For Each line As String In lines
                If line.Trim = "" OrElse line.StartsWith("#") Then Continue For
                Dim i As Integer = line.IndexOf("="c)
                Dim value As String = If(i < 0, "", line.Substring(i + 1).Trim)
                Select Case If(i < 0, "", line.Substring(0, i).Trim.ToLowerInvariant)
                    Case "orientation"
                        PrintOptions.PaperOrientation = [Enum].Parse(GetType(PaperOrientation), value, True)
                    Case "connection"
                        DataSourceConnections.Add(New ConnectionInfo With {.Name = value})
                    Case "parameter"
                        Dim p() As String = value.Split(";"c)
                        ParameterFields.Add(New ParameterField With {.Name = p(0),
                            .PromptingType = [Enum].Parse(GetType(DiscreteOrRangeKind), p(1), True),
                            .ParameterValueType = [Enum].Parse(GetType(ParameterValueKind), p(2), True),
                            .ParameterFieldUsage2 = [Enum].Parse(GetType(ParameterFieldUsage2), p(3), True)})
                    Case "subreport"
                        Dim subreport As New ReportDocument
                        subreport.Load(Path.Combine(Path.GetDirectoryName(Path.GetFullPath(filename)), value))
                        Subreports.Add(subreport)
                    Case "text"
                        myLines.Add(value)
                    Case Else
                        Throw New InvalidDataException("Not a report definition: " & filename)
                End Select
            Next
        End Sub

        ''' <summary>
        ''' The filled report as text: its connections, its parameters with their values, its lines
        ''' and then its subreports.
        ''' </summary>
        Friend Function Texto() As String
            Dim sb As New System.Text.StringBuilder
            sb.AppendLine("Report: " & myName)
            For Each c As ConnectionInfo In DataSourceConnections
                sb.AppendLine(String.Format("Connection {0}: Server={1}; Database={2}; User={3}", c.Name, c.Server, c.Database, c.User))
            Next
            For Each p As ParameterField In ParameterFields
                sb.AppendLine(String.Format("Parameter {0}: {1}", p.Name, String.Join(", ", p.CurrentValues)))
            Next
            For Each line As String In myLines
                For Each p As ParameterField In ParameterFields
                    line = Replace(line, "{" & p.Name & "}", String.Join(", ", p.CurrentValues), Compare:=CompareMethod.Text)
                Next
                sb.AppendLine(line)
            Next
            For Each subreport As ReportDocument In Subreports
                sb.Append(subreport.Texto())
            Next
            Return sb.ToString
        End Function

        ''' <summary>
        ''' Releases the loaded report: its definition, connections, parameters and subreports.
        ''' </summary>
        Public Sub Close()
            myLines.Clear()
            ParameterFields.Clear()
            DataSourceConnections.Clear()
            Subreports.Clear()
        End Sub

        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            Dim folder As String = Environment.GetEnvironmentVariable("CRYSTAL_PRINTER_FOLDER")
            If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "crystal-printer")
            Directory.CreateDirectory(folder)
            Dim header As String = String.Format("Printer: {0}; Orientation: {1}; Copies: {2}", PrintOptions.PrinterName, PrintOptions.PaperOrientation, nCopies)
            File.WriteAllText(Path.Combine(folder, myName & "-" & DateTime.Now.ToString("yyyyMMddHHmmssfff") & ".txt"), header & Environment.NewLine & Texto())
        End Sub
    End Class
End Namespace

Namespace CrystalDecisions.Windows.Forms
    Public Enum ToolPanelViewType
        None
        GroupTree
        ParameterPanel
    End Enum

    ''' <summary>
    ''' Shows the filled report's text.
    ''' </summary>
    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly myText As New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Both}
        Private mySource As Object

        Public Sub New()
            Controls.Add(myText)
        End Sub

        Public Property ReportSource As Object
            Get
                Return mySource
            End Get
            Set(ByVal value As Object)
                mySource = value
                myText.Text = CType(value, CrystalDecisions.CrystalReports.Engine.ReportDocument).Texto()
            End Set
        End Property

        Public Property ActiveViewIndex As Integer
        Public Property ReuseParameterValuesOnRefresh As Boolean
        Public Property ShowCloseButton As Boolean
        Public Property ShowCopyButton As Boolean
        Public Property ShowGroupTreeButton As Boolean
        Public Property ShowLogo As Boolean
        Public Property ShowParameterPanelButton As Boolean
        Public Property ShowRefreshButton As Boolean
        Public Property ToolPanelView As ToolPanelViewType
    End Class
End Namespace
