Imports System.Net.Sockets
Imports System.Threading
''' <summary>
''' Collection of custom classes to handle TCP connections that carry strings with
''' characters 00-FF, one character per byte (see HexideStrings).
''' </summary>
Namespace HexideSockets

    ''' <summary>
    ''' TCP client. Every outcome is reported through an event; no method throws.
    ''' </summary>
    Public Class socketClient
        Public Event Connected()
        Public Event ConnectionError(ByVal Message As String)
        Public Event Disconnected()
        Public Event DisconnectError(ByVal Message As String)
        Public Event IncomingData(ByRef Data As String)
        Public Event IncomingDataError(ByVal Message As String)
        Public Event SendDataError(ByVal Message As String)

        Private Client As TcpClient
        Private Stream As NetworkStream
        Private Open As Boolean 'True from a successful Connect until the connection is closed.

        Public ReadOnly Property isConnected() As Boolean
            Get
                Return Open
            End Get
        End Property

        ''' <summary>
        ''' Connects on the calling thread, starts the background reader, then raises Connected.
        ''' A failure raises ConnectionError with the reason instead.
        ''' </summary>
        Public Sub Connect(ByVal host As String, ByVal port As Integer)
            Try
                Client = New TcpClient()
                Client.Connect(host, port)
                Stream = Client.GetStream()
            Catch ex As Exception
                RaiseEvent ConnectionError(ex.Message)
                Exit Sub
            End Try
            Open = True
            ' The reader runs before Connected is raised, so replies to requests sent while a
            ' handler of Connected still runs are read.
            Dim reader As New Thread(AddressOf ReadLoop)
            reader.IsBackground = True
            reader.Start()
            RaiseEvent Connected()
        End Sub

        Public Sub Disconnect()
            CloseConnection()
        End Sub

        Public Sub Send(ByVal Data As String)
            Try
                Dim bytes() As Byte = getBytesFromRealString(Data)
                Stream.Write(bytes, 0, bytes.Length)
            Catch ex As Exception
                RaiseEvent SendDataError(ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Hands on what arrives, as it arrives, until the connection is closed. A connection
        ''' that the peer closes, or that fails, is closed here.
        ''' </summary>
        Private Sub ReadLoop()
            Dim buffer(1023) As Byte
            Dim count As Integer
            Do
                Try
                    count = Stream.Read(buffer, 0, buffer.Length)
                Catch ex As Exception
                    ' After Disconnect the read fails because the stream is closed: no error.
                    If Open Then RaiseEvent IncomingDataError(ex.Message)
                    count = 0
                End Try
                If count = 0 Then Exit Do
                Dim received(count - 1) As Byte
                Array.Copy(buffer, received, count)
                Dim data As String = getRealStringFromBytes(received)
                RaiseEvent IncomingData(data)
            Loop
            CloseConnection()
        End Sub

        ''' <summary>
        ''' Closes an open connection and raises Disconnected, or DisconnectError if closing
        ''' fails. Only the first of Disconnect and the reader does so.
        ''' </summary>
        Private Sub CloseConnection()
            SyncLock Me
                If Not Open Then Exit Sub
                Open = False
            End SyncLock
            Try
                Client.Close()
            Catch ex As Exception
                RaiseEvent DisconnectError(ex.Message)
                Exit Sub
            End Try
            RaiseEvent Disconnected()
        End Sub

    End Class

End Namespace
