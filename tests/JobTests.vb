Imports System.Drawing
Imports System.Reflection
Imports KTA_324_Tester

''' <summary>
''' One test a job of the program, clicked through its window with the stand-in board at the
''' other end.
''' </summary>
<Collection("Program")>
Public Class JobTests
    Private ReadOnly P As ProgramFixture
    Private ReadOnly F As frmMain

    ''' <summary>
    ''' xUnit makes a new instance for each test, so this runs before every test: the address box is
    ''' set to 1, so requests go to the board's unit 1, and the board's output is forgotten, so
    ''' BoardSaid sees only lines printed during this test.
    ''' </summary>
    Public Sub New(ByVal fixture As ProgramFixture)
        P = fixture
        F = fixture.Form
        P.Ui(Sub() F.txtAddr.Text = "1")
        P.ForgetBoard()
    End Sub

    ''' <summary>
    ''' The first 8 characters are relays 1-8 and the last 4 are the board's digital registers, "1"
    ''' where the shape is lime. With relay 2 on and the board started with digital 1,0,1,0, the
    ''' result is "010000001010".
    ''' </summary>
    Private Function Lamps() As String
        Return P.Ui(Function() String.Concat({F.Shape1_1, F.Shape1_2, F.Shape1_3, F.Shape1_4, F.Shape1_5, F.Shape1_6, F.Shape1_7, F.Shape1_8, F.Shape2_1, F.Shape2_2, F.Shape2_3, F.Shape2_4}.Select(Function(s) If(s.BackColor = Color.Lime, "1", "0"))))
    End Function

    ''' <summary>
    ''' The three text boxes and then the three progress bars. The board was started with analog
    ''' 100,512,1023, so a full poll gives "100 512 1023 100 512 1023".
    ''' </summary>
    Private Function Analog() As String
        Return P.Ui(Function() String.Join(" ", F.txtAn_0.Text, F.txtAn_1.Text, F.txtAn_2.Text, F.ProgressBar1.Value, F.ProgressBar2.Value, F.ProgressBar3.Value))
    End Function

    <Fact>
    Public Sub TheWindowComesUpWithItsTitleAndIcon()
        ' The default instance that the modules write to, on the window's thread.
        Assert.Same(F, P.Ui(Function() KTA_324_Tester.My.MyProject.Forms.frmMain))
        Assert.True(P.Ui(Function() F.Visible))
        Assert.Equal("KTA-324 Tester", P.Ui(Function() F.Text))
        Assert.Equal(New Size(16, 16), P.Ui(Function() F.Icon.Size))
    End Sub

    <Fact>
    Public Sub OpenAndCloseTheRtuPort()
        P.WithPort(Sub()
                       Assert.True(F.SerialPort1.IsOpen)
                       Assert.Equal("COM4", F.SerialPort1.PortName)
                   End Sub)
        Assert.False(F.SerialPort1.IsOpen)
    End Sub

    <Fact>
    Public Sub OneRelayOverRtu()
        ' After each click, P.Answer raises DataReceived for the board's reply before the next
        ' request goes out.
        P.WithPort(Sub()
                       P.Click(F.btnAllOFF)
                       P.Answer()
                       P.Click(F.btn3ON)
                       ProgramFixture.WaitFor(Function() P.BoardSaid("RTU unit 1, function 5: relays 00100000"), "relay 3 on")
                       ' Unit 1, function 5, coil address 2 (relay 3), value FF00 for on, then the
                       ' CRC with its low byte first. A function 5 reply echoes the request, so RX
                       ' must equal TX.
                       Assert.Equal("[01][05][00][02][FF][00][2D][FA]", P.Ui(Function() F.txtTX.Text))
                       P.Answer()
                       ProgramFixture.WaitFor(Function() P.Ui(Function() F.txtRX.Text) = "[01][05][00][02][FF][00][2D][FA]", "the reply in RX")
                       P.Click(F.btn3OFF)
                       ProgramFixture.WaitFor(Function() P.BoardSaid("RTU unit 1, function 5: relays 00000000"), "relay 3 off")
                       ' Value 0000 switches the coil off and gives a different CRC.
                       Assert.Equal("[01][05][00][02][00][00][6C][0A]", P.Ui(Function() F.txtTX.Text))
                       P.Answer()
                   End Sub)
    End Sub

    <Fact>
    Public Sub AllRelaysOverRtu()
        P.WithPort(Sub()
                       P.Click(F.btnAllON)
                       ProgramFixture.WaitFor(Function() P.BoardSaid("RTU unit 1, function 15: relays 11111111"), "all relays on")
                       ' Function 15 (0F) starts at coil 0 with count 8, byte count 1 and data FF,
                       ' so all eight relays go on. The reply echoes only the start and count,
                       ' plus its own CRC.
                       Assert.Equal("[01][0F][00][00][00][08][01][FF][BE][D5]", P.Ui(Function() F.txtTX.Text))
                       P.Answer()
                       ProgramFixture.WaitFor(Function() P.Ui(Function() F.txtRX.Text) = "[01][0F][00][00][00][08][54][0D]", "the reply in RX")
                       P.Click(F.btnAllOFF)
                       ProgramFixture.WaitFor(Function() P.BoardSaid("RTU unit 1, function 15: relays 00000000"), "all relays off")
                       P.Answer()
                   End Sub)
    End Sub

    <Fact>
    Public Sub PollOverRtu()
        P.WithPort(Sub()
                       P.Click(F.btnAllOFF)
                       P.Answer()
                       P.Click(F.btn2ON)
                       P.Answer()
                       ' Three ticks: coils and registers each read once and each shown once.
                       For i As Integer = 1 To 3
                           ' The fixture disabled the timer, so each tick sends exactly one
                           ' request, and Answer delivers its reply.
                           P.Tick(F.pollTimer)
                           P.Answer()
                       Next
                       Assert.Equal("010000001010", Lamps())
                       Assert.Equal("100 512 1023 100 512 1023", Analog())
                   End Sub)
    End Sub

    <Fact>
    Public Sub OpenAndCloseASocket()
        ' TCP_On is -1 while the socket is open and 0 once Close Socket has run.
        P.WithSocket(Sub() Assert.Equal(-1, TCP_On))
        Assert.Equal(0, TCP_On)
    End Sub

    <Fact>
    Public Sub OneRelayOverTcp()
        P.WithSocket(Sub()
                         P.Click(F.btnAllOFF)
                         ' Over TCP, no Answer is needed, because the socket's reader thread
                         ' raises the incoming data itself.
                         P.Click(F.btn5ON)
                         ProgramFixture.WaitFor(Function() P.BoardSaid("TCP unit 1, function 5: relays 00001000"), "relay 5 on")
                         ' EndsWith skips the leading transaction id. What follows is protocol 0,
                         ' length 6, unit 1, function 5, coil 4 (relay 5) and FF00.
                         Assert.EndsWith("[0][0][0][6][1][5][0][4][FF][0]", P.Ui(Function() F.txtTX.Text))
                         ProgramFixture.WaitFor(Function() P.Ui(Function() F.txtRX.Text).EndsWith("[0][0][0][6][1][5][0][4][FF][0]"), "the reply in RX")
                         P.Click(F.btn5OFF)
                         ProgramFixture.WaitFor(Function() P.BoardSaid("TCP unit 1, function 5: relays 00000000"), "relay 5 off")
                     End Sub)
    End Sub

    <Fact>
    Public Sub AllRelaysOverTcp()
        P.WithSocket(Sub()
                         P.Click(F.btnAllON)
                         ProgramFixture.WaitFor(Function() P.BoardSaid("TCP unit 1, function 15: relays 11111111"), "all relays on")
                         ' Length 8, unit 1, function 0F, start 0, count 8, byte count 1 and data
                         ' FF.
                         Assert.EndsWith("[0][0][0][8][1][F][0][0][0][8][1][FF]", P.Ui(Function() F.txtTX.Text))
                         P.Click(F.btnAllOFF)
                         ProgramFixture.WaitFor(Function() P.BoardSaid("TCP unit 1, function 15: relays 00000000"), "all relays off")
                     End Sub)
    End Sub

    <Fact>
    Public Sub PollOverTcp()
        P.WithSocket(Sub()
                         P.Click(F.btnAllON)
                         P.Click(F.btn8OFF)
                         ' Replies arrive on the socket's reader thread, so the test keeps ticking
                         ' until the window shows all relays but relay 8 plus the digital inputs
                         ' 1010.
                         ProgramFixture.WaitFor(Function()
                                                    P.Tick(F.pollTimer)
                                                    Return Lamps() = "111111101010" And Analog() = "100 512 1023 100 512 1023"
                                                End Function, "the board's relays and inputs in the window")
                     End Sub)
    End Sub

    <Fact>
    Public Sub TheAddressAndPortBoxesKeepInRange()
        ' The address box clamps its value: 150 becomes 99 and -5 becomes 0. The port box turns
        ' 300 into 255 and empty text into 1.
        For Each entry In {({"150", "99"}), ({"-5", "0"})}
            P.Ui(Sub() F.txtAddr.Text = entry(0))
            Assert.Equal(entry(1), P.Ui(Function() F.txtAddr.Text))
        Next
        For Each entry In {({"300", "255"}), ({"", "1"})}
            P.Ui(Sub() F.txtPort.Text = entry(0))
            Assert.Equal(entry(1), P.Ui(Function() F.txtPort.Text))
        Next
    End Sub

    <Fact>
    Public Sub TheVendorLinkGoesToTheShell()
        ' A Label has no PerformClick, so its protected OnClick is run through reflection. The
        ' window must still be shown afterwards.
        P.Ui(Sub() GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F.Label10, {EventArgs.Empty}))
        Assert.True(P.Ui(Function() F.Visible))
    End Sub

End Class
