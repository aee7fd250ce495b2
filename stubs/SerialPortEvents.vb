' Stand-in for the DataReceived event of a serial port, compiled into RsKey only where the OS is not
' Windows: Mono's SerialPort never raises it, as nothing calls its internal OnDataReceived. A
' background thread raises SerialPort1's DataReceived (SerialData.Chars) whenever the open port has
' bytes waiting, so that Form1's own handler runs unchanged.
Partial Class Form1

    Private ReadOnly DataReceivedRaiser As System.Threading.Thread = StartDataReceivedRaiser()

    Private Function StartDataReceivedRaiser() As System.Threading.Thread
        Dim raiser As New System.Threading.Thread(AddressOf RaiseDataReceived)
        raiser.IsBackground = True
        raiser.Start()
        Return raiser
    End Function

    Private Sub RaiseDataReceived()
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim argsType = GetType(System.IO.Ports.SerialDataReceivedEventArgs)
        Dim onDataReceived = GetType(System.IO.Ports.SerialPort).GetMethod("OnDataReceived", flags, Nothing, New Type() {argsType}, Nothing)
        Dim chars = Activator.CreateInstance(argsType, flags, Nothing, New Object() {System.IO.Ports.SerialData.Chars}, Nothing)
        Do Until IsDisposed
            System.Threading.Thread.Sleep(10)
            Try
                If SerialPort1.IsOpen AndAlso SerialPort1.BytesToRead > 0 Then
                    onDataReceived.Invoke(SerialPort1, New Object() {chars})
                End If
            Catch
            End Try
        Loop
    End Sub

End Class
