' Stand-in for Microsoft SQL Server, which cannot be had here. It speaks just the TDS 7.3 that
' FreeTDS's ODBC driver uses (PRELOGIN without encryption, LOGIN7, SQL batches, attention) on
' 127.0.0.1 port 1433, and answers ValneTra's statements from the server state kept in the text
' file named on its command line (see sample-state.txt; Statements.vb computes the answers).
Public Module SqlServerStandIn
    ''' <summary>
    ''' Logins are checked against the login rows of the state file, read again at each LOGIN7, with
    ''' trailing spaces trimmed from the user name only; SQL Server checks its own logins instead.
    ''' </summary>
    Public Const Port As Integer = 1433

    Sub Main(ByVal args As String())
        Start(args(0))
        Console.WriteLine("Listening on 127.0.0.1:" & Port & " with the state in " & args(0))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ''' <summary>Listens on a background thread; each client is served on a thread of its own.</summary>
    Public Function Start(ByVal statePath As String) As TcpListener
        Dim listener As New TcpListener(Net.IPAddress.Loopback, Port)
        listener.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        listener.Start()
        Dim acceptor As New Threading.Thread(Sub()
                                                 Try
                                                     Do
                                                         Dim client = listener.AcceptTcpClient()
                                                         Dim server As New Threading.Thread(Sub() Serve(client, statePath))
                                                         server.IsBackground = True
                                                         server.Start()
                                                     Loop
                                                 Catch ex As SocketException
                                                     ' The listener was stopped.
                                                 End Try
                                             End Sub)
        acceptor.IsBackground = True
        acceptor.Start()
        Return listener
    End Function

    Private Sub Serve(ByVal client As TcpClient, ByVal statePath As String)
        Using client
            Dim stream = client.GetStream()
            Try
                Do
                    Dim type As Byte
                    Dim data = ReadMessage(stream, type)
                    If data Is Nothing Then Exit Do
                    Dim reply As New Reply()
                    Select Case type
                        Case &H12 ' PRELOGIN: VERSION and ENCRYPTION (not supported)
                            reply.Bytes(0, 0, 11, 0, 6, 1, 0, 17, 0, 1, &HFF, 11, 0, 0, 0, 0, 0, 2)
                        Case &H10 ' LOGIN7
                            Dim user = Login7String(data, 40)
                            Dim password = Login7String(data, 44, True)
                            Dim known = ServerState.Load(statePath).Rows("login").Any(Function(l) l(0) = user.TrimEnd() AndAlso l(1) = password)
                            If Not known Then
                                reply.SqlError(18456, 14, "Login failed for user '" & user & "'.")
                                reply.Done(2, 0)
                                Send(stream, reply)
                                Exit Do
                            End If
                            reply.LoginAck()
                        Case &H1 ' SQL batch: ALL_HEADERS, then the statement
                            Dim headers = BitConverter.ToInt32(data, 0)
                            Dim sql = Encoding.Unicode.GetString(data, headers, data.Length - headers)
                            Try
                                ' Each batch is answered from the state file as it stands on disk
                                ' at that moment, so a test can change the file between
                                ' statements, and nothing a batch does changes that state, unlike
                                ' SQL Server.
                                reply.Table(Statements.Answer(sql, ServerState.Load(statePath)))
                            Catch ex As SqlError
                                reply = New Reply()
                                reply.SqlError(ex.Number, ex.Severity, ex.Message)
                                reply.Done(2, 0)
                            End Try
                        Case &H6 ' attention: the client cancels what is left of a result
                            reply.Done(&H20, 0)
                        ' Every other packet type, RPC requests among them, ends the connection
                        ' without a reply, where SQL Server would run an RPC request.
                        Case Else
                            Exit Do
                    End Select
                    Send(stream, reply)
                Loop
            Catch ex As IOException
                ' The client went away.
            End Try
        End Using
    End Sub

    ''' <summary>Reads one message, which may span several packets; Nothing when the client closes.</summary>
    Private Function ReadMessage(ByVal stream As Stream, ByRef type As Byte) As Byte()
        Dim message As New MemoryStream()
        Do
            Dim header = ReadExactly(stream, 8)
            If header Is Nothing Then Return Nothing
            type = header(0)
            Dim body = ReadExactly(stream, header(2) * 256 + header(3) - 8)
            If body Is Nothing Then Return Nothing
            message.Write(body, 0, body.Length)
            If (header(1) And 1) = 1 Then Return message.ToArray()
        Loop
    End Function

    Private Function ReadExactly(ByVal stream As Stream, ByVal count As Integer) As Byte()
        Dim buffer(count - 1) As Byte
        Dim read = 0
        While read < count
            Dim n = stream.Read(buffer, read, count - read)
            If n = 0 Then Return Nothing
            read += n
        End While
        Return buffer
    End Function

    ''' <summary>Sends a reply (packet type 4) in packets of at most 4096 bytes.</summary>
    Private Sub Send(ByVal stream As Stream, ByVal reply As Reply)
        Dim data = reply.ToArray()
        Dim offset = 0
        Dim packet As Byte = 1
        Do
            Dim size = Math.Min(4096 - 8, data.Length - offset)
            Dim last = offset + size = data.Length
            Dim length = size + 8
            stream.Write({4, CByte(If(last, 1, 0)), CByte(length \ 256), CByte(length Mod 256), 0, 0, packet, 0}, 0, 8)
            stream.Write(data, offset, size)
            offset += size
            packet = CByte((packet + 1) Mod 256)
            If last Then Exit Do
        Loop
    End Sub

    ''' <summary>A LOGIN7 string: offset and length in characters stand at the given place.</summary>
    Private Function Login7String(ByVal data As Byte(), ByVal at As Integer, Optional ByVal password As Boolean = False) As String
        Dim offset = BitConverter.ToUInt16(data, at)
        Dim bytes(BitConverter.ToUInt16(data, at + 2) * 2 - 1) As Byte
        Array.Copy(data, offset, bytes, 0, bytes.Length)
        If password Then
            ' Each byte was stored with its nibbles swapped and then XOR 0xA5.
            For i = 0 To bytes.Length - 1
                Dim b = bytes(i) Xor &HA5
                bytes(i) = CByte(((b And &HF) << 4) Or (b >> 4))
            Next
        End If
        Return Encoding.Unicode.GetString(bytes)
    End Function
