''' <summary>
''' Holds one row of the Clientes table as typed properties and loads it on demand. The constructor
''' keeps a connection string. Ler builds a query on the codigo column, fetches a DataTable through
''' AcessoDados, keeps that table in Registo and copies the first row's columns into the backing
''' fields one by one. The properties are plain get/set wrappers over those fields, so values a
''' caller sets stay in memory and nothing in the class writes them back. Until Ler succeeds, the
''' fields hold their type defaults: Nothing for strings and arrays, 0 for numbers and
''' DateTime.MinValue for dates.
''' </summary>
Public Class Clientes100C
    ''' <summary>
    ''' Filled from the CODIGO column of the row Ler finds. That row is matched in SQL against the
    ''' code passed to Ler, so case and padding rules of the match are the database's, and the
    ''' stored value is the column's text rather than the argument.
    ''' </summary>
    Private _CODIGO As String
    ''' <summary>
    ''' Like the other read/write properties here, the setter stores the value as given with no
    ''' checks, and nothing in the class marks the object as changed.
    ''' </summary>
    Public Property CODIGO() As String
        Get
            Return _CODIGO
        End Get
        Set(ByVal Value As String)
            _CODIGO = Value
        End Set
    End Property
    ''' <summary>
    ''' Integer, while most other whole-number fields here are Int16. Ler converts the NUMERO column
    ''' with CType, which accepts any numeric value that fits in 32 bits and throws on DBNull,
    ''' ending the read with False.
    ''' </summary>
    Private _NUMERO As Integer
    Public Property NUMERO() As Integer
        Get
            Return _NUMERO
        End Get
        Set(ByVal Value As Integer)
            _NUMERO = Value
        End Set
    End Property
    Private _NOME As String
    Public Property NOME() As String
        Get
            Return _NOME
        End Get
        Set(ByVal Value As String)
            _NOME = Value
        End Set
    End Property
    Private _CONTACTO As String
    Public Property CONTACTO() As String
        Get
            Return _CONTACTO
        End Get
        Set(ByVal Value As String)
            _CONTACTO = Value
        End Set
    End Property
    Private _MORADA As String
    Public Property MORADA() As String
        Get
            Return _MORADA
        End Get
        Set(ByVal Value As String)
            _MORADA = Value
        End Set
    End Property
    Private _LOCAL As String
    Public Property LOCAL() As String
        Get
            Return _LOCAL
        End Get
        Set(ByVal Value As String)
            _LOCAL = Value
        End Set
    End Property
    Private _CDPOSTAL As String
    Public Property CDPOSTAL() As String
        Get
            Return _CDPOSTAL
        End Get
        Set(ByVal Value As String)
            _CDPOSTAL = Value
        End Set
    End Property
    Private _TELEF As String
    Public Property TELEF() As String
        Get
            Return _TELEF
        End Get
        Set(ByVal Value As String)
            _TELEF = Value
        End Set
    End Property
    Private _FAX As String
    Public Property FAX() As String
        Get
            Return _FAX
        End Get
        Set(ByVal Value As String)
            _FAX = Value
        End Set
    End Property
    Private _TELEX As String
    Public Property TELEX() As String
        Get
            Return _TELEX
        End Get
        Set(ByVal Value As String)
            _TELEX = Value
        End Set
    End Property
    Private _NIB As String
    Public Property NIB() As String
        Get
            Return _NIB
        End Get
        Set(ByVal Value As String)
            _NIB = Value
        End Set
    End Property
    Private _BANCO As String
    Public Property BANCO() As String
        Get
            Return _BANCO
        End Get
        Set(ByVal Value As String)
            _BANCO = Value
        End Set
    End Property
    Private _BALCAO As String
    Public Property BALCAO() As String
        Get
            Return _BALCAO
        End Get
        Set(ByVal Value As String)
            _BALCAO = Value
        End Set
    End Property
    ''' <summary>
    ''' First of the Int16 fields. Ler converts each of them with CType, which checks the range
    ''' -32768 to 32767: a column value of 40000, for instance, raises OverflowException, and the
    ''' Catch in Ler turns that into a message box and a False result.
    ''' </summary>
    Private _TPPRECO As Int16
    Public Property TPPRECO() As Int16
        Get
            Return _TPPRECO
        End Get
        Set(ByVal Value As Int16)
            _TPPRECO = Value
        End Set
    End Property
    Private _REGIVA As String
    Public Property REGIVA() As String
        Get
            Return _REGIVA
        End Get
        Set(ByVal Value As String)
            _REGIVA = Value
        End Set
    End Property
    ''' <summary>
    ''' Decimal fields take the column value through CType: a numeric column converts directly,
    ''' while DBNull throws and stops Ler at that column.
    ''' </summary>
    Private _DESCCAB As Decimal
    Public Property DESCCAB() As Decimal
        Get
            Return _DESCCAB
        End Get
        Set(ByVal Value As Decimal)
            _DESCCAB = Value
        End Set
    End Property
    Private _REGVCT As String
    Public Property REGVCT() As String
        Get
            Return _REGVCT
        End Get
        Set(ByVal Value As String)
            _REGVCT = Value
        End Set
    End Property
    Private _MODOPGT As String
    Public Property MODOPGT() As String
        Get
            Return _MODOPGT
        End Get
        Set(ByVal Value As String)
            _MODOPGT = Value
        End Set
    End Property
    Private _VENDEDOR As String
    Public Property VENDEDOR() As String
        Get
            Return _VENDEDOR
        End Get
        Set(ByVal Value As String)
            _VENDEDOR = Value
        End Set
    End Property
    Private _EXPEDIR As String
    Public Property EXPEDIR() As String
        Get
            Return _EXPEDIR
        End Get
        Set(ByVal Value As String)
            _EXPEDIR = Value
        End Set
    End Property
    Private _PLAFOND As Decimal
    Public Property PLAFOND() As Decimal
        Get
            Return _PLAFOND
        End Get
        Set(ByVal Value As Decimal)
            _PLAFOND = Value
        End Set
    End Property
    Private _CNVENDAS As String
    Public Property CNVENDAS() As String
        Get
            Return _CNVENDAS
        End Get
        Set(ByVal Value As String)
            _CNVENDAS = Value
        End Set
    End Property
    Private _BLNOTAS As String
    Public Property BLNOTAS() As String
        Get
            Return _BLNOTAS
        End Get
        Set(ByVal Value As String)
            _BLNOTAS = Value
        End Set
    End Property
    ''' <summary>
    ''' Backing field for the Contribuinte property. The two names differ, and Ler fills this field
    ''' from the NCONTRIB column, so searching for a Contribuinte column will not show where the
    ''' value comes from.
    ''' </summary>
    Private _NCONTRIB As String
    Public Property Contribuinte() As String
        Get
            Return _NCONTRIB
        End Get
        Set(ByVal Value As String)
            _NCONTRIB = Value
        End Set
    End Property
    Private _MOEDA As String
    Public Property MOEDA() As String
        Get
            Return _MOEDA
        End Get
        Set(ByVal Value As String)
            _MOEDA = Value
        End Set
    End Property
    Private _ZONAGEO As String
    Public Property ZONAGEO() As String
        Get
            Return _ZONAGEO
        End Get
        Set(ByVal Value As String)
            _ZONAGEO = Value
        End Set
    End Property
    Private _OBSERV As String
    Public Property OBSERV() As String
        Get
            Return _OBSERV
        End Get
        Set(ByVal Value As String)
            _OBSERV = Value
        End Set
    End Property
    Private _TIPOA As String
    Public Property TIPOA() As String
        Get
            Return _TIPOA
        End Get
        Set(ByVal Value As String)
            _TIPOA = Value
        End Set
    End Property
    Private _TIPOB As String
    Public Property TIPOB() As String
        Get
            Return _TIPOB
        End Get
        Set(ByVal Value As String)
            _TIPOB = Value
        End Set
    End Property
    Private _PAIS As String
    Public Property PAIS() As String
        Get
            Return _PAIS
        End Get
        Set(ByVal Value As String)
            _PAIS = Value
        End Set
    End Property
    Private _AJUSTPGT As String
    Public Property AJUSTPGT() As String
        Get
            Return _AJUSTPGT
        End Get
        Set(ByVal Value As String)
            _AJUSTPGT = Value
        End Set
    End Property
    Private _SUFCT As String
    Public Property SUFCT() As String
        Get
            Return _SUFCT
        End Get
        Set(ByVal Value As String)
            _SUFCT = Value
        End Set
    End Property
    Private _PASSIVO As Int16
    Public Property PASSIVO() As Int16
        Get
            Return _PASSIVO
        End Get
        Set(ByVal Value As Int16)
            _PASSIVO = Value
        End Set
    End Property
    Private _DESCCOMP As String
    Public Property DESCCOMP() As String
        Get
            Return _DESCCOMP
        End Get
        Set(ByVal Value As String)
            _DESCCOMP = Value
        End Set
    End Property
    Private _CONTGER As String
    Public Property CONTGER() As String
        Get
            Return _CONTGER
        End Get
        Set(ByVal Value As String)
            _CONTGER = Value
        End Set
    End Property
    Private _CONTCOME As String
    Public Property CONTCOME() As String
        Get
            Return _CONTCOME
        End Get
        Set(ByVal Value As String)
            _CONTCOME = Value
        End Set
    End Property
    Private _CONTFIN As String
    Public Property CONTFIN() As String
        Get
            Return _CONTFIN
        End Get
        Set(ByVal Value As String)
            _CONTFIN = Value
        End Set
    End Property
    Private _IDIOMA As String
    Public Property IDIOMA() As String
        Get
            Return _IDIOMA
        End Get
        Set(ByVal Value As String)
            _IDIOMA = Value
        End Set
    End Property
    Private _CAE As String
    Public Property CAE() As String
        Get
            Return _CAE
        End Get
        Set(ByVal Value As String)
            _CAE = Value
        End Set
    End Property
    Private _FACTORIN As String
    Public Property FACTORIN() As String
        Get
            Return _FACTORIN
        End Get
        Set(ByVal Value As String)
            _FACTORIN = Value
        End Set
    End Property
    Private _GESCNT As String
    Public Property GESCNT() As String
        Get
            Return _GESCNT
        End Get
        Set(ByVal Value As String)
            _GESCNT = Value
        End Set
    End Property
    ''' <summary>
    ''' Ler reads DATACRI without a DBNull check, so a null in that column makes Ler throw at this
    ''' field and return False. VLDTINI and VLDTFIM instead fall back to DateTime.MinValue.
    ''' </summary>
    Private _DATACRI As DateTime
    Public Property DATACRI() As DateTime
        Get
            Return _DATACRI
        End Get
        Set(ByVal Value As DateTime)
            _DATACRI = Value
        End Set
    End Property
    Private _TPCRED As Int16
    Public Property TPCRED() As Int16
        Get
            Return _TPCRED
        End Get
        Set(ByVal Value As Int16)
            _TPCRED = Value
        End Set
    End Property
    Private _INCIDENT As Int16
    Public Property INCIDENT() As Int16
        Get
            Return _INCIDENT
        End Get
        Set(ByVal Value As Int16)
            _INCIDENT = Value
        End Set
    End Property
    Private _INCRELEV As Int16
    Public Property INCRELEV() As Int16
        Get
            Return _INCRELEV
        End Get
        Set(ByVal Value As Int16)
            _INCRELEV = Value
        End Set
    End Property
    ''' <summary>
    ''' One of the DateTime fields Ler reads through an IIf guard. A DBNull column leaves it at
    ''' DateTime.MinValue (01/01/0001 00:00:00) instead of failing the read, so code that must tell
    ''' an empty date from a real one has to compare with that value.
    ''' </summary>
    Private _VLDTINI As DateTime
    Public Property VLDTINI() As DateTime
        Get
            Return _VLDTINI
        End Get
        Set(ByVal Value As DateTime)
            _VLDTINI = Value
        End Set
    End Property
    ''' <summary>
    ''' Guarded the same way as VLDTINI but independently, so after Ler one of the two can be
    ''' DateTime.MinValue while the other holds a real date.
    ''' </summary>
    Private _VLDTFIM As DateTime
    Public Property VLDTFIM() As DateTime
        Get
            Return _VLDTFIM
        End Get
        Set(ByVal Value As DateTime)
            _VLDTFIM = Value
        End Set
    End Property
    ''' <summary>
    ''' String counterpart of the guarded reads: Ler stores an empty string here when the VLRESP
    ''' column is DBNull, instead of Nothing or an exception.
    ''' </summary>
    Private _VLRESP As String
    Public Property VLRESP() As String
        Get
            Return _VLRESP
        End Get
        Set(ByVal Value As String)
            _VLRESP = Value
        End Set
    End Property
    Private _ENTCONS As String
    Public Property ENTCONS() As String
        Get
            Return _ENTCONS
        End Get
        Set(ByVal Value As String)
            _ENTCONS = Value
        End Set
    End Property
    Private _LIVRE As Int16
    Public Property LIVRE() As Int16
        Get
            Return _LIVRE
        End Get
        Set(ByVal Value As Int16)
            _LIVRE = Value
        End Set
    End Property
    Private _TELGER As String
    Public Property TELGER() As String
        Get
            Return _TELGER
        End Get
        Set(ByVal Value As String)
            _TELGER = Value
        End Set
    End Property
    Private _TELCOM As String
    Public Property TELCOM() As String
        Get
            Return _TELCOM
        End Get
        Set(ByVal Value As String)
            _TELCOM = Value
        End Set
    End Property
    Private _TELFIN As String
    Public Property TELFIN() As String
        Get
            Return _TELFIN
        End Get
        Set(ByVal Value As String)
            _TELFIN = Value
        End Set
    End Property
    Private _NDIAAVVE As Int16
    Public Property NDIAAVVE() As Int16
        Get
            Return _NDIAAVVE
        End Get
        Set(ByVal Value As Int16)
            _NDIAAVVE = Value
        End Set
    End Property
    Private _EMAIL As String
    Public Property EMAIL() As String
        Get
            Return _EMAIL
        End Get
        Set(ByVal Value As String)
            _EMAIL = Value
        End Set
    End Property
    Private _FACTRES As Int16
    Public Property FACTRES() As Int16
        Get
            Return _FACTRES
        End Get
        Set(ByVal Value As Int16)
            _FACTRES = Value
        End Set
    End Property
    Private _BASEM As Int16
    Public Property BASEM() As Int16
        Get
            Return _BASEM
        End Get
        Set(ByVal Value As Int16)
            _BASEM = Value
        End Set
    End Property
    Private _VLTOTREG As Decimal
    Public Property VLTOTREG() As Decimal
        Get
            Return _VLTOTREG
        End Get
        Set(ByVal Value As Decimal)
            _VLTOTREG = Value
        End Set
    End Property
    Private _TOTTEMPO As Int16
    Public Property TOTTEMPO() As Int16
        Get
            Return _TOTTEMPO
        End Get
        Set(ByVal Value As Int16)
            _TOTTEMPO = Value
        End Set
    End Property
    Private _AUTESP As Int16
    Public Property AUTESP() As Int16
        Get
            Return _AUTESP
        End Get
        Set(ByVal Value As Int16)
            _AUTESP = Value
        End Set
    End Property
    Private _MAXDOC As Decimal
    Public Property MAXDOC() As Decimal
        Get
            Return _MAXDOC
        End Get
        Set(ByVal Value As Decimal)
            _MAXDOC = Value
        End Set
    End Property
    Private _IMR As Decimal
    Public Property IMR() As Decimal
        Get
            Return _IMR
        End Get
        Set(ByVal Value As Decimal)
            _IMR = Value
        End Set
    End Property
    Private _DESCPGT As String
    Public Property DESCPGT() As String
        Get
            Return _DESCPGT
        End Get
        Set(ByVal Value As String)
            _DESCPGT = Value
        End Set
    End Property
    Private _EMITAV As Int16
    Public Property EMITAV() As Int16
        Get
            Return _EMITAV
        End Get
        Set(ByVal Value As Int16)
            _EMITAV = Value
        End Set
    End Property
    Private _SUJPROV As Int16
    Public Property SUJPROV() As Int16
        Get
            Return _SUJPROV
        End Get
        Set(ByVal Value As Int16)
            _SUJPROV = Value
        End Set
    End Property
    Private _RAT As String
    Public Property RAT() As String
        Get
            Return _RAT
        End Get
        Set(ByVal Value As String)
            _RAT = Value
        End Set
    End Property
    Private _CONS As String
    Public Property CONS() As String
        Get
            Return _CONS
        End Get
        Set(ByVal Value As String)
            _CONS = Value
        End Set
    End Property
    Private _MEIOE As Int16
    Public Property MEIOE() As Int16
        Get
            Return _MEIOE
        End Get
        Set(ByVal Value As Int16)
            _MEIOE = Value
        End Set
    End Property
    Private _MORENT As String
    Public Property MORENT() As String
        Get
            Return _MORENT
        End Get
        Set(ByVal Value As String)
            _MORENT = Value
        End Set
    End Property
    Private _MORDOC As String
    Public Property MORDOC() As String
        Get
            Return _MORDOC
        End Get
        Set(ByVal Value As String)
            _MORDOC = Value
        End Set
    End Property
    Private _IMRTRF As Decimal
    Public Property IMRTRF() As Decimal
        Get
            Return _IMRTRF
        End Get
        Set(ByVal Value As Decimal)
            _IMRTRF = Value
        End Set
    End Property
    Private _VTRTRF As Decimal
    Public Property VTRTRF() As Decimal
        Get
            Return _VTRTRF
        End Get
        Set(ByVal Value As Decimal)
            _VTRTRF = Value
        End Set
    End Property
    Private _TOTENC As Decimal
    Public Property TOTENC() As Decimal
        Get
            Return _TOTENC
        End Get
        Set(ByVal Value As Decimal)
            _TOTENC = Value
        End Set
    End Property
    Private _TOTENCAP As Decimal
    Public Property TOTENCAP() As Decimal
        Get
            Return _TOTENCAP
        End Get
        Set(ByVal Value As Decimal)
            _TOTENCAP = Value
        End Set
    End Property
    Private _CTRLDT As Int16
    Public Property CTRLDT() As Int16
        Get
            Return _CTRLDT
        End Get
        Set(ByVal Value As Int16)
            _CTRLDT = Value
        End Set
    End Property
    Private _DIASTOL As Int16
    Public Property DIASTOL() As Int16
        Get
            Return _DIASTOL
        End Get
        Set(ByVal Value As Int16)
            _DIASTOL = Value
        End Set
    End Property
    Private _CTRLPLF As Int16
    Public Property CTRLPLF() As Int16
        Get
            Return _CTRLPLF
        End Get
        Set(ByVal Value As Int16)
            _CTRLPLF = Value
        End Set
    End Property
    Private _TOTGR As Decimal
    Public Property TOTGR() As Decimal
        Get
            Return _TOTGR
        End Get
        Set(ByVal Value As Decimal)
            _TOTGR = Value
        End Set
    End Property
    Private _TOTPEND As Decimal
    Public Property TOTPEND() As Decimal
        Get
            Return _TOTPEND
        End Get
        Set(ByVal Value As Decimal)
            _TOTPEND = Value
        End Set
    End Property
    Private _INACTIVO As Int16
    Public Property INACTIVO() As Int16
        Get
            Return _INACTIVO
        End Get
        Set(ByVal Value As Int16)
            _INACTIVO = Value
        End Set
    End Property
    Private _TOTFOLOB As Decimal
    Public Property TOTFOLOB() As Decimal
        Get
            Return _TOTFOLOB
        End Get
        Set(ByVal Value As Decimal)
            _TOTFOLOB = Value
        End Set
    End Property
    Private _CODEDI As String
    Public Property CODEDI() As String
        Get
            Return _CODEDI
        End Get
        Set(ByVal Value As String)
            _CODEDI = Value
        End Set
    End Property
    Private _ALTMOR As Int16
    Public Property ALTMOR() As Int16
        Get
            Return _ALTMOR
        End Get
        Set(ByVal Value As Int16)
            _ALTMOR = Value
        End Set
    End Property
    Private _MORDESC As Int16
    Public Property MORDESC() As Int16
        Get
            Return _MORDESC
        End Get
        Set(ByVal Value As Int16)
            _MORDESC = Value
        End Set
    End Property
    Private _SITIO As String
    Public Property SITIO() As String
        Get
            Return _SITIO
        End Get
        Set(ByVal Value As String)
            _SITIO = Value
        End Set
    End Property
    Private _IVAINC As Int16
    Public Property IVAINC() As Int16
        Get
            Return _IVAINC
        End Get
        Set(ByVal Value As Int16)
            _IVAINC = Value
        End Set
    End Property
    Private _TPPRE As Int16
    Public Property TPPRE() As Int16
        Get
            Return _TPPRE
        End Get
        Set(ByVal Value As Int16)
            _TPPRE = Value
        End Set
    End Property
    Private _ALTORC As Int16
    Public Property ALTORC() As Int16
        Get
            Return _ALTORC
        End Get
        Set(ByVal Value As Int16)
            _ALTORC = Value
        End Set
    End Property
    Private _ENVFELEC As Int16
    Public Property ENVFELEC() As Int16
        Get
            Return _ENVFELEC
        End Get
        Set(ByVal Value As Int16)
            _ENVFELEC = Value
        End Set
    End Property
    Private _CODEAN As String
    Public Property CODEAN() As String
        Get
            Return _CODEAN
        End Get
        Set(ByVal Value As String)
            _CODEAN = Value
        End Set
    End Property
    Private _CODGLN As String
    Public Property CODGLN() As String
        Get
            Return _CODGLN
        End Get
        Set(ByVal Value As String)
            _CODGLN = Value
        End Set
    End Property
    Private _IDELECTR As String
    Public Property IDELECTR() As String
        Get
            Return _IDELECTR
        End Get
        Set(ByVal Value As String)
            _IDELECTR = Value
        End Set
    End Property
    Private _FETPREG As String
    Public Property FETPREG() As String
        Get
            Return _FETPREG
        End Get
        Set(ByVal Value As String)
            _FETPREG = Value
        End Set
    End Property
    Private _MORADA2 As String
    Public Property MORADA2() As String
        Get
            Return _MORADA2
        End Get
        Set(ByVal Value As String)
            _MORADA2 = Value
        End Set
    End Property
    Private _GRUPO_EMPRESA As String
    Public Property GRUPO_EMPRESA() As String
        Get
            Return _GRUPO_EMPRESA
        End Get
        Set(ByVal Value As String)
            _GRUPO_EMPRESA = Value
        End Set
    End Property
    Private _OBS2 As String
    Public Property OBS2() As String
        Get
            Return _OBS2
        End Get
        Set(ByVal Value As String)
            _OBS2 = Value
        End Set
    End Property
    Private _MORCOB As String
    Public Property MORCOB() As String
        Get
            Return _MORCOB
        End Get
        Set(ByVal Value As String)
            _MORCOB = Value
        End Set
    End Property
    Private _CODIGO_INTERNO As String
    Public Property CODIGO_INTERNO() As String
        Get
            Return _CODIGO_INTERNO
        End Get
        Set(ByVal Value As String)
            _CODIGO_INTERNO = Value
        End Set
    End Property
    Private _TIPO_SUJEITO As Int16
    Public Property TIPO_SUJEITO() As Int16
        Get
            Return _TIPO_SUJEITO
        End Get
        Set(ByVal Value As Int16)
            _TIPO_SUJEITO = Value
        End Set
    End Property
    ''' <summary>
    ''' DBTS is the only Byte() field. The getter hands back the stored array itself, not a copy, so
    ''' a caller that changes its elements changes what this object holds.
    ''' </summary>
    Private _DBTS As Byte()
    Public Property DBTS() As Byte()
        Get
            Return _DBTS
        End Get
        Set(ByVal Value As Byte())
            _DBTS = Value
        End Set
    End Property
    Private _TIPO_RELACAO As Int16
    Public Property TIPO_RELACAO() As Int16
        Get
            Return _TIPO_RELACAO
        End Get
        Set(ByVal Value As Int16)
            _TIPO_RELACAO = Value
        End Set
    End Property
    Private _NOME2 As String
    Public Property NOME2() As String
        Get
            Return _NOME2
        End Get
        Set(ByVal Value As String)
            _NOME2 = Value
        End Set
    End Property
    Private _FECOMPMAXNUMDOC As Int16
    Public Property FECOMPMAXNUMDOC() As Int16
        Get
            Return _FECOMPMAXNUMDOC
        End Get
        Set(ByVal Value As Int16)
            _FECOMPMAXNUMDOC = Value
        End Set
    End Property
    Private _ALTMORGT As Int16
    Public Property ALTMORGT() As Int16
        Get
            Return _ALTMORGT
        End Get
        Set(ByVal Value As Int16)
            _ALTMORGT = Value
        End Set
    End Property
    Private _SUJEITO_FATURASIMPLIFICADA As Int16
    Public Property SUJEITO_FATURASIMPLIFICADA() As Int16
        Get
            Return _SUJEITO_FATURASIMPLIFICADA
        End Get
        Set(ByVal Value As Int16)
            _SUJEITO_FATURASIMPLIFICADA = Value
        End Set
    End Property
    Private _FACTURA_ELECTRONICA As Int16
    Public Property FACTURA_ELECTRONICA() As Int16
        Get
            Return _FACTURA_ELECTRONICA
        End Get
        Set(ByVal Value As Int16)
            _FACTURA_ELECTRONICA = Value
        End Set
    End Property
    Private _CLIENTE_GLOBAL As Int16
    Public Property CLIENTE_GLOBAL() As Int16
        Get
            Return _CLIENTE_GLOBAL
        End Get
        Set(ByVal Value As Int16)
            _CLIENTE_GLOBAL = Value
        End Set
    End Property
    Private _REGIME_IVA_CAIXA As Int16
    Public Property REGIME_IVA_CAIXA() As Int16
        Get
            Return _REGIME_IVA_CAIXA
        End Get
        Set(ByVal Value As Int16)
            _REGIME_IVA_CAIXA = Value
        End Set
    End Property
    Private _IBAN As String
    Public Property IBAN() As String
        Get
            Return _IBAN
        End Get
        Set(ByVal Value As String)
            _IBAN = Value
        End Set
    End Property
    Private _BIC As String
    Public Property BIC() As String
        Get
            Return _BIC
        End Get
        Set(ByVal Value As String)
            _BIC = Value
        End Set
    End Property
    Private _POTENCIAL_CLIENTE As Int16
    Public Property POTENCIAL_CLIENTE() As Int16
        Get
            Return _POTENCIAL_CLIENTE
        End Get
        Set(ByVal Value As Int16)
            _POTENCIAL_CLIENTE = Value
        End Set
    End Property
    Private _FORMA_ENVIO As Int16
    Public Property FORMA_ENVIO() As Int16
        Get
            Return _FORMA_ENVIO
        End Get
        Set(ByVal Value As Int16)
            _FORMA_ENVIO = Value
        End Set
    End Property
    Private _EMAIL_ENVIO_DOCUMENTOS As String
    Public Property EMAIL_ENVIO_DOCUMENTOS() As String
        Get
            Return _EMAIL_ENVIO_DOCUMENTOS
        End Get
        Set(ByVal Value As String)
            _EMAIL_ENVIO_DOCUMENTOS = Value
        End Set
    End Property
    Private _ISENTOECOTAXAS As Int16
    Public Property ISENTOECOTAXAS() As Int16
        Get
            Return _ISENTOECOTAXAS
        End Get
        Set(ByVal Value As Int16)
            _ISENTOECOTAXAS = Value
        End Set
    End Property
    Private _ENVIOEMAIL As Int16
    Public Property ENVIOEMAIL() As Int16
        Get
            Return _ENVIOEMAIL
        End Get
        Set(ByVal Value As Int16)
            _ENVIOEMAIL = Value
        End Set
    End Property
    Private _NUMERO_AUTORIZACAO As String
    Public Property NUMERO_AUTORIZACAO() As String
        Get
            Return _NUMERO_AUTORIZACAO
        End Get
        Set(ByVal Value As String)
            _NUMERO_AUTORIZACAO = Value
        End Set
    End Property
    Private _RGPD_CONSENTIMENTO_TRAT_DADOS As Int16
    Public Property RGPD_CONSENTIMENTO_TRAT_DADOS() As Int16
        Get
            Return _RGPD_CONSENTIMENTO_TRAT_DADOS
        End Get
        Set(ByVal Value As Int16)
            _RGPD_CONSENTIMENTO_TRAT_DADOS = Value
        End Set
    End Property
    Private _ESQUECIMENTO As Int16
    Public Property ESQUECIMENTO() As Int16
        Get
            Return _ESQUECIMENTO
        End Get
        Set(ByVal Value As Int16)
            _ESQUECIMENTO = Value
        End Set
    End Property
    ''' <summary>
    ''' Guarded in Ler like VLDTINI: a null consent timestamp becomes DateTime.MinValue rather than
    ''' an error.
    ''' </summary>
    Private _CONSENTIMENTO_DATA_HORA As DateTime
    Public Property CONSENTIMENTO_DATA_HORA() As DateTime
        Get
            Return _CONSENTIMENTO_DATA_HORA
        End Get
        Set(ByVal Value As DateTime)
            _CONSENTIMENTO_DATA_HORA = Value
        End Set
    End Property
    ''' <summary>
    ''' Ler tests this column with both IsNothing and IsDBNull and stores an empty string when
    ''' either is true.
    ''' </summary>
    Private _CONSENTIMENTO_UTILIZADOR As String
    Public Property CONSENTIMENTO_UTILIZADOR() As String
        Get
            Return _CONSENTIMENTO_UTILIZADOR
        End Get
        Set(ByVal Value As String)
            _CONSENTIMENTO_UTILIZADOR = Value
        End Set
    End Property
    Private _ESQUECIMENTO_DATA_HORA As DateTime
    Public Property ESQUECIMENTO_DATA_HORA() As DateTime
        Get
            Return _ESQUECIMENTO_DATA_HORA
        End Get
        Set(ByVal Value As DateTime)
            _ESQUECIMENTO_DATA_HORA = Value
        End Set
    End Property
    ''' <summary>
    ''' Ler reads this user column without the guard its consent counterpart gets, so a DBNull value
    ''' ends the read with False.
    ''' </summary>
    Private _ESQUECIMENTO_UTILIZADOR As String
    Public Property ESQUECIMENTO_UTILIZADOR() As String
        Get
            Return _ESQUECIMENTO_UTILIZADOR
        End Get
        Set(ByVal Value As String)
            _ESQUECIMENTO_UTILIZADOR = Value
        End Set
    End Property
    Private _RGPD_ESTADO As Int16
    Public Property RGPD_ESTADO() As Int16
        Get
            Return _RGPD_ESTADO
        End Get
        Set(ByVal Value As Int16)
            _RGPD_ESTADO = Value
        End Set
    End Property
    Private _ALTMORENC As Int16
    Public Property ALTMORENC() As Int16
        Get
            Return _ALTMORENC
        End Get
        Set(ByVal Value As Int16)
            _ALTMORENC = Value
        End Set
    End Property
    Private _ALTMORGR As Int16
    Public Property ALTMORGR() As Int16
        Get
            Return _ALTMORGR
        End Get
        Set(ByVal Value As Int16)
            _ALTMORGR = Value
        End Set
    End Property
    Private _EDI_NOMENCLATURA As String
    Public Property EDI_NOMENCLATURA() As String
        Get
            Return _EDI_NOMENCLATURA
        End Get
        Set(ByVal Value As String)
            _EDI_NOMENCLATURA = Value
        End Set
    End Property
    Private _ENTIDADECIUSPT As Int16
    Public Property ENTIDADECIUSPT() As Int16
        Get
            Return _ENTIDADECIUSPT
        End Get
        Set(ByVal Value As Int16)
            _ENTIDADECIUSPT = Value
        End Set
    End Property
    Private _EMAIL_CC_ENVIO_DOCUMENTOS As String
    Public Property EMAIL_CC_ENVIO_DOCUMENTOS() As String
        Get
            Return _EMAIL_CC_ENVIO_DOCUMENTOS
        End Get
        Set(ByVal Value As String)
            _EMAIL_CC_ENVIO_DOCUMENTOS = Value
        End Set
    End Property
    Private _EMAIL_BCC_ENVIO_DOCUMENTOS As String
    Public Property EMAIL_BCC_ENVIO_DOCUMENTOS() As String
        Get
            Return _EMAIL_BCC_ENVIO_DOCUMENTOS
        End Get
        Set(ByVal Value As String)
            _EMAIL_BCC_ENVIO_DOCUMENTOS = Value
        End Set
    End Property
    ''' <summary>
    ''' Set only inside Ler: to the whole result table on a match, and to Nothing when no row
    ''' matches. Property setters change the fields but not this table, so after a caller edits a
    ''' property the two disagree.
    ''' </summary>
    Private _Registo As DataTable
    Public ReadOnly Property Registo() As DataTable
        Get
            Return _Registo
        End Get
    End Property
    ''' <summary>
    ''' Overwritten by the constructor, so each instance carries whatever string was passed to New.
    ''' The String.Empty start value is replaced before any method can run.
    ''' </summary>
    Private _connectionString As String = String.Empty
    ''' <summary>
    ''' Stores the string without checking it. The value is first used inside Ler, which hands it to
    ''' a new AcessoDados on every call.
    ''' </summary>
    Public Sub New(ByVal ConnectionString As String)
        _connectionString = ConnectionString
    End Sub
    ''' <summary>
    ''' Returns True when a Clientes row with the given code exists and every column conversion
    ''' succeeds. Returns False when no row matches or when anything throws. The False cases leave
    ''' different state: with no match, Registo is Nothing but the fields keep values from an
    ''' earlier read; with an exception part-way through, Registo and the fields converted before
    ''' the failing column hold the new row while the rest keep older values. Check the return value
    ''' before trusting the properties.
    ''' </summary>
    Public Function Ler(ByVal sCodigo As String) As Boolean
        ' The code is spliced into the SQL text with each single quote doubled so it stays inside
        ' the literal: sCodigo A'B gives where (codigo ='A''B'). All columns are selected because
        ' Ler reads many of them by name below. A renamed or dropped column raises
        ' ArgumentException at its Linha.Item call, which the Catch reports.
        Dim Sql As String = "select * from Clientes where (codigo ='" & Replace(sCodigo, "'", "''") & "')"
        ' The Try covers the data access as well as every conversion. Connection errors and
        ' conversion errors therefore end in the same message box and False result, and from the
        ' return value alone a caller cannot tell them from a simple no-match.
        Try
            Dim oDatatable As DataTable
            ' A new AcessoDados is created on each call with the stored connection string; it is a
            ' local, so no access object is kept between reads.
            Dim oAcesso As New AcessoDados With {.ConectionString = _connectionString}
            ' The returned table is used directly, and its Rows collection is read on the next
            ' line. If it came back as Nothing, a NullReferenceException would be caught below.
            oDatatable = oAcesso.DataTable_Get(Sql)
            ' An empty result is not treated as an error: Registo is cleared and False returned
            ' without a message, whereas failures further down do show one.
            If oDatatable.Rows.Count = 0 Then
                _Registo = Nothing
                Return False
            End If
            ' Registo takes the whole table before any field is converted. If a conversion below
            ' throws, Registo already refers to the new result even though Ler returns False.
            _Registo = oDatatable
            ' Only the first row is copied into the fields. If codigo matched several rows, the
            ' others are reachable only through Registo, and which row comes first is up to the
            ' database because the query has no ORDER BY.
            Dim Linha As DataRow = oDatatable.Rows(0)
            ' From here on, each column is converted with CType and no DBNull check unless a guard
            ' is shown. CType throws InvalidCastException on DBNull, so one null in any unguarded
            ' column stops the sequence at that line and sends control to the Catch.
            _CODIGO = CType(Linha.Item("CODIGO"), String)
            _NUMERO = CType(Linha.Item("NUMERO"), Integer)
            _NOME = CType(Linha.Item("NOME"), String)
            _CONTACTO = CType(Linha.Item("CONTACTO"), String)
            _MORADA = CType(Linha.Item("MORADA"), String)
            _LOCAL = CType(Linha.Item("LOCAL"), String)
            _CDPOSTAL = CType(Linha.Item("CDPOSTAL"), String)
            _TELEF = CType(Linha.Item("TELEF"), String)
            _FAX = CType(Linha.Item("FAX"), String)
            _TELEX = CType(Linha.Item("TELEX"), String)
            _NIB = CType(Linha.Item("NIB"), String)
            _BANCO = CType(Linha.Item("BANCO"), String)
            _BALCAO = CType(Linha.Item("BALCAO"), String)
            ' Int16 conversions like this also throw OverflowException when the value is outside
            ' -32768..32767. If a column arrives as Boolean, VB conversion turns True into -1 and
            ' False into 0.
            _TPPRECO = CType(Linha.Item("TPPRECO"), Int16)
            _REGIVA = CType(Linha.Item("REGIVA"), String)
            _DESCCAB = CType(Linha.Item("DESCCAB"), Decimal)
            _REGVCT = CType(Linha.Item("REGVCT"), String)
            _MODOPGT = CType(Linha.Item("MODOPGT"), String)
            _VENDEDOR = CType(Linha.Item("VENDEDOR"), String)
            _EXPEDIR = CType(Linha.Item("EXPEDIR"), String)
            _PLAFOND = CType(Linha.Item("PLAFOND"), Decimal)
            _CNVENDAS = CType(Linha.Item("CNVENDAS"), String)
            _BLNOTAS = CType(Linha.Item("BLNOTAS"), String)
            _NCONTRIB = CType(Linha.Item("NCONTRIB"), String)
            _MOEDA = CType(Linha.Item("MOEDA"), String)
            _ZONAGEO = CType(Linha.Item("ZONAGEO"), String)
            _OBSERV = CType(Linha.Item("OBSERV"), String)
            _TIPOA = CType(Linha.Item("TIPOA"), String)
            _TIPOB = CType(Linha.Item("TIPOB"), String)
            _PAIS = CType(Linha.Item("PAIS"), String)
            _AJUSTPGT = CType(Linha.Item("AJUSTPGT"), String)
            _SUFCT = CType(Linha.Item("SUFCT"), String)
            _PASSIVO = CType(Linha.Item("PASSIVO"), Int16)
            _DESCCOMP = CType(Linha.Item("DESCCOMP"), String)
            _CONTGER = CType(Linha.Item("CONTGER"), String)
            _CONTCOME = CType(Linha.Item("CONTCOME"), String)
            _CONTFIN = CType(Linha.Item("CONTFIN"), String)
            _IDIOMA = CType(Linha.Item("IDIOMA"), String)
            _CAE = CType(Linha.Item("CAE"), String)
            _FACTORIN = CType(Linha.Item("FACTORIN"), String)
            _GESCNT = CType(Linha.Item("GESCNT"), String)
            _DATACRI = CType(Linha.Item("DATACRI"), DateTime)
            _TPCRED = CType(Linha.Item("TPCRED"), Int16)
            _INCIDENT = CType(Linha.Item("INCIDENT"), Int16)
            _INCRELEV = CType(Linha.Item("INCRELEV"), Int16)
            ' IIf is an ordinary function, so both the DBNull test and the column read run. When
            ' the column is DBNull, the Nothing branch is chosen and CType(Nothing, DateTime)
            ' yields DateTime.MinValue; a null VLDTINI, for instance, becomes 01/01/0001 00:00:00.
            _VLDTINI = CType(IIf(IsDBNull(Linha.Item("VLDTINI")), Nothing, Linha.Item("VLDTINI")), DateTime)
            _VLDTFIM = CType(IIf(IsDBNull(Linha.Item("VLDTFIM")), Nothing, Linha.Item("VLDTFIM")), DateTime)
            ' Same IIf pattern for a string: DBNull becomes an empty string instead of throwing.
            _VLRESP = CType(IIf(IsDBNull(Linha.Item("VLRESP")), "", Linha.Item("VLRESP")), String)
            _ENTCONS = CType(Linha.Item("ENTCONS"), String)
            _LIVRE = CType(Linha.Item("LIVRE"), Int16)
            _TELGER = CType(Linha.Item("TELGER"), String)
            _TELCOM = CType(Linha.Item("TELCOM"), String)
            _TELFIN = CType(Linha.Item("TELFIN"), String)
            _NDIAAVVE = CType(Linha.Item("NDIAAVVE"), Int16)
            _EMAIL = CType(Linha.Item("EMAIL"), String)
            _FACTRES = CType(Linha.Item("FACTRES"), Int16)
            _BASEM = CType(Linha.Item("BASEM"), Int16)
            _VLTOTREG = CType(Linha.Item("VLTOTREG"), Decimal)
            _TOTTEMPO = CType(Linha.Item("TOTTEMPO"), Int16)
            _AUTESP = CType(Linha.Item("AUTESP"), Int16)
            _MAXDOC = CType(Linha.Item("MAXDOC"), Decimal)
            _IMR = CType(Linha.Item("IMR"), Decimal)
            _DESCPGT = CType(Linha.Item("DESCPGT"), String)
            _EMITAV = CType(Linha.Item("EMITAV"), Int16)
            _SUJPROV = CType(Linha.Item("SUJPROV"), Int16)
            _RAT = CType(Linha.Item("RAT"), String)
            _CONS = CType(Linha.Item("CONS"), String)
            _MEIOE = CType(Linha.Item("MEIOE"), Int16)
            _MORENT = CType(Linha.Item("MORENT"), String)
            _MORDOC = CType(Linha.Item("MORDOC"), String)
            _IMRTRF = CType(Linha.Item("IMRTRF"), Decimal)
            _VTRTRF = CType(Linha.Item("VTRTRF"), Decimal)
            _TOTENC = CType(Linha.Item("TOTENC"), Decimal)
            _TOTENCAP = CType(Linha.Item("TOTENCAP"), Decimal)
            _CTRLDT = CType(Linha.Item("CTRLDT"), Int16)
            _DIASTOL = CType(Linha.Item("DIASTOL"), Int16)
            _CTRLPLF = CType(Linha.Item("CTRLPLF"), Int16)
            _TOTGR = CType(Linha.Item("TOTGR"), Decimal)
            _TOTPEND = CType(Linha.Item("TOTPEND"), Decimal)
            _INACTIVO = CType(Linha.Item("INACTIVO"), Int16)
            _TOTFOLOB = CType(Linha.Item("TOTFOLOB"), Decimal)
            _CODEDI = CType(Linha.Item("CODEDI"), String)
            _ALTMOR = CType(Linha.Item("ALTMOR"), Int16)
            _MORDESC = CType(Linha.Item("MORDESC"), Int16)
            _SITIO = CType(Linha.Item("SITIO"), String)
            _IVAINC = CType(Linha.Item("IVAINC"), Int16)
            _TPPRE = CType(Linha.Item("TPPRE"), Int16)
            _ALTORC = CType(Linha.Item("ALTORC"), Int16)
            _ENVFELEC = CType(Linha.Item("ENVFELEC"), Int16)
            _CODEAN = CType(Linha.Item("CODEAN"), String)
            _CODGLN = CType(Linha.Item("CODGLN"), String)
            _IDELECTR = CType(Linha.Item("IDELECTR"), String)
            _FETPREG = CType(Linha.Item("FETPREG"), String)
            _MORADA2 = CType(Linha.Item("MORADA2"), String)
            _GRUPO_EMPRESA = CType(Linha.Item("GRUPO_EMPRESA"), String)
            _OBS2 = CType(Linha.Item("OBS2"), String)
            _MORCOB = CType(Linha.Item("MORCOB"), String)
            _CODIGO_INTERNO = CType(Linha.Item("CODIGO_INTERNO"), String)
            _TIPO_SUJEITO = CType(Linha.Item("TIPO_SUJEITO"), Int16)
            ' Converted to a byte array. A DBNull here throws like the unguarded string and number
            ' columns.
            _DBTS = CType(Linha.Item("DBTS"), Byte())
            _TIPO_RELACAO = CType(Linha.Item("TIPO_RELACAO"), Int16)
            _NOME2 = CType(Linha.Item("NOME2"), String)
            _FECOMPMAXNUMDOC = CType(Linha.Item("FECOMPMAXNUMDOC"), Int16)
            _ALTMORGT = CType(Linha.Item("ALTMORGT"), Int16)
            _SUJEITO_FATURASIMPLIFICADA = CType(Linha.Item("SUJEITO_FATURASIMPLIFICADA"), Int16)
            _FACTURA_ELECTRONICA = CType(Linha.Item("FACTURA_ELECTRONICA"), Int16)
            _CLIENTE_GLOBAL = CType(Linha.Item("CLIENTE_GLOBAL"), Int16)
            _REGIME_IVA_CAIXA = CType(Linha.Item("REGIME_IVA_CAIXA"), Int16)
            _IBAN = CType(Linha.Item("IBAN"), String)
            _BIC = CType(Linha.Item("BIC"), String)
            _POTENCIAL_CLIENTE = CType(Linha.Item("POTENCIAL_CLIENTE"), Int16)
            _FORMA_ENVIO = CType(Linha.Item("FORMA_ENVIO"), Int16)
            _EMAIL_ENVIO_DOCUMENTOS = CType(Linha.Item("EMAIL_ENVIO_DOCUMENTOS"), String)
            _ISENTOECOTAXAS = CType(Linha.Item("ISENTOECOTAXAS"), Int16)
            _ENVIOEMAIL = CType(Linha.Item("ENVIOEMAIL"), Int16)
            _NUMERO_AUTORIZACAO = CType(Linha.Item("NUMERO_AUTORIZACAO"), String)
            _RGPD_CONSENTIMENTO_TRAT_DADOS = CType(Linha.Item("RGPD_CONSENTIMENTO_TRAT_DADOS"), Int16)
            _ESQUECIMENTO = CType(Linha.Item("ESQUECIMENTO"), Int16)
            _CONSENTIMENTO_DATA_HORA = CType(IIf(IsDBNull(Linha.Item("CONSENTIMENTO_DATA_HORA")), Nothing, Linha.Item("CONSENTIMENTO_DATA_HORA")), DateTime)
            ' Or does not short-circuit, so both tests run on the column value, and an empty
            ' string is stored when either is true.
            _CONSENTIMENTO_UTILIZADOR = CType(IIf(IsNothing(Linha.Item("CONSENTIMENTO_UTILIZADOR")) Or IsDBNull(Linha.Item("CONSENTIMENTO_UTILIZADOR")), "", Linha.Item("CONSENTIMENTO_UTILIZADOR")), String)
            _ESQUECIMENTO_DATA_HORA = CType(IIf(IsDBNull(Linha.Item("ESQUECIMENTO_DATA_HORA")), Nothing, Linha.Item("ESQUECIMENTO_DATA_HORA")), DateTime)
            ' Without a DBNull guard, a null here stops the read after the consent fields above
            ' have already been overwritten with the new row.
            _ESQUECIMENTO_UTILIZADOR = CType(Linha.Item("ESQUECIMENTO_UTILIZADOR"), String)
            _RGPD_ESTADO = CType(Linha.Item("RGPD_ESTADO"), Int16)
            _ALTMORENC = CType(Linha.Item("ALTMORENC"), Int16)
            _ALTMORGR = CType(Linha.Item("ALTMORGR"), Int16)
            _EDI_NOMENCLATURA = CType(Linha.Item("EDI_NOMENCLATURA"), String)
            _ENTIDADECIUSPT = CType(Linha.Item("ENTIDADECIUSPT"), Int16)
            _EMAIL_CC_ENVIO_DOCUMENTOS = CType(Linha.Item("EMAIL_CC_ENVIO_DOCUMENTOS"), String)
            _EMAIL_BCC_ENVIO_DOCUMENTOS = CType(Linha.Item("EMAIL_BCC_ENVIO_DOCUMENTOS"), String)

            ' Reached only when every column above converted, which is the one path where all
            ' fields are known to come from the same row.
            Return True
        Catch ex As Exception
            ' Shows the exception text in a message box before returning False. Ler therefore
            ' reports failures to the user itself instead of passing the exception on to its
            ' caller.
            MsgBox(ex.Message)
            Return False
        End Try
    End Function
End Class
