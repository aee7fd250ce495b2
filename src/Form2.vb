' The Monitor window: while it is visible, each received value is shown here instead of typed.
Friend Class Form2

End Class
