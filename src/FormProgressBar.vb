' The Scan progress window. RsScan runs while it is visible; its button closes it, which stops the
' scan or dismisses the result.
Friend Class FormProgressBar

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

End Class
