' Stand-in for the relay and I/O board, a device that these machines lack: a console program
' that does the board's side of Modbus RTU and Modbus TCP for real, from its own tables.
' Usage: ModbusBoard.exe [--line PATH] [--address N] [--analog A1,A2,A3] [--digital D1,D2,D3,D4]
'   --line     the board's end of a pseudo-terminal pair, served as Modbus RTU
'   --address  the RTU slave address, 1 if none
'   --analog   holding registers 4-6 (0-1023); --digital holding registers 7-10
' Modbus TCP is served on 127.0.0.1, port 502. One line is printed per request served.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Module Board

    Private ReadOnly Coils(7) As Boolean        'Relays 1-8 at coil addresses 0-7
    Private ReadOnly Registers(10) As Integer   'Holding registers 0-10
    Private SlaveAddress As Integer = 1
    Private ReadOnly TableLock As New Object

    Sub Main(ByVal args() As String)
        Dim line As String = Nothing
        For i As Integer = 0 To args.Length - 2 Step 2
            Select Case args(i)
                Case "--line" : line = args(i + 1)
                Case "--address" : SlaveAddress = CInt(args(i + 1))
                Case "--analog" : SetRegisters(4, args(i + 1))
                Case "--digital" : SetRegisters(7, args(i + 1))
            End Select
        Next
        Dim listener As New TcpListener(IPAddress.Loopback, 502)
        listener.Start()
        Dim port As FileStream = Nothing
        If line IsNot Nothing Then port = New FileStream(line, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
        Console.WriteLine("Board ready: TCP 127.0.0.1:502" & If(line Is Nothing, "", ", RTU address " & SlaveAddress & " on " & line))
        If port IsNot Nothing Then
            Dim rtu As New Thread(Sub() ServeLine(port))
            rtu.IsBackground = True
            rtu.Start()
        End If
        AcceptClients(listener)
    End Sub

    Private Sub SetRegisters(ByVal first As Integer, ByVal values As String)
        Dim parts() As String = values.Split(","c)
        For i As Integer = 0 To parts.Length - 1
            Registers(first + i) = CInt(parts(i))
        Next
    End Sub

    ''' <summary>
    ''' Modbus RTU: address, request, CRC. A frame whose CRC does not check, or that is for
    ''' another address, gets no reply.
    ''' </summary>
    Private Sub ServeLine(ByVal port As FileStream)
        Dim pending As New List(Of Byte)
        Dim chunk(255) As Byte
        Do
            Dim count As Integer = port.Read(chunk, 0, chunk.Length)
            If count = 0 Then Exit Do
            pending.AddRange(chunk.Take(count))
            Do While pending.Count >= 8
                ' Functions 15 and 16 carry a byte count at index 6; the others are 8 bytes long.
                Dim length As Integer = 8
                If pending(1) = 15 Or pending(1) = 16 Then length = 9 + pending(6)
                If pending.Count < length Then Exit Do
                Dim frame() As Byte = pending.Take(length).ToArray()
                Dim crc As Integer = Crc16(frame, length - 2)
                If frame(length - 2) <> (crc And &HFF) Or frame(length - 1) <> (crc >> 8) Then
                    ' Not the start of a frame: look for one from the next byte.
                    pending.RemoveAt(0)
                    Continue Do
                End If
                pending.RemoveRange(0, length)
                If frame(0) <> SlaveAddress Then Continue Do
                Dim reply As New List(Of Byte) From {frame(0)}
                reply.AddRange(Serve("RTU", frame(0), frame.Skip(1).Take(length - 3).ToArray()))
                crc = Crc16(reply.ToArray(), reply.Count)
                reply.Add(CByte(crc And &HFF))
                reply.Add(CByte(crc >> 8))
                port.Write(reply.ToArray(), 0, reply.Count)
                port.Flush()
            Loop
        Loop
    End Sub

    Private Sub AcceptClients(ByVal listener As TcpListener)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim worker As New Thread(Sub() ServeClient(client))
            worker.IsBackground = True
            worker.Start()
        Loop
    End Sub

    ''' <summary>
    ''' Modbus TCP: a 7-byte header (transaction id, protocol 0, length, unit id), then the
    ''' request. The reply's header carries the request's transaction id and unit id.
    ''' </summary>
    Private Sub ServeClient(ByVal client As TcpClient)
        Using client
            ' Each reply goes out at once, not held back until the last one is acknowledged:
            ' requests sent faster than that would otherwise each get the reply to the one before.
            client.NoDelay = True
            Dim stream As NetworkStream = client.GetStream()
            Do
                Dim header() As Byte = ReadExactly(stream, 7)
                If header Is Nothing Then Exit Do
                Dim request() As Byte = ReadExactly(stream, (header(4) * 256 + header(5)) - 1)
                If request Is Nothing Then Exit Do
                Dim pdu() As Byte = Serve("TCP", header(6), request)
                Dim reply As New List(Of Byte) From {header(0), header(1), 0, 0, CByte((pdu.Length + 1) >> 8), CByte((pdu.Length + 1) And &HFF), header(6)}
                reply.AddRange(pdu)
                stream.Write(reply.ToArray(), 0, reply.Count)
            Loop
        End Using
    End Sub

    Private Function ReadExactly(ByVal stream As Stream, ByVal count As Integer) As Byte()
        Dim data(count - 1) As Byte
        Dim done As Integer = 0
        Do While done < count
            Dim n As Integer = stream.Read(data, done, count - done)
            If n = 0 Then Return Nothing
            done += n
        Loop
        Return data
    End Function

    ''' <summary>
    ''' Applies one request (function code and data) to the tables, prints what was served and
    ''' returns the reply (function code and data), an exception reply where the request cannot
    ''' be served.
    ''' </summary>
    Private Function Serve(ByVal via As String, ByVal unit As Byte, ByVal request() As Byte) As Byte()
        Dim fc As Byte = request(0)
        Dim reply As New List(Of Byte) From {fc}
        If Array.IndexOf(New Byte() {1, 3, 5, 15}, fc) < 0 Then Return Refuse(fc, 1)
        SyncLock TableLock
            If request.Length < 5 Then Return Refuse(fc, 3)
            Dim start As Integer = request(1) * 256 + request(2)
            Dim count As Integer = request(3) * 256 + request(4)
            Select Case fc
                Case 1
                    If count < 1 Then Return Refuse(fc, 3)
                    If start + count > Coils.Length Then Return Refuse(fc, 2)
                    reply.Add(CByte((count + 7) \ 8))
                    For i As Integer = 0 To count - 1
                        If i Mod 8 = 0 Then reply.Add(0)
                        If Coils(start + i) Then reply(reply.Count - 1) = reply(reply.Count - 1) Or CByte(1 << (i Mod 8))
                    Next
                Case 3
                    If count < 1 Then Return Refuse(fc, 3)
                    If start + count > Registers.Length Then Return Refuse(fc, 2)
                    reply.Add(CByte(count * 2))
                    For i As Integer = start To start + count - 1
                        reply.Add(CByte(Registers(i) >> 8))
                        reply.Add(CByte(Registers(i) And &HFF))
                    Next
                Case 5
                    ' count holds the value here: FF00 switches the coil on, 0000 off.
                    If count <> &HFF00 And count <> 0 Then Return Refuse(fc, 3)
                    If start >= Coils.Length Then Return Refuse(fc, 2)
                    Coils(start) = (count = &HFF00)
                    reply.AddRange(request.Skip(1).Take(4))
                Case 15
                    If count < 1 Or request.Length < 6 OrElse request(5) <> (count + 7) \ 8 OrElse request.Length <> 6 + request(5) Then Return Refuse(fc, 3)
                    If start + count > Coils.Length Then Return Refuse(fc, 2)
                    For i As Integer = 0 To count - 1
                        Coils(start + i) = (request(6 + i \ 8) And (1 << (i Mod 8))) <> 0
                    Next
                    reply.AddRange(request.Skip(1).Take(4))
            End Select
            Console.WriteLine(via & " unit " & unit & ", function " & fc & ": relays " & String.Concat(Coils.Select(Function(c) If(c, "1", "0"))))
        End SyncLock
        Return reply.ToArray()
    End Function

    ''' <summary>
    ''' An exception reply: the function code with its high bit set, then the exception code.
    ''' </summary>
    Private Function Refuse(ByVal fc As Byte, ByVal code As Byte) As Byte()
        Console.WriteLine("function " & fc & " refused with exception " & code)
        Return New Byte() {CByte(fc Or &H80), code}
    End Function

    ''' <summary>
    ''' The Modbus CRC-16 of the first count bytes; its low byte is sent first.
    ''' </summary>
    Private Function Crc16(ByVal data() As Byte, ByVal count As Integer) As Integer
        Dim crc As Integer = &HFFFF
        For i As Integer = 0 To count - 1
            crc = crc Xor data(i)
            For b As Integer = 1 To 8
                If (crc And 1) <> 0 Then crc = (crc >> 1) Xor &HA001 Else crc >>= 1
            Next
        Next
        Return crc
    End Function

End Module
