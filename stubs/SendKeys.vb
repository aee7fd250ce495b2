' Stand-in for SendKeys.Send, compiled into RsKey only where the OS is not Windows. Mono's SendKeys
' types only into the program's own active window, and queues its keys inside the program, so that
' a later call's keys can come before an earlier one's. Here each call's keys are handed to the X
' server with xdotool (Debian's package), so that they go to whichever window has the input focus,
' of any program, as on Windows: a named key in braces ("{ENTER}", "{TAB}", "{RIGHT}", "{DOWN}") as
' that key, "~" as Enter, "+", "^" and "%" as Shift, Ctrl and Alt held for the next key, a character
' in braces ("{+}") and every other character as itself. Send returns once its keys are sent. A
' class of the root namespace, it is found before System.Windows.Forms.SendKeys, so Form1 calls it
' unchanged.
Friend Class SendKeys

    Public Shared Sub Send(ByVal keys As String)
        Dim text As New System.Text.StringBuilder
        Dim held As String = ""
        Dim i As Integer = 0
        While i < keys.Length
            Dim last As Integer = i
            If keys(i) = "{"c Then last = keys.IndexOf("}"c, i + 2)
            If last < 0 Then Throw New ArgumentException("A brace is not closed: " & keys)
            If "+^%".IndexOf(keys(i)) >= 0 Then
                TypeText(text)
                held &= Choose("+^%".IndexOf(keys(i)) + 1, "shift+", "ctrl+", "alt+")
            ElseIf last - i > 2 OrElse keys(i) = "~"c OrElse held <> "" Then
                TypeText(text)
                Dim name As String = If(keys(i) = "~"c, "Enter", keys((i + last) \ 2))
                If last - i > 2 Then name = StrConv(keys.Substring(i + 1, last - i - 1), VbStrConv.ProperCase)
                Xdotool("key " & held & name.Replace("Enter", "Return"), "")
                held = ""
            Else
                ' The character itself, or the one between the braces.
                text.Append(keys((i + last) \ 2))
            End If
            i = last + 1
        End While
        TypeText(text)
    End Sub

    ' Types the characters gathered so far, and clears them.
    Private Shared Sub TypeText(ByVal text As System.Text.StringBuilder)
        If text.Length > 0 Then Xdotool("type --file -", text.ToString())
        text.Length = 0
    End Sub

    ' Runs xdotool with the arguments and the input, until it ends.
    Private Shared Sub Xdotool(ByVal arguments As String, ByVal input As String)
        Dim info As New Diagnostics.ProcessStartInfo("xdotool", arguments)
        info.UseShellExecute = False
        info.RedirectStandardInput = True
        Using xdotool As Diagnostics.Process = Diagnostics.Process.Start(info)
            xdotool.StandardInput.Write(input)
            xdotool.StandardInput.Close()
            xdotool.WaitForExit()
        End Using
    End Sub

End Class
