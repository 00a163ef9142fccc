' Stand-in for SQL Server's wire protocol (TDS 7.x, the part System.Data.SqlClient uses): packets, the
' reading of client messages and the writing of the server's tokens.
Imports System.Net.Sockets
Imports System.Numerics

''' <summary>One client message (one or more packets up to the end-of-message bit).</summary>
Friend Class TdsMessage
    Public PacketType As Byte
    Public Status As Byte
    Public Data As Byte()
End Class

Friend Module TdsPackets
    Public Const PktSqlBatch As Byte = 1, PktRpc As Byte = 3, PktReply As Byte = 4, PktAttention As Byte = 6
    Public Const PktTransaction As Byte = 14, PktLogin7 As Byte = 16, PktPrelogin As Byte = 18

    ''' <summary>Reads one whole message, or Nothing when the client has closed the connection.</summary>
    Public Function ReadMessage(s As NetworkStream) As TdsMessage
        Dim body As New MemoryStream()
        Dim msg As New TdsMessage()
        Dim header(7) As Byte
        Do
            If Not ReadFully(s, header, 8) Then Return Nothing
            msg.PacketType = header(0)
            msg.Status = header(1)
            Dim length As Integer = (CInt(header(2)) << 8) Or header(3)
            Dim part(length - 9) As Byte
            If Not ReadFully(s, part, length - 8) Then Return Nothing
            body.Write(part, 0, length - 8)
        Loop Until (header(1) And 1) = 1
        msg.Data = body.ToArray()
        Return msg
    End Function

    Private Function ReadFully(s As NetworkStream, buf As Byte(), count As Integer) As Boolean
        Dim got As Integer = 0
        While got < count
            Dim n As Integer = s.Read(buf, got, count - got)
            If n <= 0 Then Return False
            got += n
        End While
        Return True
    End Function
End Module

''' <summary>Reads the little-endian fields of a client message.</summary>
Friend Class TdsReader
    Private ReadOnly b As Byte()
    Public Pos As Integer

    Public Sub New(data As Byte(), Optional start As Integer = 0)
        b = data
        Pos = start
    End Sub

    Public ReadOnly Property AtEnd As Boolean
        Get
            Return Pos >= b.Length
        End Get
    End Property

    Public Function Peek() As Byte
        Return b(Pos)
    End Function
    Public Function Byte1() As Byte
        Pos += 1
        Return b(Pos - 1)
    End Function
    Public Function UShort2() As Integer
        Pos += 2
        Return BitConverter.ToUInt16(b, Pos - 2)
    End Function
    Public Function Int4() As Integer
        Pos += 4
        Return BitConverter.ToInt32(b, Pos - 4)
    End Function
    Public Function UInt4() As UInteger
        Pos += 4
        Return BitConverter.ToUInt32(b, Pos - 4)
    End Function
    Public Function Int8() As Long
        Pos += 8
        Return BitConverter.ToInt64(b, Pos - 8)
    End Function
    Public Function Bytes(n As Integer) As Byte()
        Dim r(n - 1) As Byte
        Array.Copy(b, Pos, r, 0, n)
        Pos += n
        Return r
    End Function
    ''' <summary>UCS-2 text of n characters.</summary>
    Public Function Chars(n As Integer) As String
        Pos += 2 * n
        Return Encoding.Unicode.GetString(b, Pos - 2 * n, 2 * n)
    End Function
    Public Function BVarChar() As String
        Return Chars(Byte1())
    End Function
    ''' <summary>ALL_HEADERS (TDS 7.2 and later) in front of batches, RPCs and transaction requests.</summary>
    Public Sub SkipAllHeaders()
        Dim total As Integer = BitConverter.ToInt32(b, Pos)
        If total >= 4 AndAlso Pos + total <= b.Length Then Pos += total
    End Sub
    ''' <summary>A partially length-prefixed value (max types): Nothing for NULL.</summary>
    Public Function Plp() As Byte()
        Dim total As Long = Int8()
        If total = -1 Then Return Nothing
        Dim ms As New MemoryStream()
        Do
            Dim chunk As Integer = Int4()
            If chunk = 0 Then Exit Do
            ms.Write(b, Pos, chunk)
            Pos += chunk
        Loop
        Return ms.ToArray()
    End Function
End Class

