Imports System.Net
Imports System.Net.Sockets
Imports KTA_324_Tester

''' <summary>
''' The rules and error paths that the jobs rest on.
''' </summary>
<Collection("Program")>
Public Class RuleTests
    Private ReadOnly P As ProgramFixture
    Private ReadOnly F As frmMain

    Public Sub New(ByVal fixture As ProgramFixture)
        P = fixture
        F = fixture.Form
        P.Ui(Sub() F.txtAddr.Text = "1")
    End Sub

    <Fact>
    Public Sub TheRtuReaderSkipsAReplyFromAnotherAddress()
        P.WithPort(Sub()
                       P.Click(F.btnAllON)
                       P.Answer()
                       CoilStatus(0) = 0
                       P.Ui(Sub() ReadCoils_Modbus(1, 0, 8))
                       P.Ui(Sub() F.txtAddr.Text = "2")
                       P.Answer()
                       Assert.Equal(0, CoilStatus(0))
                       ' The same reply is taken while the address box holds its address.
                       P.Ui(Sub() F.txtAddr.Text = "1")
                       P.Ui(Sub() ReadCoils_Modbus(1, 0, 8))
                       P.Answer()
                       Assert.Equal(1, CoilStatus(0))
                   End Sub)
    End Sub

    <Fact>
    Public Sub TheRtuReaderStoresOnlyRepliesWhoseCrcChecksAndEachRegisterWhole()
        P.WithPort(Sub()
                       P.Ui(Sub() ReadHoldRegs_Modbus(1, 0, 1))
                       P.Answer()
                       Assert.Equal(0, HoldRegs(1))
                       ' Register value 7 with its CRC's last byte changed, as by line noise.
                       P.Reply(&H1, &H3, &H2, &H0, &H7, &HF9, &H87)
                       Assert.Equal(0, HoldRegs(1))
                       ' Register value 40000, above the range of a signed 16-bit number, with its CRC.
                       P.Reply(&H1, &H3, &H2, &H9C, &H40, &HD0, &HB4)
                       Assert.Equal(40000, HoldRegs(1))
                   End Sub)
    End Sub

    <Fact>
    Public Sub AComPortWithNoPortBehindItGivesAnErrorBox()
        P.Ui(Sub() F.txtPort.Text = "9")
        Assert.Equal("Error Opening COM9", P.CloseBox(Sub() F.Button1.PerformClick()))
        Assert.False(F.SerialPort1.IsOpen)
    End Sub

    <Fact>
    Public Sub OpenSocketWithNothingListeningGivesTheReason()
        ' Nothing listens on this loopback address; the board is on 127.0.0.1.
        P.Ui(Sub() F.TextBox1.Text = "127.0.0.2")
        Assert.Contains("refused", P.CloseBox(Sub() F.OpenSocket.PerformClick()), StringComparison.OrdinalIgnoreCase)
    End Sub

    <Fact>
    Public Sub ASocketClosedByThePeerGivesDisconnected()
        Dim listener As New TcpListener(IPAddress.Parse("127.0.0.3"), 502)
        listener.Start()
        Try
            P.Ui(Sub() F.TextBox1.Text = "127.0.0.3")
            Assert.Equal("Modbus TCP/IP Connected", P.CloseBox(Sub() F.OpenSocket.PerformClick()))
            listener.AcceptTcpClient().Close()
            Assert.Equal("Modbus TCP/IP Disconnected", P.CloseBox())
        Finally
            listener.Stop()
        End Try
    End Sub

End Class
