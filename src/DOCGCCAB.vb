Imports System.ComponentModel

''' <summary>
''' Plain holder for one document header. Every property stores and returns its own field and
''' nothing else, so no value is checked, rounded or derived here. Totals, tax amounts, hashes and
''' states stay exactly as the caller set them, and keeping them consistent with one another is the
''' caller's job. There is no parameterless constructor, so anything that must call New() with no
''' arguments, such as a serializer or a binder, can't create an instance. Equals and GetHashCode
''' are not overridden, so two headers holding identical values are still different objects when
''' compared or used as dictionary keys.
''' </summary>
Public Class DOCGCCAB

#Region " variables "

    ''' <summary>
    ''' Fields, constructor parameters and constructor assignments all follow the same order. Keep
    ''' the three lists in step when a field is added or removed. Most neighbours share a type, so a
    ''' list shifted by one still compiles and stores values in the wrong fields.
    ''' </summary>
    Private _TPDOC As String
    ''' <summary>
    ''' The Description attribute is on this private field, not on the NNUMDOC property, so only
    ''' reflection over fields finds it. Readers that look at properties, such as a PropertyGrid,
    ''' show no description for NNUMDOC. Integer caps the number at 2,147,483,647.
    ''' </summary>
    <Description("Número de documento.")> Private _NNUMDOC As Integer
    ''' <summary>
    ''' Strings here may be Nothing, since the constructor stores whatever reference it is given.
    ''' VB's = operator treats Nothing and "" as equal, so VNUMDOC = "" is True for both.
    ''' VNUMDOC.Length, however, throws NullReferenceException on Nothing, while
    ''' String.IsNullOrEmpty handles both cases. NNUMDOC and VNUMDOC are set independently: changing
    ''' NNUMDOC to 15 leaves this text exactly as it was.
    ''' </summary>
    Private _VNUMDOC As String
    ''' <summary>
    ''' Date is a value type. A missing value passed as Nothing becomes 01/01/0001 00:00:00, which
    ''' can't be told apart from a date set to that day on purpose. The same holds for every Date
    ''' field below.
    ''' </summary>
    Private _DATA As Date
    ''' <summary>
    ''' Text is kept exactly as given, with no trimming and no change of case. "A " and "A" are
    ''' different values. Under Option Compare Binary, the VB default, "a" and "A" also compare
    ''' unequal. The same holds for every String field in this class, MOEDA and the text codes below
    ''' included.
    ''' </summary>
    Private _SERIE As String
    ''' <summary>
    ''' Held as plain text with no link to TPTERC, TERCIRRE or NCONTRIB. Each of those is set on its
    ''' own, so changing this value leaves them as they were, and the reverse holds too.
    ''' </summary>
    Private _TERCEIRO As String
    ''' <summary>
    ''' Set independently of COMVEND and COMISS. Changing the value here leaves both unchanged, and
    ''' nothing checks that they belong together.
    ''' </summary>
    Private _VENDEDOR As String
    ''' <summary>
    ''' A String, while REGIME_IVA_CAIXA and REGIME_NOVO are stored separately as a Short and a
    ''' String. None of the three is derived from another, so each must be written by the caller.
    ''' </summary>
    Private _RGIVA As String
    ''' <summary>
    ''' Only the text is kept. Nothing is converted when it changes: setting MOEDA leaves every
    ''' Decimal amount and N_CAMBIO exactly as they were.
    ''' </summary>
    Private _MOEDA As String
    ''' <summary>
    ''' Decimal can't hold Nothing either; Nothing arrives as 0, so an absent total and a real zero
    ''' look the same. This applies to every Decimal amount here.
    ''' </summary>
    Private _TOTDOCMB As Decimal
    ''' <summary>
    ''' This and the other Short fields store whatever code the caller passes. No range is enforced
    ''' beyond Short's -32,768 to 32,767.
    ''' </summary>
    Private _IVAINC As Short
    ''' <summary>
    ''' Decimal keeps the scale it was given, so 10.50D and 10.5D compare equal, yet ToString gives
    ''' "10.50" and "10.5". Code that formats these amounts as text sees whatever scale the caller
    ''' stored, because nothing here rounds or normalises them.
    ''' </summary>
    Private _DESCCAB As Decimal
    ''' <summary>
    ''' Unlike DESCCAB this is a String, so any numeric use needs parsing by the reader, and the
    ''' culture matters. Decimal.Parse("1,5") gives 1.5 under a culture whose decimal separator is a
    ''' comma. Under the invariant culture it gives 15, because the comma is read as a group
    ''' separator.
    ''' </summary>
    Private _DESCPP As String
    ''' <summary>
    ''' Decimal holds up to 28 decimal places, so a caller storing 10D / 3D keeps
    ''' 3.3333333333333333333333333333 here. Any rounding to fewer places has to happen before the
    ''' set. Math.Round(2.345D, 2) gives 2.34 under its default round-half-to-even rule, not 2.35.
    ''' </summary>
    Private _TOTDCPT As Decimal
    ''' <summary>
    ''' No Decimal field here checks its sign. A value of -5 is kept as -5, and the same applies to
    ''' every amount in the class.
    ''' </summary>
    Private _VLDESCPG As Decimal
    ''' <summary>
    ''' DIARIO and NUMDIA are a String and an Integer set independently. Nothing checks that both
    ''' are present together, so NUMDIA can hold 0 while DIARIO holds text, or the reverse.
    ''' </summary>
    Private _DIARIO As String
    ''' <summary>
    ''' Integer, so 40,000 fits here. The same value passed for one of the Short fields fails
    ''' instead: CShort(40000) throws OverflowException under VB's default integer overflow checks.
    ''' </summary>
    Private _NUMDIA As Integer
    ''' <summary>
    ''' Stored, not computed. Nothing in this class recalculates TOTDOC from TOTMERC, the TOTIVA
    ''' amounts, discounts, eco-fees or retentions, so changing any of those leaves TOTDOC as it
    ''' was.
    ''' </summary>
    Private _TOTDOC As Decimal
    ''' <summary>
    ''' Decimal arithmetic on these amounts is exact within its range: 0.1D + 0.2D is exactly 0.3D,
    ''' unlike Double. A sum beyond Decimal's maximum of about 7.9 × 10^28 throws OverflowException
    ''' rather than wrapping around.
    ''' </summary>
    Private _TOTMERC As Decimal
    ''' <summary>
    ''' TOTIVA1 to TOTIVA4 are four separate fields. This class links none of them to BASE1 to
    ''' BASE4, TXIVA1 to TXIVA4 or the numbered ORI and ADIANTAMENTO fields; any relation between
    ''' same-numbered slots is kept by callers.
    ''' </summary>
    Private _TOTIVA1 As Decimal
    ''' <summary>
    ''' The four TOTIVA values are never summed here. With 23, 6, 0 and 0 stored, no field reads 29
    ''' unless a caller writes that sum somewhere itself.
    ''' </summary>
    Private _TOTIVA2 As Decimal
    Private _TOTIVA3 As Decimal
    Private _TOTIVA4 As Decimal
    ''' <summary>
    ''' Kept apart from COMVEND, COMISS and COMISORI. Setting any one of them leaves the others
    ''' unchanged, so each has to be written by the caller.
    ''' </summary>
    Private _TOTCOMI As Decimal
    Private _TOTOUTRO As Decimal
    ''' <summary>
    ''' Stored as text even where its content looks numeric. "30" and "030" are different strings
    ''' and compare unequal, and nothing here converts one into the other.
    ''' </summary>
    Private _PRAZOPGT As String
    ''' <summary>
    ''' MODOPGT and PRAZOPGT are independent: changing one does not reset the other. DTVENC is not
    ''' recomputed from either of them.
    ''' </summary>
    Private _MODOPGT As String
    ''' <summary>
    ''' EXPEDIR, ONDEENV and ONDEENTR are three independent Strings. Setting one never copies into
    ''' another, so a caller wanting the same value in each must set all three.
    ''' </summary>
    Private _EXPEDIR As String
    Private _ONDEENV As String
    Private _ONDEENTR As String
    ''' <summary>
    ''' Integer with a default of 0. A header built with 0 here reads back 0, and nothing separates
    ''' that from a value that was never supplied, since the type can't hold Nothing.
    ''' </summary>
    Private _NUMRECIB As Integer
    ''' <summary>
    ''' The LIG fields are Short, not Boolean. CShort(True) is -1 in VB, so a Boolean converted into
    ''' one of them stores -1. Converting back with CBool turns any non-zero value, 1 and -1 alike,
    ''' into True.
    ''' </summary>
    Private _LIGCT As Short
    Private _LIGST As Short
    Private _LIGCC As Short
    ''' <summary>
    ''' NVIAS, NVIAS_EDI and NVIAS_FES are three separate Short fields, and none is derived from
    ''' another. No minimum is enforced, so 0 or a negative count is stored as given.
    ''' </summary>
    Private _NVIAS As Short
    Private _CONVERT As Short
    ''' <summary>
    ''' Short is wide enough for a four-digit year. A value past 32,767 overflows when it is
    ''' converted into this field.
    ''' </summary>
    Private _ANO As Short
    Private _JALIQ As Short
    Private _TPTERC As Short
    ''' <summary>
    ''' Even if a caller works out 23 from BASE1 = 100 and TXIVA1 = 23, TOTIVA1 still returns
    ''' whatever value it was last set to. The result has to be stored explicitly.
    ''' </summary>
    Private _BASE1 As Decimal
    Private _BASE2 As Decimal
    Private _BASE3 As Decimal
    Private _BASE4 As Decimal
    Private _COMVEND As Decimal
    ''' <summary>
    ''' Kept as a String, so leading zeros survive: "012345678" stays nine characters, whereas an
    ''' Integer would hold 12345678. No length or check digit is verified here.
    ''' </summary>
    Private _NCONTRIB As String
    ''' <summary>
    ''' A Date also carries a time of day, so two values on the same day with different times are
    ''' unequal. Comparing calendar days alone needs .Date on both sides, for example DTCARGA.Date =
    ''' DATA.Date.
    ''' </summary>
    Private _DTCARGA As Date
    Private _DESCABVL As Decimal
    Private _DESCLIN As Decimal
    Private _TOTLINDO As Decimal
    Private _TOTDSPAD As Decimal
    ''' <summary>
    ''' TOTADIAM and ADIORI, like the ADIANTAMENTO fields further down, are separate Decimals. None
    ''' of them is summed into another anywhere in this class.
    ''' </summary>
    Private _TOTADIAM As Decimal
    Private _TDEXDOC As Decimal
    Private _TCEXDOC As Decimal
    ''' <summary>
    ''' Setting ARREDDOC or ARREDIVA to 0.01 leaves TOTDOC and the TOTIVA fields exactly as they
    ''' were. No field here is ever updated from another.
    ''' </summary>
    Private _ARREDDOC As Decimal
    Private _ARREDIVA As Decimal
    ''' <summary>
    ''' Free text of any length. Line breaks are kept as passed, so text holding vbCrLf and text
    ''' holding vbLf alone compare unequal, and nothing here normalises them.
    ''' </summary>
    Private _OBSERV As String
    Private _SECTOR As String
    Private _GESCNT As String
    ''' <summary>
    ''' No ordering between Date fields is enforced. DTVENC may be earlier than DATA, and DATAAPRO,
    ''' DATALANC and SUBMISSIONDATE are likewise never checked against one another or against DATA.
    ''' </summary>
    Private _DTVENC As Date
    ''' <summary>
    ''' PESOTOT, PESOLIQ, PESOORI and PELIQORI are separate Decimals and nothing compares them. A
    ''' PESOLIQ greater than PESOTOT is stored exactly as given.
    ''' </summary>
    Private _PESOTOT As Decimal
    Private _VOLTOT As Decimal
    Private _LOCALCG As String
    Private _LOCALDSG As String
    ''' <summary>
    ''' TRANSP, MEIOTRP and MATRICUL are separate Strings. Nothing checks that one is present when
    ''' another is, so any combination of filled and empty values is accepted.
    ''' </summary>
    Private _TRANSP As String
    Private _MEIOTRP As String
    ''' <summary>
    ''' The Short fields from AREAG to BOMPAG take any value in Short's range. The class neither
    ''' lists allowed codes nor rejects unknown ones, so 999 is stored just like 1.
    ''' </summary>
    Private _AREAG As Short
    Private _TPOPER As Short
    Private _NATCONTA As Short
    Private _TPFSTC As Short
    Private _MOVSTC As Short
    Private _COMISS As Short
    Private _SINALCT As Short
    Private _BOMPAG As Short
    ''' <summary>
    ''' Time of day is kept as a String while DATA is a Date. Nothing here parses or validates it,
    ''' so its format is whatever the caller writes; HORADES, HOURNEW and HOURUPD work the same way.
    ''' </summary>
    Private _HORA As String
    ''' <summary>
    ''' APROVADO, DATAAPRO and RESPAPRO are set one by one. Setting APROVADO leaves DATAAPRO and
    ''' RESPAPRO as they were, so recording who and when is left to the caller.
    ''' </summary>
    Private _APROVADO As Short
    Private _DATAAPRO As Date
    Private _RESPAPRO As String
    Private _ACREDITO As Short
    ''' <summary>
    ''' The ORI fields from here down to VOLORI are set on their own. The class never converts
    ''' between them and the fields of the same name without ORI, and N_CAMBIO is not applied to
    ''' them here.
    ''' </summary>
    Private _MBORI As Decimal
    Private _DESVLORI As Decimal
    Private _DESLNORI As Decimal
    Private _DCPTORI As Decimal
    ''' <summary>
    ''' DOCORI and TOTDOC are stored apart. Neither is derived from the other or from N_CAMBIO, so
    ''' changing TOTDOC to 200 leaves DOCORI at its earlier value.
    ''' </summary>
    Private _DOCORI As Decimal
    Private _MERCORI As Decimal
    Private _IVA1ORI As Decimal
    Private _IVA2ORI As Decimal
    Private _IVA3ORI As Decimal
    Private _IVA4ORI As Decimal
    Private _COMISORI As Decimal
    Private _OUTROORI As Decimal
    Private _BASE1ORI As Decimal
    Private _BASE2ORI As Decimal
    Private _BASE3ORI As Decimal
    Private _BASE4ORI As Decimal
    Private _COMVORI As Decimal
    Private _LIDOCORI As Decimal
    Private _DESPORI As Decimal
    Private _ADIORI As Decimal
    Private _DEXORI As Decimal
    Private _CEXORI As Decimal
    Private _ARDOCORI As Decimal
    Private _ARIVAORI As Decimal
    Private _PESOORI As Decimal
    Private _VOLORI As Decimal
    Private _PROCESSO As String
    Private _INTEGRAC As String
    ''' <summary>
    ''' DESCVAL and DESCVALT are two Decimals with no link to each other or to DESCCAB. Each holds
    ''' only the value that was passed in for it.
    ''' </summary>
    Private _DESCVAL As Decimal
    Private _DESCVALT As Decimal
    ''' <summary>
    ''' These three flags are Boolean, unlike the Short flags elsewhere, so they hold only True or
    ''' False.
    ''' </summary>
    Private _BDDEL As Boolean
    ''' <summary>
    ''' Converting these Booleans to a number gives different results depending on the route taken.
    ''' CShort(True) is -1 in VB, while System.Convert.ToInt16(True) is 1. Code that writes them
    ''' into Short fields elsewhere gets whichever value its chosen conversion produces.
    ''' </summary>
    Private _BDSUMCC As Boolean
    Private _BDSUMST As Boolean
    ''' <summary>
    ''' Kept as a String, so leading zeros survive: "0012" stays four characters, where a numeric
    ''' type would hold 12. Nothing here checks its length or a check digit.
    ''' </summary>
    Private _EAN As String
    Private _TPPRECO As Short
    ''' <summary>
    ''' Because times are Strings, comparison goes character by character: "10:05" &lt; "9:30" is
    ''' True, since "1" sorts before "9". Sorting or comparing HORADES, HORA, HOURNEW or HOURUPD
    ''' therefore needs parsing, or a fixed zero-padded format supplied by the caller.
    ''' </summary>
    Private _HORADES As String
    ''' <summary>
    ''' DATADES and HORADES are kept apart. A caller that needs a single moment must combine them,
    ''' for example DATADES.Date plus a TimeSpan parsed from HORADES.
    ''' </summary>
    Private _DATADES As Date
    Private _PESOLIQ As Decimal
    Private _MATRICUL As String
    ''' <summary>
    ''' Five separate Decimals, ECOREEE through ECOOUTRO. Their sum is not stored anywhere in this
    ''' class, so a caller wanting it must add them each time.
    ''' </summary>
    Private _ECOREEE As Decimal
    Private _ECOEMBAL As Decimal
    Private _ECOPILHA As Decimal
    Private _ECOPNEU As Decimal
    Private _ECOOUTRO As Decimal
    ''' <summary>
    ''' OPERNEW, DATENEW, HOURNEW and PROCNEW are plain values, and the UPD group works the same
    ''' way. Nothing fills them at construction or when another property changes, so DATEUPD still
    ''' holds its constructor value after any number of property sets.
    ''' </summary>
    Private _OPERNEW As String
    Private _DATENEW As Date
    Private _HOURNEW As String
    Private _PROCNEW As Short
    Private _OPERUPD As String
    Private _DATEUPD As Date
    Private _HOURUPD As String
    Private _PROCUPD As Short
    Private _SIGNATUR As String
    Private _INCOER As Short
    Private _ONDCOBR As String
    Private _PELIQORI As Decimal
    Private _OBRA As String
    Private _TERCIRRE As Short
    ''' <summary>
    ''' TOTAL_AGRAVAMENTOS and TOTAL_DEDUCOES sit side by side but are never netted against each
    ''' other here. With 10 and 4 stored, no field reads 6 unless a caller writes it.
    ''' </summary>
    Private _TOTAL_AGRAVAMENTOS As Decimal
    Private _TOTAL_DEDUCOES As Decimal
    ''' <summary>
    ''' Date values carry a Kind: one built from Now is Local, while one from DateTime.Parse is
    ''' usually Unspecified. Comparisons ignore Kind, so two Dates with equal ticks compare equal
    ''' whatever their Kind, and nothing here converts between them.
    ''' </summary>
    Private _DATALANC As Date
    Private _DESCONTO_FINANCEIRO As Decimal
    Private _TOTAL_RETENCAO As Decimal
    Private _SAIDAS_VALOR_PCM As Short
    ''' <summary>
    ''' A String paired with the Short DOCREFNUMBERCODE_ORIGINAL that follows it. Neither is checked
    ''' against the other, or against SERIE_ORIGINAL and NUMERO_ORIGINAL.
    ''' </summary>
    Private _DOCREFNUMBER_ORIGINAL As String
    Private _DOCREFNUMBERCODE_ORIGINAL As Short
    ''' <summary>
    ''' Single keeps about seven significant digits, while the amounts are Decimal. A rate of
    ''' 1.23456789 is held as roughly 1.234568, and converting it back to Decimal for arithmetic
    ''' with the totals carries that rounding.
    ''' </summary>
    Private _N_CAMBIO As Single
    ''' <summary>
    ''' Byte arrays are reference types. The constructor keeps the caller's array itself, not a
    ''' copy, so later writes to that array show up here. The field may also be Nothing; no length
    ''' or null check is made.
    ''' </summary>
    Private _DBTS() As Byte
    ''' <summary>
    ''' Kept as a String, not a Date, and never parsed here, so its format is whatever the caller
    ''' supplies. The same applies to DH_ENV_CLI, DH_REC_CLI, DH_ENV_AT, DH_REC_AT,
    ''' INVOICESTATUSDATE, DTPRESTACAO and CIUSPT_STATUSDATE.
    ''' </summary>
    Private _SYSTEMENTRYDATE As String
    Private _HASH As String
    Private _LOG As String
    Private _HASHCONTROL As String
    Private _HASHVARS As String
    ''' <summary>
    ''' Text only. Setting it changes no state field, so SAFTDOCSTATE and AT_DOC_STATUS keep their
    ''' values until they are set themselves.
    ''' </summary>
    Private _MOTIVO_ANULACAO As String
    ''' <summary>
    ''' SERIE_ORIGINAL and NUMERO_ORIGINAL are stored apart from SERIE and NNUMDOC, and setting
    ''' SERIE never copies into SERIE_ORIGINAL. An empty SERIE_ORIGINAL with NUMERO_ORIGINAL at 0 is
    ''' accepted like any other pair.
    ''' </summary>
    Private _SERIE_ORIGINAL As String
    Private _NUMERO_ORIGINAL As Integer
    Private _REGIME_NOVO As String
    Private _IMPOSTO_ALCOOL As Decimal
    ''' <summary>
    ''' A Short, so VERSAO values compare numerically and 10 is larger than 2. In the String fields,
    ''' by contrast, "10" &lt; "2" is True.
    ''' </summary>
    Private _VERSAO As Short
    Private _FEGLNEMPRESA As String
    ''' <summary>
    ''' TPDSAFT is a Short while TPDOC is a String. Nothing maps one to the other or checks that
    ''' they agree.
    ''' </summary>
    Private _TPDSAFT As Short
    ''' <summary>
    ''' A Short, not a String like HASH and HASHSIGN. It holds a number only, and nothing here ties
    ''' it to either string.
    ''' </summary>
    Private _HASHCERTIFICATE As Short
    Private _HASHSIGN As String
    ''' <summary>
    ''' Text that is not derived from TPDOC, SERIE or NNUMDOC. Renumbering NNUMDOC leaves INVOICENO
    ''' exactly as it was set.
    ''' </summary>
    Private _INVOICENO As String
    Private _MANUAL_EXTERNAL_SERIE As String
    ''' <summary>
    ''' MANUAL_EXTERNAL_SERIE and MANUAL_EXTERNAL_INVOICENO sit beside SERIE and INVOICENO without
    ''' replacing them. This class returns both pairs as set, so a reader must decide which pair to
    ''' use.
    ''' </summary>
    Private _MANUAL_EXTERNAL_INVOICENO As String
    Private _FEIDDEPTERCEIRO As String
    Private _FETPDOCOUTRO As String
    Private _MATRICULREBOQ As String
    Private _SUJEITO_FATURASIMPLIFICADA As Short
    ''' <summary>
    ''' REFERENCE and REASON are free Strings with no link to the _ORIGINAL fields or to
    ''' MOTIVO_ANULACAO.
    ''' </summary>
    Private _REFERENCE As String
    Private _REASON As String
    ''' <summary>
    ''' SAFTDOCSTATE, SUBMISSIONSTATE, AT_DOC_STATUS, CIUSPT_CODE and STATUSAT are separate Short
    ''' fields. Nothing here keeps them in agreement or restricts how one value may follow another.
    ''' </summary>
    Private _SAFTDOCSTATE As Short
    ''' <summary>
    ''' Only a name is held. This class opens, creates and checks no file, so a path that does not
    ''' exist is stored like any other text.
    ''' </summary>
    Private _SAFTEXPORTFILENAME As String
    Private _ATDOCCODEID As String
    ''' <summary>
    ''' ATRETURNCODETYPE is a Short and ATRETURNERROR a String. Setting the code to 0 does not clear
    ''' the error text, and clearing the text does not reset the code.
    ''' </summary>
    Private _ATRETURNCODETYPE As Short
    Private _ATRETURNERROR As String
    Private _MORADADSG As String
    ''' <summary>
    ''' Kept as text, so a value with a hyphen or leading zeros, such as "0123-456", is stored
    ''' whole. Nothing here validates its layout.
    ''' </summary>
    Private _CDPOSTDSG As String
    ''' <summary>
    ''' PAISDSG and PAIS are separate Strings, and neither defaults to the other when left empty.
    ''' </summary>
    Private _PAISDSG As String
    Private _IGNORE_ORIGINALS As Short
    Private _BASE1ADIANTAMENTO As Decimal
    Private _BASE2ADIANTAMENTO As Decimal
    Private _BASE3ADIANTAMENTO As Decimal
    Private _BASE4ADIANTAMENTO As Decimal
    Private _IVA1ADIANTAMENTO As Decimal
    Private _IVA2ADIANTAMENTO As Decimal
    Private _IVA3ADIANTAMENTO As Decimal
    Private _IVA4ADIANTAMENTO As Decimal
    Private _REGIME_IVA_CAIXA As Short
    ''' <summary>
    ''' SUBMISSIONDATE, SUBMISSIONUSER and SUBMISSIONSTATE each change only when set. A new
    ''' SUBMISSIONSTATE leaves the date and user from any earlier set in place.
    ''' </summary>
    Private _SUBMISSIONDATE As Date
    Private _SUBMISSIONUSER As String
    Private _SUBMISSIONSTATE As Short
    Private _RECTIFICADO As Short
    ''' <summary>
    ''' ANEXO_40 and ANEXO_41 are independent Shorts. Both may hold the same value at once, since
    ''' nothing here makes them exclusive.
    ''' </summary>
    Private _ANEXO_40 As Short
    Private _ANEXO_41 As Short
    Private _PAIS As String
    ''' <summary>
    ''' Despite the shared word, this Short has no link to the BASEnADIANTAMENTO or IVAnADIANTAMENTO
    ''' amounts. Setting it changes none of them.
    ''' </summary>
    Private _ORI_ADIANTAMENTO As Short
    ''' <summary>
    ''' Four String timestamps stored side by side. Nothing compares them with each other or with
    ''' DATA, so any combination of filled and empty values is accepted.
    ''' </summary>
    Private _DH_ENV_CLI As String
    Private _DH_REC_CLI As String
    Private _DH_ENV_AT As String
    Private _DH_REC_AT As String
    Private _AT_DOC_STATUS As Short
    Private _NVIAS_EDI As Short
    Private _NVIAS_FES As Short
    Private _NUMERO_AUTORIZACAO As String
    Private _INVOICESTATUSDATE As String
    Private _DTPRESTACAO As String
    ''' <summary>
    ''' ANODPIVA and MESDPIVA are separate Shorts with no range check, so 0 or -1 in either is
    ''' stored as given. Nothing combines the pair into a Date.
    ''' </summary>
    Private _ANODPIVA As Short
    Private _MESDPIVA As Short
    Private _TXIVA1 As Decimal
    Private _TXIVA2 As Decimal
    Private _TXIVA3 As Decimal
    Private _TXIVA4 As Decimal
    ''' <summary>
    ''' CABIMENTO_EDI, CONTRATO_EDI and COMPROMISSO_EDI are three independent Strings. An empty or
    ''' Nothing value in one places no requirement on the others.
    ''' </summary>
    Private _CABIMENTO_EDI As String
    Private _CONTRATO_EDI As String
    Private _COMPROMISSO_EDI As String
    Private _PROJETO As String
    ''' <summary>
    ''' ATCUD and QRCODETEXT are held as text only. Nothing here builds QRCODETEXT from ATCUD, HASH
    ''' or the totals, so changing any of those leaves both strings as they were.
    ''' </summary>
    Private _ATCUD As String
    Private _QRCODETEXT As String
    ''' <summary>
    ''' CIUSPT_CODE and CIUSPT_ISFINAL are Shorts, while CIUSPT_ERROR and CIUSPT_DESCRIPTION are
    ''' Strings. Setting the code leaves the error and description text from any earlier set, and a
    ''' non-zero CIUSPT_ISFINAL does not stop later changes to any of them.
    ''' </summary>
    Private _CIUSPT_CODE As Short
    Private _CIUSPT_ERROR As String
    Private _CIUSPT_DESCRIPTION As String
    Private _CIUSPT_ISFINAL As Short
    Private _CIUSPT_STATUSDATE As String
    Private _ENTIDADECIUSPT As Short
    Private _STATUSAT As Short
    Private _AT_ATUALIZA_10_22 As Short


