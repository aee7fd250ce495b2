Namespace My

    Partial Friend Class MyApplication

        ' The program starts with Form1 as its main window.
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.RsKey.Form1
        End Sub

    End Class

End Namespace
