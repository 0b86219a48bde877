' Connects to a Modbus TCP device through a socket client, sends request strings and rebuilds
' reply frames byte by byte. OpenTCP creates the client and wires its events. The Connected and
' Disconnected events set TCP_On, and errors are shown in message boxes. Incoming bytes are
' checked against the expected transaction ID (PollID), a zero protocol ID and the unit ID (mRTU).
' Once a full frame has arrived, the header is stripped into InBuf and StoreReadings_Modbus is
' called. PollID and mRTU must be set before the reply arrives.
Option Strict Off
Option Explicit On
Module ModbusTCP

    Public sMBTCPAddr As String, sMBTCPPort As String
    ''' <summary>
    ''' The Disconnected handler resets this to 0; -1 is the Visual Basic value of True.
    ''' </summary>
    Public TCP_On As Short 'Set to -1 if Modbus TCP is currently on.
    Public TCP_Opened As Boolean 'Set to true during initialization.
    Private Client As HexideSockets.socketClient
    ''' <summary>
    ''' Expected transaction identifier: a reply's first two bytes must equal its high and low
    ''' bytes, e.g. PollID 258 needs 1 then 2.
    ''' </summary>
    Public PollID As Short
    Public mModFunc As Integer
    ''' <summary>
    ''' Unit ID expected at byte 6; a reply from another unit is still parsed but recorded as 255.
    ''' </summary>
    Public mRTU As Integer
    ''' <summary>
    ''' Set to 1 when the last IncomingData call completed at least one frame, otherwise 0.
    ''' </summary>
    Public ReadComPort_Modbus

    Private Property CheckForIllegalCrossThreadCalls As Boolean

    ''' <summary>
    ''' Holds the raw frame, including its 6-byte MBAP header, in indexes 0 to 250; a longer frame
    ''' is dropped at byte 8.
    ''' </summary>
    Public TCPInBuf(250) As Short

    ''' <summary>
    ''' Builds a new client on every call and attaches all handlers before Connect, so early events
    ''' are not missed. A non-numeric port makes CInt throw. Success or failure is reported later
    ''' through the events.
    ''' </summary>
    Sub OpenTCP(ByVal sTCPAddr As String, ByVal sTCPPort As String)
        Client = New HexideSockets.socketClient()
        AddHandler Client.Connected, AddressOf handleClientConnected
        AddHandler Client.ConnectionError, AddressOf handleClientConnectionError
        AddHandler Client.Disconnected, AddressOf handleClientDisconnected
        AddHandler Client.DisconnectError, AddressOf handleClientDisconnectError
        AddHandler Client.IncomingData, AddressOf handleClientIncomingData
        AddHandler Client.IncomingDataError, AddressOf handleClientIncomingDataError
        AddHandler Client.SendDataError, AddressOf handleClientSendDataError
        Client.Connect(sTCPAddr, CInt(sTCPPort))
    End Sub


    ''' <summary>
    ''' Does nothing when OpenTCP was never called or the link is already down.
    ''' </summary>
    Sub CloseTCP()
        If Not Client Is Nothing Then
            If Client.isConnected Then
                Client.Disconnect()
            End If
        End If
    End Sub


    ''' <summary>
    ''' The string is silently dropped when there is no client or it is not connected.
    ''' </summary>
    Sub SendModbusTCP(ByVal sS As String)
        If Not Client Is Nothing Then
            If Client.isConnected Then
                Client.Send(sS)
            End If
        End If
    End Sub

    Private Sub handleClientConnected()
        TCP_On = -1
        clientLogMessage("Modbus TCP/IP Connected")
    End Sub


    Private Sub handleClientDisconnected()
        TCP_On = 0
        clientLogMessage("Modbus TCP/IP Disconnected")
    End Sub


    ''' <summary>
    ''' Works as a state machine. StrCharRAW (the position) and RecLen are Static, so a frame split
    ''' across several IncomingData events is rebuilt. A header byte that does not match sets the
    ''' position back to 0, and the next byte is treated as the start of a new frame.
    ''' </summary>
    Private Sub handleClientIncomingData(ByRef Data As String)
        Static StrCharRAW As Integer
        Static RecLen As Integer
        Static MsgLen As Integer
        Dim iChar As Integer
        Dim CharArray() As Char
        Dim IDByte As Integer
        Dim ReadComplete As Integer
        Dim InPackageOffset As Integer
        Dim ValInt As Integer
        Dim ValidMessage As Integer

        ReadComplete = 0

        If Data.Length > 0 Then
            CharArray = Data.ToCharArray
            For iChar = 0 To Data.Length - 1
                ValInt = Asc(CharArray(iChar))
                ' Appends every received byte to gMsg as bracketed hex, e.g. [1][3].
                gMsg = gMsg & "[" & Hex(ValInt) & "]"
                ValidMessage = True

                If StrCharRAW = 0 Then
                    'Byte 0: Modbus ID high byte
                    IDByte = PollID \ 256
                    If ValInt = IDByte Then
                        TCPInBuf(StrCharRAW) = ValInt
                    Else
                        ValidMessage = False
                    End If
                End If


                If StrCharRAW = 1 Then
                    'Byte 1: Modbus ID low byte
                    IDByte = PollID Mod 256
                    If ValInt = IDByte Then
                        TCPInBuf(StrCharRAW) = ValInt
                    Else
                        ValidMessage = False
                    End If
                End If


                If StrCharRAW = 2 Or StrCharRAW = 3 Then
                    'Bytes 2, 3: CEI high, low
                    If ValInt = 0 Then
                        TCPInBuf(StrCharRAW) = ValInt
                    Else
                        ValidMessage = False
                    End If
                End If


                If StrCharRAW = 4 Then
                    'Byte 4: Msg high
                    If ValInt = 0 Then
                        TCPInBuf(StrCharRAW) = ValInt
                    Else
                        ValidMessage = False
                    End If
                End If

                If StrCharRAW = 5 Then
                    'Save Msg low
                    TCPInBuf(StrCharRAW) = ValInt
                    ' MsgLen keeps the MBAP length low byte; the length actually used to end the
                    ' frame is RecLen, set at byte 8.
                    MsgLen = ValInt
                End If

                If StrCharRAW = 6 Then
                    'Byte 6: UnitID
                    mModFunc = 0
                    If ValInt = mRTU Then
                        TCPInBuf(StrCharRAW) = ValInt
                        RxRTUAddr = ValInt
                    Else
                        ' A reply from another unit is not rejected here; 255 marks it for later
                        ' processing.
                        TCPInBuf(StrCharRAW) = 255
                        RxRTUAddr = 255
                    End If

                End If

                If StrCharRAW = 7 Then
                    'Byte 7: Function Code
                    Select Case ValInt
                        Case 1 To 6, 15, 16
                            TCPInBuf(StrCharRAW) = ValInt
                            mModFunc = ValInt
                            RxModFunc = ValInt
                        Case Else
                            StrCharRAW = 0
                            ValidMessage = False

                    End Select
                End If

                If StrCharRAW = 8 Then
                    'Byte 8: Read byte count
                    Select Case mModFunc
                        Case 1, 2
                            TCPInBuf(StrCharRAW) = ValInt
                            ' Read replies are 6 header bytes plus unit, function, count and the
                            ' data bytes. For 2 registers the count is 4, so RecLen = 4 + 3 + 6 =
                            ' 13.
                            RecLen = ValInt + 3 + 6
                        Case 3, 4
                            TCPInBuf(StrCharRAW) = ValInt
                            RecLen = ValInt + 3 + 6
                        Case 5, 6, 15, 16
                            TCPInBuf(StrCharRAW) = ValInt
                            ' Write replies echo 4 fixed bytes after the function code, so the
                            ' frame is always 12 bytes and byte 8 is simply data.
                            RecLen = 12
                        Case Else
                            StrCharRAW = 0
                            ValidMessage = False
                    End Select
                    ' Rejects frames that would overrun TCPInBuf, e.g. a byte count of 250 gives
                    ' RecLen 259, which is more than 251.
                    If ValidMessage = True And RecLen > TCPInBuf.Length Then
                        StrCharRAW = 0
                        ValidMessage = False
                    End If
                End If

                'data after byte 8: should be taken care of by storereadings
                'routine
                If StrCharRAW > 8 Then
                    TCPInBuf(StrCharRAW) = ValInt
                End If

                'check if we got a complete message, if yes, call to do
                'processing and set up to collect the next one
                If StrCharRAW = RecLen - 1 Then
                    'fix byte offset before storing data
                    For InPackageOffset = 0 To RecLen - 7
                        ' Drops the 6 MBAP bytes so InBuf starts at the unit ID, like a serial
                        ' frame; with RecLen 13, TCPInBuf(6..12) becomes InBuf(0..6).
                        InBuf(InPackageOffset) = TCPInBuf(InPackageOffset + 6)
                    Next

                    'process the message here
                    StoreReadings_Modbus()
                    ' The position returns to 0, so further bytes in the same Data start a new
                    ' frame.
                    ReadComplete = 1
                    StrCharRAW = 0
                    ValidMessage = False
                End If

                If ValidMessage = True Then
                    StrCharRAW = StrCharRAW + 1
                Else
                    StrCharRAW = 0
                End If
            Next iChar
        End If

        ReadComPort_Modbus = ReadComplete
    End Sub


    Private Sub handleClientConnectionError(ByVal Message As String)
        clientLogMessage(Message)

    End Sub


    Private Sub handleClientDisconnectError(ByVal Message As String)
        clientLogMessage(Message)

    End Sub


    Private Sub handleClientIncomingDataError(ByVal Message As String)
        clientLogMessage(Message)
    End Sub


    Private Sub handleClientSendDataError(ByVal Message As String)
        clientLogMessage(Message)
    End Sub


    Private Sub clientLogMessage(ByVal Messg As String)
        ' Connect and disconnect notices and all error events show this modal box.
        MessageBox.Show(Messg)
    End Sub

End Module
