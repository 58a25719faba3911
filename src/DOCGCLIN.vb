''' <summary>
''' Holds one record as 88 private fields, each exposed through a read/write property whose getter
''' and setter only pass the value through, plus a constructor that takes all 88 values by position
''' and assigns each through its property. No member computes, validates or relates one value to
''' another, so any consistency between fields is left to the code that builds or reads the object.
''' Only a parameterised constructor is declared, so VB generates no parameterless one, and every
''' instance needs the full argument list. Field types mix Single, Decimal, Short, Integer, String,
''' Nullable(Of Decimal) and Nullable(Of Date), and this mix decides how rounding and missing values
''' behave.
''' </summary>
Public Class DOCGCLIN


#Region "Fields"

    ''' <summary>
    ''' Strings start as Nothing and the constructor stores whatever it receives, so this and every
    ''' other String field may hold Nothing or an empty string, and readers must handle both.
    ''' </summary>
    Private _TPDOCUM As String
    ''' <summary>
    ''' Integer range runs to 2147483647, far above the 32767 ceiling of the Short fields such as
    ''' NUMLINHA.
    ''' </summary>
    Private _NNUMDOC As Integer
    ''' <summary>
    ''' Short caps this at 32767; converting an Integer of 40000 to Short throws OverflowException
    ''' before the constructor can receive it, so out-of-range values never reach the field.
    ''' </summary>
    Private _NUMLINHA As Short
    ''' <summary>
    ''' Any Short is accepted; the class gives no meaning to particular numbers here and rejects
    ''' none.
    ''' </summary>
    Private _TPLINHA As Short
    ''' <summary>
    ''' A String with no check that it refers to anything; the class holds the text only.
    ''' </summary>
    Private _ARTIGO As String
    Private _DESCR As String
    ''' <summary>
    ''' Single keeps roughly seven significant digits in binary form: 1234567.89 is stored as
    ''' 1234567.875, and small fractions such as 0.1 are only approximations.
    ''' </summary>
    Private _PRUNIT As Single
    ''' <summary>
    ''' Same Single type as PRUNIT, so the same rounding applies; nothing here converts it to
    ''' Decimal.
    ''' </summary>
    Private _ENCARGOS As Single
    ''' <summary>
    ''' Multiplying a Single by a Decimal in VB yields a Single, so QUANT * VALOR loses Decimal
    ''' exactness; with QUANT 3 and VALOR 0.1 the product is a Single approximation of 0.3 unless
    ''' QUANT is first converted with CDec.
    ''' </summary>
    Private _QUANT As Single
    ''' <summary>
    ''' Plain Decimal, not nullable, so a missing value must be passed as some number such as 0,
    ''' after which zero and absent look the same.
    ''' </summary>
    Private _VALOR As Decimal
    ''' <summary>
    ''' Nullable(Of Decimal): HasValue False means no value; reading .Value then throws
    ''' InvalidOperationException, while GetValueOrDefault() returns 0.
    ''' </summary>
    Private _TXDESC As Nullable(Of Decimal)
    ''' <summary>
    ''' A String, although the fields around it are numeric; this class parses nothing, so any
    ''' numeric use of it is left to callers.
    ''' </summary>
    Private _DESCONTO As String
    ''' <summary>
    ''' Another Nullable(Of Decimal); a comparison such as IVA &gt; 0 yields Nothing when IVA is
    ''' empty, and an If treats that as False.
    ''' </summary>
    Private _IVA As Nullable(Of Decimal)
    Private _SERIE As String
    ''' <summary>
    ''' VB lifts arithmetic on Nullable values: VLMOVORI + 5D gives Nothing, not 5, when VLMOVORI is
    ''' empty.
    ''' </summary>
    Private _VLMOVORI As Nullable(Of Decimal)
    ''' <summary>
    ''' Nullable(Of Decimal) here while QUANT is Single, so moving a value between them crosses both
    ''' type and precision.
    ''' </summary>
    Private _QTDORIG As Nullable(Of Decimal)
    ''' <summary>
    ''' Short, with the same 32767 ceiling as NUMLINHA.
    ''' </summary>
    Private _ANO As Short
    Private _RUBRICA As String
    Private _VLMOVSTK As Nullable(Of Decimal)
    Private _DESCVAL As Nullable(Of Decimal)
    ''' <summary>
    ''' Stored as a Short number rather than a Boolean; any value in the Short range is accepted
    ''' without checking.
    ''' </summary>
    Private _MOVSTC As Short
    ''' <summary>
    ''' SECTOR and ARMAZEM are free Strings; nothing here requires either one to be filled.
    ''' </summary>
    Private _SECTOR As String
    Private _ARMAZEM As String
    ''' <summary>
    ''' Nullable(Of Date): an unset value is Nothing rather than Date.MinValue, so code must test
    ''' HasValue before reading the date.
    ''' </summary>
    Private _DATA As Nullable(Of Date)
    ''' <summary>
    ''' ORANO, ORDOC, ORSERIE, ORNUM and ORLIN are separate fields; nothing here checks that they
    ''' are filled together or compares them with TPDOCUM, NNUMDOC, SERIE or NUMLINHA.
    ''' </summary>
    Private _ORANO As Short
    Private _ORDOC As String
    Private _ORSERIE As String
    Private _ORNUM As Integer
    Private _ORLIN As Short
    ''' <summary>
    ''' UNIDADE and FACTOR are stored separately; changing one does not adjust the other or QUANT.
    ''' </summary>
    Private _UNIDADE As String
    ''' <summary>
    ''' When FACTOR is empty, QUANT * FACTOR is a Nullable(Of Single) holding Nothing rather than
    ''' QUANT, because the Nothing propagates through the lifted operator.
    ''' </summary>
    Private _FACTOR As Nullable(Of Decimal)
    ''' <summary>
    ''' LINANU, like MOVSTC, is a Short rather than a Boolean, so values other than 0 and 1 are
    ''' stored without complaint.
    ''' </summary>
    Private _LINANU As Short
    Private _TPOPER As Short
    ''' <summary>
    ''' DESCVO and VALORO are Nullable(Of Decimal) while VALOR is a plain Decimal, so only VALORO
    ''' can be empty.
    ''' </summary>
    Private _DESCVO As Nullable(Of Decimal)
    Private _VALORO As Nullable(Of Decimal)
    Private _FORMUL As Short
    Private _CODLOT As String
    ''' <summary>
    ''' ORDENACA, LINHAREL and ORDGER are Shorts with no ordering or uniqueness enforced; two
    ''' instances may carry the same value.
    ''' </summary>
    Private _ORDENACA As Short
    Private _LINHAREL As Short
    ''' <summary>
    ''' A second text field beside DESCR; the two are independent, and neither is derived from the
    ''' other.
    ''' </summary>
    Private _DESCRRTF As String
    Private _ORDGER As Short
    Private _IMPRIME As Short
    ''' <summary>
    ''' One of four Integer fields, with NNUMDOC, ORNUM and NUMERO_ORIGINAL; no code here generates
    ''' or checks it, so it holds whatever the caller passes.
    ''' </summary>
    Private _IDLINDOC As Integer
    Private _OPERNEW As String
    Private _DATENEW As Nullable(Of Date)
    ''' <summary>
    ''' The time is kept as a String beside the Nullable(Of Date) DATENEW, so turning the two into
    ''' one moment means parsing HOURNEW; this class never does that and never checks the String's
    ''' format.
    ''' </summary>
    Private _HOURNEW As String
    Private _PROCNEW As Short
    Private _OPERUPD As String
    ''' <summary>
    ''' No setter here updates the UPD fields when other properties change, so callers must fill
    ''' them in themselves.
    ''' </summary>
    Private _DATEUPD As Nullable(Of Date)
    Private _HOURUPD As String
    Private _PROCUPD As Short
    ''' <summary>
    ''' Plain String with no length or content check in its setter.
    ''' </summary>
    Private _SIGNATUR As String
    Private _INCOER As Short
    Private _ARTIGEAN As String
    ''' <summary>
    ''' QTDRES and QTDRESOR are both Nullable(Of Decimal); subtracting one from the other gives
    ''' Nothing if either is empty.
    ''' </summary>
    Private _QTDRES As Nullable(Of Decimal)
    Private _QTDRESOR As Nullable(Of Decimal)
    Private _RESERVA_OBRA As String
    Private _VALOR_SAIDA_STOCK As Nullable(Of Decimal)
    ''' <summary>
    ''' VALOR_RETENCAO and TAXA_RETENCAO are independent; setting one never recalculates the other.
    ''' </summary>
    Private _VALOR_RETENCAO As Nullable(Of Decimal)
    Private _TAXA_RETENCAO As Nullable(Of Decimal)
    Private _CATEGORIA_RETENCAO As Short
    Private _MOVIMENTA_SO_VALOR As Short
    Private _VENDEDOR As String
    ''' <summary>
    ''' Single and non-nullable while N_VALOR_LINHA_INTRODUZIDO is Nullable(Of Decimal): an unset
    ''' N_PRECO_LINHA_INTRODUZIDO reads 0, but an unset N_VALOR_LINHA_INTRODUZIDO reads Nothing.
    ''' </summary>
    Private _N_PRECO_LINHA_INTRODUZIDO As Single
    Private _N_VALOR_LINHA_INTRODUZIDO As Nullable(Of Decimal)
    Private _N_TIPO_IVA As Short
    Private _N_IVA_LINHA As Nullable(Of Decimal)
    Private _N_VALOR_TOTAL_DESCONTO As Nullable(Of Decimal)
    Private _SERIE_ORIGINAL As String
    ''' <summary>
    ''' An Integer beside the String SERIE_ORIGINAL; unlike the nullable fields, it has no empty
    ''' state other than 0.
    ''' </summary>
    Private _NUMERO_ORIGINAL As Integer
    ''' <summary>
    ''' The six fields from here through ECOOUTRO are separate Nullable(Of Decimal) values; adding
    ''' them with + yields Nothing if any one is empty, e.g. 1.5 + Nothing + 2 is Nothing, so
    ''' GetValueOrDefault() is needed for a total that treats gaps as 0.
    ''' </summary>
    Private _IMPOSTO_ALCOOL As Nullable(Of Decimal)
    Private _ECOREEE As Nullable(Of Decimal)
    Private _ECOEMBAL As Nullable(Of Decimal)
    Private _ECOPILHA As Nullable(Of Decimal)
    Private _ECOPNEU As Nullable(Of Decimal)
    Private _ECOOUTRO As Nullable(Of Decimal)
    ''' <summary>
    ''' VLINTROR, VLIVAOR and VLTOTDESCOR sit beside the N_ fields but are not derived from them
    ''' here; each holds only what was passed in.
    ''' </summary>
    Private _VLINTROR As Nullable(Of Decimal)
    Private _VLIVAOR As Nullable(Of Decimal)
    Private _VLTOTDESCOR As Nullable(Of Decimal)
    Private _LINHAARRED As Short
    ''' <summary>
    ''' Plain String; nothing here ties it to IVA or N_TIPO_IVA.
    ''' </summary>
    Private _MOTIVOISENCAOSAFT As String
    ''' <summary>
    ''' Comparing this Nullable(Of Decimal) with the Single QUANT converts to Single first; if it is
    ''' empty, QUANTIDADE_RETIFICADA &gt; QUANT yields Nothing, and an If treats that as False.
    ''' </summary>
    Private _QUANTIDADE_RETIFICADA As Nullable(Of Decimal)
    ''' <summary>
    ''' Short, with the same 32767 limit as NUMLINHA and ORLIN.
    ''' </summary>
    Private _LINHA_RETIFICADA As Short
    ''' <summary>
    ''' NUMERO_AUTORIZACAO and VERSAOCATALOGOS are free Strings with no format check.
    ''' </summary>
    Private _NUMERO_AUTORIZACAO As String
    Private _VERSAOCATALOGOS As String
    Private _CCUSTO As String
    ''' <summary>
    ''' CCUSTO, PROCESSO_ITEM and PROJETO are free Strings, and any of them may be Nothing.
    ''' </summary>
    Private _PROCESSO_ITEM As String
    ''' <summary>
    ''' Last of the 88 fields; each has a matching property and constructor parameter in the same
    ''' order.
    ''' </summary>
    Private _PROJETO As String

#End Region

#Region "Properties"

    ''' <summary>
    ''' Every property here is a pass-through: the getter returns its field and the setter stores
    ''' Value unchanged, with no validation, trimming, rounding or change notification, so invalid
    ''' values are kept as given.
    ''' </summary>
    Public Property TPDOCUM() As String
        Get
            Return _TPDOCUM
        End Get
        Set(Value As String)
            _TPDOCUM = Value
        End Set
    End Property

    Public Property NNUMDOC() As Integer
        Get
            Return _NNUMDOC
        End Get
        Set(Value As Integer)
            _NNUMDOC = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter takes a Short, so a caller holding an Integer must convert first, and 32768 or
    ''' more throws OverflowException during that conversion.
    ''' </summary>
    Public Property NUMLINHA() As Short
        Get
            Return _NUMLINHA
        End Get
        Set(Value As Short)
            _NUMLINHA = Value
        End Set
    End Property

    Public Property TPLINHA() As Short
        Get
            Return _TPLINHA
        End Get
        Set(Value As Short)
            _TPLINHA = Value
        End Set
    End Property

    Public Property ARTIGO() As String
        Get
            Return _ARTIGO
        End Get
        Set(Value As String)
            _ARTIGO = Value
        End Set
    End Property

    Public Property DESCR() As String
        Get
            Return _DESCR
        End Get
        Set(Value As String)
            _DESCR = Value
        End Set
    End Property

    ''' <summary>
    ''' A Double assigned here must be narrowed to Single, which Option Strict On requires to be
    ''' written with CSng; the stored value is then rounded to Single precision.
    ''' </summary>
    Public Property PRUNIT() As Single
        Get
            Return _PRUNIT
        End Get
        Set(Value As Single)
            _PRUNIT = Value
        End Set
    End Property

    Public Property ENCARGOS() As Single
        Get
            Return _ENCARGOS
        End Get
        Set(Value As Single)
            _ENCARGOS = Value
        End Set
    End Property

    Public Property QUANT() As Single
        Get
            Return _QUANT
        End Get
        Set(Value As Single)
            _QUANT = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns a plain Decimal, so callers never see Nothing here, unlike TXDESC just below.
    ''' </summary>
    Public Property VALOR() As Decimal
        Get
            Return _VALOR
        End Get
        Set(Value As Decimal)
            _VALOR = Value
        End Set
    End Property

    ''' <summary>
    ''' A plain Decimal assigned here widens implicitly to Nullable(Of Decimal); assigning Nothing
    ''' clears the value, which is a different state from assigning 0.
    ''' </summary>
    Public Property TXDESC() As Nullable(Of Decimal)
        Get
            Return _TXDESC
        End Get
        Set(Value As Nullable(Of Decimal))
            _TXDESC = Value
        End Set
    End Property

    Public Property DESCONTO() As String
        Get
            Return _DESCONTO
        End Get
        Set(Value As String)
            _DESCONTO = Value
        End Set
    End Property

    Public Property IVA() As Nullable(Of Decimal)
        Get
            Return _IVA
        End Get
        Set(Value As Nullable(Of Decimal))
            _IVA = Value
        End Set
    End Property

    Public Property SERIE() As String
        Get
            Return _SERIE
        End Get
        Set(Value As String)
            _SERIE = Value
        End Set
    End Property

    Public Property VLMOVORI() As Nullable(Of Decimal)
        Get
            Return _VLMOVORI
        End Get
        Set(Value As Nullable(Of Decimal))
            _VLMOVORI = Value
        End Set
    End Property

    Public Property QTDORIG() As Nullable(Of Decimal)
        Get
            Return _QTDORIG
        End Get
        Set(Value As Nullable(Of Decimal))
            _QTDORIG = Value
        End Set
    End Property

    Public Property ANO() As Short
        Get
            Return _ANO
        End Get
        Set(Value As Short)
            _ANO = Value
        End Set
    End Property

    Public Property RUBRICA() As String
        Get
            Return _RUBRICA
        End Get
        Set(Value As String)
            _RUBRICA = Value
        End Set
    End Property

    Public Property VLMOVSTK() As Nullable(Of Decimal)
        Get
            Return _VLMOVSTK
        End Get
        Set(Value As Nullable(Of Decimal))
            _VLMOVSTK = Value
        End Set
    End Property

    Public Property DESCVAL() As Nullable(Of Decimal)
        Get
            Return _DESCVAL
        End Get
        Set(Value As Nullable(Of Decimal))
            _DESCVAL = Value
        End Set
    End Property

    Public Property MOVSTC() As Short
        Get
            Return _MOVSTC
        End Get
        Set(Value As Short)
            _MOVSTC = Value
        End Set
    End Property

    Public Property SECTOR() As String
        Get
            Return _SECTOR
        End Get
        Set(Value As String)
            _SECTOR = Value
        End Set
    End Property

    Public Property ARMAZEM() As String
        Get
            Return _ARMAZEM
        End Get
        Set(Value As String)
            _ARMAZEM = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the Nullable wrapper, so DATA.Value throws InvalidOperationException when
    ''' DATA is empty.
    ''' </summary>
    Public Property DATA() As Nullable(Of Date)
        Get
            Return _DATA
        End Get
        Set(Value As Nullable(Of Date))
            _DATA = Value
        End Set
    End Property


    Public Property ORANO() As Short
        Get
            Return _ORANO
        End Get
        Set(Value As Short)
            _ORANO = Value
        End Set
    End Property

    Public Property ORDOC() As String
        Get
            Return _ORDOC
        End Get
        Set(Value As String)
            _ORDOC = Value
        End Set
    End Property

    Public Property ORSERIE() As String
        Get
            Return _ORSERIE
        End Get
        Set(Value As String)
            _ORSERIE = Value
        End Set
    End Property

    Public Property ORNUM() As Integer
        Get
            Return _ORNUM
        End Get
        Set(Value As Integer)
            _ORNUM = Value
        End Set
    End Property

    Public Property ORLIN() As Short
        Get
            Return _ORLIN
        End Get
        Set(Value As Short)
            _ORLIN = Value
        End Set
    End Property

    Public Property UNIDADE() As String
        Get
            Return _UNIDADE
        End Get
        Set(Value As String)
            _UNIDADE = Value
        End Set
    End Property

    Public Property FACTOR() As Nullable(Of Decimal)
        Get
            Return _FACTOR
        End Get
        Set(Value As Nullable(Of Decimal))
            _FACTOR = Value
        End Set
    End Property


    Public Property LINANU() As Short
        Get
            Return _LINANU
        End Get
        Set(Value As Short)
            _LINANU = Value
        End Set
    End Property

    Public Property TPOPER() As Short
        Get
            Return _TPOPER
        End Get
        Set(Value As Short)
            _TPOPER = Value
        End Set
    End Property

    Public Property DESCVO() As Nullable(Of Decimal)
        Get
            Return _DESCVO
        End Get
        Set(Value As Nullable(Of Decimal))
            _DESCVO = Value
        End Set
    End Property

    Public Property VALORO() As Nullable(Of Decimal)
        Get
            Return _VALORO
        End Get
        Set(Value As Nullable(Of Decimal))
            _VALORO = Value
        End Set
    End Property


    Public Property FORMUL() As Short
        Get
            Return _FORMUL
        End Get
        Set(Value As Short)
            _FORMUL = Value
        End Set
    End Property

    Public Property CODLOT() As String
        Get
            Return _CODLOT
        End Get
        Set(Value As String)
            _CODLOT = Value
        End Set
    End Property

    Public Property ORDENACA() As Short
        Get
            Return _ORDENACA
        End Get
        Set(Value As Short)
            _ORDENACA = Value
        End Set
    End Property

    Public Property LINHAREL() As Short
        Get
            Return _LINHAREL
        End Get
        Set(Value As Short)
            _LINHAREL = Value
        End Set
    End Property

    Public Property DESCRRTF() As String
        Get
            Return _DESCRRTF
        End Get
        Set(Value As String)
            _DESCRRTF = Value
        End Set
    End Property

    Public Property ORDGER() As Short
        Get
            Return _ORDGER
        End Get
        Set(Value As Short)
            _ORDGER = Value
        End Set
    End Property

    Public Property IMPRIME() As Short
        Get
            Return _IMPRIME
        End Get
        Set(Value As Short)
            _IMPRIME = Value
        End Set
    End Property

    Public Property IDLINDOC() As Integer
        Get
            Return _IDLINDOC
        End Get
        Set(Value As Integer)
            _IDLINDOC = Value
        End Set
    End Property

    Public Property OPERNEW() As String
        Get
            Return _OPERNEW
        End Get
        Set(Value As String)
            _OPERNEW = Value
        End Set
    End Property

    Public Property DATENEW() As Nullable(Of Date)
        Get
            Return _DATENEW
        End Get
        Set(Value As Nullable(Of Date))
            _DATENEW = Value
        End Set
    End Property

    Public Property HOURNEW() As String
        Get
            Return _HOURNEW
        End Get
        Set(Value As String)
            _HOURNEW = Value
        End Set
    End Property

    Public Property PROCNEW() As Short
        Get
            Return _PROCNEW
        End Get
        Set(Value As Short)
            _PROCNEW = Value
        End Set
    End Property

    Public Property OPERUPD() As String
        Get
            Return _OPERUPD
        End Get
        Set(Value As String)
            _OPERUPD = Value
        End Set
    End Property

    Public Property DATEUPD() As Nullable(Of Date)
        Get
            Return _DATEUPD
        End Get
        Set(Value As Nullable(Of Date))
            _DATEUPD = Value
        End Set
    End Property

    Public Property HOURUPD() As String
        Get
            Return _HOURUPD
        End Get
        Set(Value As String)
            _HOURUPD = Value
        End Set
    End Property


    Public Property PROCUPD() As Short
        Get
            Return _PROCUPD
        End Get
        Set(Value As Short)
            _PROCUPD = Value
        End Set
    End Property

    Public Property SIGNATUR() As String
        Get
            Return _SIGNATUR
        End Get
        Set(Value As String)
            _SIGNATUR = Value
        End Set
    End Property


    Public Property INCOER() As Short
        Get
            Return _INCOER
        End Get
        Set(Value As Short)
            _INCOER = Value
        End Set
    End Property

    Public Property ARTIGEAN() As String
        Get
            Return _ARTIGEAN
        End Get
        Set(Value As String)
            _ARTIGEAN = Value
        End Set
    End Property

    Public Property QTDRES() As Nullable(Of Decimal)
        Get
            Return _QTDRES
        End Get
        Set(Value As Nullable(Of Decimal))
            _QTDRES = Value
        End Set
    End Property

    Public Property QTDRESOR() As Nullable(Of Decimal)
        Get
            Return _QTDRESOR
        End Get
        Set(Value As Nullable(Of Decimal))
            _QTDRESOR = Value
        End Set
    End Property

    Public Property RESERVA_OBRA() As String
        Get
            Return _RESERVA_OBRA
        End Get
        Set(Value As String)
            _RESERVA_OBRA = Value
        End Set
    End Property

    Public Property VALOR_SAIDA_STOCK() As Nullable(Of Decimal)
        Get
            Return _VALOR_SAIDA_STOCK
        End Get
        Set(Value As Nullable(Of Decimal))
            _VALOR_SAIDA_STOCK = Value
        End Set
    End Property

    Public Property VALOR_RETENCAO() As Nullable(Of Decimal)
        Get
            Return _VALOR_RETENCAO
        End Get
        Set(Value As Nullable(Of Decimal))
            _VALOR_RETENCAO = Value
        End Set
    End Property

    Public Property TAXA_RETENCAO() As Nullable(Of Decimal)
        Get
            Return _TAXA_RETENCAO
        End Get
        Set(Value As Nullable(Of Decimal))
            _TAXA_RETENCAO = Value
        End Set
    End Property

    Public Property CATEGORIA_RETENCAO() As Short
        Get
            Return _CATEGORIA_RETENCAO
        End Get
        Set(Value As Short)
            _CATEGORIA_RETENCAO = Value
        End Set
    End Property

    Public Property MOVIMENTA_SO_VALOR() As Short
        Get
            Return _MOVIMENTA_SO_VALOR
        End Get
        Set(Value As Short)
            _MOVIMENTA_SO_VALOR = Value
        End Set
    End Property


    Public Property VENDEDOR() As String
        Get
            Return _VENDEDOR
        End Get
        Set(Value As String)
            _VENDEDOR = Value
        End Set
    End Property

    ''' <summary>
    ''' Uses Single while N_VALOR_LINHA_INTRODUZIDO uses Nullable(Of Decimal); adding the two yields
    ''' a Nullable(Of Single), which is Nothing when N_VALOR_LINHA_INTRODUZIDO is empty.
    ''' </summary>
    Public Property N_PRECO_LINHA_INTRODUZIDO() As Single
        Get
            Return _N_PRECO_LINHA_INTRODUZIDO
        End Get
        Set(Value As Single)
            _N_PRECO_LINHA_INTRODUZIDO = Value
        End Set
    End Property

    Public Property N_VALOR_LINHA_INTRODUZIDO() As Nullable(Of Decimal)
        Get
            Return _N_VALOR_LINHA_INTRODUZIDO
        End Get
        Set(Value As Nullable(Of Decimal))
            _N_VALOR_LINHA_INTRODUZIDO = Value
        End Set
    End Property

    Public Property N_TIPO_IVA() As Short
        Get
            Return _N_TIPO_IVA
        End Get
        Set(Value As Short)
            _N_TIPO_IVA = Value
        End Set
    End Property

    Public Property N_IVA_LINHA() As Nullable(Of Decimal)
        Get
            Return _N_IVA_LINHA
        End Get
        Set(Value As Nullable(Of Decimal))
            _N_IVA_LINHA = Value
        End Set
    End Property

    Public Property N_VALOR_TOTAL_DESCONTO() As Nullable(Of Decimal)
        Get
            Return _N_VALOR_TOTAL_DESCONTO
        End Get
        Set(Value As Nullable(Of Decimal))
            _N_VALOR_TOTAL_DESCONTO = Value
        End Set
    End Property

    Public Property SERIE_ORIGINAL() As String
        Get
            Return _SERIE_ORIGINAL
        End Get
        Set(Value As String)
            _SERIE_ORIGINAL = Value
        End Set
    End Property

    Public Property NUMERO_ORIGINAL() As Integer
        Get
            Return _NUMERO_ORIGINAL
        End Get
        Set(Value As Integer)
            _NUMERO_ORIGINAL = Value
        End Set
    End Property


    Public Property IMPOSTO_ALCOOL() As Nullable(Of Decimal)
        Get
            Return _IMPOSTO_ALCOOL
        End Get
        Set(Value As Nullable(Of Decimal))
            _IMPOSTO_ALCOOL = Value
        End Set
    End Property

    Public Property ECOREEE() As Nullable(Of Decimal)
        Get
            Return _ECOREEE
        End Get
        Set(Value As Nullable(Of Decimal))
            _ECOREEE = Value
        End Set
    End Property

    Public Property ECOEMBAL() As Nullable(Of Decimal)
        Get
            Return _ECOEMBAL
        End Get
        Set(Value As Nullable(Of Decimal))
            _ECOEMBAL = Value
        End Set
    End Property


    Public Property ECOPILHA() As Nullable(Of Decimal)
        Get
            Return _ECOPILHA
        End Get
        Set(Value As Nullable(Of Decimal))
            _ECOPILHA = Value
        End Set
    End Property

    Public Property ECOPNEU() As Nullable(Of Decimal)
        Get
            Return _ECOPNEU
        End Get
        Set(Value As Nullable(Of Decimal))
            _ECOPNEU = Value
        End Set
    End Property

    Public Property ECOOUTRO() As Nullable(Of Decimal)
        Get
            Return _ECOOUTRO
        End Get
        Set(Value As Nullable(Of Decimal))
            _ECOOUTRO = Value
        End Set
    End Property

    Public Property VLINTROR() As Nullable(Of Decimal)
        Get
            Return _VLINTROR
        End Get
        Set(Value As Nullable(Of Decimal))
            _VLINTROR = Value
        End Set
    End Property

    Public Property VLIVAOR() As Nullable(Of Decimal)
        Get
            Return _VLIVAOR
        End Get
        Set(Value As Nullable(Of Decimal))
            _VLIVAOR = Value
        End Set
    End Property

    Public Property VLTOTDESCOR() As Nullable(Of Decimal)
        Get
            Return _VLTOTDESCOR
        End Get
        Set(Value As Nullable(Of Decimal))
            _VLTOTDESCOR = Value
        End Set
    End Property

    Public Property LINHAARRED() As Short
        Get
            Return _LINHAARRED
        End Get
        Set(Value As Short)
            _LINHAARRED = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored exactly as given; no length limit or list of allowed values is enforced.
    ''' </summary>
    Public Property MOTIVOISENCAOSAFT() As String
        Get
            Return _MOTIVOISENCAOSAFT
        End Get
        Set(Value As String)
            _MOTIVOISENCAOSAFT = Value
        End Set
    End Property

    Public Property QUANTIDADE_RETIFICADA() As Nullable(Of Decimal)
        Get
            Return _QUANTIDADE_RETIFICADA
        End Get
        Set(Value As Nullable(Of Decimal))
            _QUANTIDADE_RETIFICADA = Value
        End Set
    End Property


    Public Property LINHA_RETIFICADA() As Short
        Get
            Return _LINHA_RETIFICADA
        End Get
        Set(Value As Short)
            _LINHA_RETIFICADA = Value
        End Set
    End Property

    Public Property NUMERO_AUTORIZACAO() As String
        Get
            Return _NUMERO_AUTORIZACAO
        End Get
        Set(Value As String)
            _NUMERO_AUTORIZACAO = Value
        End Set
    End Property

    Public Property VERSAOCATALOGOS() As String
        Get
            Return _VERSAOCATALOGOS
        End Get
        Set(Value As String)
            _VERSAOCATALOGOS = Value
        End Set
    End Property


    Public Property CCUSTO() As String
        Get
            Return _CCUSTO
        End Get
        Set(Value As String)
            _CCUSTO = Value
        End Set
    End Property

    Public Property PROCESSO_ITEM() As String
        Get
            Return _PROCESSO_ITEM
        End Get
        Set(Value As String)
            _PROCESSO_ITEM = Value
        End Set
    End Property

    Public Property PROJETO() As String
        Get
            Return _PROJETO
        End Get
        Set(Value As String)
            _PROJETO = Value
        End Set
    End Property