End Module

''' <summary>The tokens of one reply, little-endian.</summary>
Friend Class Reply
    Private ReadOnly data As New MemoryStream()

    Sub Bytes(ByVal ParamArray values As Byte())
        data.Write(values, 0, values.Length)
    End Sub

    Sub UInt16(ByVal value As Integer)
        Bytes(CByte(value And &HFF), CByte((value >> 8) And &HFF))
    End Sub

    Sub Int64(ByVal value As Long)
        Bytes(BitConverter.GetBytes(value))
    End Sub

    Sub Text(ByVal value As String)
        Bytes(Encoding.Unicode.GetBytes(value))
    End Sub

    ''' <summary>B_VARCHAR: a length byte in characters, then the characters.</summary>
    Sub ShortText(ByVal value As String)
        Bytes(CByte(value.Length))
        Text(value)
    End Sub

    Sub Done(ByVal status As Integer, ByVal rows As Long)
        Bytes(&HFD)
        UInt16(status)
        UInt16(0)
        Int64(rows)
    End Sub

    Sub SqlError(ByVal number As Integer, ByVal severity As Byte, ByVal message As String)
        ' Every error token names the server STANDIN, whatever the host is called.
        Const Server = "STANDIN"
        Bytes(&HAA)
        UInt16(4 + 1 + 1 + 2 + message.Length * 2 + 1 + Server.Length * 2 + 1 + 4)
        Bytes(BitConverter.GetBytes(number))
        Bytes(1, severity)
        UInt16(message.Length)
        Text(message)
        ShortText(Server)
        Bytes(0)
        Bytes(1, 0, 0, 0)
    End Sub

    Sub LoginAck()
        Const Database = "master"
        Const Program = "Microsoft SQL Server"
        Bytes(&HE3)
        UInt16(1 + 2 * (1 + Database.Length * 2))
        Bytes(1)
        ShortText(Database)
        ShortText(Database)
        Bytes(&HAD)
        UInt16(1 + 4 + 1 + Program.Length * 2 + 4)
        Bytes(1, &H73, &HB, 0, 3)
        ShortText(Program)
        Bytes(10, 0, 0, 0)
        Done(0, 0)
    End Sub

    ''' <summary>COLMETADATA, the rows and DONE. Long values go as INTN(8), the rest as NVARCHAR.</summary>
    Sub Table(ByVal result As Table)
        Bytes(&H81)
        UInt16(result.Names.Length)
        For i = 0 To result.Names.Length - 1
            Bytes(0, 0, 0, 0, 1, 0)
            If result.Numeric(i) Then
                Bytes(&H26, 8)
            Else
                Bytes(&HE7, &H40, &H1F, 9, 4, &HD0, 0, &H34)
            End If
            ShortText(result.Names(i))
        Next
        For Each row In result.Rows
            Bytes(&HD1)
            For i = 0 To row.Length - 1
                If result.Numeric(i) Then
                    If row(i) Is Nothing Then
                        Bytes(0)
                    Else
                        Bytes(8)
                        Int64(CLng(row(i)))
                    End If
                ElseIf row(i) Is Nothing Then
                    UInt16(&HFFFF)
                Else
                    UInt16(CStr(row(i)).Length * 2)
                    Text(CStr(row(i)))
                End If
            Next
        Next
        Done(&H10, result.Rows.Count)
    End Sub

    Function ToArray() As Byte()
        Return data.ToArray()
    End Function
End Class