''' <summary>Builds the server's reply (tokens) and sends it in packets of the agreed size.</summary>
Friend Class TdsWriter
    ' Latin1_General_CI_AS style collation: LCID 1033, case-insensitive, accent-sensitive (code page 1252).
    Public Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Public Const DoneFinal As Integer = 0, DoneMore As Integer = 1, DoneError As Integer = 2
    Public Const DoneCount As Integer = &H10, DoneAttn As Integer = &H20
    Public Const CmdSelect As Integer = &HC1, CmdInsert As Integer = &HC3

    Private ms As New MemoryStream()
    Public PacketSize As Integer = 4096

    Public Sub Byte1(v As Integer)
        ms.WriteByte(CByte(v And &HFF))
    End Sub
    Public Sub UShort2(v As Integer)
        Byte1(v) : Byte1(v >> 8)
    End Sub
    Public Sub Int4(v As Integer)
        ms.Write(BitConverter.GetBytes(v), 0, 4)
    End Sub
    Public Sub Int8(v As Long)
        ms.Write(BitConverter.GetBytes(v), 0, 8)
    End Sub
    Public Sub Raw(v As Byte())
        ms.Write(v, 0, v.Length)
    End Sub
    Public Sub BVarChar(s As String)
        Byte1(s.Length) : Raw(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Sub UsVarChar(s As String)
        UShort2(s.Length) : Raw(Encoding.Unicode.GetBytes(s))
    End Sub

    ''' <summary>Writes a token whose body starts with a USHORT length, filled in afterwards.</summary>
    Private Sub LengthToken(token As Integer, body As Action)
        Byte1(token)
        Dim at As Long = ms.Position
        UShort2(0)
        body()
        Dim length As Integer = CInt(ms.Position - at - 2)
        ms.Position = at
        UShort2(length)
        ms.Position = ms.Length
    End Sub

    Public Sub EnvChange(kind As Integer, newValue As String, oldValue As String)
        LengthToken(&HE3, Sub()
                              Byte1(kind) : BVarChar(newValue) : BVarChar(oldValue)
                          End Sub)
    End Sub
    Public Sub EnvChangeBytes(kind As Integer, newValue As Byte(), oldValue As Byte())
        LengthToken(&HE3, Sub()
                              Byte1(kind)
                              Byte1(newValue.Length) : Raw(newValue)
                              Byte1(oldValue.Length) : Raw(oldValue)
                          End Sub)
    End Sub

    Public Sub LoginAck(tdsVersion As UInteger)
        LengthToken(&HAD, Sub()
                              Byte1(1) ' SQL_TSQL
                              Byte1(CInt(tdsVersion >> 24)) : Byte1(CInt(tdsVersion >> 16)) : Byte1(CInt(tdsVersion >> 8)) : Byte1(CInt(tdsVersion))
                              ' Product name and version are fixed strings here, where SQL Server
                              ' reports its own build, so whatever a client derives from the login
                              ' acknowledgement always matches this one version.
                              BVarChar("Microsoft SQL Server")
                              Byte1(11) : Byte1(0) : Byte1(8) : Byte1(&H34) ' 11.0.2100
                          End Sub)
    End Sub

    Public Sub [Error](number As Integer, cls As Integer, message As String)
        LengthToken(&HAA, Sub()
                              Int4(number) : Byte1(1) : Byte1(cls)
                              ' Server name is a constant, procedure name is empty, and line
                              ' number and state are always 1; SQL Server fills these from the
                              ' statement that failed.
                              UsVarChar(message) : BVarChar("quanerex") : BVarChar("") : Int4(1)
                          End Sub)
    End Sub

    Public Sub Done(status As Integer, curCmd As Integer, rowCount As Long, Optional token As Integer = &HFD)
        Byte1(token) : UShort2(status) : UShort2(curCmd) : Int8(rowCount)
    End Sub

    Public Sub ReturnStatus(value As Integer)
        Byte1(&H79) : Int4(value)
    End Sub

    ''' <summary>PLP body: total length, one chunk, terminator (NULL is all ones).</summary>
    Public Sub Plp(v As Byte())
        If v Is Nothing Then
            Int8(-1)
            Return
        End If
        Int8(v.Length)
        If v.Length > 0 Then Int4(v.Length) : Raw(v)
        Int4(0)
    End Sub

    ''' <summary>DECIMALN value of 17 bytes: sign, then the unscaled integer in 16 little-endian bytes.</summary>
    Public Sub DecimalValue(d As Decimal, scale As Integer)
        Dim txt As String = Decimal.Round(d, scale, MidpointRounding.AwayFromZero).ToString("F" & scale, Globalization.CultureInfo.InvariantCulture)
        Dim negative As Boolean = txt.StartsWith("-")
        Dim unscaled As BigInteger = BigInteger.Parse(txt.Replace("-", "").Replace(".", ""), Globalization.CultureInfo.InvariantCulture)
        Dim le As Byte() = unscaled.ToByteArray()
        Dim sixteen(15) As Byte
        Array.Copy(le, sixteen, Math.Min(16, le.Length))
        Byte1(17) : Byte1(If(negative, 0, 1)) : Raw(sixteen)
    End Sub

    ''' <summary>DATETIME value: days since 1900-01-01 and three-hundredths of a second since midnight.</summary>
    Public Sub DateTimeValue(dt As DateTime)
        Dim days As Integer = CInt((dt.Date - New DateTime(1900, 1, 1)).TotalDays)
        Dim ticks As Long = CLng(Math.Floor(dt.TimeOfDay.TotalMilliseconds * 0.3 + 0.5))
        If ticks >= 25920000 Then days += 1 : ticks = 0
        Byte1(8) : Int4(days) : Int4(CInt(ticks))
    End Sub

    ''' <summary>Sends what has been written as one reply message and starts a new one.</summary>
    Public Sub Flush(s As NetworkStream)
        Dim data As Byte() = ms.ToArray()
        ms = New MemoryStream()
        Dim chunk As Integer = PacketSize - 8
        Dim offset As Integer = 0
        Dim packetId As Integer = 1
        Do
            Dim n As Integer = Math.Min(chunk, data.Length - offset)
            Dim last As Boolean = offset + n >= data.Length
            ' The SPID bytes (4 and 5) are always 0 here, whereas SQL Server puts the session's
            ' process id there, so a client that reads the SPID from reply headers sees 0 for
            ' every session.
            Dim header As Byte() = {PktReply, CByte(If(last, 1, 0)), CByte((n + 8) >> 8), CByte((n + 8) And &HFF), 0, 0, CByte(packetId And &HFF), 0}
            s.Write(header, 0, 8)
            s.Write(data, offset, n)
            offset += n
            packetId += 1
            If last Then Exit Do
        Loop
        s.Flush()
    End Sub
End Class
