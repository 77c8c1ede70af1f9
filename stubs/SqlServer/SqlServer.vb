' Stand-in for SQL Server (a database engine, which is not rebuilt): it speaks as much of the TDS protocol as the
' framework's System.Data.SqlClient needs - pre-login (answered without encryption), login with any SQL user name and
' password, SQL batches and RPC requests (sp_executesql with its parameters) - and runs nothing. It appends each
' statement it receives as one line to the record file: the statement, then a tab and name=value for each parameter.
' A statement that begins with SELECT (or WITH) gets an empty result (one nvarchar column, no rows), any other one DONE.
' TCP on 127.0.0.1 only; a client reaches it with "Server=127.0.0.1,<port>;User ID=<any>;Password=<any>".
'   mono SqlServer.exe <port> <record file>
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Class SqlServer

    Private ReadOnly _listener As TcpListener
    Private ReadOnly _recordFile As String
    Private ReadOnly _clients As New List(Of TcpClient)

    ' The collation the server announces (Latin1_General, case-insensitive, sort id 52: code page 1252).
    Private Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Private Const PacketSize As Integer = 4096

    Public Sub New(ByVal port As Integer, ByVal recordFile As String)
        _listener = New TcpListener(IPAddress.Loopback, port)
        _recordFile = recordFile
    End Sub

    Public Shared Sub Main(ByVal args As String())
        If args.Length < 2 Then
            Console.Error.WriteLine("usage: SqlServer.exe <port> <record file>")
            Environment.Exit(1)
        End If
        Dim server As New SqlServer(CInt(args(0)), args(1))
        server.Start()
        Console.WriteLine("SQL Server stand-in: Server=127.0.0.1," & args(0) & ";User ID=<any>;Password=<any>")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Sub Start()
        _listener.Start()
        Dim accepter As New Threading.Thread(AddressOf AcceptClients) With {.IsBackground = True}
        accepter.Start()
    End Sub

    ''' <summary>Stops listening and closes the open connections.</summary>
    Public Sub [Stop]()
        _listener.Stop()
        SyncLock _clients
            For Each client As TcpClient In _clients
                client.Close()
            Next
            _clients.Clear()
        End SyncLock
    End Sub

    Private Sub AcceptClients()
        Do
            Dim client As TcpClient
            Try
                client = _listener.AcceptTcpClient()
            Catch ex As Exception
                Return
            End Try
            SyncLock _clients
                _clients.Add(client)
            End SyncLock
            Dim serving As New Threading.Thread(Sub() Serve(client)) With {.IsBackground = True}
            serving.Start()
        Loop
    End Sub

    ''' <summary>Answers the messages of one connection until the client closes it.</summary>
    Private Sub Serve(ByVal client As TcpClient)
        Dim wide As Boolean = True  ' TDS 7.2 and later: 8-byte row counts, 4-byte user types, request headers
        Try
            Dim stream As NetworkStream = client.GetStream()
            Do
                Dim type As Byte
                Dim message As Byte() = ReadMessage(stream, type)
                If message Is Nothing Then Exit Do
                Dim answer As Byte()
                Try
                    Select Case type
                        Case &H12 : answer = PreLoginAnswer()
                        Case &H10
                            wide = message(7) >= &H72
                            answer = LoginAnswer(message, wide)
                        Case &H1 : answer = BatchAnswer(message, wide)
                        Case &H3 : answer = RpcAnswer(message, wide)
                        Case &H6 : answer = Done(&HFD, &H20, 0, wide)  ' attention: acknowledged
                        Case Else : answer = Done(&HFD, 0, 0, wide)
                    End Select
                Catch ex As Exception
                    answer = Concat(ErrorToken(ex.Message, wide), Done(&HFD, &H2, 0, wide))
                End Try
                Send(stream, answer)
            Loop
        Catch ex As Exception
        Finally
            client.Close()
            SyncLock _clients
                _clients.Remove(client)
            End SyncLock
        End Try
    End Sub

    ''' <summary>One message: the payloads of its packets up to the one marked last; Nothing when the connection ends.</summary>
    Private Shared Function ReadMessage(ByVal stream As Stream, ByRef type As Byte) As Byte()
        Dim payload As New MemoryStream()
        Do
            Dim header As Byte() = ReadExactly(stream, 8)
            If header Is Nothing Then Return Nothing
            type = header(0)
            Dim length As Integer = header(2) * 256 + header(3)
            Dim body As Byte() = ReadExactly(stream, length - 8)
            If body Is Nothing Then Return Nothing
            payload.Write(body, 0, body.Length)
            If (header(1) And &H1) <> 0 Then Return payload.ToArray()
        Loop
    End Function

    Private Shared Function ReadExactly(ByVal stream As Stream, ByVal count As Integer) As Byte()
        Dim buffer(count - 1) As Byte
        Dim done As Integer = 0
        While done < count
            Dim read As Integer = stream.Read(buffer, done, count - done)
            If read <= 0 Then Return Nothing
            done += read
        End While
        Return buffer
    End Function

    ''' <summary>Sends a response message (type 4) in packets of at most PacketSize bytes.</summary>
    Private Shared Sub Send(ByVal stream As Stream, ByVal message As Byte())
        Dim offset As Integer = 0
        Dim packetID As Integer = 1
        Do
            Dim size As Integer = Math.Min(PacketSize - 8, message.Length - offset)
            Dim last As Boolean = offset + size >= message.Length
            Dim packet(size + 7) As Byte
            packet(0) = &H4
            packet(1) = If(last, CByte(1), CByte(0))
            packet(2) = CByte((size + 8) >> 8)
            packet(3) = CByte((size + 8) And &HFF)
            packet(6) = CByte(packetID And &HFF)
            Array.Copy(message, offset, packet, 8, size)
            stream.Write(packet, 0, packet.Length)
            offset += size
            packetID += 1
            If last Then Exit Do
        Loop
        stream.Flush()
    End Sub

