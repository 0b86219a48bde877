' Stand-in for Windows raising SerialPort.DataReceived when bytes arrive on an open port, which
' Mono on Linux never does. It starts the program as the program starts by itself and, while
' the program's window is open, raises DataReceived for each of the form's open serial ports
' that has bytes waiting, on its own thread and one event at a time, as the serial driver does.
' Usage, from its output folder: mono SerialEvents.exe
Imports System.IO.Ports
Imports System.Reflection
Imports System.Threading
Module SerialEvents

    Sub Main()
        ' The program's own Main, on a thread of its own: it runs the form's default instance.
        Dim ui As New Thread(Sub() Assembly.Load("KTA324Tester").EntryPoint.Invoke(Nothing, Nothing))
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        Do While ui.IsAlive And Application.OpenForms.Count = 0
            Thread.Sleep(50)
        Loop
        If Not ui.IsAlive Then Return
        Dim form As Form = Application.OpenForms(0)
        Dim portFields = form.GetType().GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).Where(Function(f) f.FieldType Is GetType(SerialPort)).ToList()
        Dim onDataReceived As MethodInfo = GetType(SerialPort).GetMethod("OnDataReceived", BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {GetType(SerialDataReceivedEventArgs)}, Nothing)
        Dim chars As Object = Activator.CreateInstance(GetType(SerialDataReceivedEventArgs), BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {SerialData.Chars}, Nothing)
        Do While ui.IsAlive
            For Each field In portFields
                Dim port = DirectCast(field.GetValue(form), SerialPort)
                Try
                    If port IsNot Nothing AndAlso port.IsOpen AndAlso port.BytesToRead > 0 Then onDataReceived.Invoke(port, {chars})
                Catch ex As Exception When Not port.IsOpen
                    ' The port closed between the look and the event.
                End Try
            Next
            Thread.Sleep(30)
        Loop
    End Sub

End Module
