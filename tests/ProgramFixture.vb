Imports System.Diagnostics
Imports System.IO
Imports System.IO.Ports
Imports System.Reflection
Imports System.Threading
Imports KTA_324_Tester

''' <summary>
''' Starts the program as its users do, with the stand-in board at the other end of the line
''' COM4 and of 127.0.0.1 port 502, and drives its window from the tests.
''' </summary>
Public Class ProgramFixture
    Implements IDisposable

    Private ReadOnly Socat As Process
    Private ReadOnly Board As Process
    Private ReadOnly BoardLines As New List(Of String)
    Friend ReadOnly Form As frmMain

    Public Sub New()
        Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory)
        For Each link In {"COM4", "board-line"}
            File.Delete(link)
        Next
        Socat = Process.Start("socat", "pty,raw,echo=0,link=COM4 pty,raw,echo=0,link=board-line")
        WaitFor(Function() File.Exists("COM4") And File.Exists("board-line"), "the line COM4")
        Dim start As New ProcessStartInfo("mono", "ModbusBoard.exe --line board-line --address 1 --analog 100,512,1023 --digital 1,0,1,0")
        start.UseShellExecute = False
        start.RedirectStandardOutput = True
        Board = Process.Start(start)
        AddHandler Board.OutputDataReceived, Sub(sender, e)
                                                 SyncLock BoardLines
                                                     If e.Data IsNot Nothing Then BoardLines.Add(e.Data)
                                                 End SyncLock
                                             End Sub
        Board.BeginOutputReadLine()
        WaitFor(Function() BoardSaid("Board ready"), "the board")

        ' The program's own Main, on a thread of its own: it runs the form's default instance.
        Dim ui As New Thread(Sub() GetType(frmMain).Assembly.EntryPoint.Invoke(Nothing, Nothing))
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        WaitFor(Function() Application.OpenForms.Count > 0 AndAlso Application.OpenForms(0).Visible, "the window")
        Form = DirectCast(Application.OpenForms(0), frmMain)
        ' The tests run the poll timer's Tick themselves, one request at a time.
        Form.Invoke(Sub() Form.pollTimer.Enabled = False)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Board.Kill()
        Socat.Kill()
    End Sub

    Public Shared Sub WaitFor(ByVal condition As Func(Of Boolean), ByVal what As String)
        Dim until As Date = Date.Now.AddSeconds(10)
        Do Until condition()
            If Date.Now > until Then Throw New TimeoutException("Waited in vain for " & what)
            Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' True once the board has printed a line that contains text since the last ForgetBoard.
    ''' </summary>
    Public Function BoardSaid(ByVal text As String) As Boolean
        SyncLock BoardLines
            Return BoardLines.Any(Function(l) l.Contains(text))
        End SyncLock
    End Function

    Public Sub ForgetBoard()
        SyncLock BoardLines
            BoardLines.Clear()
        End SyncLock
    End Sub

    ''' <summary>
    ''' Runs action on the window's thread, for 10 seconds at most.
    ''' </summary>
    Public Sub Ui(ByVal action As Action)
        Dim running As IAsyncResult = Form.BeginInvoke(action)
        If Not running.AsyncWaitHandle.WaitOne(10000) Then Throw New TimeoutException("The window is still busy: a message box is open")
        Form.EndInvoke(running)
    End Sub

    Public Function Ui(Of T)(ByVal read As Func(Of T)) As T
        Return DirectCast(Form.Invoke(read), T)
    End Function

    Public Sub Click(ByVal button As Button)
        Ui(Sub() button.PerformClick())
    End Sub

    ''' <summary>
    ''' Runs action on the window's thread while it shows a message box, closes the box and
    ''' returns its text.
    ''' </summary>
    Public Function CloseBox(ByVal action As Action) As String
        Dim running As IAsyncResult = Form.BeginInvoke(action)
        Dim text As String = CloseBox()
        Form.EndInvoke(running)
        Return text
    End Function

    ''' <summary>
    ''' Waits for a message box, on whichever thread it shows, closes it and returns its text.
    ''' </summary>
    Public Function CloseBox() As String
        Dim box As Form = Nothing
        WaitFor(Function()
                    box = Ui(Function() Application.OpenForms.OfType(Of Form).FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm"))
                    Return box IsNot Nothing
                End Function, "a message box")
        Dim text As String = CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
        box.Invoke(Sub() box.Close())
        Return text
    End Function

    ''' <summary>
    ''' Runs the Tick handlers of timer, as the timer itself does.
    ''' </summary>
    Public Sub Tick(ByVal timer As Windows.Forms.Timer)
        Ui(Sub() GetType(Windows.Forms.Timer).GetMethod("OnTick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(timer, {EventArgs.Empty}))
    End Sub

    ''' <summary>
    ''' Once the board's reply waits on the port, raises DataReceived as Windows does, on a
    ''' worker thread: Mono never raises it on Linux.
    ''' </summary>
    Public Sub Answer()
        Dim port As SerialPort = Form.SerialPort1
        WaitFor(Function() port.BytesToRead > 0, "the board's reply")
        Thread.Sleep(100)
        Dim args As Object = Activator.CreateInstance(GetType(SerialDataReceivedEventArgs), BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {SerialData.Chars}, Nothing)
        GetType(SerialPort).GetMethod("OnDataReceived", BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType()}, Nothing).Invoke(port, {args})
    End Sub

    ''' <summary>
    ''' Sends frame to the program from the board's end of the line, as if the board had sent it,
    ''' and raises DataReceived for it.
    ''' </summary>
    Public Sub Reply(ByVal ParamArray frame() As Byte)
        Using line As New FileStream("board-line", FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
            line.Write(frame, 0, frame.Length)
        End Using
        Answer()
    End Sub

    ''' <summary>
    ''' Opens COM4 with the Open button, runs action, and closes it with the Close button.
    ''' </summary>
    Public Sub WithPort(ByVal action As Action)
        Ui(Sub() Form.txtPort.Text = "4")
        Click(Form.Button1)
        Try
            action()
        Finally
            Click(Form.Button2)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a socket to the board with Open Socket, runs action, and closes it with Close
    ''' Socket.
    ''' </summary>
    Public Sub WithSocket(ByVal action As Action)
        Ui(Sub() Form.TextBox1.Text = "127.0.0.1")
        Assert.Equal("Modbus TCP/IP Connected", CloseBox(Sub() Form.OpenSocket.PerformClick()))
        Try
            action()
        Finally
            Assert.Equal("Modbus TCP/IP Disconnected", CloseBox(Sub() Form.CloseSocket.PerformClick()))
        End Try
    End Sub

End Class

<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramFixture)
End Class
