' Stand-in for SQL Server (stubs/README.md): the TDS wire format - packets, the tokens of a reply,
' and the typed values that RPC parameters carry.
Imports System.Net.Sockets
Imports System.Numerics

''' <summary>Packets of TDS: a message is one or more packets, the last one with status EOM.</summary>
Public Class TdsSpojenie
    Public ReadOnly Stream As NetworkStream
    Public PacketSize As Integer = 4096
    Private mPacketId As Byte = 1

    Public Sub New(s As NetworkStream)
        Stream = s
    End Sub

    Private Function CitajPresne(n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Dim pos = 0
        While pos < n
            Dim r = Stream.Read(b, pos, n - pos)
            If r <= 0 Then Return Nothing
            pos += r
        End While
        Return b
    End Function

    ''' <summary>Reads one whole message; Nothing when the client closed the connection.</summary>
    Public Function CitajSpravu(ByRef typ As Byte, ByRef status As Byte) As Byte()
        Dim ms As New MemoryStream
        Dim prvy = True
        Do
            Dim h = CitajPresne(8)
            If h Is Nothing Then Return Nothing
            If prvy Then typ = h(0) : status = h(1) : prvy = False
            Dim dlzka = (CInt(h(2)) << 8) Or h(3)
            If dlzka > 8 Then
                Dim d = CitajPresne(dlzka - 8)
                If d Is Nothing Then Return Nothing
                ms.Write(d, 0, d.Length)
            End If
            If (h(1) And 1) = 1 Then Exit Do
        Loop
        Return ms.ToArray()
    End Function

    Public Sub Posli(typ As Byte, data As Byte())
        Dim max = PacketSize - 8
        Dim pos = 0
        Do
            Dim n = Math.Min(max, data.Length - pos)
            Dim posledny = pos + n >= data.Length
            Dim p(n + 7) As Byte
            p(0) = typ : p(1) = If(posledny, CByte(1), CByte(0))
            p(2) = CByte((n + 8) >> 8) : p(3) = CByte((n + 8) And 255)
            ' Bytes 4 and 5 of the header, the SPID, are always 0 and 51 here, so every packet
            ' names the same session, whereas SQL Server puts the real process id of the
            ' connection there.
            p(4) = 0 : p(5) = 51 : p(6) = mPacketId : p(7) = 0
            mPacketId = CByte((mPacketId + 1) And 255)
            Array.Copy(data, pos, p, 8, n)
            Stream.Write(p, 0, p.Length)
            pos += n
            If posledny Then Exit Do
        Loop
        Stream.Flush()
    End Sub
End Class

''' <summary>Builds the tokens of one reply (tabular result).</summary>
Public Class TdsOdpoved
    Public ReadOnly B As New MemoryStream
    Public Shared ReadOnly Kolacia As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    Public Sub U8(v As Integer)
        B.WriteByte(CByte(v And 255))
    End Sub
    Public Sub U16(v As Integer)
        U8(v) : U8(v >> 8)
    End Sub
    Public Sub U32(v As Long)
        Bytes(BitConverter.GetBytes(CUInt(v And &HFFFFFFFFL)))
    End Sub
    Public Sub U64(v As Long)
        Bytes(BitConverter.GetBytes(v))
    End Sub
    Public Sub Bytes(data As Byte())
        B.Write(data, 0, data.Length)
    End Sub
    Public Sub BVarchar(s As String)
        s = If(s, "")
        U8(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Sub UsVarchar(s As String)
        s = If(s, "")
        U16(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub

    Public Sub EnvChange(typ As Integer, nova As Byte(), stara As Byte())
        U8(&HE3) : U16(3 + nova.Length + stara.Length)
        U8(typ) : U8(nova.Length) : Bytes(nova) : U8(stara.Length) : Bytes(stara)
    End Sub
    Public Sub EnvChangeText(typ As Integer, nova As String, stara As String)
        Dim n = Encoding.Unicode.GetBytes(nova), s = Encoding.Unicode.GetBytes(stara)
        U8(&HE3) : U16(3 + n.Length + s.Length)
        U8(typ) : U8(nova.Length) : Bytes(n) : U8(stara.Length) : Bytes(s)
    End Sub

    ''' <summary>ERROR (&HAA) or INFO (&HAB) token.</summary>
    Public Sub Sprava(token As Integer, cislo As Integer, trieda As Integer, text As String)
        Dim t = Encoding.Unicode.GetBytes(text)
        Dim server = Encoding.Unicode.GetBytes("DbStandIn")
        U8(token) : U16(4 + 1 + 1 + 2 + t.Length + 1 + server.Length + 1 + 4)
        ' The state is always 1, the procedure name always empty and the line number always 1,
        ' whereas SQL Server reports the real ones for the statement that raised the message.
        U32(cislo) : U8(1) : U8(trieda)
        U16(text.Length) : Bytes(t)
        U8(9) : Bytes(server)
        U8(0) : U32(1)
    End Sub

    Public Sub Done(token As Integer, status As Integer, prikaz As Integer, pocet As Long)
        U8(token) : U16(status) : U16(prikaz) : U64(pocet)
    End Sub
