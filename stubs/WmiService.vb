' Stand-in for Windows' WMI service (GetObject("winmgmts:...")), compiled into RsKey only where the
' OS is not Windows, where GetObject cannot bind a moniker. A module of the root namespace, it is
' found before the run-time's GetObject, so Form1 calls it unchanged. ExecQuery lists the serial
' ports: each link named COMn in the working directory that leads to a terminal device, which is
' how Mono reaches a port, named as Windows names them, "<device> (COMn)".
Friend Module WmiService

    Private Const O_NOCTTY_NONBLOCK As Integer = &H900
    Private Declare Function readlink Lib "libc" (ByVal path As String, ByVal buf As Byte(), ByVal size As IntPtr) As IntPtr
    Private Declare Function open Lib "libc" (ByVal path As String, ByVal flags As Integer) As Integer
    Private Declare Function isatty Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function close Lib "libc" (ByVal fd As Integer) As Integer

    Public Function GetObject(Optional ByVal PathName As String = Nothing, Optional ByVal [Class] As String = Nothing) As Object
        If PathName IsNot Nothing AndAlso PathName.StartsWith("winmgmts:", StringComparison.OrdinalIgnoreCase) Then
            Return New Service
        End If
        Return Interaction.GetObject(PathName, [Class])
    End Function

    Public Class Service
        Public Function ExecQuery(ByVal query As String) As List(Of Entity)
            Dim ports As New List(Of Entity)
            Dim paths = IO.Directory.GetFileSystemEntries(".", "COM*")
            Array.Sort(paths)
            For Each path As String In paths
                Dim name As String = IO.Path.GetFileName(path)
                If Not Text.RegularExpressions.Regex.IsMatch(name, "^COM[0-9]+$") Then Continue For
                Dim target(4095) As Byte
                Dim length As Integer = readlink(path, target, New IntPtr(target.Length)).ToInt32()
                If length <= 0 Then Continue For
                Dim fd As Integer = open(path, O_NOCTTY_NONBLOCK)
                If fd < 0 Then Continue For
                If isatty(fd) = 1 Then ports.Add(New Entity(Text.Encoding.UTF8.GetString(target, 0, length) & " (" & name & ")"))
                close(fd)
            Next
            Return ports
        End Function
    End Class

    Public Class Entity
        Public ReadOnly Name As String
        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

End Module