#Region "Answers"

    ''' <summary>The pre-login answer: version, encryption not supported, no instance check, no MARS.</summary>
    Private Shared Function PreLoginAnswer() As Byte()
        ' Four options of 5 bytes (type, offset, length) and the terminator, then their data.
        Return {
            &H0, &H0, &H15, &H0, &H6,
            &H1, &H0, &H1B, &H0, &H1,
            &H2, &H0, &H1C, &H0, &H1,
            &H4, &H0, &H1D, &H0, &H1,
            &HFF,
            &HF, &H0, &H7, &HD0, &H0, &H0,
            &H2,
            &H0,
            &H0}
    End Function

    ''' <summary>The login answer: the database and collation, the login acknowledgement, the packet size and DONE.</summary>
    Private Shared Function LoginAnswer(ByVal login As Byte(), ByVal wide As Boolean) As Byte()
        Dim database As String = LoginText(login, 68)
        If database = "" Then database = "master"
        Dim packetSize As String = BitConverter.ToInt32(login, 8).ToString()
        Dim program As String = "SqlServer stand-in"
        Dim ack As New MemoryStream()
        ack.WriteByte(1)
        ack.Write({login(7), login(6), login(5), login(4)}, 0, 4)  ' the client's TDS version
        WriteBText(ack, program)
        ack.Write({15, 0, 7, &HD0}, 0, 4)
        Return Concat(
            EnvChange(1, BText(database), BText("master")),
            EnvChange(7, Concat({CByte(Collation.Length)}, Collation), {0}),
            Token(&HAD, ack.ToArray()),
            EnvChange(4, BText(packetSize), BText(PacketSize.ToString())),
            Done(&HFD, 0, 0, wide))
    End Function

    ''' <summary>A text of the login message, from its offset and length (in characters) at the position given.</summary>
    Private Shared Function LoginText(ByVal login As Byte(), ByVal position As Integer) As String
        Dim offset As Integer = BitConverter.ToUInt16(login, position)
        Dim length As Integer = BitConverter.ToUInt16(login, position + 2)
        Return Encoding.Unicode.GetString(login, offset, length * 2)
    End Function

    ''' <summary>A SQL batch: its text, after the request headers.</summary>
    Private Function BatchAnswer(ByVal message As Byte(), ByVal wide As Boolean) As Byte()
        Dim start As Integer = If(wide, BitConverter.ToInt32(message, 0), 0)
        Dim statement As String = Encoding.Unicode.GetString(message, start, message.Length - start)
        Record(statement, New List(Of String))
        Return StatementResult(statement, &HFD, wide)
    End Function

    ''' <summary>
    ''' RPC requests: the procedure (by name or number) and its parameters. For sp_executesql the statement is its first
    ''' parameter, the second declares the others, and the others are the statement's parameters.
    ''' </summary>
    Private Function RpcAnswer(ByVal message As Byte(), ByVal wide As Boolean) As Byte()
        Dim data As New Reader(message, If(wide, BitConverter.ToInt32(message, 0), 0))
        Dim answer As New MemoryStream()
        Do
            Dim procedure As String
            Dim nameLength As Integer = data.Word()
            If nameLength = &HFFFF Then
                Dim id As Integer = data.Word()
                procedure = If(id = 10, "sp_executesql", "procedure " & id)
            Else
                procedure = data.Text(nameLength)
            End If
            data.Word()  ' option flags
            Dim parameters As New List(Of String)
            Do While data.More AndAlso data.Peek() <> &HFF AndAlso data.Peek() <> &H80
                Dim name As String = data.Text(data.Byte())
                data.Byte()  ' status flags
                parameters.Add(name & "=" & ReadValue(data))
            Loop
            Dim statement As String = procedure
            If procedure.ToLowerInvariant() = "sp_executesql" AndAlso parameters.Count > 0 Then
                statement = parameters(0).Substring(parameters(0).IndexOf("="c) + 1)
                parameters.RemoveRange(0, Math.Min(2, parameters.Count))
            End If
            Record(statement, parameters)
            Dim result As Byte() = Concat(StatementResult(statement, &HFF, wide), Concat({&H79}, BitConverter.GetBytes(0)), Done(&HFE, 0, 0, wide))
            answer.Write(result, 0, result.Length)
            If Not data.More Then Exit Do
            data.Byte()  ' the separator of the next request
        Loop
        Return answer.ToArray()
    End Function

    ''' <summary>A query's empty result (one nvarchar column, no rows), or DONE for any other statement.</summary>
    Private Shared Function StatementResult(ByVal statement As String, ByVal doneToken As Byte, ByVal wide As Boolean) As Byte()
        Dim text As String = statement.TrimStart().TrimStart("("c).TrimStart().ToUpperInvariant()
        If Not (text.StartsWith("SELECT") OrElse text.StartsWith("WITH")) Then Return Done(doneToken, 0, 0, wide)
        Dim metadata As New MemoryStream()
        metadata.Write({&H81, 1, 0}, 0, 3)                       ' COLMETADATA, one column
        metadata.Write(New Byte(If(wide, 3, 1)) {}, 0, If(wide, 4, 2))  ' user type
        metadata.Write({1, 0, &HE7, &H40, &H1F}, 0, 5)            ' nullable, nvarchar(4000)
        metadata.Write(Collation, 0, Collation.Length)
        metadata.WriteByte(0)                                     ' no column name
        Return Concat(metadata.ToArray(), Done(doneToken, &H10, &HC1, wide))
    End Function

#End Region

#Region "Tokens"

    Private Shared Function Done(ByVal token As Byte, ByVal status As Integer, ByVal command As Integer, ByVal wide As Boolean) As Byte()
        Dim body As Byte() = New Byte(If(wide, 12, 8)) {}
        body(0) = token
        body(1) = CByte(status And &HFF)
        body(3) = CByte(command And &HFF)
        Return body
    End Function

    Private Shared Function ErrorToken(ByVal text As String, ByVal wide As Boolean) As Byte()
        Dim body As New MemoryStream()
        body.Write(BitConverter.GetBytes(50000), 0, 4)
        body.Write({1, 16}, 0, 2)
        body.Write(BitConverter.GetBytes(CUShort(text.Length)), 0, 2)
        Dim chars As Byte() = Encoding.Unicode.GetBytes(text)
        body.Write(chars, 0, chars.Length)
        WriteBText(body, "SqlServer stand-in")
        WriteBText(body, "")
        body.Write(New Byte(If(wide, 3, 1)) {}, 0, If(wide, 4, 2))
        Return Token(&HAA, body.ToArray())
    End Function

    Private Shared Function EnvChange(ByVal type As Byte, ByVal newValue As Byte(), ByVal oldValue As Byte()) As Byte()
        Return Token(&HE3, Concat({type}, newValue, oldValue))
    End Function

    ''' <summary>A token with a 2-byte length before its body.</summary>
    Private Shared Function Token(ByVal type As Byte, ByVal body As Byte()) As Byte()
        Return Concat({type}, BitConverter.GetBytes(CUShort(body.Length)), body)
    End Function

    Private Shared Function BText(ByVal text As String) As Byte()
        Return Concat({CByte(text.Length)}, Encoding.Unicode.GetBytes(text))
    End Function

    Private Shared Sub WriteBText(ByVal stream As Stream, ByVal text As String)
        Dim bytes As Byte() = BText(text)
        stream.Write(bytes, 0, bytes.Length)
    End Sub

    Private Shared Function Concat(ByVal ParamArray parts As Byte()()) As Byte()
        Return parts.SelectMany(Function(part) part).ToArray()
    End Function

