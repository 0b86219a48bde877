' Drives a Modbus slave from a Windows form. Buttons write one coil or all eight coils at the
' slave number typed in txtAddr, and a poll timer alternates between a request for eight coils and
' a request for eleven holding registers. The poll colours lamp shapes and fills text boxes and
' progress bars from the shared coil_modbus and HoldRegs arrays. Serial replies arrive in
' SerialPort1_DataReceived on the port's worker thread, which builds them byte by byte in InBuf,
' checks the CRC and passes good frames to StoreReadings_Modbus. It also logs every byte as hex in
' gMsg for Timer1 to show.
Option Strict Off
Option Explicit On
''' <summary>
''' The handlers share their state through members such as stage, SorI, InBuf, HoldRegs and
''' coil_modbus, and through the statics in SerialPort1_DataReceived, not through parameters.
''' </summary>
Friend Class frmMain
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The slave address in txtAddr, kept by the UI thread for SerialPort1_DataReceived, which runs
    ''' on the serial port's worker thread and so does not read the box itself.
    ''' </summary>
    Private slaveAddr As Byte
    ''' <summary>
    ''' Switches all eight relays off in one multiple-coil write starting at coil 0, while the
    ''' single-relay buttons below each write one coil numbered 1 to 8.
    ''' </summary>
    Private Sub btnAllOFF_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAllOFF.Click
        ' reg(7) has eight elements, indexes 0 to 7, one for each coil in the count of 8 passed
        ' below.
        Dim reg(7) As Byte
        reg(0) = 0
        reg(1) = 0
        reg(2) = 0
        reg(3) = 0
        reg(4) = 0
        reg(5) = 0
        reg(6) = 0
        reg(7) = 0
        ' Val turns a blank or non-numeric address box into 0, and CByte rounds a fraction, so
        ' "2.6" addresses slave 3.
        WriteCoils_Modbus(CByte(Val(txtAddr.Text)), 0, 8, reg)
    End Sub
    ''' <summary>
    ''' Each OFF/ON pair passes its relay number 1-8 as the coil and 0 or 1 as the value. Here the
    ''' address is converted with CShort, while the all-relay buttons use CByte.
    ''' </summary>
    Private Sub btn1OFF_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn1OFF.Click
        WriteCoil_Modbus(CShort(Val(txtAddr.Text)), 1, 0)
    End Sub
    Private Sub btn2OFF_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn2OFF.Click
        WriteCoil_Modbus(CShort(Val(txtAddr.Text)), 2, 0)
    End Sub
    Private Sub btn3OFF_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn3OFF.Click
        WriteCoil_Modbus(CShort(Val(txtAddr.Text)), 3, 0)
    End Sub
    Private Sub btn4OFF_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn4OFF.Click
        WriteCoil_Modbus(CShort(Val(txtAddr.Text)), 4, 0)
    End Sub
    Private Sub btn5OFF_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn5OFF.Click
        WriteCoil_Modbus(CShort(Val(txtAddr.Text)), 5, 0)
    End Sub
    Private Sub btn6OFF_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn6OFF.Click
        WriteCoil_Modbus(CShort(Val(txtAddr.Text)), 6, 0)
    End Sub
    Private Sub btn7OFF_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn7OFF.Click
        WriteCoil_Modbus(CShort(Val(txtAddr.Text)), 7, 0)
    End Sub
    Private Sub btn8OFF_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn8OFF.Click
        WriteCoil_Modbus(CShort(Val(txtAddr.Text)), 8, 0)
    End Sub
    ''' <summary>
    ''' Same multiple-coil write as btnAllOFF_Click, with every element set to 1.
    ''' </summary>
    Private Sub btnAllON_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAllON.Click
        Dim reg(7) As Byte
        reg(0) = 1
        reg(1) = 1
        reg(2) = 1
        reg(3) = 1
        reg(4) = 1
        reg(5) = 1
        reg(6) = 1
        reg(7) = 1
        WriteCoils_Modbus(CByte(Val(txtAddr.Text)), 0, 8, reg)
    End Sub
    Private Sub btn1ON_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn1ON.Click
        WriteCoil_Modbus(CShort(Val(txtAddr.Text)), 1, 1)
    End Sub
    Private Sub btn2ON_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn2ON.Click
        WriteCoil_Modbus(CShort(Val(txtAddr.Text)), 2, 1)
    End Sub
    Private Sub btn3ON_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn3ON.Click
        WriteCoil_Modbus(CShort(Val(txtAddr.Text)), 3, 1)
    End Sub
    Private Sub btn4ON_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn4ON.Click
        WriteCoil_Modbus(CShort(Val(txtAddr.Text)), 4, 1)
    End Sub
    Private Sub btn5ON_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn5ON.Click
        WriteCoil_Modbus(CShort(Val(txtAddr.Text)), 5, 1)
    End Sub
    Private Sub btn6ON_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn6ON.Click
        WriteCoil_Modbus(CShort(Val(txtAddr.Text)), 6, 1)
    End Sub
    Private Sub btn7ON_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn7ON.Click
        WriteCoil_Modbus(CShort(Val(txtAddr.Text)), 7, 1)
    End Sub
    Private Sub btn8ON_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn8ON.Click
        WriteCoil_Modbus(CShort(Val(txtAddr.Text)), 8, 1)
    End Sub
    ''' <summary>
    ''' Sets the shared txNext flag once the form loads, before any timer tick can run.
    ''' </summary>
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        txNext = True
    End Sub
    Private Sub Label10_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Label10.Click
        ' Show command 1 opens the page in a normal window. The return value is not checked.
        ShellExecute(Me.Handle.ToInt32(), "Open", "http://www.vendor.example", "", "", 1)
    End Sub
    ''' <summary>
    ''' Splits a space-separated reply string and shows it either on the lamps or on the analog
    ''' boxes and bars, as the shared SorI value chooses. Tracing "1 5 7 9 11": the first token is
    ''' dropped, temp becomes "5 ", A becomes "7 ", and b becomes "9 11 ". So b holds everything
    ''' after the third token, with one trailing space.
    ''' </summary>
    Private Sub monitor(ByRef rxstr As String)
        Dim ena As Boolean
        Dim temp As String
        Dim A As String
        Dim b As String
        Dim i As Short
        Dim bit As Short
        Dim bstate As Short
        Dim msg(2) As Single
        ' remove the slave id
        If InStr(rxstr, " ") <> 0 Then
            temp = Microsoft.VisualBasic.Right(rxstr, Len(rxstr) - InStr(rxstr, " "))
            ena = True
        Else
            temp = ""
        End If
        ' remove the Function
        If InStr(temp, " ") <> 0 Then
            ' A takes the text after temp's first space before temp itself is cut down to that
            ' first token and its space.
            A = Microsoft.VisualBasic.Right(temp, Len(temp) - InStr(temp, " "))
            temp = Microsoft.VisualBasic.Left(temp, InStr(temp, " "))
        Else
            A = ""
        End If
        If InStr(A, " ") <> 0 Then
            b = Microsoft.VisualBasic.Right(A, Len(A) - InStr(A, " ")) & " "
            A = Microsoft.VisualBasic.Left(A, InStr(A, " "))
        Else
            b = ""
        End If
        ' parse rxstr into stage, temp
        If ena Then
            ' parse data string into individual elements
            If SorI = 0 Then
                bstate = Val(temp)
                bit = 1
                For i = 1 To 8
                    If (bstate And bit) = bit Then
                        If i = 1 Then
                            Shape1_1.BackColor = System.Drawing.Color.Lime
                        End If
                        If i = 2 Then
                            Shape1_2.BackColor = System.Drawing.Color.Lime
                        End If
                        If i = 3 Then
                            Shape1_3.BackColor = System.Drawing.Color.Lime
                        End If
                        If i = 4 Then
                            Shape1_4.BackColor = System.Drawing.Color.Lime
                        End If
                        If i = 5 Then
                            Shape1_5.BackColor = System.Drawing.Color.Lime
                        End If
                        If i = 6 Then
                            Shape1_6.BackColor = System.Drawing.Color.Lime
                        End If
                        If i = 7 Then
                            Shape1_7.BackColor = System.Drawing.Color.Lime
                        End If
                        If i = 8 Then
                            Shape1_8.BackColor = System.Drawing.Color.Lime
                        End If
                    Else
                        If i = 1 Then
                            Shape1_1.BackColor = System.Drawing.Color.Red
                        End If
                        If i = 2 Then
                            Shape1_2.BackColor = System.Drawing.Color.Red
                        End If
                        If i = 3 Then
                            Shape1_3.BackColor = System.Drawing.Color.Red
                        End If
                        If i = 4 Then
                            Shape1_4.BackColor = System.Drawing.Color.Red
                        End If
                        If i = 5 Then
                            Shape1_5.BackColor = System.Drawing.Color.Red
                        End If
                        If i = 6 Then
                            Shape1_6.BackColor = System.Drawing.Color.Red
                        End If
                        If i = 7 Then
                            Shape1_7.BackColor = System.Drawing.Color.Red
                        End If
                        If i = 8 Then
                            Shape1_8.BackColor = System.Drawing.Color.Red
                        End If
                    End If
                    ' bit doubles each pass (1, 2, 4 up to 128), so lamp i follows bit i - 1 of
                    ' bstate.
                    bit = bit * 2
                Next i
                ' After the bit loop Shape1_1 is recoloured again, from bit 0 as in the loop.
                If (bstate And 1) = 1 Then
                    Shape1_1.BackColor = System.Drawing.Color.Lime
                Else
                    Shape1_1.BackColor = System.Drawing.Color.Red
                End If
            ElseIf SorI = 1 Then
                bstate = Val(temp)
                bit = 1
                For i = 1 To 4
                    If (bstate And bit) = bit Then
                        If i = 1 Then
                            Shape2_1.BackColor = System.Drawing.Color.Lime
                        End If
                        If i = 2 Then
                            Shape2_2.BackColor = System.Drawing.Color.Lime
                        End If
                        If i = 3 Then
                            Shape2_3.BackColor = System.Drawing.Color.Lime
                        End If
                        If i = 4 Then
                            Shape2_4.BackColor = System.Drawing.Color.Lime
                        End If
                    Else
                        If i = 1 Then
                            Shape2_1.BackColor = System.Drawing.Color.Red
                        End If
                        If i = 2 Then
                            Shape2_2.BackColor = System.Drawing.Color.Red
                        End If
                        If i = 3 Then
                            Shape2_3.BackColor = System.Drawing.Color.Red
                        End If
                        If i = 4 Then
                            Shape2_4.BackColor = System.Drawing.Color.Red
                        End If
                    End If
                    bit = bit * 2
                Next i
            ElseIf SorI = 2 Then
                msg(0) = Val(temp)
                msg(1) = Val(A)
                msg(2) = Val(b)
                txtAn_0.Text = temp
                txtAn_1.Text = A
                txtAn_2.Text = b
                For i = 0 To 2
                    If i = 0 Then
                        ' ProgressBar.Value throws ArgumentOutOfRangeException when the number
                        ' lies outside the bar's Minimum to Maximum range. The Single is converted
                        ' implicitly because Option Strict is Off.
                        ProgressBar1.Value = msg(i)
                    End If
                    If i = 1 Then
                        ProgressBar2.Value = msg(i)
                    End If
                    If i = 2 Then
                        ProgressBar3.Value = msg(i)
                    End If
                Next i
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each tick with Poll ticked sends one request and flips stage, so coils and holding registers
    ''' are requested on alternate ticks. The display work in each branch reads the shared arrays as
    ''' they stand when the tick runs.
    ''' </summary>
    Private Sub pollTimer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pollTimer.Tick
        Dim i As Short
        ' Unticking Poll stops requests but leaves the last colours and values on screen.
        If chkPoll.CheckState = CheckState.Checked Then
            If stage = 0 Then
                ' Stage 0 asks for eight coils from coil 0. It then shows holding registers 5-7 as
                ' analog values and registers 8-11 as the four Shape2 lamps.
                ReadCoils_Modbus(CByte(Val(txtAddr.Text)), 0, 8)
                For i = 0 To 2
                    If i = 0 Then
                        txtAn_0.Text = HoldRegs(5)
                    End If
                    If i = 1 Then
                        txtAn_1.Text = HoldRegs(6)
                    End If
                    If i = 2 Then
                        txtAn_2.Text = HoldRegs(7)
                    End If
                    If i = 0 Then
                        ProgressBar1.Value = HoldRegs(i + 5)
                    End If
                    If i = 1 Then
                        ProgressBar2.Value = HoldRegs(i + 5)
                    End If
                    If i = 2 Then
                        ProgressBar3.Value = HoldRegs(i + 5)
                    End If
                Next i
                For i = 0 To 3
                    ' Any non-zero register lights its lamp lime; only 0 shows red.
                    If HoldRegs(i + 8) <> 0 Then
                        If i = 0 Then
                            Shape2_1.BackColor = System.Drawing.Color.Lime
                        End If
                        If i = 1 Then
                            Shape2_2.BackColor = System.Drawing.Color.Lime
                        End If
                        If i = 2 Then
                            Shape2_3.BackColor = System.Drawing.Color.Lime
                        End If
                        If i = 3 Then
                            Shape2_4.BackColor = System.Drawing.Color.Lime
                        End If
                    Else
                        If i = 0 Then
                            Shape2_1.BackColor = System.Drawing.Color.Red
                        End If
                        If i = 1 Then
                            Shape2_2.BackColor = System.Drawing.Color.Red
                        End If
                        If i = 2 Then
                            Shape2_3.BackColor = System.Drawing.Color.Red
                        End If
                        If i = 3 Then
                            Shape2_4.BackColor = System.Drawing.Color.Red
                        End If
                    End If
                Next i
                ' The next tick takes the holding-register branch.
                stage = 1
            Else
                ' Stage 1 asks for eleven holding registers from register 0. It colours the eight
                ' Shape1 lamps from coil_modbus(0) to (7), lamp i from element i - 1.
                ReadHoldRegs_Modbus(CShort(Val(txtAddr.Text)), 0, 11)
                For i = 1 To 8
                    If coil_modbus(CShort(i - 1)) <> 0 Then
                        If i = 1 Then
                            Shape1_1.BackColor = System.Drawing.Color.Lime
                        End If
                        If i = 2 Then
                            Shape1_2.BackColor = System.Drawing.Color.Lime
                        End If
                        If i = 3 Then
                            Shape1_3.BackColor = System.Drawing.Color.Lime
                        End If
                        If i = 4 Then
                            Shape1_4.BackColor = System.Drawing.Color.Lime
                        End If
                        If i = 5 Then
                            Shape1_5.BackColor = System.Drawing.Color.Lime
                        End If
                        If i = 6 Then
                            Shape1_6.BackColor = System.Drawing.Color.Lime
                        End If
                        If i = 7 Then
                            Shape1_7.BackColor = System.Drawing.Color.Lime
                        End If
                        If i = 8 Then
                            Shape1_8.BackColor = System.Drawing.Color.Lime
                        End If
                    Else
                        If i = 1 Then
                            Shape1_1.BackColor = System.Drawing.Color.Red
                        End If
                        If i = 2 Then
                            Shape1_2.BackColor = System.Drawing.Color.Red
                        End If
                        If i = 3 Then
                            Shape1_3.BackColor = System.Drawing.Color.Red
                        End If
                        If i = 4 Then
                            Shape1_4.BackColor = System.Drawing.Color.Red
                        End If
                        If i = 5 Then
                            Shape1_5.BackColor = System.Drawing.Color.Red
                        End If
                        If i = 6 Then
                            Shape1_6.BackColor = System.Drawing.Color.Red
                        End If
                        If i = 7 Then
                            Shape1_7.BackColor = System.Drawing.Color.Red
                        End If
                        If i = 8 Then
                            Shape1_8.BackColor = System.Drawing.Color.Red
                        End If
                    End If
                Next i
                stage = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clamps the slave address to 0-99 and copies it to slaveAddr for the receive thread. Setting
    ''' Text inside this handler raises TextChanged again; the inner pass finds the value in range,
    ''' so "150" ends as "99" with slaveAddr 99.
    ''' </summary>
    Private Sub txtAddr_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAddr.TextChanged
        If Val(txtAddr.Text) < 0 Then
            txtAddr.Text = "0"
        End If
        If Val(txtAddr.Text) > 99 Then
            txtAddr.Text = "99"
        End If
        ' Because Option Strict is Off, the Double from Val is narrowed to Byte with rounding, and
        ' a box with no leading number gives 0.
        slaveAddr = Val(txtAddr.Text)
    End Sub
    ''' <summary>
    ''' Keeps the port number within 1-255, with the same re-entry as txtAddr_TextChanged when it
    ''' rewrites the box.
    ''' </summary>
    Private Sub txtPort_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPort.TextChanged
        If Val(txtPort.Text) < 1 Then
            txtPort.Text = "1"
        End If
        If Val(txtPort.Text) > 255 Then
            txtPort.Text = "255"
        End If
    End Sub
    ''' <summary>
    ''' Closes the port first because SerialPort refuses a new PortName while open, so a second
    ''' press of Button1 can switch ports. Str puts a leading space before a positive number and
    ''' Trim removes it, so 3 becomes "COM3".
    ''' </summary>
    Private Sub openCom(ByRef port As Short)
        Try
            If SerialPort1.IsOpen Then SerialPort1.Close()
            SerialPort1.PortName = "COM" & Trim(Str(port))
            SerialPort1.Open()
        Catch ex As Exception
            MsgBox("Error Opening " & SerialPort1.PortName)
        End Try
    End Sub
    Private Sub CloseCom()
        Try
            If SerialPort1.IsOpen Then SerialPort1.Close()
        Catch ex As Exception
            MsgBox("Error Closing " & SerialPort1.PortName)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the port's worker thread whenever bytes arrive, and a single call may carry only
    ''' part of a frame. The frame position (InCount), the function code and the expected length are
    ''' therefore Static and survive between calls. Each byte is logged, checked against its
    ''' position and stored in InBuf until the frame length is reached.
    ''' </summary>
    Private Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        Static InCount As Short
        Static fc As Short
        Static bytesize As Short
        Dim c As String
        Dim errflag As Short
        Dim rxbyte As Byte

        Dim slaveid As Byte

        ' the slave address, as txtAddr_TextChanged last took it from the box
        slaveid = slaveAddr

        If SerialPort1.IsOpen Then

            ' Get response data, always one byte at a time

            Do While SerialPort1.BytesToRead > 0
                rxbyte = SerialPort1.ReadByte
                ' Hex gives a single digit below 16, so a zero is added in front: 10 becomes "0A"
                ' and is logged as "[0A]".
                c = Hex(rxbyte)
                If rxbyte < 16 Then
                    c = "0" & c
                End If
                ' display received data in log for view
                gMsg = gMsg & "[" & c & "]"

                ' -1 means the byte was accepted and InCount moves on. 0 leaves InCount as it is
                ' or as it was reset, so the byte is dropped.
                errflag = -1

                ' construct response file
                If InCount = 0 Then
                    ' A frame can start only with a byte equal to the slave address. Other bytes
                    ' are skipped one at a time until it appears.
                    fc = 0
                    If rxbyte = slaveid Then
                        InBuf(InCount) = rxbyte
                    Else
                        errflag = 0
                    End If

                End If
                If InCount = 1 Then
                    Select Case rxbyte
                        ' Only these function codes are accepted. Any other, including one with
                        ' the high bit set, restarts the search, and the rejected byte itself is
                        ' not rechecked as a new address.
                        Case 1, 2, 3, 4, 5, 6, 15, 16
                            InBuf(InCount) = rxbyte
                            fc = rxbyte
                        Case Else
                            InCount = 0
                            errflag = 0
                    End Select
                End If

                If InCount = 2 Then
                    Select Case fc  ' (function code)
                        ' For reads, the third byte is the data byte count. The frame is then
                        ' address, function, count, data and two CRC bytes, so a count of 1 gives
                        ' bytesize 6.
                        Case 1, 2
                            InBuf(InCount) = rxbyte
                            bytesize = rxbyte + 5
                        Case 3, 4
                            InBuf(InCount) = rxbyte
                            bytesize = rxbyte + 5
                        ' Write replies are a fixed eight bytes: address, function, four bytes of
                        ' address and value or quantity, and the CRC pair.
                        Case 5, 6, 15, 16
                            InBuf(InCount) = rxbyte
                            bytesize = 8
                        Case Else
                            InCount = 0
                            errflag = 0
                    End Select
                End If

                ' From the fourth byte on, bytes are stored without checks until the expected
                ' length is reached.
                If InCount > 2 Then
                    InBuf(InCount) = rxbyte
                End If

                ' if last byte
                If InCount = bytesize - 1 Then
                    'test checksum
                    Call CRC16(1, bytesize - 2, INP)
                    If CRCHi = InBuf(InCount - 1) And CRCLo = InBuf(InCount) Then
                        ' read return data and store in buffer
                        StoreReadings_Modbus()
                    Else
                        ' A frame whose CRC does not check is dropped.
                    End If
                    ' reset response bytecount and clear errors/passback to poll thread
                    InCount = 0
                    ' Resetting here, whether the CRC passed or not, starts the search for the
                    ' next frame at the following byte.
                    errflag = 0
                End If

                If errflag = -1 Then
                    InCount = InCount + 1
                End If
            Loop
        End If
    End Sub
    ''' <summary>
    ''' Copies the receive log to the screen on the UI thread, since DataReceived only builds the
    ''' string.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        txtRX.Text = gMsg
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Val returns a Double, which is narrowed to the Short that openCom takes by reference.
        openCom(Val(txtPort.Text))
    End Sub

    Private Sub navigate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles navigate.Click
        Me.WebBrowser1.Navigate(Me.webpage_address.Text)
    End Sub

    Private Sub Refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Refresh.Click
        Me.WebBrowser1.Refresh()
    End Sub

    Private Sub OpenSocket_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenSocket.Click
        ' 502 is the registered Modbus TCP port; the host comes from TextBox1.
        OpenTCP(Me.TextBox1.Text, "502")
    End Sub

    Private Sub CloseSocket_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseSocket.Click
        CloseTCP()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Closing only reports failures in a message box, as openCom does.
        CloseCom()
    End Sub

End Class