#End Region

#Region " constructors "

    ''' <summary>
    ''' Takes every field positionally, in declaration order, with no overload. Neighbouring
    ''' parameters often share a type, in long runs of Decimal, Short and String, so two swapped
    ''' arguments compile and land in the wrong fields. Named arguments at the call site, such as
    ''' TOTDOC_:=value, guard against that. Adding a field means a new parameter here, a new
    ''' assignment below and a change at every caller.
    ''' </summary>
    Sub New(ByVal TPDOC_ As String, ByVal NNUMDOC_ As Integer, ByVal VNUMDOC_ As String, _
                      ByVal DATA_ As Date, ByVal SERIE_ As String, ByVal TERCEIRO_ As String, _
                      ByVal VENDEDOR_ As String, ByVal RGIVA_ As String, ByVal MOEDA_ As String, _
                      ByVal TOTDOCMB_ As Decimal, ByVal IVAINC_ As Short, ByVal DESCCAB_ As Decimal, _
                      ByVal DESCPP_ As String, ByVal TOTDCPT_ As Decimal, ByVal VLDESCPG_ As Decimal, _
                      ByVal DIARIO_ As String, ByVal NUMDIA_ As Integer, ByVal TOTDOC_ As Decimal, _
                      ByVal TOTMERC_ As Decimal, ByVal TOTIVA1_ As Decimal, ByVal TOTIVA2_ As Decimal, _
                      ByVal TOTIVA3_ As Decimal, ByVal TOTIVA4_ As Decimal, ByVal TOTCOMI_ As Decimal, _
                      ByVal TOTOUTRO_ As Decimal, ByVal PRAZOPGT_ As String, ByVal MODOPGT_ As String, _
                      ByVal EXPEDIR_ As String, ByVal ONDEENV_ As String, ByVal ONDEENTR_ As String, _
                      ByVal NUMRECIB_ As Integer, ByVal LIGCT_ As Short, ByVal LIGST_ As Short, _
                      ByVal LIGCC_ As Short, ByVal NVIAS_ As Short, ByVal CONVERT_ As Short, _
                      ByVal ANO_ As Short, ByVal JALIQ_ As Short, ByVal TPTERC_ As Short, _
                      ByVal BASE1_ As Decimal, ByVal BASE2_ As Decimal, ByVal BASE3_ As Decimal, _
                      ByVal BASE4_ As Decimal, ByVal COMVEND_ As Decimal, ByVal NCONTRIB_ As String, _
                      ByVal DTCARGA_ As Date, ByVal DESCABVL_ As Decimal, ByVal DESCLIN_ As Decimal, _
                      ByVal TOTLINDO_ As Decimal, ByVal TOTDSPAD_ As Decimal, ByVal TOTADIAM_ As Decimal, _
                      ByVal TDEXDOC_ As Decimal, ByVal TCEXDOC_ As Decimal, ByVal ARREDDOC_ As Decimal, _
                      ByVal ARREDIVA_ As Decimal, ByVal OBSERV_ As String, ByVal SECTOR_ As String, _
                      ByVal GESCNT_ As String, ByVal DTVENC_ As Date, ByVal PESOTOT_ As Decimal, _
                      ByVal VOLTOT_ As Decimal, ByVal LOCALCG_ As String, ByVal LOCALDSG_ As String, _
                      ByVal TRANSP_ As String, ByVal MEIOTRP_ As String, ByVal AREAG_ As Short, _
                      ByVal TPOPER_ As Short, ByVal NATCONTA_ As Short, ByVal TPFSTC_ As Short, _
                      ByVal MOVSTC_ As Short, ByVal COMISS_ As Short, ByVal SINALCT_ As Short, _
                      ByVal BOMPAG_ As Short, ByVal HORA_ As String, ByVal APROVADO_ As Short, _
                      ByVal DATAAPRO_ As Date, ByVal RESPAPRO_ As String, ByVal ACREDITO_ As Short, _
                      ByVal MBORI_ As Decimal, ByVal DESVLORI_ As Decimal, ByVal DESLNORI_ As Decimal, _
                      ByVal DCPTORI_ As Decimal, ByVal DOCORI_ As Decimal, ByVal MERCORI_ As Decimal, _
                      ByVal IVA1ORI_ As Decimal, ByVal IVA2ORI_ As Decimal, ByVal IVA3ORI_ As Decimal, _
                      ByVal IVA4ORI_ As Decimal, ByVal COMISORI_ As Decimal, ByVal OUTROORI_ As Decimal, _
                      ByVal BASE1ORI_ As Decimal, ByVal BASE2ORI_ As Decimal, ByVal BASE3ORI_ As Decimal, _
                      ByVal BASE4ORI_ As Decimal, ByVal COMVORI_ As Decimal, ByVal LIDOCORI_ As Decimal, _
                      ByVal DESPORI_ As Decimal, ByVal ADIORI_ As Decimal, ByVal DEXORI_ As Decimal, _
                      ByVal CEXORI_ As Decimal, ByVal ARDOCORI_ As Decimal, ByVal ARIVAORI_ As Decimal, _
                      ByVal PESOORI_ As Decimal, ByVal VOLORI_ As Decimal, ByVal PROCESSO_ As String, _
                      ByVal INTEGRAC_ As String, ByVal DESCVAL_ As Decimal, ByVal DESCVALT_ As Decimal, _
                      ByVal BDDEL_ As Boolean, ByVal BDSUMCC_ As Boolean, ByVal BDSUMST_ As Boolean, _
                      ByVal EAN_ As String, ByVal TPPRECO_ As Short, ByVal HORADES_ As String, _
                      ByVal DATADES_ As Date, ByVal PESOLIQ_ As Decimal, ByVal MATRICUL_ As String, _
                      ByVal ECOREEE_ As Decimal, ByVal ECOEMBAL_ As Decimal, ByVal ECOPILHA_ As Decimal, _
                      ByVal ECOPNEU_ As Decimal, ByVal ECOOUTRO_ As Decimal, ByVal OPERNEW_ As String, _
                      ByVal DATENEW_ As Date, ByVal HOURNEW_ As String, ByVal PROCNEW_ As Short, _
                      ByVal OPERUPD_ As String, ByVal DATEUPD_ As Date, ByVal HOURUPD_ As String, _
                      ByVal PROCUPD_ As Short, ByVal SIGNATUR_ As String, ByVal INCOER_ As Short, _
                      ByVal ONDCOBR_ As String, ByVal PELIQORI_ As Decimal, ByVal OBRA_ As String, _
                      ByVal TERCIRRE_ As Short, ByVal TOTAL_AGRAVAMENTOS_ As Decimal, ByVal TOTAL_DEDUCOES_ As Decimal, _
                      ByVal DATALANC_ As Date, ByVal DESCONTO_FINANCEIRO_ As Decimal, ByVal TOTAL_RETENCAO_ As Decimal, _
                      ByVal SAIDAS_VALOR_PCM_ As Short, ByVal DOCREFNUMBER_ORIGINAL_ As String, ByVal DOCREFNUMBERCODE_ORIGINAL_ As Short, _
                      ByVal N_CAMBIO_ As Single, ByVal DBTS_() As Byte, ByVal SYSTEMENTRYDATE_ As String, _
                      ByVal HASH_ As String, ByVal LOG_ As String, ByVal HASHCONTROL_ As String, _
                      ByVal HASHVARS_ As String, ByVal MOTIVO_ANULACAO_ As String, ByVal SERIE_ORIGINAL_ As String, _
                      ByVal NUMERO_ORIGINAL_ As Integer, ByVal REGIME_NOVO_ As String, ByVal IMPOSTO_ALCOOL_ As Decimal, _
                      ByVal VERSAO_ As Short, ByVal FEGLNEMPRESA_ As String, ByVal TPDSAFT_ As Short, _
                      ByVal HASHCERTIFICATE_ As Short, ByVal HASHSIGN_ As String, ByVal INVOICENO_ As String, _
                      ByVal MANUAL_EXTERNAL_SERIE_ As String, ByVal MANUAL_EXTERNAL_INVOICENO_ As String, ByVal FEIDDEPTERCEIRO_ As String, _
                      ByVal FETPDOCOUTRO_ As String, ByVal MATRICULREBOQ_ As String, ByVal SUJEITO_FATURASIMPLIFICADA_ As Short, _
                      ByVal REFERENCE_ As String, ByVal REASON_ As String, ByVal SAFTDOCSTATE_ As Short, _
                      ByVal SAFTEXPORTFILENAME_ As String, ByVal ATDOCCODEID_ As String, ByVal ATRETURNCODETYPE_ As Short, ByVal ATRETURNERROR_ As String, _
                      ByVal MORADADSG_ As String, ByVal CDPOSTDSG_ As String, ByVal PAISDSG_ As String, ByVal IGNORE_ORIGINALS_ As Short, _
                      ByVal BASE1ADIANTAMENTO_ As Decimal, ByVal BASE2ADIANTAMENTO_ As Decimal, _
                      ByVal BASE3ADIANTAMENTO_ As Decimal, ByVal BASE4ADIANTAMENTO_ As Decimal, _
                      ByVal IVA1ADIANTAMENTO_ As Decimal, ByVal IVA2ADIANTAMENTO_ As Decimal, _
                      ByVal IVA3ADIANTAMENTO_ As Decimal, ByVal IVA4ADIANTAMENTO_ As Decimal, _
                      ByVal REGIME_IVA_CAIXA_ As Short, ByVal SUBMISSIONDATE_ As Date, ByVal SUBMISSIONUSER_ As String, _
                      ByVal SUBMISSIONSTATE_ As Short, _
                      ByVal RECTIFICADO_ As Short, ByVal ANEXO_40_ As Short, ByVal ANEXO_41_ As Short, ByVal PAIS_ As String, _
                      ByVal ORI_ADIANTAMENTO_ As Short, _
                      ByVal DH_ENV_CLI_ As String, ByVal DH_REC_CLI_ As String, ByVal DH_ENV_AT_ As String, ByVal DH_REC_AT_ As String, _
                      ByVal AT_DOC_STATUS_ As Short, ByVal NVIAS_EDI_ As Short, ByVal NVIAS_FES_ As Short, ByVal NUMERO_AUTORIZACAO_ As String, ByVal INVOICESTATUSDATE_ As String, _
                      ByVal DTPRESTACAO_ As String, ByVal ANODPIVA_ As Short, ByVal MESDPIVA_ As Short, ByVal TXIVA1_ As Decimal, _
                      ByVal TXIVA2_ As Decimal, ByVal TXIVA3_ As Decimal, ByVal TXIVA4_ As Decimal, ByVal CABIMENTO_EDI_ As String, ByVal CONTRATO_EDI_ As String, _
                      ByVal COMPROMISSO_EDI_ As String, ByVal PROJETO_ As String, ByVal ATCUD_ As String, ByVal QRCODETEXT_ As String, _
                      ByVal CIUSPT_CODE_ As Short, ByVal CIUSPT_ERROR_ As String, ByVal CIUSPT_DESCRIPTION_ As String, _
                      ByVal CIUSPT_ISFINAL_ As Short, ByVal CIUSPT_STATUSDATE_ As String, _
                      ByVal ENTIDADECIUSPT_ As Short, _
                      ByVal STATUSAT_ As Short, ByVal AT_ATUALIZA_10_22_ As Short)


        ' Assignments go through the properties, not the fields, so any logic later added to a
        ' setter also runs during construction, in this order. Me. is what selects the property.
        ' The trailing underscore keeps each parameter distinct from its property, since VB names
        ' are case-insensitive.
        Me.TPDOC = TPDOC_
        Me.NNUMDOC = NNUMDOC_
        Me.VNUMDOC = VNUMDOC_
        ' Date is a value type, so this line stores a copy. Later changes to the caller's variable
        ' do not reach DATA, unlike DBTS further down.
        Me.DATA = DATA_
        Me.SERIE = SERIE_
        Me.TERCEIRO = TERCEIRO_
        Me.VENDEDOR = VENDEDOR_
        Me.RGIVA = RGIVA_
        Me.MOEDA = MOEDA_
        Me.TOTDOCMB = TOTDOCMB_
        Me.IVAINC = IVAINC_
        Me.DESCCAB = DESCCAB_
        Me.DESCPP = DESCPP_
        Me.TOTDCPT = TOTDCPT_
        Me.VLDESCPG = VLDESCPG_
        Me.DIARIO = DIARIO_
        Me.NUMDIA = NUMDIA_
        ' At this point TOTMERC, the TOTIVA fields and every amount assigned further down still
        ' hold 0. Any check added to a setter that reads them during construction would see zeros.
        Me.TOTDOC = TOTDOC_
        Me.TOTMERC = TOTMERC_
        Me.TOTIVA1 = TOTIVA1_
        Me.TOTIVA2 = TOTIVA2_
        Me.TOTIVA3 = TOTIVA3_
        Me.TOTIVA4 = TOTIVA4_
        Me.TOTCOMI = TOTCOMI_
        Me.TOTOUTRO = TOTOUTRO_
        Me.PRAZOPGT = PRAZOPGT_
        Me.MODOPGT = MODOPGT_
        Me.EXPEDIR = EXPEDIR_
        Me.ONDEENV = ONDEENV_
        Me.ONDEENTR = ONDEENTR_
        Me.NUMRECIB = NUMRECIB_
        Me.LIGCT = LIGCT_
        Me.LIGST = LIGST_
        Me.LIGCC = LIGCC_
        Me.NVIAS = NVIAS_
        Me.CONVERT = CONVERT_
        ' ANO_ is already a Short, so no overflow can happen on this line. A year too large for
        ' Short fails earlier, when the caller converts it to pass it in.
        Me.ANO = ANO_
        Me.JALIQ = JALIQ_
        Me.TPTERC = TPTERC_
        Me.BASE1 = BASE1_
        Me.BASE2 = BASE2_
        Me.BASE3 = BASE3_
        Me.BASE4 = BASE4_
        Me.COMVEND = COMVEND_
        Me.NCONTRIB = NCONTRIB_
        Me.DTCARGA = DTCARGA_
        Me.DESCABVL = DESCABVL_
        Me.DESCLIN = DESCLIN_
        Me.TOTLINDO = TOTLINDO_
        Me.TOTDSPAD = TOTDSPAD_
        Me.TOTADIAM = TOTADIAM_
        Me.TDEXDOC = TDEXDOC_
        Me.TCEXDOC = TCEXDOC_
        Me.ARREDDOC = ARREDDOC_
        Me.ARREDIVA = ARREDIVA_
        Me.OBSERV = OBSERV_
        Me.SECTOR = SECTOR_
        Me.GESCNT = GESCNT_
        Me.DTVENC = DTVENC_
        Me.PESOTOT = PESOTOT_
        Me.VOLTOT = VOLTOT_
        Me.LOCALCG = LOCALCG_
        Me.LOCALDSG = LOCALDSG_
        Me.TRANSP = TRANSP_
        Me.MEIOTRP = MEIOTRP_
        Me.AREAG = AREAG_
        Me.TPOPER = TPOPER_
        Me.NATCONTA = NATCONTA_
        Me.TPFSTC = TPFSTC_
        Me.MOVSTC = MOVSTC_
        Me.COMISS = COMISS_
        Me.SINALCT = SINALCT_
        Me.BOMPAG = BOMPAG_
        Me.HORA = HORA_
        Me.APROVADO = APROVADO_
        Me.DATAAPRO = DATAAPRO_
        Me.RESPAPRO = RESPAPRO_
        Me.ACREDITO = ACREDITO_
        ' The ORI assignments start here and follow their field order. At this point N_CAMBIO
        ' still holds 0, because it is assigned further down.
        Me.MBORI = MBORI_
        Me.DESVLORI = DESVLORI_
        Me.DESLNORI = DESLNORI_
        Me.DCPTORI = DCPTORI_
        Me.DOCORI = DOCORI_
        Me.MERCORI = MERCORI_
        Me.IVA1ORI = IVA1ORI_
        Me.IVA2ORI = IVA2ORI_
        Me.IVA3ORI = IVA3ORI_
        Me.IVA4ORI = IVA4ORI_
        Me.COMISORI = COMISORI_
        Me.OUTROORI = OUTROORI_
        Me.BASE1ORI = BASE1ORI_
        Me.BASE2ORI = BASE2ORI_
        Me.BASE3ORI = BASE3ORI_
        Me.BASE4ORI = BASE4ORI_
        Me.COMVORI = COMVORI_
        Me.LIDOCORI = LIDOCORI_
        Me.DESPORI = DESPORI_
        Me.ADIORI = ADIORI_
        Me.DEXORI = DEXORI_
        Me.CEXORI = CEXORI_
        Me.ARDOCORI = ARDOCORI_
        Me.ARIVAORI = ARIVAORI_
        Me.PESOORI = PESOORI_
        Me.VOLORI = VOLORI_
        Me.PROCESSO = PROCESSO_
        Me.INTEGRAC = INTEGRAC_
        Me.DESCVAL = DESCVAL_
        Me.DESCVALT = DESCVALT_
        Me.BDDEL = BDDEL_
        Me.BDSUMCC = BDSUMCC_
        Me.BDSUMST = BDSUMST_
        Me.EAN = EAN_
        Me.TPPRECO = TPPRECO_
        Me.HORADES = HORADES_
        Me.DATADES = DATADES_
        Me.PESOLIQ = PESOLIQ_
        Me.MATRICUL = MATRICUL_
        Me.ECOREEE = ECOREEE_
        Me.ECOEMBAL = ECOEMBAL_
        Me.ECOPILHA = ECOPILHA_
        Me.ECOPNEU = ECOPNEU_
        Me.ECOOUTRO = ECOOUTRO_
        Me.OPERNEW = OPERNEW_
        ' DATENEW_ and DATEUPD_ are copied as given. The constructor does not stamp the current
        ' time into either of them.
        Me.DATENEW = DATENEW_
        Me.HOURNEW = HOURNEW_
        Me.PROCNEW = PROCNEW_
        Me.OPERUPD = OPERUPD_
        Me.DATEUPD = DATEUPD_
        Me.HOURUPD = HOURUPD_
        Me.PROCUPD = PROCUPD_
        Me.SIGNATUR = SIGNATUR_
        Me.INCOER = INCOER_
        Me.ONDCOBR = ONDCOBR_
        Me.PELIQORI = PELIQORI_
        Me.OBRA = OBRA_
        Me.TERCIRRE = TERCIRRE_
        Me.TOTAL_AGRAVAMENTOS = TOTAL_AGRAVAMENTOS_
        Me.TOTAL_DEDUCOES = TOTAL_DEDUCOES_
        Me.DATALANC = DATALANC_
        Me.DESCONTO_FINANCEIRO = DESCONTO_FINANCEIRO_
        Me.TOTAL_RETENCAO = TOTAL_RETENCAO_
        Me.SAIDAS_VALOR_PCM = SAIDAS_VALOR_PCM_
        Me.DOCREFNUMBER_ORIGINAL = DOCREFNUMBER_ORIGINAL_
        Me.DOCREFNUMBERCODE_ORIGINAL = DOCREFNUMBERCODE_ORIGINAL_
        ' No rounding happens on this line. Any digits lost were already dropped when the caller's
        ' value became the Single parameter.
        Me.N_CAMBIO = N_CAMBIO_
        ' The caller's array reference is stored as is; see the field.
        Me.DBTS = DBTS_
        Me.SYSTEMENTRYDATE = SYSTEMENTRYDATE_
        Me.HASH = HASH_
        Me.LOG = LOG_
        Me.HASHCONTROL = HASHCONTROL_
        Me.HASHVARS = HASHVARS_
        Me.MOTIVO_ANULACAO = MOTIVO_ANULACAO_
        Me.SERIE_ORIGINAL = SERIE_ORIGINAL_
        Me.NUMERO_ORIGINAL = NUMERO_ORIGINAL_
        Me.REGIME_NOVO = REGIME_NOVO_
        Me.IMPOSTO_ALCOOL = IMPOSTO_ALCOOL_
        Me.VERSAO = VERSAO_
        Me.FEGLNEMPRESA = FEGLNEMPRESA_
        Me.TPDSAFT = TPDSAFT_
        Me.HASHCERTIFICATE = HASHCERTIFICATE_
        Me.HASHSIGN = HASHSIGN_
        Me.INVOICENO = INVOICENO_
        Me.MANUAL_EXTERNAL_SERIE = MANUAL_EXTERNAL_SERIE_
        Me.MANUAL_EXTERNAL_INVOICENO = MANUAL_EXTERNAL_INVOICENO_
        Me.FEIDDEPTERCEIRO = FEIDDEPTERCEIRO_
        Me.FETPDOCOUTRO = FETPDOCOUTRO_
        Me.MATRICULREBOQ = MATRICULREBOQ_
        Me.SUJEITO_FATURASIMPLIFICADA = SUJEITO_FATURASIMPLIFICADA_
        Me.REFERENCE = REFERENCE_
        Me.REASON = REASON_
        Me.SAFTDOCSTATE = SAFTDOCSTATE_
        Me.SAFTEXPORTFILENAME = SAFTEXPORTFILENAME_
        Me.ATDOCCODEID = ATDOCCODEID_
        Me.ATRETURNCODETYPE = ATRETURNCODETYPE_
        Me.ATRETURNERROR = ATRETURNERROR_
        Me.MORADADSG = MORADADSG_
        Me.CDPOSTDSG = CDPOSTDSG_
        Me.PAISDSG = PAISDSG_
        Me.IGNORE_ORIGINALS = IGNORE_ORIGINALS_
        Me.BASE1ADIANTAMENTO = BASE1ADIANTAMENTO_
        Me.BASE2ADIANTAMENTO = BASE2ADIANTAMENTO_
        Me.BASE3ADIANTAMENTO = BASE3ADIANTAMENTO_
        Me.BASE4ADIANTAMENTO = BASE4ADIANTAMENTO_
        Me.IVA1ADIANTAMENTO = IVA1ADIANTAMENTO_
        Me.IVA2ADIANTAMENTO = IVA2ADIANTAMENTO_
        Me.IVA3ADIANTAMENTO = IVA3ADIANTAMENTO_
        Me.IVA4ADIANTAMENTO = IVA4ADIANTAMENTO_
        Me.REGIME_IVA_CAIXA = REGIME_IVA_CAIXA_
        Me.SUBMISSIONDATE = SUBMISSIONDATE_
        Me.SUBMISSIONUSER = SUBMISSIONUSER_
        Me.SUBMISSIONSTATE = SUBMISSIONSTATE_
        Me.RECTIFICADO = RECTIFICADO_
        Me.ANEXO_40 = ANEXO_40_
        Me.ANEXO_41 = ANEXO_41_
        Me.PAIS = PAIS_
        Me.ORI_ADIANTAMENTO = ORI_ADIANTAMENTO_
        Me.DH_ENV_CLI = DH_ENV_CLI_
        Me.DH_REC_CLI = DH_REC_CLI_
        Me.DH_ENV_AT = DH_ENV_AT_
        Me.DH_REC_AT = DH_REC_AT_
        Me.AT_DOC_STATUS = AT_DOC_STATUS_
        Me.NVIAS_EDI = NVIAS_EDI_
        Me.NVIAS_FES = NVIAS_FES_
        Me.NUMERO_AUTORIZACAO = NUMERO_AUTORIZACAO_
        Me.INVOICESTATUSDATE = INVOICESTATUSDATE_
        Me.DTPRESTACAO = DTPRESTACAO_
        Me.ANODPIVA = ANODPIVA_
        Me.MESDPIVA = MESDPIVA_
        Me.TXIVA1 = TXIVA1_
        Me.TXIVA2 = TXIVA2_
        Me.TXIVA3 = TXIVA3_
        Me.TXIVA4 = TXIVA4_
        Me.CABIMENTO_EDI = CABIMENTO_EDI_
        Me.CONTRATO_EDI = CONTRATO_EDI_
        Me.COMPROMISSO_EDI = COMPROMISSO_EDI_
        Me.PROJETO = PROJETO_
        Me.ATCUD = ATCUD_
        Me.QRCODETEXT = QRCODETEXT_
        Me.CIUSPT_CODE = CIUSPT_CODE_
        Me.CIUSPT_ERROR = CIUSPT_ERROR_
        Me.CIUSPT_DESCRIPTION = CIUSPT_DESCRIPTION_
        Me.CIUSPT_ISFINAL = CIUSPT_ISFINAL_
        Me.CIUSPT_STATUSDATE = CIUSPT_STATUSDATE_
        Me.ENTIDADECIUSPT = ENTIDADECIUSPT_
        Me.STATUSAT = STATUSAT_
        ' After this last assignment, every field holds the argument passed for it. This is the
        ' class's only constructor, so every instance has all its fields set here, in this order.
        Me.AT_ATUALIZA_10_22 = AT_ATUALIZA_10_22_
    End Sub

#End Region

#Region " properties "

    ''' <summary>
    ''' Every property is a plain get and set over its field, with no validation, no side effects
    ''' and no change notification. Setting one never updates another. Without
    ''' INotifyPropertyChanged or per-property Changed events, Windows Forms bindings don't notice
    ''' values set from code until they read the property again.
    ''' </summary>
    Public Property TPDOC() As String
        Get
            ' Getters hand back the field directly, so reading never throws, even for a String
            ' holding Nothing. An exception can only come later, when the caller dereferences the
            ' result.
            Return _TPDOC
        End Get
        Set(ByVal value As String)
            ' Setters accept Nothing for every String property. Assigning TPDOC = Nothing after
            ' construction is allowed and leaves the field Nothing.
            _TPDOC = value
        End Set
    End Property

    Public Property NNUMDOC() As Integer
        Get
            Return _NNUMDOC
        End Get
        Set(ByVal value As Integer)
            _NNUMDOC = value
        End Set
    End Property

    Public Property VNUMDOC() As String
        Get
            Return _VNUMDOC
        End Get
        Set(ByVal value As String)
            _VNUMDOC = value
        End Set
    End Property

    ''' <summary>
    ''' Inside this class, an unqualified Data names this property, so any code here that needs the
    ''' System.Data namespace must write System.Data in full.
    ''' </summary>
    Public Property DATA() As Date
        Get
            Return _DATA
        End Get
        Set(ByVal value As Date)
            _DATA = value
        End Set
    End Property

    Public Property SERIE() As String
        Get
            Return _SERIE
        End Get
        Set(ByVal value As String)
            _SERIE = value
        End Set
    End Property

    Public Property TERCEIRO() As String
        Get
            Return _TERCEIRO
        End Get
        Set(ByVal value As String)
            _TERCEIRO = value
        End Set
    End Property

    Public Property VENDEDOR() As String
        Get
            Return _VENDEDOR
        End Get
        Set(ByVal value As String)
            _VENDEDOR = value
        End Set
    End Property

    Public Property RGIVA() As String
        Get
            Return _RGIVA
        End Get
        Set(ByVal value As String)
            _RGIVA = value
        End Set
    End Property

    Public Property MOEDA() As String
        Get
            Return _MOEDA
        End Get
        Set(ByVal value As String)
            _MOEDA = value
        End Set
    End Property

    Public Property TOTDOCMB() As Decimal
        Get
            Return _TOTDOCMB
        End Get
        Set(ByVal value As Decimal)
            _TOTDOCMB = value
        End Set
    End Property

    Public Property IVAINC() As Short
        Get
            Return _IVAINC
        End Get
        Set(ByVal value As Short)
            _IVAINC = value
        End Set
    End Property

    Public Property DESCCAB() As Decimal
        Get
            Return _DESCCAB
        End Get
        Set(ByVal value As Decimal)
            _DESCCAB = value
        End Set
    End Property

    Public Property DESCPP() As String
        Get
            Return _DESCPP
        End Get
        Set(ByVal value As String)
            _DESCPP = value
        End Set
    End Property

    Public Property TOTDCPT() As Decimal
        Get
            Return _TOTDCPT
        End Get
        Set(ByVal value As Decimal)
            _TOTDCPT = value
        End Set
    End Property

    Public Property VLDESCPG() As Decimal
        Get
            Return _VLDESCPG
        End Get
        Set(ByVal value As Decimal)
            _VLDESCPG = value
        End Set
    End Property

    Public Property DIARIO() As String
        Get
            Return _DIARIO
        End Get
        Set(ByVal value As String)
            _DIARIO = value
        End Set
    End Property

    Public Property NUMDIA() As Integer
        Get
            Return _NUMDIA
        End Get
        Set(ByVal value As Integer)
            _NUMDIA = value
        End Set
    End Property

    Public Property TOTDOC() As Decimal
        Get
            Return _TOTDOC
        End Get
        Set(ByVal value As Decimal)
            _TOTDOC = value
        End Set
    End Property

    Public Property TOTMERC() As Decimal
        Get
            Return _TOTMERC
        End Get
        Set(ByVal value As Decimal)
            _TOTMERC = value
        End Set
    End Property

    Public Property TOTIVA1() As Decimal
        Get
            Return _TOTIVA1
        End Get
        Set(ByVal value As Decimal)
            _TOTIVA1 = value
        End Set
    End Property

    Public Property TOTIVA2() As Decimal
        Get
            Return _TOTIVA2
        End Get
        Set(ByVal value As Decimal)
            _TOTIVA2 = value
        End Set
    End Property

    Public Property TOTIVA3() As Decimal
        Get
            Return _TOTIVA3
        End Get
        Set(ByVal value As Decimal)
            _TOTIVA3 = value
        End Set
    End Property

    Public Property TOTIVA4() As Decimal
        Get
            Return _TOTIVA4
        End Get
        Set(ByVal value As Decimal)
            _TOTIVA4 = value
        End Set
    End Property

    Public Property TOTCOMI() As Decimal
        Get
            Return _TOTCOMI
        End Get
        Set(ByVal value As Decimal)
            _TOTCOMI = value
        End Set
    End Property

    Public Property TOTOUTRO() As Decimal
        Get
            Return _TOTOUTRO
        End Get
        Set(ByVal value As Decimal)
            _TOTOUTRO = value
        End Set
    End Property

    Public Property PRAZOPGT() As String
        Get
            Return _PRAZOPGT
        End Get
        Set(ByVal value As String)
            _PRAZOPGT = value
        End Set
    End Property

    Public Property MODOPGT() As String
        Get
            Return _MODOPGT
        End Get
        Set(ByVal value As String)
            _MODOPGT = value
        End Set
    End Property

    Public Property EXPEDIR() As String
        Get
            Return _EXPEDIR
        End Get
        Set(ByVal value As String)
            _EXPEDIR = value
        End Set
    End Property

    Public Property ONDEENV() As String
        Get
            Return _ONDEENV
        End Get
        Set(ByVal value As String)
            _ONDEENV = value
        End Set
    End Property

    Public Property ONDEENTR() As String
        Get
            Return _ONDEENTR
        End Get
        Set(ByVal value As String)
            _ONDEENTR = value
        End Set
    End Property

    Public Property NUMRECIB() As Integer
        Get
            Return _NUMRECIB
        End Get
        Set(ByVal value As Integer)
            _NUMRECIB = value
        End Set
    End Property

    Public Property LIGCT() As Short
        Get
            Return _LIGCT
        End Get
        Set(ByVal value As Short)
            _LIGCT = value
        End Set
    End Property

    Public Property LIGST() As Short
        Get
            Return _LIGST
        End Get
        Set(ByVal value As Short)
            _LIGST = value
        End Set
    End Property

    Public Property LIGCC() As Short
        Get
            Return _LIGCC
        End Get
        Set(ByVal value As Short)
            _LIGCC = value
        End Set
    End Property

    Public Property NVIAS() As Short
        Get
            Return _NVIAS
        End Get
        Set(ByVal value As Short)
            _NVIAS = value
        End Set
    End Property

    ''' <summary>
    ''' VB names are case-insensitive, so inside this class an unqualified Convert resolves to this
    ''' Short property, not to System.Convert. Any code added here must write System.Convert in
    ''' full.
    ''' </summary>
    Public Property CONVERT() As Short
        Get
            Return _CONVERT
        End Get
        Set(ByVal value As Short)
            _CONVERT = value
        End Set
    End Property

    Public Property ANO() As Short
        Get
            Return _ANO
        End Get
        Set(ByVal value As Short)
            _ANO = value
        End Set
    End Property

    Public Property JALIQ() As Short
        Get
            Return _JALIQ
        End Get
        Set(ByVal value As Short)
            _JALIQ = value
        End Set
    End Property

    Public Property TPTERC() As Short
        Get
            Return _TPTERC
        End Get
        Set(ByVal value As Short)
            _TPTERC = value
        End Set
    End Property

    Public Property BASE1() As Decimal
        Get
            Return _BASE1
        End Get
        Set(ByVal value As Decimal)
            _BASE1 = value
        End Set
    End Property

    Public Property BASE2() As Decimal
        Get
            Return _BASE2
        End Get
        Set(ByVal value As Decimal)
            _BASE2 = value
        End Set
    End Property

    Public Property BASE3() As Decimal
        Get
            Return _BASE3
        End Get
        Set(ByVal value As Decimal)
            _BASE3 = value
        End Set
    End Property

    Public Property BASE4() As Decimal
        Get
            Return _BASE4
        End Get
        Set(ByVal value As Decimal)
            _BASE4 = value
        End Set
    End Property

    Public Property COMVEND() As Decimal
        Get
            Return _COMVEND
        End Get
        Set(ByVal value As Decimal)
            _COMVEND = value
        End Set
    End Property

    Public Property NCONTRIB() As String
        Get
            Return _NCONTRIB
        End Get
        Set(ByVal value As String)
            _NCONTRIB = value
        End Set
    End Property

    Public Property DTCARGA() As Date
        Get
            Return _DTCARGA
        End Get
        Set(ByVal value As Date)
            _DTCARGA = value
        End Set
    End Property

    Public Property DESCABVL() As Decimal
        Get
            Return _DESCABVL
        End Get
        Set(ByVal value As Decimal)
            _DESCABVL = value
        End Set
    End Property

    Public Property DESCLIN() As Decimal
        Get
            Return _DESCLIN
        End Get
        Set(ByVal value As Decimal)
            _DESCLIN = value
        End Set
    End Property

    Public Property TOTLINDO() As Decimal
        Get
            Return _TOTLINDO
        End Get
        Set(ByVal value As Decimal)
            _TOTLINDO = value
        End Set
    End Property

    Public Property TOTDSPAD() As Decimal
        Get
            Return _TOTDSPAD
        End Get
        Set(ByVal value As Decimal)
            _TOTDSPAD = value
        End Set
    End Property

    Public Property TOTADIAM() As Decimal
        Get
            Return _TOTADIAM
        End Get
        Set(ByVal value As Decimal)
            _TOTADIAM = value
        End Set
    End Property

    Public Property TDEXDOC() As Decimal
        Get
            Return _TDEXDOC
        End Get
        Set(ByVal value As Decimal)
            _TDEXDOC = value
        End Set
    End Property

    Public Property TCEXDOC() As Decimal
        Get
            Return _TCEXDOC
        End Get
        Set(ByVal value As Decimal)
            _TCEXDOC = value
        End Set
    End Property

    Public Property ARREDDOC() As Decimal
        Get
            Return _ARREDDOC
        End Get
        Set(ByVal value As Decimal)
            _ARREDDOC = value
        End Set
    End Property

    Public Property ARREDIVA() As Decimal
        Get
            Return _ARREDIVA
        End Get
        Set(ByVal value As Decimal)
            _ARREDIVA = value
        End Set
    End Property

    Public Property OBSERV() As String
        Get
            Return _OBSERV
        End Get
        Set(ByVal value As String)
            _OBSERV = value
        End Set
    End Property

    Public Property SECTOR() As String
        Get
            Return _SECTOR
        End Get
        Set(ByVal value As String)
            _SECTOR = value
        End Set
    End Property

    Public Property GESCNT() As String
        Get
            Return _GESCNT
        End Get
        Set(ByVal value As String)
            _GESCNT = value
        End Set
    End Property

    Public Property DTVENC() As Date
        Get
            Return _DTVENC
        End Get
        Set(ByVal value As Date)
            _DTVENC = value
        End Set
    End Property

    Public Property PESOTOT() As Decimal
        Get
            Return _PESOTOT
        End Get
        Set(ByVal value As Decimal)
            _PESOTOT = value
        End Set
    End Property

    Public Property VOLTOT() As Decimal
        Get
            Return _VOLTOT
        End Get
        Set(ByVal value As Decimal)
            _VOLTOT = value
        End Set
    End Property

    Public Property LOCALCG() As String
        Get
            Return _LOCALCG
        End Get
        Set(ByVal value As String)
            _LOCALCG = value
        End Set
    End Property

    Public Property LOCALDSG() As String
        Get
            Return _LOCALDSG
        End Get
        Set(ByVal value As String)
            _LOCALDSG = value
        End Set
    End Property

    Public Property TRANSP() As String
        Get
            Return _TRANSP
        End Get
        Set(ByVal value As String)
            _TRANSP = value
        End Set
    End Property

    Public Property MEIOTRP() As String
        Get
            Return _MEIOTRP
        End Get
        Set(ByVal value As String)
            _MEIOTRP = value
        End Set
    End Property

    Public Property AREAG() As Short
        Get
            Return _AREAG
        End Get
        Set(ByVal value As Short)
            _AREAG = value
        End Set
    End Property

    Public Property TPOPER() As Short
        Get
            Return _TPOPER
        End Get
        Set(ByVal value As Short)
            _TPOPER = value
        End Set
    End Property

    Public Property NATCONTA() As Short
        Get
            Return _NATCONTA
        End Get
        Set(ByVal value As Short)
            _NATCONTA = value
        End Set
    End Property

    Public Property TPFSTC() As Short
        Get
            Return _TPFSTC
        End Get
        Set(ByVal value As Short)
            _TPFSTC = value
        End Set
    End Property

    Public Property MOVSTC() As Short
        Get
            Return _MOVSTC
        End Get
        Set(ByVal value As Short)
            _MOVSTC = value
        End Set
    End Property

    Public Property COMISS() As Short
        Get
            Return _COMISS
        End Get
        Set(ByVal value As Short)
            _COMISS = value
        End Set
    End Property

    Public Property SINALCT() As Short
        Get
            Return _SINALCT
        End Get
        Set(ByVal value As Short)
            _SINALCT = value
        End Set
    End Property

    Public Property BOMPAG() As Short
        Get
            Return _BOMPAG
        End Get
        Set(ByVal value As Short)
            _BOMPAG = value
        End Set
    End Property

    Public Property HORA() As String
        Get
            Return _HORA
        End Get
        Set(ByVal value As String)
            _HORA = value
        End Set
    End Property

    Public Property APROVADO() As Short
        Get
            Return _APROVADO
        End Get
        Set(ByVal value As Short)
            _APROVADO = value
        End Set
    End Property

    Public Property DATAAPRO() As Date
        Get
            Return _DATAAPRO
        End Get
        Set(ByVal value As Date)
            _DATAAPRO = value
        End Set
    End Property

    Public Property RESPAPRO() As String
        Get
            Return _RESPAPRO
        End Get
        Set(ByVal value As String)
            _RESPAPRO = value
        End Set
    End Property

    Public Property ACREDITO() As Short
        Get
            Return _ACREDITO
        End Get
        Set(ByVal value As Short)
            _ACREDITO = value
        End Set
    End Property

    Public Property MBORI() As Decimal
        Get
            Return _MBORI
        End Get
        Set(ByVal value As Decimal)
            _MBORI = value
        End Set
    End Property

    Public Property DESVLORI() As Decimal
        Get
            Return _DESVLORI
        End Get
        Set(ByVal value As Decimal)
            _DESVLORI = value
        End Set
    End Property

    Public Property DESLNORI() As Decimal
        Get
            Return _DESLNORI
        End Get
        Set(ByVal value As Decimal)
            _DESLNORI = value
        End Set
    End Property

    Public Property DCPTORI() As Decimal
        Get
            Return _DCPTORI
        End Get
        Set(ByVal value As Decimal)
            _DCPTORI = value
        End Set
    End Property

    Public Property DOCORI() As Decimal
        Get
            Return _DOCORI
        End Get
        Set(ByVal value As Decimal)
            _DOCORI = value
        End Set
    End Property

    Public Property MERCORI() As Decimal
        Get
            Return _MERCORI
        End Get
        Set(ByVal value As Decimal)
            _MERCORI = value
        End Set
    End Property

    Public Property IVA1ORI() As Decimal
        Get
            Return _IVA1ORI
        End Get
        Set(ByVal value As Decimal)
            _IVA1ORI = value
        End Set
    End Property

    Public Property IVA2ORI() As Decimal
        Get
            Return _IVA2ORI
        End Get
        Set(ByVal value As Decimal)
            _IVA2ORI = value
        End Set
    End Property

    Public Property IVA3ORI() As Decimal
        Get
            Return _IVA3ORI
        End Get
        Set(ByVal value As Decimal)
            _IVA3ORI = value
        End Set
    End Property

    Public Property IVA4ORI() As Decimal
        Get
            Return _IVA4ORI
        End Get
        Set(ByVal value As Decimal)
            _IVA4ORI = value
        End Set
    End Property

    Public Property COMISORI() As Decimal
        Get
            Return _COMISORI
        End Get
        Set(ByVal value As Decimal)
            _COMISORI = value
        End Set
    End Property

    Public Property OUTROORI() As Decimal
        Get
            Return _OUTROORI
        End Get
        Set(ByVal value As Decimal)
            _OUTROORI = value
        End Set
    End Property

    Public Property BASE1ORI() As Decimal
        Get
            Return _BASE1ORI
        End Get
        Set(ByVal value As Decimal)
            _BASE1ORI = value
        End Set
    End Property

    Public Property BASE2ORI() As Decimal
        Get
            Return _BASE2ORI
        End Get
        Set(ByVal value As Decimal)
            _BASE2ORI = value
        End Set
    End Property

    Public Property BASE3ORI() As Decimal
        Get
            Return _BASE3ORI
        End Get
        Set(ByVal value As Decimal)
            _BASE3ORI = value
        End Set
    End Property

    Public Property BASE4ORI() As Decimal
        Get
            Return _BASE4ORI
        End Get
        Set(ByVal value As Decimal)
            _BASE4ORI = value
        End Set
    End Property

    Public Property COMVORI() As Decimal
        Get
            Return _COMVORI
        End Get
        Set(ByVal value As Decimal)
            _COMVORI = value
        End Set
    End Property

    Public Property LIDOCORI() As Decimal
        Get
            Return _LIDOCORI
        End Get
        Set(ByVal value As Decimal)
            _LIDOCORI = value
        End Set
    End Property

    Public Property DESPORI() As Decimal
        Get
            Return _DESPORI
        End Get
        Set(ByVal value As Decimal)
            _DESPORI = value
        End Set
    End Property

    Public Property ADIORI() As Decimal
        Get
            Return _ADIORI
        End Get
        Set(ByVal value As Decimal)
            _ADIORI = value
        End Set
    End Property

    Public Property DEXORI() As Decimal
        Get
            Return _DEXORI
        End Get
        Set(ByVal value As Decimal)
            _DEXORI = value
        End Set
    End Property

    Public Property CEXORI() As Decimal
        Get
            Return _CEXORI
        End Get
        Set(ByVal value As Decimal)
            _CEXORI = value
        End Set
    End Property

    Public Property ARDOCORI() As Decimal
        Get
            Return _ARDOCORI
        End Get
        Set(ByVal value As Decimal)
            _ARDOCORI = value
        End Set
    End Property

    Public Property ARIVAORI() As Decimal
        Get
            Return _ARIVAORI
        End Get
        Set(ByVal value As Decimal)
            _ARIVAORI = value
        End Set
    End Property

    Public Property PESOORI() As Decimal
        Get
            Return _PESOORI
        End Get
        Set(ByVal value As Decimal)
            _PESOORI = value
        End Set
    End Property

    Public Property VOLORI() As Decimal
        Get
            Return _VOLORI
        End Get
        Set(ByVal value As Decimal)
            _VOLORI = value
        End Set
    End Property

    Public Property PROCESSO() As String
        Get
            Return _PROCESSO
        End Get
        Set(ByVal value As String)
            _PROCESSO = value
        End Set
    End Property

    Public Property INTEGRAC() As String
        Get
            Return _INTEGRAC
        End Get
        Set(ByVal value As String)
            _INTEGRAC = value
        End Set
    End Property

    Public Property DESCVAL() As Decimal
        Get
            Return _DESCVAL
        End Get
        Set(ByVal value As Decimal)
            _DESCVAL = value
        End Set
    End Property

    Public Property DESCVALT() As Decimal
        Get
            Return _DESCVALT
        End Get
        Set(ByVal value As Decimal)
            _DESCVALT = value
        End Set
    End Property

    ''' <summary>
    ''' When a DataGridView generates its columns automatically, Boolean properties such as BDDEL,
    ''' BDSUMCC and BDSUMST get check-box columns, while the Short flags show as numbers.
    ''' </summary>
    Public Property BDDEL() As Boolean
        Get
            Return _BDDEL
        End Get
        Set(ByVal value As Boolean)
            _BDDEL = value
        End Set
    End Property

    Public Property BDSUMCC() As Boolean
        Get
            Return _BDSUMCC
        End Get
        Set(ByVal value As Boolean)
            _BDSUMCC = value
        End Set
    End Property

    Public Property BDSUMST() As Boolean
        Get
            Return _BDSUMST
        End Get
        Set(ByVal value As Boolean)
            _BDSUMST = value
        End Set
    End Property

    Public Property EAN() As String
        Get
            Return _EAN
        End Get
        Set(ByVal value As String)
            _EAN = value
        End Set
    End Property

    Public Property TPPRECO() As Short
        Get
            Return _TPPRECO
        End Get
        Set(ByVal value As Short)
            _TPPRECO = value
        End Set
    End Property

    Public Property HORADES() As String
        Get
            Return _HORADES
        End Get
        Set(ByVal value As String)
            _HORADES = value
        End Set
    End Property

    Public Property DATADES() As Date
        Get
            Return _DATADES
        End Get
        Set(ByVal value As Date)
            _DATADES = value
        End Set
    End Property

    Public Property PESOLIQ() As Decimal
        Get
            Return _PESOLIQ
        End Get
        Set(ByVal value As Decimal)
            _PESOLIQ = value
        End Set
    End Property

    Public Property MATRICUL() As String
        Get
            Return _MATRICUL
        End Get
        Set(ByVal value As String)
            _MATRICUL = value
        End Set
    End Property

    Public Property ECOREEE() As Decimal
        Get
            Return _ECOREEE
        End Get
        Set(ByVal value As Decimal)
            _ECOREEE = value
        End Set
    End Property

    Public Property ECOEMBAL() As Decimal
        Get
            Return _ECOEMBAL
        End Get
        Set(ByVal value As Decimal)
            _ECOEMBAL = value
        End Set
    End Property

    Public Property ECOPILHA() As Decimal
        Get
            Return _ECOPILHA
        End Get
        Set(ByVal value As Decimal)
            _ECOPILHA = value
        End Set
    End Property

    Public Property ECOPNEU() As Decimal
        Get
            Return _ECOPNEU
        End Get
        Set(ByVal value As Decimal)
            _ECOPNEU = value
        End Set
    End Property

    Public Property ECOOUTRO() As Decimal
        Get
            Return _ECOOUTRO
        End Get
        Set(ByVal value As Decimal)
            _ECOOUTRO = value
        End Set
    End Property

    Public Property OPERNEW() As String
        Get
            Return _OPERNEW
        End Get
        Set(ByVal value As String)
            _OPERNEW = value
        End Set
    End Property

    Public Property DATENEW() As Date
        Get
            Return _DATENEW
        End Get
        Set(ByVal value As Date)
            _DATENEW = value
        End Set
    End Property

    Public Property HOURNEW() As String
        Get
            Return _HOURNEW
        End Get
        Set(ByVal value As String)
            _HOURNEW = value
        End Set
    End Property

    Public Property PROCNEW() As Short
        Get
            Return _PROCNEW
        End Get
        Set(ByVal value As Short)
            _PROCNEW = value
        End Set
    End Property

    Public Property OPERUPD() As String
        Get
            Return _OPERUPD
        End Get
        Set(ByVal value As String)
            _OPERUPD = value
        End Set
    End Property

    Public Property DATEUPD() As Date
        Get
            Return _DATEUPD
        End Get
        Set(ByVal value As Date)
            _DATEUPD = value
        End Set
    End Property

    Public Property HOURUPD() As String
        Get
            Return _HOURUPD
        End Get
        Set(ByVal value As String)
            _HOURUPD = value
        End Set
    End Property

    Public Property PROCUPD() As Short
        Get
            Return _PROCUPD
        End Get
        Set(ByVal value As Short)
            _PROCUPD = value
        End Set
    End Property

    Public Property SIGNATUR() As String
        Get
            Return _SIGNATUR
        End Get
        Set(ByVal value As String)
            _SIGNATUR = value
        End Set
    End Property

    Public Property INCOER() As Short
        Get
            Return _INCOER
        End Get
        Set(ByVal value As Short)
            _INCOER = value
        End Set
    End Property

    Public Property ONDCOBR() As String
        Get
            Return _ONDCOBR
        End Get
        Set(ByVal value As String)
            _ONDCOBR = value
        End Set
    End Property

    Public Property PELIQORI() As Decimal
        Get
            Return _PELIQORI
        End Get
        Set(ByVal value As Decimal)
            _PELIQORI = value
        End Set
    End Property

    Public Property OBRA() As String
        Get
            Return _OBRA
        End Get
        Set(ByVal value As String)
            _OBRA = value
        End Set
    End Property

    Public Property TERCIRRE() As Short
        Get
            Return _TERCIRRE
        End Get
        Set(ByVal value As Short)
            _TERCIRRE = value
        End Set
    End Property

    Public Property TOTAL_AGRAVAMENTOS() As Decimal
        Get
            Return _TOTAL_AGRAVAMENTOS
        End Get
        Set(ByVal value As Decimal)
            _TOTAL_AGRAVAMENTOS = value
        End Set
    End Property

    Public Property TOTAL_DEDUCOES() As Decimal
        Get
            Return _TOTAL_DEDUCOES
        End Get
        Set(ByVal value As Decimal)
            _TOTAL_DEDUCOES = value
        End Set
    End Property

    Public Property DATALANC() As Date
        Get
            Return _DATALANC
        End Get
        Set(ByVal value As Date)
            _DATALANC = value
        End Set
    End Property

    Public Property DESCONTO_FINANCEIRO() As Decimal
        Get
            Return _DESCONTO_FINANCEIRO
        End Get
        Set(ByVal value As Decimal)
            _DESCONTO_FINANCEIRO = value
        End Set
    End Property

    Public Property TOTAL_RETENCAO() As Decimal
        Get
            Return _TOTAL_RETENCAO
        End Get
        Set(ByVal value As Decimal)
            _TOTAL_RETENCAO = value
        End Set
    End Property

    Public Property SAIDAS_VALOR_PCM() As Short
        Get
            Return _SAIDAS_VALOR_PCM
        End Get
        Set(ByVal value As Short)
            _SAIDAS_VALOR_PCM = value
        End Set
    End Property

    Public Property DOCREFNUMBER_ORIGINAL() As String
        Get
            Return _DOCREFNUMBER_ORIGINAL
        End Get
        Set(ByVal value As String)
            _DOCREFNUMBER_ORIGINAL = value
        End Set
    End Property

    Public Property DOCREFNUMBERCODE_ORIGINAL() As Short
        Get
            Return _DOCREFNUMBERCODE_ORIGINAL
        End Get
        Set(ByVal value As Short)
            _DOCREFNUMBERCODE_ORIGINAL = value
        End Set
    End Property

    ''' <summary>
    ''' VB counts Decimal to Single as a widening conversion. Assigning a Decimal here compiles
    ''' without a cast, even under Option Strict On, and silently drops digits beyond about seven.
    ''' </summary>
    Public Property N_CAMBIO() As Single
        Get
            Return _N_CAMBIO
        End Get
        Set(ByVal value As Single)
            ' A Single can also hold infinity or NaN. 1.0F / 0.0F stored here gives Infinity, and
            ' with NaN stored, N_CAMBIO = N_CAMBIO is False, because NaN equals nothing, itself
            ' included.
            _N_CAMBIO = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the stored array, not a copy. A caller that changes an element changes
    ''' this header, and so does the code that passed the array in.
    ''' </summary>
    Public Property DBTS() As Byte()
        Get
            ' When a DataGridView generates its columns automatically, a Byte() property becomes
            ' an image column, and the grid tries to read these bytes as an image.
            Return _DBTS
        End Get
        Set(ByVal value As Byte())
            ' Nothing and an empty array are both accepted, and readers must treat them as
            ' separate cases. DBTS Is Nothing is True only for the first, and DBTS.Length throws
            ' NullReferenceException there, while an empty array gives 0.
            _DBTS = value
        End Set
    End Property

    Public Property SYSTEMENTRYDATE() As String
        Get
            Return _SYSTEMENTRYDATE
        End Get
        Set(ByVal value As String)
            _SYSTEMENTRYDATE = value
        End Set
    End Property

    ''' <summary>
    ''' Setting HASH, HASHSIGN, HASHCONTROL, HASHVARS or SIGNATUR changes only that field. Changing
    ''' totals, dates or numbers afterwards leaves these strings exactly as they were, because
    ''' nothing here recomputes them.
    ''' </summary>
    Public Property HASH() As String
        Get
            Return _HASH
        End Get
        Set(ByVal value As String)
            _HASH = value
        End Set
    End Property

    ''' <summary>
    ''' Inside this class an unqualified Log names this String property, so math code added here
    ''' must call Math.Log.
    ''' </summary>
    Public Property LOG() As String
        Get
            Return _LOG
        End Get
        Set(ByVal value As String)
            _LOG = value
        End Set
    End Property

    Public Property HASHCONTROL() As String
        Get
            Return _HASHCONTROL
        End Get
        Set(ByVal value As String)
            _HASHCONTROL = value
        End Set
    End Property

    Public Property HASHVARS() As String
        Get
            Return _HASHVARS
        End Get
        Set(ByVal value As String)
            _HASHVARS = value
        End Set
    End Property

    Public Property MOTIVO_ANULACAO() As String
        Get
            Return _MOTIVO_ANULACAO
        End Get
        Set(ByVal value As String)
            _MOTIVO_ANULACAO = value
        End Set
    End Property

    Public Property SERIE_ORIGINAL() As String
        Get
            Return _SERIE_ORIGINAL
        End Get
        Set(ByVal value As String)
            _SERIE_ORIGINAL = value
        End Set
    End Property

    Public Property NUMERO_ORIGINAL() As Integer
        Get
            Return _NUMERO_ORIGINAL
        End Get
        Set(ByVal value As Integer)
            _NUMERO_ORIGINAL = value
        End Set
    End Property

    Public Property REGIME_NOVO() As String
        Get
            Return _REGIME_NOVO
        End Get
        Set(ByVal value As String)
            _REGIME_NOVO = value
        End Set
    End Property

    Public Property IMPOSTO_ALCOOL() As Decimal
        Get
            Return _IMPOSTO_ALCOOL
        End Get
        Set(ByVal value As Decimal)
            _IMPOSTO_ALCOOL = value
        End Set
    End Property

    Public Property VERSAO() As Short
        Get
            Return _VERSAO
        End Get
        Set(ByVal value As Short)
            _VERSAO = value
        End Set
    End Property
    Public Property FEGLNEMPRESA() As String
        Get
            Return _FEGLNEMPRESA
        End Get
        Set(ByVal value As String)
            _FEGLNEMPRESA = value
        End Set
    End Property

    Public Property TPDSAFT() As Short
        Get
            Return _TPDSAFT
        End Get
        Set(ByVal value As Short)
            _TPDSAFT = value
        End Set
    End Property
    Public Property HASHCERTIFICATE() As Short
        Get
            Return _HASHCERTIFICATE
        End Get
        Set(ByVal value As Short)
            _HASHCERTIFICATE = value
        End Set
    End Property

    Public Property HASHSIGN() As String
        Get
            Return _HASHSIGN
        End Get
        Set(ByVal value As String)
            _HASHSIGN = value
        End Set
    End Property

    Public Property INVOICENO() As String
        Get
            Return _INVOICENO
        End Get
        Set(ByVal value As String)
            _INVOICENO = value
        End Set
    End Property

    Public Property MANUAL_EXTERNAL_SERIE() As String
        Get
            Return _MANUAL_EXTERNAL_SERIE
        End Get
        Set(ByVal value As String)
            _MANUAL_EXTERNAL_SERIE = value
        End Set
    End Property

    Public Property MANUAL_EXTERNAL_INVOICENO() As String
        Get
            Return _MANUAL_EXTERNAL_INVOICENO
        End Get
        Set(ByVal value As String)
            _MANUAL_EXTERNAL_INVOICENO = value
        End Set
    End Property
    Public Property FEIDDEPTERCEIRO() As String
        Get
            Return _FEIDDEPTERCEIRO
        End Get
        Set(ByVal value As String)
            _FEIDDEPTERCEIRO = value
        End Set
    End Property

    Public Property FETPDOCOUTRO() As String
        Get
            Return _FETPDOCOUTRO
        End Get
        Set(ByVal value As String)
            _FETPDOCOUTRO = value
        End Set
    End Property

    Public Property MATRICULREBOQ() As String
        Get
            Return _MATRICULREBOQ
        End Get
        Set(ByVal value As String)
            _MATRICULREBOQ = value
        End Set
    End Property

    Public Property SUJEITO_FATURASIMPLIFICADA() As Short
        Get
            Return _SUJEITO_FATURASIMPLIFICADA
        End Get
        Set(ByVal value As Short)
            _SUJEITO_FATURASIMPLIFICADA = value
        End Set
    End Property

    Public Property REFERENCE() As String
        Get
            Return _REFERENCE
        End Get
        Set(ByVal value As String)
            _REFERENCE = value
        End Set
    End Property

    Public Property REASON() As String
        Get
            Return _REASON
        End Get
        Set(ByVal value As String)
            _REASON = value
        End Set
    End Property

    Public Property SAFTDOCSTATE() As Short
        Get
            Return _SAFTDOCSTATE
        End Get
        Set(ByVal value As Short)
            _SAFTDOCSTATE = value
        End Set
    End Property

    Public Property SAFTEXPORTFILENAME() As String
        Get
            Return _SAFTEXPORTFILENAME
        End Get
        Set(ByVal value As String)
            _SAFTEXPORTFILENAME = value
        End Set
    End Property

    Public Property ATDOCCODEID() As String
        Get
            Return _ATDOCCODEID
        End Get
        Set(ByVal value As String)
            _ATDOCCODEID = value
        End Set
    End Property

    Public Property ATRETURNCODETYPE() As Short
        Get
            Return _ATRETURNCODETYPE
        End Get
        Set(ByVal value As Short)
            _ATRETURNCODETYPE = value
        End Set
    End Property

    Public Property ATRETURNERROR() As String
        Get
            Return _ATRETURNERROR
        End Get
        Set(ByVal value As String)
            _ATRETURNERROR = value
        End Set
    End Property

    Public Property MORADADSG() As String
        Get
            Return _MORADADSG
        End Get
        Set(ByVal value As String)
            _MORADADSG = value
        End Set
    End Property

    Public Property CDPOSTDSG() As String
        Get
            Return _CDPOSTDSG
        End Get
        Set(ByVal value As String)
            _CDPOSTDSG = value
        End Set
    End Property

    Public Property PAISDSG() As String
        Get
            Return _PAISDSG
        End Get
        Set(ByVal value As String)
            _PAISDSG = value
        End Set
    End Property

    Public Property IGNORE_ORIGINALS() As Short
        Get
            Return _IGNORE_ORIGINALS
        End Get
        Set(ByVal value As Short)
            _IGNORE_ORIGINALS = value
        End Set
    End Property

    Public Property BASE1ADIANTAMENTO() As Decimal
        Get
            Return _BASE1ADIANTAMENTO
        End Get
        Set(ByVal value As Decimal)
            _BASE1ADIANTAMENTO = value
        End Set
    End Property

    Public Property BASE2ADIANTAMENTO() As Decimal
        Get
            Return _BASE2ADIANTAMENTO
        End Get
        Set(ByVal value As Decimal)
            _BASE2ADIANTAMENTO = value
        End Set
    End Property

    Public Property BASE3ADIANTAMENTO() As Decimal
        Get
            Return _BASE3ADIANTAMENTO
        End Get
        Set(ByVal value As Decimal)
            _BASE3ADIANTAMENTO = value
        End Set
    End Property

    Public Property BASE4ADIANTAMENTO() As Decimal
        Get
            Return _BASE4ADIANTAMENTO
        End Get
        Set(ByVal value As Decimal)
            _BASE4ADIANTAMENTO = value
        End Set
    End Property

    Public Property IVA1ADIANTAMENTO() As Decimal
        Get
            Return _IVA1ADIANTAMENTO
        End Get
        Set(ByVal value As Decimal)
            _IVA1ADIANTAMENTO = value
        End Set
    End Property

    Public Property IVA2ADIANTAMENTO() As Decimal
        Get
            Return _IVA2ADIANTAMENTO
        End Get
        Set(ByVal value As Decimal)
            _IVA2ADIANTAMENTO = value
        End Set
    End Property

    Public Property IVA3ADIANTAMENTO() As Decimal
        Get
            Return _IVA3ADIANTAMENTO
        End Get
        Set(ByVal value As Decimal)
            _IVA3ADIANTAMENTO = value
        End Set
    End Property

    Public Property IVA4ADIANTAMENTO() As Decimal
        Get
            Return _IVA4ADIANTAMENTO
        End Get
        Set(ByVal value As Decimal)
            _IVA4ADIANTAMENTO = value
        End Set
    End Property

    Public Property REGIME_IVA_CAIXA() As Short
        Get
            Return _REGIME_IVA_CAIXA
        End Get
        Set(ByVal value As Short)
            _REGIME_IVA_CAIXA = value
        End Set
    End Property

    Public Property SUBMISSIONDATE() As Date
        Get
            Return _SUBMISSIONDATE
        End Get
        Set(ByVal value As Date)
            _SUBMISSIONDATE = value
        End Set
    End Property

    Public Property SUBMISSIONUSER() As String
        Get
            Return _SUBMISSIONUSER
        End Get
        Set(ByVal value As String)
            _SUBMISSIONUSER = value
        End Set
    End Property

    Public Property SUBMISSIONSTATE() As Short
        Get
            Return _SUBMISSIONSTATE
        End Get
        Set(ByVal value As Short)
            _SUBMISSIONSTATE = value
        End Set
    End Property

    Public Property RECTIFICADO() As Short
        Get
            Return _RECTIFICADO
        End Get
        Set(ByVal value As Short)
            _RECTIFICADO = value
        End Set
    End Property

    Public Property ANEXO_40() As Short
        Get
            Return _ANEXO_40
        End Get
        Set(ByVal value As Short)
            _ANEXO_40 = value
        End Set
    End Property

    Public Property ANEXO_41() As Short
        Get
            Return _ANEXO_41
        End Get
        Set(ByVal value As Short)
            _ANEXO_41 = value
        End Set
    End Property

    Public Property PAIS() As String
        Get
            Return _PAIS
        End Get
        Set(ByVal value As String)
            _PAIS = value
        End Set
    End Property

    Public Property ORI_ADIANTAMENTO() As Short
        Get
            Return _ORI_ADIANTAMENTO
        End Get
        Set(ByVal value As Short)
            _ORI_ADIANTAMENTO = value
        End Set
    End Property

    Public Property DH_ENV_CLI() As String
        Get
            Return _DH_ENV_CLI
        End Get
        Set(ByVal value As String)
            _DH_ENV_CLI = value
        End Set
    End Property

    Public Property DH_REC_CLI() As String
        Get
            Return _DH_REC_CLI
        End Get
        Set(ByVal value As String)
            _DH_REC_CLI = value
        End Set
    End Property

    Public Property DH_ENV_AT() As String
        Get
            Return _DH_ENV_AT
        End Get
        Set(ByVal value As String)
            _DH_ENV_AT = value
        End Set
    End Property

    Public Property DH_REC_AT() As String
        Get
            Return _DH_REC_AT
        End Get
        Set(ByVal value As String)
            _DH_REC_AT = value
        End Set
    End Property

    Public Property AT_DOC_STATUS() As Short
        Get
            Return _AT_DOC_STATUS
        End Get
        Set(ByVal value As Short)
            _AT_DOC_STATUS = value
        End Set
    End Property

    Public Property NVIAS_EDI() As Short
        Get
            Return _NVIAS_EDI
        End Get
        Set(ByVal value As Short)
            _NVIAS_EDI = value
        End Set
    End Property

    Public Property NVIAS_FES() As Short
        Get
            Return _NVIAS_FES
        End Get
        Set(ByVal value As Short)
            _NVIAS_FES = value
        End Set
    End Property

    Public Property NUMERO_AUTORIZACAO() As String
        Get
            Return _NUMERO_AUTORIZACAO
        End Get
        Set(ByVal value As String)
            _NUMERO_AUTORIZACAO = value
        End Set
    End Property

    Public Property INVOICESTATUSDATE() As String
        Get
            Return _INVOICESTATUSDATE
        End Get
        Set(ByVal value As String)
            _INVOICESTATUSDATE = value
        End Set
    End Property

    Public Property DTPRESTACAO() As String
        Get
            Return _DTPRESTACAO
        End Get
        Set(ByVal value As String)
            _DTPRESTACAO = value
        End Set
    End Property

    Public Property ANODPIVA() As Short
        Get
            Return _ANODPIVA
        End Get
        Set(ByVal value As Short)
            _ANODPIVA = value
        End Set
    End Property

    Public Property MESDPIVA() As Short
        Get
            Return _MESDPIVA
        End Get
        Set(ByVal value As Short)
            _MESDPIVA = value
        End Set
    End Property

    ''' <summary>
    ''' Rates are stored apart from the bases and tax totals, and nothing here multiplies them
    ''' together. A tax amount worked out from a rate has to be stored by the caller in the matching
    ''' TOTIVA property.
    ''' </summary>
    Public Property TXIVA1() As Decimal
        Get
            Return _TXIVA1
        End Get
        Set(ByVal value As Decimal)
            _TXIVA1 = value
        End Set
    End Property

    Public Property TXIVA2() As Decimal
        Get
            Return _TXIVA2
        End Get
        Set(ByVal value As Decimal)
            _TXIVA2 = value
        End Set
    End Property

    Public Property TXIVA3() As Decimal
        Get
            Return _TXIVA3
        End Get
        Set(ByVal value As Decimal)
            _TXIVA3 = value
        End Set
    End Property

    Public Property TXIVA4() As Decimal
        Get
            Return _TXIVA4
        End Get
        Set(ByVal value As Decimal)
            _TXIVA4 = value
        End Set
    End Property

    Public Property CABIMENTO_EDI() As String
        Get
            Return _CABIMENTO_EDI
        End Get
        Set(ByVal value As String)
            _CABIMENTO_EDI = value
        End Set
    End Property

    Public Property CONTRATO_EDI() As String
        Get
            Return _CONTRATO_EDI
        End Get
        Set(ByVal value As String)
            _CONTRATO_EDI = value
        End Set
    End Property

    Public Property COMPROMISSO_EDI() As String
        Get
            Return _COMPROMISSO_EDI
        End Get
        Set(ByVal value As String)
            _COMPROMISSO_EDI = value
        End Set
    End Property

    Public Property PROJETO() As String
        Get
            Return _PROJETO
        End Get
        Set(ByVal value As String)
            _PROJETO = value
        End Set
    End Property

    Public Property ATCUD() As String
        Get
            Return _ATCUD
        End Get
        Set(ByVal value As String)
            _ATCUD = value
        End Set
    End Property

    Public Property QRCODETEXT() As String
        Get
            Return _QRCODETEXT
        End Get
        Set(ByVal value As String)
            _QRCODETEXT = value
        End Set
    End Property

    Public Property CIUSPT_CODE() As Short
        Get
            Return _CIUSPT_CODE
        End Get
        Set(ByVal value As Short)
            _CIUSPT_CODE = value
        End Set
    End Property

    Public Property CIUSPT_ERROR() As String
        Get
            Return _CIUSPT_ERROR
        End Get
        Set(ByVal value As String)
            _CIUSPT_ERROR = value
        End Set
    End Property

    Public Property CIUSPT_DESCRIPTION() As String
        Get
            Return _CIUSPT_DESCRIPTION
        End Get
        Set(ByVal value As String)
            _CIUSPT_DESCRIPTION = value
        End Set
    End Property

    Public Property CIUSPT_ISFINAL() As Short
        Get
            Return _CIUSPT_ISFINAL
        End Get
        Set(ByVal value As Short)
            _CIUSPT_ISFINAL = value
        End Set
    End Property

    Public Property CIUSPT_STATUSDATE() As String
        Get
            Return _CIUSPT_STATUSDATE
        End Get
        Set(ByVal value As String)
            _CIUSPT_STATUSDATE = value
        End Set
    End Property
    Public Property ENTIDADECIUSPT() As Short
        Get
            Return _ENTIDADECIUSPT
        End Get
        Set(ByVal value As Short)
            _ENTIDADECIUSPT = value
        End Set
    End Property
    Public Property STATUSAT() As Short
        Get
            Return _STATUSAT
        End Get
        Set(ByVal value As Short)
            _STATUSAT = value
        End Set
    End Property
    Public Property AT_ATUALIZA_10_22() As Short
        Get
            Return _AT_ATUALIZA_10_22
        End Get
        Set(ByVal value As Short)
            _AT_ATUALIZA_10_22 = value
        End Set
    End Property

#End Region

End Class
