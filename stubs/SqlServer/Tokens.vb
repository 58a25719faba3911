' Part of the SQL Server stand-in: writes TDS tokens and values, and reads the values of RPC
' parameters.
Imports System.IO
Imports System.Numerics
Imports System.Text

''' <summary>
''' One answer's token stream, written in little-endian order as TDS wants.
''' </summary>
Friend Class Tokens
    Inherits BinaryWriter

    ''' <summary>Latin1_General, case- and accent-insensitive, code page 1252.</summary>
    Friend Shared ReadOnly Colacao As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    Public Sub New()
        MyBase.New(New MemoryStream, Encoding.Unicode)
    End Sub

    Friend Function Bytes() As Byte()
        Flush()
        Return CType(BaseStream, MemoryStream).ToArray()
    End Function

    Friend Sub BVarchar(ByVal s As String)
        Write(CByte(s.Length))
        Write(Encoding.Unicode.GetBytes(s))
    End Sub

    Friend Sub UsVarchar(ByVal s As String)
        Write(CUShort(s.Length))
        Write(Encoding.Unicode.GetBytes(s))
    End Sub

    ''' <summary>A token whose body starts with its length in two bytes.</summary>
    Friend Sub ComComprimento(ByVal token As Byte, ByVal corpo As Action(Of Tokens))
        Dim t As New Tokens
        corpo(t)
        Dim b As Byte() = t.Bytes()
        Write(token)
        Write(CUShort(b.Length))
        Write(b)
    End Sub

    Friend Sub EnvChange(ByVal tipo As Byte, ByVal novo As String, ByVal antigo As String)
        ComComprimento(&HE3, Sub(t)
                                 t.Write(tipo)
                                 t.BVarchar(novo)
                                 t.BVarchar(antigo)
                             End Sub)
    End Sub

    Friend Sub Erro(ByVal numero As Integer, ByVal classe As Byte, ByVal mensagem As String)
        ComComprimento(&HAA, Sub(t)
                                 t.Write(numero)
                                 t.Write(CByte(1))
                                 t.Write(classe)
                                 t.UsVarchar(mensagem)
                                 ' The server name is always lanleLix, the procedure name is empty
                                 ' and the line is always 1, where SQL Server sends the real ones.
                                 t.BVarchar("lanleLix")
                                 t.BVarchar("")
                                 t.Write(1)
                             End Sub)
    End Sub

    Friend Const DONE_MORE As UShort = &H1, DONE_ERROR As UShort = &H2, DONE_COUNT As UShort = &H10, DONE_ATTN As UShort = &H20

    ''' <summary>DONE (FD), DONEPROC (FE) or DONEINPROC (FF); comando C1 marks a select.</summary>
    Friend Sub Done(ByVal token As Byte, ByVal estado As UShort, ByVal comando As UShort, ByVal linhas As Long)
        Write(token)
        Write(estado)
        Write(comando)
        Write(linhas)
    End Sub

    ''' <summary>
    ''' COLMETADATA for the columns, each as the TDS type that keeps its .NET type.
    ''' </summary>
    Friend Sub Metadados(ByVal colunas As List(Of Coluna))
        Write(CByte(&H81))
        Write(CUShort(colunas.Count))
        For Each c As Coluna In colunas
            Write(0)
            Write(c.Flags)
            Write(c.Tipo)
            Select Case c.Tipo
                Case &H26, &H68, &H6D, &H6F
                    Write(CByte(c.Tamanho))
                Case &H6A
                    ' Precision is always 38, with the scale taken from the values, where SQL
                    ' Server reports the column's declared precision and scale.
                    Write(CByte(17))
                    Write(CByte(38))
                    Write(c.Escala)
                Case &HE7
                    Write(CUShort(c.Tamanho))
                    ' The collation is the same fixed one for every column, where SQL Server sends
                    ' each column's own collation.
                    Write(Colacao)
                Case &HA5
                    Write(CUShort(c.Tamanho))
            End Select
            BVarchar(c.Nome)
        Next
    End Sub

    Friend Sub Linha(ByVal colunas As List(Of Coluna), ByVal valores As Object())
        Write(CByte(&HD1))
        For i As Integer = 0 To colunas.Count - 1
            Valor(colunas(i), valores(i))
        Next
    End Sub

    Private Sub Valor(ByVal c As Coluna, ByVal v As Object)
        Dim nulo As Boolean = v Is Nothing OrElse TypeOf v Is DBNull
        Select Case c.Tipo
            Case &HE7, &HA5
                Dim b As Byte() = If(nulo, Nothing, If(c.Tipo = &HA5, CType(v, Byte()), Encoding.Unicode.GetBytes(Convert.ToString(v, Globalization.CultureInfo.InvariantCulture))))
                If c.Tamanho <> &HFFFF Then
                    Write(If(nulo, CUShort(&HFFFF), CUShort(b.Length)))
                    If Not nulo Then Write(b)
                ElseIf nulo Then
                    Write(ULong.MaxValue)
                Else
                    Write(CULng(b.Length))
                    If b.Length > 0 Then
                        Write(b.Length)
                        Write(b)
                    End If
                    Write(0)
                End If
            Case Else
                If nulo Then
                    Write(CByte(0))
                    Return
                End If
                Select Case c.Tipo
                    Case &H26
                        Write(CByte(c.Tamanho))
                        Select Case c.Tamanho
                            Case 2 : Write(Convert.ToInt16(v))
                            Case 4 : Write(Convert.ToInt32(v))
                            Case Else : Write(Convert.ToInt64(v))
                        End Select
                    Case &H68
                        Write(CByte(1))
                        Write(CBool(v))
                    Case &H6D
                        Write(CByte(c.Tamanho))
                        If c.Tamanho = 4 Then Write(CSng(v)) Else Write(CDbl(v))
                    Case &H6F
                        Dim d As DateTime = CDate(v)
                        Write(CByte(8))
                        Write(CInt((d.Date - New DateTime(1900, 1, 1)).TotalDays))
                        Write(CUInt(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3)))
                    Case &H6A
                        Dim n As BigInteger = Reescala(CDec(v), c.Escala)
                        Write(CByte(17))
                        Write(CByte(If(n.Sign < 0, 0, 1)))
                        Dim b As Byte() = BigInteger.Abs(n).ToByteArray()
                        Array.Resize(b, 16)
                        Write(b)
                End Select
        End Select
    End Sub

    Friend Shared Function Escala(ByVal d As Decimal) As Byte
        Return CByte((Decimal.GetBits(d)(3) >> 16) And &HFF)
    End Function

    ''' <summary>The decimal as a whole number of 10^-alvo units.</summary>
    Private Shared Function Reescala(ByVal d As Decimal, ByVal alvo As Byte) As BigInteger
        Dim bits As Integer() = Decimal.GetBits(d)
        Dim n As BigInteger = (New BigInteger(CUInt(bits(2) And &HFFFFFFFFL)) << 64) + (New BigInteger(CUInt(bits(1) And &HFFFFFFFFL)) << 32) + New BigInteger(CUInt(bits(0) And &HFFFFFFFFL))
        If bits(3) < 0 Then n = -n
        Dim e As Integer = alvo - Escala(d)
        Return If(e >= 0, n * BigInteger.Pow(10, e), n / BigInteger.Pow(10, -e))
    End Function

    ''' <summary>
    ''' Reads one RPC parameter's TYPE_INFO and value, as a .NET value (DBNull for NULL).
    ''' </summary>
    Friend Shared Function LerValor(ByVal r As BinaryReader) As Object
        Dim tipo As Byte = r.ReadByte()
        Select Case tipo
            Case &H30 : Return r.ReadByte()
            Case &H34 : Return r.ReadInt16()
            Case &H38 : Return r.ReadInt32()
            Case &H7F : Return r.ReadInt64()
            Case &H32 : Return r.ReadByte() <> 0
            Case &H3E : Return r.ReadDouble()
            Case &H3B : Return r.ReadSingle()
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24
                r.ReadByte()
                Dim n As Integer = r.ReadByte()
                If n = 0 Then Return DBNull.Value
                Select Case tipo
                    Case &H26
                        Select Case n
                            Case 1 : Return r.ReadByte()
                            Case 2 : Return r.ReadInt16()
                            Case 4 : Return r.ReadInt32()
                            Case Else : Return r.ReadInt64()
                        End Select
                    Case &H68 : Return r.ReadByte() <> 0
                    Case &H6D : Return If(n = 4, CDbl(r.ReadSingle()), r.ReadDouble())
                    Case &H6E
                        If n = 4 Then Return r.ReadInt32() / 10000D
                        Dim alto As Long = r.ReadInt32()
                        Return ((alto << 32) Or r.ReadUInt32()) / 10000D
                    Case &H24 : Return New Guid(r.ReadBytes(16))
                    Case Else
                        If n = 4 Then Return New DateTime(1900, 1, 1).AddDays(r.ReadUInt16()).AddMinutes(r.ReadUInt16())
                        Return New DateTime(1900, 1, 1).AddDays(r.ReadInt32()).AddMilliseconds(Math.Round(r.ReadUInt32() / 0.3))
                End Select
            Case &H6A, &H6C
                r.ReadByte()
                r.ReadByte()
                Dim escala As Integer = r.ReadByte()
                Dim n As Integer = r.ReadByte()
                If n = 0 Then Return DBNull.Value
                Dim positivo As Boolean = r.ReadByte() = 1
                Dim b As Byte() = r.ReadBytes(n - 1)
                Array.Resize(b, b.Length + 1)
                Dim valor As Decimal = CDec(New BigInteger(b).ToString()) / CDec(BigInteger.Pow(10, escala).ToString())
                Return If(positivo, valor, -valor)
            Case &H28
                Dim n As Integer = r.ReadByte()
                If n = 0 Then Return DBNull.Value
                Return New DateTime(1, 1, 1).AddDays(Dias(r))
            Case &H29, &H2A, &H2B
                Dim escala As Integer = r.ReadByte()
                Dim n As Integer = r.ReadByte()
                If n = 0 Then Return DBNull.Value
                Dim tb As Byte() = r.ReadBytes(If(escala <= 2, 3, If(escala <= 4, 4, 5)))
                Array.Resize(tb, 8)
                Dim hora As New TimeSpan(BitConverter.ToInt64(tb, 0) * CLng(Math.Pow(10, 7 - escala)))
                If tipo = &H29 Then Return hora
                Dim d As DateTime = New DateTime(1, 1, 1).AddDays(Dias(r)) + hora
                If tipo = &H2A Then Return d
                Dim minutos As Short = r.ReadInt16()
                Return New DateTimeOffset(d.AddMinutes(minutos), TimeSpan.FromMinutes(minutos))
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD
                Dim maximo As Integer = r.ReadUInt16()
                Dim texto As Boolean = tipo <> &HA5 AndAlso tipo <> &HAD
                ' The parameter's collation is skipped, and varchar is decoded as Latin1 whatever
                ' the collation says, where SQL Server uses the collation's code page (for 1252,
                ' bytes &H80–&H9F differ from Latin1).
                If texto Then r.ReadBytes(5)
                Dim b As Byte()
                If maximo = &HFFFF Then
                    If r.ReadUInt64() = ULong.MaxValue Then Return DBNull.Value
                    Dim ms As New MemoryStream
                    Do
                        Dim parte As Integer = r.ReadInt32()
                        If parte = 0 Then Exit Do
                        ms.Write(r.ReadBytes(parte))
                    Loop
                    b = ms.ToArray()
                Else
                    Dim n As Integer = r.ReadUInt16()
                    If n = &HFFFF Then Return DBNull.Value
                    b = r.ReadBytes(n)
                End If
                If Not texto Then Return b
                Return If(tipo = &HE7 OrElse tipo = &HEF, Encoding.Unicode.GetString(b), Encoding.Latin1.GetString(b))
            Case Else
                ' Types such as xml or table-valued parameters end here; the exception reaches
                ' Corre, which drops the connection, where SQL Server would accept them.
                Throw New NotSupportedException("TDS type 0x" & tipo.ToString("X2") & " is not supported by the stand-in")
        End Select
    End Function

    Private Shared Function Dias(ByVal r As BinaryReader) As Integer
        Dim b As Byte() = r.ReadBytes(3)
        Return b(0) Or (CInt(b(1)) << 8) Or (CInt(b(2)) << 16)
    End Function

End Class

''' <summary>One result column: its name, TDS type, length or scale, and browse-mode facts.</summary>
Friend Class Coluna
    Friend Nome As String
    Friend Tipo As Byte
    Friend Tamanho As Integer
    Friend Escala As Byte
    Friend Flags As UShort = &H1
    Friend Tabela As Integer
    Friend Chave As Boolean
    Friend NomeBase As String
End Class
