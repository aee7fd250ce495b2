' Stand-in for SendKeys.Send, compiled into RsKey only where the OS is not Windows. Mono's SendKeys
' types a character that needs Shift (":", "+", "%", "(") as its key without Shift, as nothing, or
' fails on it. Here each such character is typed as Shift and its key on the US keyboard, which
' Mono assumes, and the rest is handed on to Mono's SendKeys. A class of the root namespace, it is
' found before System.Windows.Forms.SendKeys, so Form1 calls it unchanged.
Friend Class SendKeys

    Private Const Shifted As String = "~!@#$%^&*()_+{}|:""<>?"
    Private Const Unshifted As String = "`1234567890-=[]\;',./"

    Public Shared Sub Send(ByVal keys As String)
        Dim typed As New System.Text.StringBuilder
        Dim i As Integer = 0
        While i < keys.Length
            Dim literal As Char = keys(i)
            Dim length As Integer = 1
            If literal = "{"c Then
                ' "{+}" is the character itself; "{ENTER}" is a key, handed on as it is.
                length = keys.IndexOf("}"c, i + 2) - i + 1
                If length = 3 Then literal = keys(i + 1) Else literal = Nothing
            ElseIf "+^%~()".IndexOf(literal) >= 0 Then
                literal = Nothing
            End If
            If literal <> Nothing AndAlso Shifted.IndexOf(literal) >= 0 Then
                typed.Append("+" & Unshifted(Shifted.IndexOf(literal)))
            Else
                typed.Append(keys, i, length)
            End If
            i += length
        End While
        System.Windows.Forms.SendKeys.Send(typed.ToString())
    End Sub

End Class