#End Region

#Region "Constructor"

    ''' <summary>
    ''' Takes all 88 values by position in field order; many neighbouring parameters share a type,
    ''' such as the runs of Nullable(Of Decimal), so swapping two of them still compiles. Named
    ''' arguments such as IVA_:=value guard against that.
    ''' </summary>
    Public Sub New(ByVal TPDOCUM_ As String, ByVal NNUMDOC_ As Integer, ByVal NUMLINHA_ As Short, ByVal TPLINHA_ As Short, ByVal ARTIGO_ As String, ByVal DESCR_ As String, ByVal PRUNIT_ As Single, ByVal ENCARGOS_ As Single, ByVal QUANT_ As Single, ByVal VALOR_ As Decimal, ByVal TXDESC_ As Nullable(Of Decimal), ByVal DESCONTO_ As String, ByVal IVA_ As Nullable(Of Decimal), ByVal SERIE_ As String, ByVal VLMOVORI_ As Nullable(Of Decimal), ByVal QTDORIG_ As Nullable(Of Decimal), ByVal ANO_ As Short, ByVal RUBRICA_ As String, ByVal VLMOVSTK_ As Nullable(Of Decimal), ByVal DESCVAL_ As Nullable(Of Decimal), ByVal MOVSTC_ As Short, ByVal SECTOR_ As String, ByVal ARMAZEM_ As String, ByVal DATA_ As Nullable(Of Date), ByVal ORANO_ As Short, ByVal ORDOC_ As String, ByVal ORSERIE_ As String, ByVal ORNUM_ As Integer, ByVal ORLIN_ As Short, ByVal UNIDADE_ As String, ByVal FACTOR_ As Nullable(Of Decimal), ByVal LINANU_ As Short, ByVal TPOPER_ As Short, ByVal DESCVO_ As Nullable(Of Decimal), ByVal VALORO_ As Nullable(Of Decimal), ByVal FORMUL_ As Short, ByVal CODLOT_ As String, ByVal ORDENACA_ As Short, ByVal LINHAREL_ As Short, ByVal DESCRRTF_ As String, ByVal ORDGER_ As Short, ByVal IMPRIME_ As Short, ByVal IDLINDOC_ As Integer, ByVal OPERNEW_ As String, ByVal DATENEW_ As Nullable(Of Date), ByVal HOURNEW_ As String, ByVal PROCNEW_ As Short, ByVal OPERUPD_ As String, ByVal DATEUPD_ As Nullable(Of Date), ByVal HOURUPD_ As String, ByVal PROCUPD_ As Short, ByVal SIGNATUR_ As String, ByVal INCOER_ As Short, ByVal ARTIGEAN_ As String, ByVal QTDRES_ As Nullable(Of Decimal), ByVal QTDRESOR_ As Nullable(Of Decimal), ByVal RESERVA_OBRA_ As String, ByVal VALOR_SAIDA_STOCK_ As Nullable(Of Decimal), ByVal VALOR_RETENCAO_ As Nullable(Of Decimal), ByVal TAXA_RETENCAO_ As Nullable(Of Decimal), ByVal CATEGORIA_RETENCAO_ As Short, ByVal MOVIMENTA_SO_VALOR_ As Short, ByVal VENDEDOR_ As String, ByVal N_PRECO_LINHA_INTRODUZIDO_ As Single, ByVal N_VALOR_LINHA_INTRODUZIDO_ As Nullable(Of Decimal), ByVal N_TIPO_IVA_ As Short, ByVal N_IVA_LINHA_ As Nullable(Of Decimal), ByVal N_VALOR_TOTAL_DESCONTO_ As Nullable(Of Decimal), ByVal SERIE_ORIGINAL_ As String, ByVal NUMERO_ORIGINAL_ As Integer, ByVal IMPOSTO_ALCOOL_ As Nullable(Of Decimal), ByVal ECOREEE_ As Nullable(Of Decimal), ByVal ECOEMBAL_ As Nullable(Of Decimal), ByVal ECOPILHA_ As Nullable(Of Decimal), ByVal ECOPNEU_ As Nullable(Of Decimal), ByVal ECOOUTRO_ As Nullable(Of Decimal), ByVal VLINTROR_ As Nullable(Of Decimal), ByVal VLIVAOR_ As Nullable(Of Decimal), ByVal VLTOTDESCOR_ As Nullable(Of Decimal), ByVal LINHAARRED_ As Short, ByVal MOTIVOISENCAOSAFT_ As String, ByVal QUANTIDADE_RETIFICADA_ As Nullable(Of Decimal), ByVal LINHA_RETIFICADA_ As Short, ByVal NUMERO_AUTORIZACAO_ As String, ByVal VERSAOCATALOGOS_ As String, ByVal CCUSTO_ As String, ByVal PROCESSO_ITEM_ As String, ByVal PROJETO_ As String)
        ' Assigns through the properties rather than the fields, so any code put into a setter
        ' would also run during construction.
        TPDOCUM = TPDOCUM_
        NNUMDOC = NNUMDOC_
        NUMLINHA = NUMLINHA_
        TPLINHA = TPLINHA_
        ARTIGO = ARTIGO_
        DESCR = DESCR_
        PRUNIT = PRUNIT_
        ENCARGOS = ENCARGOS_
        ' A Single parameter: passing a Decimal argument narrows it, which Option Strict On
        ' requires to be written with CSng.
        QUANT = QUANT_
        VALOR = VALOR_
        ' Passing Nothing leaves TXDESC empty; passing 0 gives HasValue True with 0, a different
        ' state for any reader that tests HasValue.
        TXDESC = TXDESC_
        DESCONTO = DESCONTO_
        IVA = IVA_
        SERIE = SERIE_
        VLMOVORI = VLMOVORI_
        QTDORIG = QTDORIG_
        ANO = ANO_
        RUBRICA = RUBRICA_
        VLMOVSTK = VLMOVSTK_
        DESCVAL = DESCVAL_
        MOVSTC = MOVSTC_
        SECTOR = SECTOR_
        ARMAZEM = ARMAZEM_
        ' Nothing passed here keeps DATA empty instead of substituting a default date.
        DATA = DATA_
        ORANO = ORANO_
        ORDOC = ORDOC_
        ORSERIE = ORSERIE_
        ORNUM = ORNUM_
        ORLIN = ORLIN_
        UNIDADE = UNIDADE_
        FACTOR = FACTOR_
        LINANU = LINANU_
        TPOPER = TPOPER_
        DESCVO = DESCVO_
        VALORO = VALORO_
        FORMUL = FORMUL_
        CODLOT = CODLOT_
        ORDENACA = ORDENACA_
        LINHAREL = LINHAREL_
        DESCRRTF = DESCRRTF_
        ORDGER = ORDGER_
        IMPRIME = IMPRIME_
        IDLINDOC = IDLINDOC_
        OPERNEW = OPERNEW_
        DATENEW = DATENEW_
        HOURNEW = HOURNEW_
        PROCNEW = PROCNEW_
        OPERUPD = OPERUPD_
        DATEUPD = DATEUPD_
        HOURUPD = HOURUPD_
        PROCUPD = PROCUPD_
        ' Stored as passed; the constructor computes nothing from the other arguments.
        SIGNATUR = SIGNATUR_
        INCOER = INCOER_
        ARTIGEAN = ARTIGEAN_
        QTDRES = QTDRES_
        QTDRESOR = QTDRESOR_
        RESERVA_OBRA = RESERVA_OBRA_
        VALOR_SAIDA_STOCK = VALOR_SAIDA_STOCK_
        VALOR_RETENCAO = VALOR_RETENCAO_
        TAXA_RETENCAO = TAXA_RETENCAO_
        CATEGORIA_RETENCAO = CATEGORIA_RETENCAO_
        MOVIMENTA_SO_VALOR = MOVIMENTA_SO_VALOR_
        VENDEDOR = VENDEDOR_
        N_PRECO_LINHA_INTRODUZIDO = N_PRECO_LINHA_INTRODUZIDO_
        N_VALOR_LINHA_INTRODUZIDO = N_VALOR_LINHA_INTRODUZIDO_
        N_TIPO_IVA = N_TIPO_IVA_
        N_IVA_LINHA = N_IVA_LINHA_
        N_VALOR_TOTAL_DESCONTO = N_VALOR_TOTAL_DESCONTO_
        SERIE_ORIGINAL = SERIE_ORIGINAL_
        NUMERO_ORIGINAL = NUMERO_ORIGINAL_
        IMPOSTO_ALCOOL = IMPOSTO_ALCOOL_
        ECOREEE = ECOREEE_
        ECOEMBAL = ECOEMBAL_
        ECOPILHA = ECOPILHA_
        ECOPNEU = ECOPNEU_
        ECOOUTRO = ECOOUTRO_
        VLINTROR = VLINTROR_
        VLIVAOR = VLIVAOR_
        VLTOTDESCOR = VLTOTDESCOR_
        LINHAARRED = LINHAARRED_
        MOTIVOISENCAOSAFT = MOTIVOISENCAOSAFT_
        QUANTIDADE_RETIFICADA = QUANTIDADE_RETIFICADA_
        LINHA_RETIFICADA = LINHA_RETIFICADA_
        NUMERO_AUTORIZACAO = NUMERO_AUTORIZACAO_
        VERSAOCATALOGOS = VERSAOCATALOGOS_
        CCUSTO = CCUSTO_
        PROCESSO_ITEM = PROCESSO_ITEM_
        ' Final assignment; no check or derived value follows, so the object is complete once this
        ' line runs.
        PROJETO = PROJETO_
    End Sub

#End Region

End Class
