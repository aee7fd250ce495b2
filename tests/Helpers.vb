' Runs each test's body on one thread, where Windows Forms and the program's default forms live, in
' a fresh working folder, where Mono finds the ports by their names.
' Message boxes and the Scan result are recorded in Shown and dismissed, as a user would.
Friend Module Ui

    Friend ReadOnly Shown As New List(Of String)
    Friend CancelScan As Boolean
    Private ReadOnly Work As New Concurrent.BlockingCollection(Of Action)
    Private ReadOnly Worker As Threading.Thread = StartWorker()

    Private Function StartWorker() As Threading.Thread
        Environment.CurrentDirectory = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        Dim worker As New Threading.Thread(AddressOf Serve)
        worker.IsBackground = True
        worker.SetApartmentState(Threading.ApartmentState.STA)
        worker.Start()
        Return worker
    End Function

    Private Sub Serve()
        Dim dismisser As New Timer With {.Interval = 50}
        AddHandler dismisser.Tick, AddressOf Dismiss
        dismisser.Start()
        For Each job As Action In Work.GetConsumingEnumerable()
            job()
        Next
    End Sub

    Private Sub Dismiss(ByVal sender As Object, ByVal e As EventArgs)
        For Each form As Form In Application.OpenForms
            If form.GetType().Name = "MessageBoxForm" Then
                Shown.Add(CStr(form.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form)))
                form.Close()
                Exit For
            End If
            Dim progress = TryCast(form, FormProgressBar)
            If progress IsNot Nothing AndAlso (progress.Button1.Text = "OK" OrElse CancelScan) Then
                Shown.Add(progress.Label2.Text)
                progress.Button1.PerformClick()
                Exit For
            End If
        Next
    End Sub

    Friend Sub Run(ByVal body As Action)
        Dim failure As Runtime.ExceptionServices.ExceptionDispatchInfo = Nothing
        Using done As New Threading.ManualResetEventSlim
            Work.Add(Sub()
                         Shown.Clear()
                         CancelScan = False
                         Try
                             body()
                         Catch ex As Exception
                             failure = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
                         Finally
                             Program.Close()
                         End Try
                         done.Set()
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ' Lets the forms run until the condition holds or the seconds pass.
    Friend Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 5) As Boolean
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        Do Until condition()
            If Date.Now > deadline Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return True
    End Function

    Friend Sub Pause(ByVal seconds As Double)
        WaitFor(Function() False, seconds)
    End Sub

End Module

' The program's main window as the program creates it (its default instance), with the saved
' settings reset to their defaults and then set.
Friend Module Program

    Friend ReadOnly Settings As RsKey.My.MySettings = RsKey.My.MySettings.Default

    Friend Function Open(Optional ByVal setup As Action(Of RsKey.My.MySettings) = Nothing) As Form1
        Settings.Reset()
        If setup IsNot Nothing Then setup(Settings)
        Settings.Save()
        Dim form As Form1 = RsKey.My.MyProject.Forms.Form1
        form.Show()
        ' The window settles before a user could click it.
        Pause(0.5)
        Return form
    End Function

    Friend Sub Close()
        For Each form As Form In New ArrayList(Application.OpenForms)
            If TypeOf form IsNot Form1 Then form.Dispose()
        Next
        RsKey.My.MyProject.Forms.Form1 = Nothing
    End Sub

    ' Runs a command of this machine and returns what it printed.
    Friend Function Shell(ByVal command As String) As String
        Dim info As New Diagnostics.ProcessStartInfo("bash", "-c """ & command & """")
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        Using process As Diagnostics.Process = Diagnostics.Process.Start(info)
            Dim output As String = process.StandardOutput.ReadToEnd()
            process.WaitForExit()
            Return output
        End Using
    End Function

End Module

' The stand-in balance of stubs/, started in the working folder as COMn at a baud rate.
Friend Class Balance
    Implements IDisposable

    Private ReadOnly Process As Diagnostics.Process

    Friend Sub New(ByVal port As String, ByVal baud As Integer)
        Dim script As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Balance).Assembly.Location), "..", "..", "..", "stubs", "balance.sh")
        Dim info As New Diagnostics.ProcessStartInfo("bash", script & " " & port & " " & baud)
        info.UseShellExecute = False
        info.RedirectStandardInput = True
        Process = Diagnostics.Process.Start(info)
        WaitFor(Function() IO.File.Exists(port))
    End Sub

    ' A line typed on the balance's terminal, as its print key sends it.
    Friend Sub Send(ByVal line As String)
        Process.StandardInput.WriteLine(line)
        Process.StandardInput.Flush()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Process.StandardInput.Close()
        Process.WaitForExit(5000)
    End Sub

End Class

' A bare line to the program: a pseudo-terminal pair whose far end the test writes to as it is.
Friend Class Wire
    Implements IDisposable

    Private ReadOnly Socat As Diagnostics.Process
    Private ReadOnly Peer As IO.FileStream
    Private ReadOnly Port As String

    Friend Sub New(ByVal port As String)
        Me.Port = port
        Socat = Diagnostics.Process.Start("socat", "PTY,link=" & port & ",rawer PTY,link=" & port & ".peer,rawer")
        WaitFor(Function() IO.File.Exists(port) AndAlso IO.File.Exists(port & ".peer"))
        Peer = New IO.FileStream(port & ".peer", IO.FileMode.Open, IO.FileAccess.Write)
    End Sub

    Friend Sub Send(ByVal data As String)
        Dim bytes() As Byte = System.Text.Encoding.ASCII.GetBytes(data)
        Peer.Write(bytes, 0, bytes.Length)
        Peer.Flush()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Peer.Dispose()
        Socat.Kill()
        Socat.WaitForExit()
        IO.File.Delete(Port)
        IO.File.Delete(Port & ".peer")
    End Sub

End Class
