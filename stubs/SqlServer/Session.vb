' Stand-in for one SQL Server connection: the TDS login opens a MariaDB connection with the same user,
' password and database; batches, sp_executesql calls and transaction requests run on it, and its
' result sets, row counts and errors go back as TDS tokens.
Imports System.Data
Imports System.Globalization
Imports System.Net.Sockets
Imports System.Numerics
Imports MySqlConnector

Friend Class Session
    Private Enum Kind
        Bit
        Int1
        Int2
        Int4
        Int8
        Dec
        Flt4
        Flt8
        DateTime
        Time
        Guid
        NVar
        NVarMax
        VarBin
        VarBinMax
    End Enum

    Private ReadOnly client As TcpClient
    Private stream As NetworkStream
    Private ReadOnly w As New TdsWriter()
    Private db As MySqlConnection
    Private tdsVersion As UInteger = &H74000004UI
    Private transactionId As Long

    Public Sub New(c As TcpClient)
        client = c
    End Sub

    Public Sub Run()
        Try
            stream = client.GetStream()
            Do
                Dim m As TdsMessage = ReadMessage(stream)
                If m Is Nothing Then Exit Do
                Dim keepOpen As Boolean = True
                Select Case m.PacketType
                    Case PktPrelogin : Prelogin()
                    Case PktLogin7 : keepOpen = Login(m.Data)
                    Case PktSqlBatch : Batch(m.Data)
                    Case PktRpc : Rpc(m.Data)
                    Case PktTransaction : Transaction(m.Data)
                    ' Nothing is cancelled here, because each request has already run to its end
                    ' before the next message is read, so an attention gets only its acknowledging
                    ' DONE; SQL Server stops the running batch.
                    Case PktAttention : w.Done(TdsWriter.DoneAttn, 0, 0)
                    Case Else
                        ' Bulk load and other message types that SQL Server accepts get error
                        ' 50000 in this stub. It serves only prelogin, login, SQL batch, RPC,
                        ' transaction manager and attention messages.
                        w.Error(50000, 16, "Unsupported TDS message type " & m.PacketType)
                        w.Done(TdsWriter.DoneError, 0, 0)
                End Select
                w.Flush(stream)
                If Not keepOpen Then Exit Do
            Loop
        Catch ex As Exception
            Console.WriteLine("connection ended: " & ex.Message)
        Finally
            If db IsNot Nothing Then db.Dispose()
            client.Close()
        End Try
    End Sub

    ''' <summary>PRELOGIN reply: version 11.0, encryption not supported, MARS off.</summary>
    Private Sub Prelogin()
        Dim options As Integer()() = {New Integer() {0, 6}, New Integer() {1, 1}, New Integer() {2, 1}, New Integer() {3, 0}, New Integer() {4, 1}}
        Dim offset As Integer = options.Length * 5 + 1
        For Each o In options
            w.Byte1(o(0)) : w.Byte1(offset >> 8) : w.Byte1(offset) : w.Byte1(o(1) >> 8) : w.Byte1(o(1))
            offset += o(1)
        Next
        w.Byte1(&HFF)
        w.Raw(New Byte() {11, 0, 8, &H34, 0, 0}) ' VERSION
        w.Byte1(2) ' ENCRYPTION: ENCRYPT_NOT_SUP
        w.Byte1(0) ' INSTOPT
        w.Byte1(0) ' MARS off
    End Sub

    ''' <summary>LOGIN7: user, password and database become the MariaDB login; a refusal is a TDS login error.</summary>
    Private Function Login(data As Byte()) As Boolean
        Dim r As New TdsReader(data)
        r.Pos = 4
        Dim version As UInteger = r.UInt4()
        tdsVersion = If(version > &H74000004UI, &H74000004UI, version)
        Dim packetSize As Integer = r.Int4()
        Dim field = Function(at As Integer, decode As Boolean) As String
                        Dim f As New TdsReader(data, at)
                        Dim offset As Integer = f.UShort2(), count As Integer = f.UShort2()
                        Dim bytes(2 * count - 1) As Byte
                        Array.Copy(data, offset, bytes, 0, 2 * count)
                        If decode Then ' password: each byte XOR A5 after its nibbles were swapped
                            For i As Integer = 0 To bytes.Length - 1
                                Dim x As Integer = bytes(i) Xor &HA5
                                bytes(i) = CByte(((x And &HF) << 4) Or (x >> 4))
                            Next
                        End If
                        Return Encoding.Unicode.GetString(bytes)
                    End Function
        Dim user As String = field(40, False), password As String = field(44, True), database As String = field(68, False)
        Try
            Dim csb As New MySqlConnectionStringBuilder() With {
                .Server = "127.0.0.1", .Port = CUInt(MariaDbPort), .UserID = user, .Password = password,
                .Database = database, .Pooling = False, .AllowUserVariables = True, .ConvertZeroDateTime = True,
                .DefaultCommandTimeout = 0, .IgnoreCommandTransaction = True, .SslMode = MySqlSslMode.None,
                .CharacterSet = "utf8mb4"}
            db = New MySqlConnection(csb.ConnectionString)
            db.Open()
        Catch ex As Exception
            ' The error number is MariaDB's (or 50000), not the 18456 that SQL Server gives for a
            ' failed login, so a caller that checks for 18456 sees a different number.
            w.Error(ErrorNumber(ex), 14, "Login failed for user '" & user & "'. " & ex.Message)
            w.Done(TdsWriter.DoneError, 0, 0)
            Return False
        End Try
        w.EnvChange(1, If(database = "", "master", database), "master")
        w.EnvChangeBytes(7, TdsWriter.Collation, New Byte() {})
        w.EnvChange(2, "us_english", "")
        w.LoginAck(tdsVersion)
        If packetSize >= 512 AndAlso packetSize <= 32767 Then
            w.EnvChange(4, packetSize.ToString(), "4096")
        End If
        w.Done(TdsWriter.DoneFinal, 0, 0)
        If packetSize >= 512 AndAlso packetSize <= 32767 Then w.PacketSize = packetSize
        Return True
    End Function

    Private Sub Batch(data As Byte())
        Dim r As New TdsReader(data)
        If tdsVersion >= &H72000000UI Then r.SkipAllHeaders()
        Execute(r.Chars((data.Length - r.Pos) \ 2), Nothing, False)
    End Sub

    ''' <summary>RPC requests: sp_executesql (statement, declarations, then the named parameters).</summary>
    Private Sub Rpc(data As Byte())
        Dim r As New TdsReader(data)
        If tdsVersion >= &H72000000UI Then r.SkipAllHeaders()
        Do
            Dim nameLength As Integer = r.UShort2()
            Dim proc As String = If(nameLength = &HFFFF, If(r.UShort2() = 10, "sp_executesql", "(procedure id)"), r.Chars(nameLength))
            r.UShort2() ' option flags
            Dim statement As String = Nothing
            Dim parameters As New List(Of MySqlParameter)
            Dim failure As Exception = Nothing
            While Not r.AtEnd AndAlso r.Peek() <> &H80 AndAlso r.Peek() <> &HFF
                Dim name As String = r.BVarChar()
                r.Byte1() ' status flags (output parameters come back unchanged)
                Dim value As Object = Nothing
                Try
                    value = ReadValue(r)
                Catch ex As NotSupportedException
                    failure = ex
                    Exit While
                End Try
                If name = "" Then
                    If statement Is Nothing Then statement = CStr(value)
                Else
                    parameters.Add(New MySqlParameter(name, If(value, DBNull.Value)))
                End If
            End While
            If failure IsNot Nothing Then
                ' A parameter of a type that SQL Server takes but ReadValue does not, such as
                ' sql_variant or a table-valued parameter, fails the whole request with 8016, and
                ' any RPCs after it in the same message are skipped.
                w.Error(8016, 16, failure.Message)
                w.Done(TdsWriter.DoneError, 0, 0, &HFE)
                Return
            End If
            If String.Equals(proc, "sp_executesql", StringComparison.OrdinalIgnoreCase) OrElse proc.EndsWith(".sp_executesql", StringComparison.OrdinalIgnoreCase) Then
                Execute(If(statement, ""), parameters, True)
            Else
                ' SQL Server runs any stored procedure that exists. This stub runs only
                ' sp_executesql and answers every other name, and every procedure id but 10, with
                ' error 2812.
                w.Error(2812, 16, "Could not find stored procedure '" & proc & "'.")
            End If
            w.ReturnStatus(0)
            Dim more As Boolean = Not r.AtEnd
            w.Done(If(more, TdsWriter.DoneMore, TdsWriter.DoneFinal), 0, 0, &HFE)
            If Not more Then Exit Do
            r.Byte1() ' batch separator
        Loop
    End Sub

    ''' <summary>Reads one RPC parameter (TYPE_INFO and value) as the .NET value MySqlConnector takes.</summary>
    Private Function ReadValue(r As TdsReader) As Object
        Dim type As Byte = r.Byte1()
        Select Case type
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24 ' INTN, BITN, FLTN, MONEYN, DATETIMN, GUID
                r.Byte1()
                Dim n As Integer = r.Byte1()
                If n = 0 Then Return Nothing
                Dim v As Byte() = r.Bytes(n)
                Select Case type
                    Case &H26
                        Select Case n
                            Case 1 : Return v(0)
                            Case 2 : Return BitConverter.ToInt16(v, 0)
                            Case 4 : Return BitConverter.ToInt32(v, 0)
                            Case Else : Return BitConverter.ToInt64(v, 0)
                        End Select
                    Case &H68 : Return v(0) <> 0
                    Case &H6D : Return If(n = 4, CDbl(BitConverter.ToSingle(v, 0)), BitConverter.ToDouble(v, 0))
                    Case &H6E
                        If n = 4 Then Return BitConverter.ToInt32(v, 0) / 10000D
                        Return ((CLng(BitConverter.ToInt32(v, 0)) << 32) Or BitConverter.ToUInt32(v, 4)) / 10000D
                    Case &H6F
                        If n = 4 Then Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(v, 0)).AddMinutes(BitConverter.ToUInt16(v, 2))
                        Dim ms As Long = CLng(Math.Floor(BitConverter.ToUInt32(v, 4) / 0.3 + 0.5))
                        Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(v, 0)).AddMilliseconds(ms)
                    Case Else : Return New Guid(v)
                End Select
            Case &H6A, &H6C ' DECIMALN, NUMERICN
                r.Byte1() : r.Byte1()
                Dim scale As Byte = r.Byte1()
                Dim n As Integer = r.Byte1()
                If n = 0 Then Return Nothing
                Dim positive As Boolean = r.Byte1() = 1
                Dim digits(15) As Byte
                Array.Copy(r.Bytes(n - 1), digits, n - 1)
                Return New Decimal(BitConverter.ToInt32(digits, 0), BitConverter.ToInt32(digits, 4), BitConverter.ToInt32(digits, 8), Not positive, scale)
            Case &H28, &H29, &H2A ' DATEN, TIMEN, DATETIME2N
                Dim scale As Integer = If(type = &H28, 0, r.Byte1())
                Dim n As Integer = r.Byte1()
                If n = 0 Then Return Nothing
                Dim v As Byte() = r.Bytes(n)
                Dim timeLength As Integer = If(type = &H2A, n - 3, If(type = &H29, n, 0))
                Dim units As Long = 0
                For i As Integer = timeLength - 1 To 0 Step -1
                    units = (units << 8) Or v(i)
                Next
                Dim time As New TimeSpan(units * CLng(Math.Pow(10, 7 - scale)))
                If type = &H29 Then Return time
                Dim days As Integer = v(timeLength) Or (CInt(v(timeLength + 1)) << 8) Or (CInt(v(timeLength + 2)) << 16)
                Return New DateTime(1, 1, 1).AddDays(days).Add(time)
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD ' NVARCHAR, NCHAR, VARCHAR, CHAR, VARBINARY, BINARY
                Dim maxLength As Integer = r.UShort2()
                Dim binary As Boolean = type = &HA5 OrElse type = &HAD
                If Not binary Then r.Bytes(5) ' collation
                Dim v As Byte()
                If maxLength = &HFFFF Then
                    v = r.Plp()
                Else
                    Dim n As Integer = r.UShort2()
                    v = If(n = &HFFFF, Nothing, r.Bytes(n))
                End If
                If v Is Nothing OrElse binary Then Return v
                Return If(type = &HE7 OrElse type = &HEF, Encoding.Unicode.GetString(v), Encoding.GetEncoding(28591).GetString(v))
            Case &H63, &H23, &H22 ' NTEXT, TEXT, IMAGE
                r.Int4()
                If type <> &H22 Then r.Bytes(5)
                Dim n As Integer = r.Int4()
                If n = -1 Then Return Nothing
                Dim v As Byte() = r.Bytes(n)
                Return If(type = &H63, Encoding.Unicode.GetString(v), If(type = &H23, Encoding.GetEncoding(28591).GetString(v), CObj(v)))
            Case Else
                Throw New NotSupportedException("The stand-in does not take parameters of TDS type 0x" & type.ToString("X2") & ".")
        End Select
    End Function

    ''' <summary>Runs T-SQL on MariaDB and writes its result sets, row count and error as tokens.
    ''' Inside an RPC the DONE tokens are DONEINPROC and the caller ends with DONEPROC.</summary>
    Private Sub Execute(sql As String, parameters As List(Of MySqlParameter), inRpc As Boolean)
        Dim doneToken As Integer = If(inRpc, &HFF, &HFD)
        Try
            ' Only the T-SQL forms that SqlRewriter handles are translated. Any other T-SQL
            ' reaches MariaDB as sent and runs, or fails, as MariaDB's own SQL.
            Dim text As String = SqlRewriter.Rewrite(sql)
            Dim affected As Integer = -1
            If text.Trim().Trim(";"c) <> "" Then
                Using cmd As New MySqlCommand(text, db)
                    If parameters IsNot Nothing Then cmd.Parameters.AddRange(parameters.ToArray())
                    Using rd As MySqlDataReader = cmd.ExecuteReader()
                        Do
                            If rd.FieldCount > 0 Then WriteResultSet(rd, doneToken)
                        Loop While rd.NextResult()
                        affected = rd.RecordsAffected
                    End Using
                End Using
            End If
            ' Row counts of inserts, updates and deletes (any command but SELECT counts in RecordsAffected).
            Dim status As Integer = If(inRpc, TdsWriter.DoneMore, TdsWriter.DoneFinal)
            If affected >= 0 Then
                ' All row counts go out in one DONE carrying the batch's total from
                ' RecordsAffected, always marked as an INSERT. SQL Server sends one DONE per
                ' statement, marked with that statement's kind.
                w.Done(status Or TdsWriter.DoneCount, TdsWriter.CmdInsert, affected, doneToken)
            ElseIf Not inRpc Then
                w.Done(status, 0, 0, doneToken)
            End If
        Catch ex As Exception
            ' Numbers are MariaDB's error codes, so a duplicate key gives 1062 where SQL Server
            ' gives 2627, and the severity is always 16 whatever SQL Server would report.
            w.Error(ErrorNumber(ex), 16, ex.Message)
            w.Done(TdsWriter.DoneError Or If(inRpc, TdsWriter.DoneMore, 0), 0, 0, doneToken)
        End Try
    End Sub

    Private Shared Function ErrorNumber(ex As Exception) As Integer
        Dim my As MySqlException = TryCast(ex, MySqlException)
        Return If(my IsNot Nothing AndAlso my.Number > 0, my.Number, 50000)
    End Function

    Private Sub WriteResultSet(rd As MySqlDataReader, doneToken As Integer)
        Dim n As Integer = rd.FieldCount
        Dim schema As DataTable = rd.GetSchemaTable()
        Dim kinds(n - 1) As Kind, scales(n - 1) As Integer
        w.Byte1(&H81) : w.UShort2(n)
        For i As Integer = 0 To n - 1
            Dim info As DataRow = schema.Rows(i)
            Dim size As Long = If(IsDBNull(info("ColumnSize")), 0, CLng(info("ColumnSize")))
            Dim t As Type = rd.GetFieldType(i)
            w.Int4(0) ' user type
            ' Every column is declared nullable whatever its definition, whereas SQL Server
            ' reports each column's real nullability.
            w.UShort2(&H9) ' nullable, updatability unknown
            If t Is GetType(Boolean) OrElse (rd.GetDataTypeName(i).ToUpperInvariant() = "BIT" AndAlso size = 1) Then
                kinds(i) = Kind.Bit : w.Byte1(&H68) : w.Byte1(1)
            ElseIf t Is GetType(Byte) Then
                kinds(i) = Kind.Int1 : w.Byte1(&H26) : w.Byte1(1)
            ElseIf t Is GetType(SByte) OrElse t Is GetType(Short) Then
                kinds(i) = Kind.Int2 : w.Byte1(&H26) : w.Byte1(2)
            ElseIf t Is GetType(UShort) OrElse t Is GetType(Integer) Then
                kinds(i) = Kind.Int4 : w.Byte1(&H26) : w.Byte1(4)
            ElseIf t Is GetType(UInteger) OrElse t Is GetType(Long) OrElse t Is GetType(ULong) Then
                kinds(i) = Kind.Int8 : w.Byte1(&H26) : w.Byte1(8)
            ElseIf t Is GetType(Decimal) Then
                Dim precision As Integer = If(IsDBNull(info("NumericPrecision")), 38, Math.Min(38, Math.Max(1, CInt(info("NumericPrecision")))))
                ' The scale is capped at 28, the most a .NET Decimal holds, while SQL Server
                ' decimals may have a scale of up to 38.
                scales(i) = If(IsDBNull(info("NumericScale")), 0, Math.Min(Math.Min(28, precision), CInt(info("NumericScale"))))
                kinds(i) = Kind.Dec : w.Byte1(&H6A) : w.Byte1(17) : w.Byte1(precision) : w.Byte1(scales(i))
            ElseIf t Is GetType(Single) Then
                kinds(i) = Kind.Flt4 : w.Byte1(&H6D) : w.Byte1(4)
            ElseIf t Is GetType(Double) Then
                kinds(i) = Kind.Flt8 : w.Byte1(&H6D) : w.Byte1(8)
            ElseIf t Is GetType(DateTime) Then
                ' Every column that MariaDB returns as a DateTime goes out as the 8-byte datetime
                ' type, so a date column reads back as a datetime, unlike SQL Server's separate
                ' date and datetime2 types.
                kinds(i) = Kind.DateTime : w.Byte1(&H6F) : w.Byte1(8)
            ElseIf t Is GetType(TimeSpan) Then
                kinds(i) = Kind.Time : w.Byte1(&H29) : w.Byte1(7)
            ElseIf t Is GetType(Guid) Then
                kinds(i) = Kind.Guid : w.Byte1(&H24) : w.Byte1(16)
            ElseIf t Is GetType(Byte()) Then
                kinds(i) = If(size > 0 AndAlso size <= 8000, Kind.VarBin, Kind.VarBinMax)
                w.Byte1(&HA5) : w.UShort2(If(kinds(i) = Kind.VarBin, CInt(size), &HFFFF))
            Else
                kinds(i) = If(size > 0 AndAlso size <= 4000, Kind.NVar, Kind.NVarMax)
                w.Byte1(&HE7) : w.UShort2(If(kinds(i) = Kind.NVar, CInt(size) * 2, &HFFFF)) : w.Raw(TdsWriter.Collation)
            End If
            Dim name As String = rd.GetName(i)
            w.BVarChar(If(name.Length > 128, name.Substring(0, 128), name))
        Next
        Dim rows As Long = 0
        While rd.Read()
            w.Byte1(&HD1)
            For i As Integer = 0 To n - 1
                WriteValue(kinds(i), scales(i), rd.GetValue(i))
            Next
            rows += 1
        End While
        w.Done(TdsWriter.DoneMore Or TdsWriter.DoneCount, TdsWriter.CmdSelect, rows, doneToken)
    End Sub

    Private Sub WriteValue(k As Kind, scale As Integer, v As Object)
        If v Is Nothing OrElse IsDBNull(v) Then
            Select Case k
                Case Kind.NVar, Kind.VarBin : w.UShort2(&HFFFF)
                Case Kind.NVarMax, Kind.VarBinMax : w.Plp(Nothing)
                Case Else : w.Byte1(0)
            End Select
            Return
        End If
        Select Case k
            Case Kind.Bit : w.Byte1(1) : w.Byte1(If(Convert.ToBoolean(v), 1, 0))
            Case Kind.Int1 : w.Byte1(1) : w.Byte1(Convert.ToByte(v))
            Case Kind.Int2 : w.Byte1(2) : w.UShort2(Convert.ToInt16(v))
            Case Kind.Int4 : w.Byte1(4) : w.Int4(Convert.ToInt32(v))
            Case Kind.Int8 : w.Byte1(8) : w.Int8(If(TypeOf v Is ULong, CLng(CULng(v) And Long.MaxValue), Convert.ToInt64(v)))
            Case Kind.Dec : w.DecimalValue(Convert.ToDecimal(v), scale)
            Case Kind.Flt4 : w.Byte1(4) : w.Raw(BitConverter.GetBytes(Convert.ToSingle(v)))
            Case Kind.Flt8 : w.Byte1(8) : w.Raw(BitConverter.GetBytes(Convert.ToDouble(v)))
            Case Kind.DateTime : w.DateTimeValue(CDate(v))
            Case Kind.Time
                Dim ticks As Byte() = BitConverter.GetBytes(CType(v, TimeSpan).Ticks)
                w.Byte1(5) : w.Raw(ticks.Take(5).ToArray())
            Case Kind.Guid : w.Byte1(16) : w.Raw(CType(v, Guid).ToByteArray())
            Case Kind.VarBin : w.UShort2(CType(v, Byte()).Length) : w.Raw(CType(v, Byte()))
            Case Kind.VarBinMax : w.Plp(CType(v, Byte()))
            Case Else
                Dim bytes As Byte() = Encoding.Unicode.GetBytes(If(TypeOf v Is String, CStr(v), Convert.ToString(v, CultureInfo.InvariantCulture)))
                If k = Kind.NVarMax Then
                    w.Plp(bytes)
                Else
                    w.UShort2(bytes.Length) : w.Raw(bytes)
                End If
        End Select
    End Sub

    ''' <summary>Transaction manager requests (SqlConnection.BeginTransaction, Commit, Rollback).</summary>
    Private Sub Transaction(data As Byte())
        Dim r As New TdsReader(data)
        r.SkipAllHeaders()
        Dim request As Integer = r.UShort2()
        Dim old As Byte() = BitConverter.GetBytes(transactionId)
        Try
            Select Case request
                Case 5 ' begin
                    ' The isolation level and name in the begin request are never read, so
                    ' MariaDB's current isolation stays in force; SQL Server applies a requested
                    ' level.
                    BeginTransaction()
                Case 7, 8 ' commit, rollback
                    r.BVarChar()
                    Dim flags As Integer = r.Byte1()
                    Exec(If(request = 7, "COMMIT", "ROLLBACK"))
                    w.EnvChangeBytes(If(request = 7, 9, 10), New Byte() {}, old)
                    If (flags And 1) = 1 Then BeginTransaction()
                Case Else
                    ' Save-point and distributed transaction requests, which SQL Server handles,
                    ' end here as an error.
                    Throw New NotSupportedException("The stand-in does not take transaction request " & request & ".")
            End Select
            w.Done(TdsWriter.DoneFinal, 0, 0)
        Catch ex As Exception
            w.Error(ErrorNumber(ex), 16, ex.Message)
            w.Done(TdsWriter.DoneError, 0, 0)
        End Try
    End Sub

    Private Sub BeginTransaction()
        Exec("START TRANSACTION")
        transactionId += 1
        w.EnvChangeBytes(8, BitConverter.GetBytes(transactionId), New Byte() {})
    End Sub

    Private Sub Exec(sql As String)
        Using cmd As New MySqlCommand(sql, db)
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Class