#End Region

#Region "Parameter values"

    ''' <summary>A parameter's type information and value, as text (NULL for a null value).</summary>
    Private Shared Function ReadValue(ByVal data As Reader) As String
        Dim type As Integer = data.Byte()
        Select Case type
            Case &H1F : Return "NULL"
            Case &H30, &H32 : Return Number(data.Bytes(1), type)
            Case &H34 : Return Number(data.Bytes(2), type)
            Case &H38, &H3A, &H3B, &H7A : Return Number(data.Bytes(4), type)
            Case &H7F, &H3C, &H3D, &H3E : Return Number(data.Bytes(8), type)
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24
                data.Byte()  ' maximum length
                Return Number(data.Bytes(data.Byte()), type)
            Case &H6A, &H6C, &H37, &H3F
                data.Byte()
                data.Byte()  ' precision
                Dim scale As Integer = data.Byte()
                Dim value As Byte() = data.Bytes(data.Byte())
                If value.Length = 0 Then Return "NULL"
                If value.Skip(13).Any(Function(b) b <> 0) Then Throw New NotSupportedException("decimal parameters of more than 28 digits")
                Dim magnitude(11) As Byte
                Array.Copy(value, 1, magnitude, 0, Math.Min(12, value.Length - 1))
                Return New Decimal(BitConverter.ToInt32(magnitude, 0), BitConverter.ToInt32(magnitude, 4), BitConverter.ToInt32(magnitude, 8), value(0) = 0, CByte(scale)).ToString(Globalization.CultureInfo.InvariantCulture)
            Case &H28
                Return Number(data.Bytes(data.Byte()), type)
            Case &H29, &H2A, &H2B
                Dim scale As Integer = data.Byte()
                Dim value As Byte() = data.Bytes(data.Byte())
                If value.Length = 0 Then Return "NULL"
                Return DateAndTime(value, scale, type)
            Case &HA5, &HA7, &HAD, &HAF, &HE7, &HEF
                Dim maximum As Integer = data.Word()
                If type <> &HA5 AndAlso type <> &HAD Then data.Bytes(5)  ' collation
                Dim value As Byte() = If(maximum = &HFFFF, data.Plp(), data.Counted(data.Word(), &HFFFF))
                Return Characters(value, type)
            Case &H22, &H23, &H63
                data.Bytes(4)
                If type <> &H22 Then data.Bytes(5)
                Return Characters(data.Counted(data.DoubleWord(), UInteger.MaxValue), type)
            Case &HF1
                If data.Byte() <> 0 Then Throw New NotSupportedException("XML parameters with a schema")
                Return Characters(data.Plp(), &HE7)
            Case Else
                Throw New NotSupportedException("parameter type 0x" & type.ToString("X2"))
        End Select
    End Function

    Private Shared Function Characters(ByVal value As Byte(), ByVal type As Integer) As String
        If value Is Nothing Then Return "NULL"
        Select Case type
            Case &HE7, &HEF, &H63 : Return Encoding.Unicode.GetString(value)
            Case &HA7, &HAF, &H23 : Return Encoding.GetEncoding(28591).GetString(value)
            Case Else : Return "0x" & BitConverter.ToString(value).Replace("-", "")
        End Select
    End Function

    Private Shared Function Number(ByVal value As Byte(), ByVal type As Integer) As String
        If value.Length = 0 Then Return "NULL"
        Dim inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        If type = &H24 Then Return New Guid(value).ToString()
        If type = &H28 Then Return New Date(1, 1, 1).AddDays(value(0) + value(1) * 256 + value(2) * 65536).ToString("yyyy-MM-dd")
        If type = &H32 OrElse type = &H68 Then Return value(0).ToString()
        If type = &H3B OrElse (type = &H6D AndAlso value.Length = 4) Then Return BitConverter.ToSingle(value, 0).ToString("R", inv)
        If type = &H3E OrElse type = &H6D Then Return BitConverter.ToDouble(value, 0).ToString("R", inv)
        If type = &H3A OrElse (type = &H6F AndAlso value.Length = 4) Then
            Return New Date(1900, 1, 1).AddDays(BitConverter.ToUInt16(value, 0)).AddMinutes(BitConverter.ToUInt16(value, 2)).ToString("yyyy-MM-dd HH:mm:ss")
        End If
        If type = &H3D OrElse type = &H6F Then
            Return New Date(1900, 1, 1).AddDays(BitConverter.ToInt32(value, 0)).AddMilliseconds(BitConverter.ToUInt32(value, 4) * 10 / 3).ToString("yyyy-MM-dd HH:mm:ss.fff")
        End If
        If type = &H7A OrElse (type = &H6E AndAlso value.Length = 4) Then Return (BitConverter.ToInt32(value, 0) / 10000D).ToString(inv)
        If type = &H3C OrElse type = &H6E Then
            Return ((CLng(BitConverter.ToInt32(value, 0)) << 32 Or BitConverter.ToUInt32(value, 4)) / 10000D).ToString(inv)
        End If
        Select Case value.Length
            Case 1 : Return value(0).ToString()
            Case 2 : Return BitConverter.ToInt16(value, 0).ToString()
            Case 4 : Return BitConverter.ToInt32(value, 0).ToString()
            Case Else : Return BitConverter.ToInt64(value, 0).ToString()
        End Select
    End Function

    ''' <summary>time, datetime2 and datetimeoffset: the time in units of 10^-scale seconds, the days, the offset.</summary>
    Private Shared Function DateAndTime(ByVal value As Byte(), ByVal scale As Integer, ByVal type As Integer) As String
        Dim timeLength As Integer = If(scale <= 2, 3, If(scale <= 4, 4, 5))
        Dim units As Long = 0
        For i As Integer = timeLength - 1 To 0 Step -1
            units = units * 256 + value(i)
        Next
        Dim time As TimeSpan = TimeSpan.FromTicks(units * CLng(10 ^ (7 - scale)))
        If type = &H29 Then Return time.ToString()
        Dim days As Integer = value(timeLength) + value(timeLength + 1) * 256 + value(timeLength + 2) * 65536
        Dim text As String = New Date(1, 1, 1).AddDays(days).Add(time).ToString("yyyy-MM-dd HH:mm:ss.fffffff")
        If type = &H2B Then text &= " " & TimeSpan.FromMinutes(BitConverter.ToInt16(value, timeLength + 3)).ToString()
        Return text
    End Function

    ''' <summary>Reads a request's bytes in order.</summary>
    Private Class Reader
        Private ReadOnly _bytes As Byte()
        Private _position As Integer

        Public Sub New(ByVal bytes As Byte(), ByVal position As Integer)
            _bytes = bytes
            _position = position
        End Sub

        Public ReadOnly Property More As Boolean
            Get
                Return _position < _bytes.Length
            End Get
        End Property

        Public Function Peek() As Byte
            Return _bytes(_position)
        End Function

        Public Function [Byte]() As Byte
            _position += 1
            Return _bytes(_position - 1)
        End Function

        Public Function Bytes(ByVal count As Integer) As Byte()
            Dim part(count - 1) As Byte
            Array.Copy(_bytes, _position, part, 0, count)
            _position += count
            Return part
        End Function

        Public Function Word() As Integer
            Return BitConverter.ToUInt16(Bytes(2), 0)
        End Function

        Public Function DoubleWord() As UInteger
            Return BitConverter.ToUInt32(Bytes(4), 0)
        End Function

        Public Function Text(ByVal characters As Integer) As String
            Return Encoding.Unicode.GetString(Bytes(characters * 2))
        End Function

        ''' <summary>A value after its length; Nothing when the length is the null mark.</summary>
        Public Function Counted(ByVal length As Long, ByVal nullMark As Long) As Byte()
            If length = nullMark Then Return Nothing
            Return Bytes(CInt(length))
        End Function

        ''' <summary>A value sent in chunks (partially length-prefixed): its total length, then chunks up to an empty one.</summary>
        Public Function Plp() As Byte()
            Dim total As Byte() = Bytes(8)
            If total.All(Function(b) b = &HFF) Then Return Nothing
            Dim value As New MemoryStream()
            Do
                Dim length As Integer = CInt(DoubleWord())
                If length = 0 Then Return value.ToArray()
                value.Write(Bytes(length), 0, length)
            Loop
        End Function
    End Class

#End Region

    ''' <summary>Appends the statement and its parameters as one line of the record file.</summary>
    Private Sub Record(ByVal statement As String, ByVal parameters As List(Of String))
        Dim line As String = String.Join(vbTab, {statement}.Concat(parameters).Select(Function(part) part.Replace(vbTab, " ").Replace(vbCr, " ").Replace(vbLf, " ")))
        SyncLock _clients
            File.AppendAllText(_recordFile, line & vbLf)
        End SyncLock
    End Sub

End Class