End Class

''' <summary>Reads the values of an RPC request.</summary>
Public Class TdsCitac
    Public ReadOnly D As Byte()
    Public Pos As Integer

    Public Sub New(d As Byte(), Optional pos As Integer = 0)
        Me.D = d : Me.Pos = pos
    End Sub
    Public Function Koniec() As Boolean
        Return Pos >= D.Length
    End Function
    Public Function U8() As Integer
        Pos += 1 : Return D(Pos - 1)
    End Function
    Public Function U16() As Integer
        Pos += 2 : Return BitConverter.ToUInt16(D, Pos - 2)
    End Function
    Public Function I32() As Integer
        Pos += 4 : Return BitConverter.ToInt32(D, Pos - 4)
    End Function
    Public Function I64() As Long
        Pos += 8 : Return BitConverter.ToInt64(D, Pos - 8)
    End Function
    Public Function Bytes(n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Array.Copy(D, Pos, b, 0, n) : Pos += n
        Return b
    End Function
    Public Function Ucs2(znakov As Integer) As String
        Dim s = Encoding.Unicode.GetString(D, Pos, znakov * 2)
        Pos += znakov * 2 : Return s
    End Function
    Public Function BVarchar() As String
        Return Ucs2(U8())
    End Function

    ''' <summary>Skips ALL_HEADERS (TDS 7.2+) at the start of a batch, RPC or transaction request.</summary>
    Public Sub PreskocHlavicky()
        If D.Length >= 4 Then
            Dim celkom = BitConverter.ToInt32(D, 0)
            If celkom >= 4 AndAlso celkom <= D.Length Then Pos = celkom
        End If
    End Sub

    ''' <summary>A TYPE_INFO followed by its value; returns the value (DBNull for NULL).</summary>
    Public Function Hodnota() As Object
        Dim typ = U8()
        Select Case typ
            Case &H1F : Return DBNull.Value
            Case &H30 : Return CByte(U8())
            Case &H32 : Return U8() <> 0
            Case &H34 : Return CShort(U16() - If(D(Pos - 1) >= 128, 65536, 0))
            Case &H38 : Return I32()
            Case &H7F : Return I64()
            Case &H3E : Pos += 8 : Return BitConverter.ToDouble(D, Pos - 8)
            Case &H3B : Pos += 4 : Return CDbl(BitConverter.ToSingle(D, Pos - 4))
            Case &H3D : Return CasZDni(I32(), I32())
            Case &H3C : Return Penaze(8)
            Case &H7A : Return Penaze(4)
            Case &H3A : Return New DateTime(1900, 1, 1).AddDays(U16()).AddMinutes(U16())
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24  ' INTN, BITN, FLTN, MONEYN, DATETIMN, GUID
                U8()
                Dim n = U8()
                If n = 0 Then Return DBNull.Value
                Select Case typ
                    Case &H26
                        Select Case n
                            Case 1 : Return CByte(U8())
                            Case 2 : Pos += 2 : Return BitConverter.ToInt16(D, Pos - 2)
                            Case 4 : Return I32()
                            Case Else : Return I64()
                        End Select
                    Case &H68 : Return U8() <> 0
                    Case &H6D
                        If n = 4 Then Pos += 4 : Return CDbl(BitConverter.ToSingle(D, Pos - 4))
                        Pos += 8 : Return BitConverter.ToDouble(D, Pos - 8)
                    Case &H6E : Pos -= 1 : Return Penaze(U8())
                    Case &H24 : Return New Guid(Bytes(16))
                    Case Else
                        If n = 4 Then Return New DateTime(1900, 1, 1).AddDays(U16()).AddMinutes(U16())
                        Return CasZDni(I32(), I32())
                End Select
            Case &H6A, &H6C  ' DECIMALN, NUMERICN
                U8() : U8()
                Dim mierka = U8()
                Dim n = U8()
                If n = 0 Then Return DBNull.Value
                Dim znamienko = U8()
                Dim mag = New BigInteger(Bytes(n - 1).Concat({CByte(0)}).ToArray())
                Dim v = CDec(mag) / CDec(Math.Pow(10, mierka))
                Return If(znamienko = 1, v, -v)
            Case &H28  ' DATEN
                Dim n = U8()
                If n = 0 Then Return DBNull.Value
                Return New DateTime(1, 1, 1).AddDays(Dni3())
            Case &H29, &H2A, &H2B  ' TIMEN, DATETIME2N, DATETIMEOFFSETN
                Dim mierka = U8()
                Dim n = U8()
                If n = 0 Then Return DBNull.Value
                Dim dlzkaCasu = If(mierka <= 2, 3, If(mierka <= 4, 4, 5))
                Dim b = Bytes(dlzkaCasu).Concat({CByte(0), CByte(0), CByte(0), CByte(0)}).ToArray()
                Dim tiky = BitConverter.ToInt64(b, 0) * CLng(Math.Pow(10, 7 - mierka))
                If typ = &H29 Then Return New TimeSpan(tiky)
                Dim dt = New DateTime(1, 1, 1).AddDays(Dni3()).AddTicks(tiky)
                ' The two offset bytes are skipped, and the date and time, which DATETIMEOFFSET
                ' carries in UTC, come back as a plain DateTime. SQL Server keeps the offset with
                ' the value.
                If typ = &H2B Then Pos += 2
                Return dt
            Case &HA7, &HAF, &HE7, &HEF, &HA5, &HAD  ' varchar, char, nvarchar, nchar, varbinary, binary
                Dim maxDlzka = U16()
                Dim znaky = typ <> &HA5 AndAlso typ <> &HAD
                If znaky Then Pos += 5
                Dim data As Byte()
                If maxDlzka = &HFFFF Then
                    data = Plp()
                Else
                    Dim n = U16()
                    data = If(n = &HFFFF, Nothing, Bytes(n))
                End If
                If data Is Nothing Then Return DBNull.Value
                If Not znaky Then Return data
                If typ = &HE7 OrElse typ = &HEF Then Return Encoding.Unicode.GetString(data)
                ' The five collation bytes skipped above, and those skipped for text, are not
                ' used. Single-byte text is always read as Latin-1, whereas SQL Server decodes it
                ' with the code page of its collation.
                Return Encoding.Latin1.GetString(data)
            Case &H23, &H63, &H22  ' text, ntext, image
                I32()
                If typ <> &H22 Then Pos += 5
                Dim n = I32()
                If n = -1 Then Return DBNull.Value
                Dim data = Bytes(n)
                If typ = &H22 Then Return data
                Return If(typ = &H63, Encoding.Unicode.GetString(data), Encoding.Latin1.GetString(data))
            Case Else
                ' Other types that SQL Server accepts as parameters, such as sql_variant, xml and
                ' table-valued parameters, end the call with NotSupportedException here.
                Throw New NotSupportedException("Parameter type 0x" & typ.ToString("X2") & " is not supported by the stand-in.")
        End Select
    End Function

    Private Function Dni3() As Integer
        Dim b = Bytes(3)
        Return b(0) Or (CInt(b(1)) << 8) Or (CInt(b(2)) << 16)
    End Function

    Private Function Penaze(n As Integer) As Decimal
        If n = 4 Then Return CDec(I32()) / 10000D
        Dim hi = CLng(I32()), lo = CLng(CUInt(I32() And &HFFFFFFFFL))
        Return CDec((hi << 32) Or lo) / 10000D
    End Function

    Private Function Plp() As Byte()
        Dim celkom = I64()
        If celkom = -1 Then Return Nothing
        Dim ms As New MemoryStream
        Do
            Dim n = I32()
            If n = 0 Then Exit Do
            ms.Write(D, Pos, n) : Pos += n
        Loop
        Return ms.ToArray()
    End Function

    Public Shared Function CasZDni(dni As Integer, tiky As Integer) As DateTime
        Return New DateTime(1900, 1, 1).AddDays(dni).AddMilliseconds(Math.Round(CLng(CUInt(tiky And &HFFFFFFFFL)) * 10 / 3.0))
    End Function
End Class
