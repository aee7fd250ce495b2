' The rules that the jobs rest on, through lines on the real port. Timer1 is held, so that the
' items that Start would type stay in the queue (List1) to be read.
Public Class RulesTests

    ' Starts Form1 on a bare line to COM4, with the settings made by setup and no interval.
    Private Shared Function Started(Optional ByVal setup As Action(Of RsKey.My.MySettings) = Nothing) As Form1
        ' Each test opens its Wire on COM4, and Interval "0" keeps lines from being dropped for
        ' arriving too soon; setup runs after these, so it can override them.
        Dim form As Form1 = Open(Sub(s)
                                     s.Port = "COM4"
                                     s.Interval = "0"
                                     If setup IsNot Nothing Then setup(s)
                                 End Sub)
        form.Command1.PerformClick()
        ' Timer1 is turned off right after Start, so queued items stay in List1 instead of being
        ' typed.
        form.Timer1.Enabled = False
        Pause(0.6)
        Return form
    End Function

    ' Sends one line and returns the items queued for it, joined.
    Private Shared Function Queued(ByVal form As Form1, ByVal wire As Wire, ByVal line As String) As String
        ' Clearing the list first means the result holds only this line's items.
        form.List1.Items.Clear()
        wire.Send(line & vbCrLf)
        ' The first item shows that the line has been read, and the short pause after it lets the
        ' rest of the line's items arrive.
        WaitFor(Function() form.List1.Items.Count > 0)
        Pause(0.1)
        Return String.Join("", form.List1.Items.Cast(Of String)())
    End Function

    <Fact>
    Public Sub TypesSeparatorsAndCellMovesSplitALine()
        Run(Sub()
                Using wire As New Wire("COM4")
                    Dim form As Form1 = Started()
                    ' With no options set, the whole line becomes one item ended by {ENTER}.
                    Assert.Equal("ST,+00012.50  g{ENTER}", Queued(form, wire, "ST,+00012.50  g"))
                    form.Check_Comma.Checked = True
                    ' Check_Comma splits at the comma and at each space, so the double space
                    ' yields an empty item.
                    Assert.Equal("ST{ENTER}+00012.50{ENTER}{ENTER}g{ENTER}", Queued(form, wire, "ST,+00012.50  g"))
                    form.Combo_Cell.SelectedIndex = 3
                    ' Cell index 3 ends each item with {TAB} and the row with {ENTER}.
                    Assert.Equal("ST{TAB}+00012.50{TAB}{TAB}g{TAB}{ENTER}", Queued(form, wire, "ST,+00012.50  g"))
                    form.Combo_Cell.SelectedIndex = 1
                    form.Combo_Type.SelectedIndex = 1
                    ' Type 1 keeps only numbers, so "ST" and "g" vanish and "- 3x" is expected as
                    ' "-3"; Cell 1 moves right after each item.
                    Assert.Equal("+00012.50{RIGHT}-3{RIGHT}", Queued(form, wire, "ST,+00012.50 g - 3x"))
                    form.Combo_Type.SelectedIndex = 2
                    form.Combo_Cell.SelectedIndex = 2
                    ' Type 2 is expected to drop the sign and leading zeros of "+00012.50" and
                    ' keep "12:05" whole; Cell 2 moves down after each item.
                    Assert.Equal("12.50{DOWN}-0.5{DOWN}12:05{DOWN}", Queued(form, wire, "+00012.50,-0.5 at 12:05"))
                    form.Combo_Type.SelectedIndex = 0
                    form.Check_Comma.Checked = False
                    form.Check_Tab.Checked = True
                    form.Check_Set1.Checked = True
                    ' Comma splitting is off, so the space and ":" no longer split the line; the
                    ' tab and, with Check_Set1, the ";" do.
                    Assert.Equal("a{DOWN}b c{DOWN}d:e{DOWN}", Queued(form, wire, "a" & vbTab & "b c;d:e"))
                    ' ESC followed by D is expected to become the current short date.
                    Assert.Equal(Date.Now.ToShortDateString() & "{DOWN}", Queued(form, wire, Chr(27) & "D"))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub DecimalCommaReplacesThePointAndKeepsACommaBetweenDigits()
        Run(Sub()
                Using wire As New Wire("COM4")
                    Dim form As Form1 = Started(Sub(s)
                                                          s.Comma = 1
                                                          s.DeciamPoint = True
                                                      End Sub)
                    ' "1,5" stays whole because its comma lies between digits, and with
                    ' DeciamPoint the point of "2.5" becomes a comma.
                    Assert.Equal("1,5{ENTER}2,5{ENTER}x{ENTER}", Queued(form, wire, "1,5 2.5,x"))
                    form.Combo_Type.SelectedIndex = 1
                    ' In number mode "12,5" keeps its comma, while the comma followed by a space
                    ' still splits the line.
                    Assert.Equal("12,5{ENTER}3{ENTER}", Queued(form, wire, "12,5, 3"))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub ItemsPerLineEndTheRowWithDateAndSeqNo()
        Run(Sub()
                Using wire As New Wire("COM4")
                    Dim form As Form1 = Started(Sub(s)
                                                          s.Line = 2
                                                          s.Type = 1
                                                          s.Date_SP = 1
                                                          s.SeqNo = 1
                                                      End Sub)
                    Assert.Equal("1{TAB}", Queued(form, wire, "1"))
                    Assert.Equal("2{TAB}", Queued(form, wire, "2"))
                    ' With these settings a row holds three items: the third is followed by the
                    ' date, the sequence number 1 and {ENTER}, and the fourth item starts a new
                    ' row.
                    Assert.Equal("3{TAB}" & Date.Now.ToShortDateString() & "{TAB}1{TAB}{ENTER}", Queued(form, wire, "3"))
                    Assert.Equal("4{TAB}", Queued(form, wire, "4"))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub IntervalDropsLinesThatComeSooner()
        Run(Sub()
                Using wire As New Wire("COM4")
                    ' Interval "1" replaces the "0" that Started sets.
                    Dim form As Form1 = Started(Sub(s) s.Interval = "1")
                    wire.Send("1" & vbCrLf)
                    Pause(0.2)
                    wire.Send("2" & vbCrLf)
                    Pause(1)
                    wire.Send("3" & vbCrLf)
                    Pause(0.3)
                    Assert.Equal("1{ENTER}3{ENTER}", String.Join("", form.List1.Items.Cast(Of String)()))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub CheckAndBlanksAnotherMakersLine()
        Run(Sub()
                Using wire As New Wire("COM4")
                    Dim form As Form1 = Started()
                    ' The first two lines are expected to be reduced to a bare {ENTER}, while the
                    ' ST line is kept whole.
                    Assert.Equal("{ENTER}", Queued(form, wire, "S     100.0 g"))
                    Assert.Equal("{ENTER}", Queued(form, wire, "     100.0 g  "))
                    Assert.Equal("ST,+00100.0 g{ENTER}", Queued(form, wire, "ST,+00100.0 g"))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub ALongLineWithNoCrIsATerminatorErrorAndSixInASecondStopTyping()
        Run(Sub()
                Using wire As New Wire("COM4")
                    Dim form As Form1 = Started()
                    ' The 300 characters carry no CR and must never reach the queue; only the
                    ' later "kept" line is expected.
                    wire.Send(New String("x"c, 300))
                    Pause(0.2)
                    wire.Send("dropped" & vbCrLf)
                    Assert.Equal("kept{ENTER}", Queued(form, wire, "kept"))
                    ' Nothing is left to type into whichever window has the focus.
                    form.List1.Items.Clear()
                    ' The list was just cleared, so turning Timer1 back on has nothing to type
                    ' into the focused window while the errors are raised.
                    form.Timer1.Enabled = True
                    ' Six long lines, one about every 0.1 s, all fall within one second.
                    For i As Integer = 1 To 6
                        wire.Send(New String("x"c, 300))
                        Pause(0.1)
                    Next
                    Assert.True(WaitFor(Function() Shown.Count > 0))
                    ' Every recorded message must be the communication error.
                    Assert.All(Shown, Sub(message) Assert.Equal("Communication Error !", message))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub OverAThousandPendingItemsCloseThePort()
        Run(Sub()
                Using wire As New Wire("COM4")
                    Dim form As Form1 = Started(Sub(s) s.Comma = 1)
                    ' One line of 600 comma-separated values is expected to queue more than a
                    ' thousand items.
                    wire.Send(String.Join(",", Enumerable.Repeat("1", 600)) & vbCrLf)
                    Assert.True(WaitFor(Function() form.List1.Items.Count > 1000))
                    ' With Timer1 running again, the overflow is expected to show its message and
                    ' close the port.
                    form.Timer1.Enabled = True
                    Assert.True(WaitFor(Function() Shown.Count > 0))
                    Assert.Equal("Data Buffer Overflowed !", Shown.Single())
                    Assert.False(form.SerialPort1.IsOpen)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub ScanEndsWithoutAnswerOrPortAndStopsWhenItsWindowCloses()
        Run(Sub()
                ' COM5 has no link yet, so the first scan cannot open the port.
                Dim form As Form1 = Open(Sub(s) s.Port = "COM5")
                Assert.True(WaitFor(Function() form.Command6.Enabled))
                form.Command6.PerformClick()
                Assert.StartsWith("Could not open COM port.", Shown.Single())
                Using wire As New Wire("COM5")
                    Shown.Clear()
                    ' CancelScan makes the helper close the progress window while it still reads
                    ' "Scanning...", and the scan must then stop within three seconds.
                    CancelScan = True
                    Dim started As Date = Date.Now
                    form.Command6.PerformClick()
                    Assert.Equal("Scanning...", Shown.Single())
                    Assert.True(Date.Now < started.AddSeconds(3))
                    Shown.Clear()
                    CancelScan = False
                    ' The Wire never answers, so a full scan is expected to end without finding
                    ' settings and leave the main window enabled.
                    form.Command6.PerformClick()
                    Assert.StartsWith("Could not detect settings.", Shown.Single())
                    Assert.True(form.Enabled)
                End Using
            End Sub)
    End Sub

End Class
