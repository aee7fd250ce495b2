' Stand-in for the process names of System.Diagnostics.Process, compiled into RsKey only where the
' OS is not Windows. Mono names its own process after its assembly but another Mono program's after
' the runtime ("mono-sgen"), so a second copy of RsKey would never find the first. A class of the
' root namespace, it is found before System.Diagnostics.Process, so Form1 calls it unchanged; here a
' Mono program is named after its assembly, as Windows names a program after its .exe.
Friend Class Process

    Public ReadOnly ProcessName As String

    Private Sub New(ByVal id As String)
        Dim args() As String = IO.File.ReadAllText("/proc/" & id & "/cmdline").Split(ChrW(0))
        Dim program As String = args(0)
        If IO.Path.GetFileName(program).StartsWith("mono") Then
            program = Array.Find(args, Function(arg) arg.EndsWith(".exe"))
        End If
        ProcessName = IO.Path.GetFileNameWithoutExtension(program)
    End Sub

    Public Shared Function GetCurrentProcess() As Process
        Return New Process("self")
    End Function

    Public Shared Function GetProcessesByName(ByVal processName As String) As Process()
        Dim found As New List(Of Process)
        For Each folder As String In IO.Directory.GetDirectories("/proc")
            Dim id As String = IO.Path.GetFileName(folder)
            If Not id.All(AddressOf Char.IsDigit) Then Continue For
            Try
                Dim process As New Process(id)
                If process.ProcessName = processName Then found.Add(process)
            Catch ' a process that has ended
            End Try
        Next
        Return found.ToArray()
    End Function

End Class
