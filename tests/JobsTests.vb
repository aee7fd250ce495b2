' One test a job of the program, through Form1 as the program creates it.
Public Class JobsTests

    <Fact>
    Public Sub MainWindowShowsTheSavedSettingsAndStartSavesWhatItsControlsHold()
        ' Run executes the body on the thread that owns the forms, so a message box raised by
        ' Start is recorded in Shown and closed by the helper's timer instead of blocking the
        ' test.
        Run(Sub()
                ' Open resets the saved settings before this setup runs, so these values are the
                ' only ones that differ from the defaults, and the checks below expect them back
                ' in the controls.
                Dim form As Form1 = Open(Sub(s)
                                             s.BaudRate = 4
                                             s.Cell = 3
                                             s.Type = 2
                                             s.Comma = 1
                                             s.Set1Text = "#"
                                             s.Interval = "2"
                                             s.DeciamPoint = True
                                         End Sub)
                ' The type list must hold these three entries in this order, which is why Type = 2
                ' above is expected to select "NU2".
                Assert.Equal(New String() {"All", "Number", "NU2"}, form.Combo_Type.Items.Cast(Of String)())
                Assert.NotNull(form.Picturebox1.Image)
                ' Port, parity, length and Set2 were not set here, so COM1, E, 7 and ":" are what
                ' a reset gives, while the Interval string "2" must appear unchanged in Text2.
                Assert.Equal({"COM1", "9600", "E", "7", "Auto", "NU2", "#", ":", "2"},
                             {form.Combo_Port.Text, form.Combo_BaudRate.Text, form.Combo_Parity.Text, form.Combo_Length.Text,
                              form.Combo_Cell.Text, form.Combo_Type.Text, form.Text_Set1.Text, form.Text_Set2.Text, form.Text2.Text})
                ' Comma = 1 is expected to check Check_Comma and DeciamPoint True to select
                ' Option2, while Check_Tab keeps its default of off.
                Assert.True(form.Check_Comma.Checked AndAlso form.Option2.Checked AndAlso Not form.Check_Tab.Checked)

                ' Start saves the settings before it opens the port; COM1 does not open here.
                form.Combo_Parity.SelectedIndex = 0
                ' These controls are changed after Open, so the values checked after Reload can
                ' only have been written back by Start.
                form.Check_Beep.Checked = True
                form.Text_Set2.Text = "%"
                ' The message box is modal, so PerformClick returns only after the helper's timer
                ' has dismissed it, and Shown then holds its single text.
                form.Command1.PerformClick()
                Assert.StartsWith("Can not Open !", Shown.Single())
                Assert.Equal(FormWindowState.Normal, form.WindowState)
                ' Reload reads the stored settings again, so the checks below see what Start saved
                ' rather than what the test set in memory.
                Settings.Reload()
                Assert.Equal({0, 1}, {Settings.Parity, Settings.Beep})
                Assert.Equal("%", Settings.Set2Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub ASecondCopyEndsItselfAndEndClosesTheProgram()
        ' RsKey.exe is run from the folder of the tested assembly as separate mono processes, so
        ' that one copy can find the other among the running processes.
        Dim exe As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Form1).Assembly.Location), "RsKey.exe")
        Using first As Diagnostics.Process = Diagnostics.Process.Start("mono", exe)
            ' xdotool waits, for at most 20 seconds, for a window whose title contains "RsKey
            ' Ver", so the second copy starts only once the first is up; an empty result means no
            ' window appeared.
            Dim window As String = Shell("timeout 20 xdotool search --sync --name 'RsKey Ver' | head -n 1").Trim()
            Assert.NotEmpty(window)
            Using second As Diagnostics.Process = Diagnostics.Process.Start("mono", exe)
                ' The second copy is expected to end by itself within 20 seconds while the first
                ' keeps running.
                Assert.True(second.WaitForExit(20000))
            End Using
            Assert.False(first.HasExited)
            ' End, at its place in the window as laid out (the window is scaled to its font).
            Shell("eval $(xdotool getwindowgeometry --shell " & window & "); " &
                  "xdotool mousemove --window " & window & " $((WIDTH*249/334)) $((HEIGHT*444/461)) click 1")
            ' The fractions 249/334 and 444/461 place the click at the same relative spot whatever
            ' size the window has been scaled to, and that click on End must end the first copy
            ' within 10 seconds.
            Assert.True(first.WaitForExit(10000))
        End Using
    End Sub

    <Fact>
    Public Sub PortListShowsTheTerminalLinksAndLeavesTheChosenName()
        Run(Sub()
                Dim form As Form1 = Open()
                ' Dropping the list down makes the form list the ports, and the fresh working
                ' folder holds no COMn links yet, so the list stays empty.
                form.Combo_Port.DroppedDown = True
                Assert.Empty(form.Combo_Port.Items)
                form.Combo_Port.DroppedDown = False
                ' With no port listed, Scan (Command6) is expected to become disabled.
                Assert.True(WaitFor(Function() Not form.Command6.Enabled))

                ' Only COM9 qualifies: COM8 leads to /dev/null, which isatty rejects, and PORT1
                ' fails WmiService's ^COM[0-9]+$ name rule.
                Shell("ln -s /dev/ptmx COM9; ln -s /dev/null COM8; ln -s /dev/ptmx PORT1")
                form.Combo_Port.DroppedDown = True
                ' The form shows the name first and the link target after it, not the "/dev/ptmx
                ' (COM9)" form that WmiService returns.
                Assert.Equal({"COM9  /dev/ptmx "}, form.Combo_Port.Items.Cast(Of String)())
                form.Combo_Port.SelectedIndex = 0
                form.Combo_Port.DroppedDown = False
                ' Closing the list must leave only the chosen port name as its single item.
                Assert.Equal({"COM9"}, form.Combo_Port.Items.Cast(Of String)())
                ' Once a port is chosen, Scan is expected to become enabled again.
                Assert.True(WaitFor(Function() form.Command6.Enabled))
            End Sub)
    End Sub

    <Fact>
    Public Sub StartTypesEachItemOfALineFromTheBalanceIntoTheFocusedWindow()
        Run(Sub()
                ' The balance answers on COM3 at 2400 baud, and xterm runs cat, so every line
                ' typed into its window ends up in typed.txt.
                Using balance As New Balance("COM3", 2400),
                      xterm As Diagnostics.Process = Diagnostics.Process.Start("xterm", "-T Typed -e sh -c 'cat > typed.txt'")
                    Dim form As Form1 = Open(Sub(s)
                                                 s.Port = "COM3"
                                                 s.Comma = 1
                                                 s.Interval = "0"
                                             End Sub)
                    form.Command1.PerformClick()
                    ' Another program's window, given the input focus, writes each typed line to a file.
                    Shell("xdotool search --sync --name '^Typed$' windowfocus --sync")
                    ' The pause gives the change of focus time to take effect before the first
                    ' line arrives.
                    Pause(1.1)
                    ' With Comma = 1 the line is split at the comma and at each of the two spaces,
                    ' giving ST, +00012.50, an empty item and g, each ended by Enter: four lines
                    ' of the file.
                    balance.Send("ST,+00012.50  g")
                    ' Characters that SendKeys reads as keys are typed as themselves.
                    balance.Send("a^b~c")
                    ' Five lines are awaited, four from the first line and one from the second,
                    ' for up to 10 seconds; the assertion below then reports whatever did arrive.
                    WaitFor(Function() IO.File.Exists("typed.txt") AndAlso IO.File.ReadAllLines("typed.txt").Length >= 5, 10)
                    ' Killing xterm ends cat, so typed.txt is no longer being written when it is
                    ' read.
                    xterm.Kill()
                    Assert.Equal({"ST", "+00012.50", "", "g", "a^b~c"}, IO.File.ReadAllLines("typed.txt"))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub TestShowsEachValueInTheMonitorInsteadOfTypingIt()
        Run(Sub()
                Using balance As New Balance("COM3", 2400)
                    Dim form As Form1 = Open(Sub(s)
                                                 s.Port = "COM3"
                                                 s.Interval = "0"
                                             End Sub)
                    ' Test (Command3) opens the port and shows the Monitor window, so received
                    ' values are expected there and not in the typing queue.
                    form.Command3.PerformClick()
                    Dim monitor As Form2 = RsKey.My.MyProject.Forms.Form2
                    Pause(0.6)
                    ' Each row holds the line the balance sends, the text Label1 must show and the
                    ' text Label2 must show: "O" for the ST line, empty for the US line and for
                    ' the OL line, whose value is expected as "-E".
                    For Each line As String() In {({"ST,+00012.50  g", "    12.50  g", "O"}),
                                                  ({"US,-00001.20  g", "    -1.20  g", ""}),
                                                  ({"OL,-99999.99  g", "    -E", ""})}
                        balance.Send(line(0))
                        ' The label's current text is passed as the failure message, so a mismatch
                        ' shows what was actually displayed.
                        Assert.True(WaitFor(Function() monitor.Label1.Text = line(1)), monitor.Label1.Text)
                        Assert.Equal(line(2), monitor.Label2.Text)
                    Next
                    Pause(0.3)
                    ' After a short pause, the queue (List1) must still be empty, because nothing
                    ' is typed while testing.
                    Assert.Equal(0, form.List1.Items.Count)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub RestoringTheWindowClosesThePortAndTheMonitor()
        Run(Sub()
                Using balance As New Balance("COM3", 2400)
                    Dim form As Form1 = Open(Sub(s) s.Port = "COM3")
                    form.Command3.PerformClick()
                    ' The port must be open and the monitor visible before the resize, which has
                    ' to undo both.
                    Assert.True(form.SerialPort1.IsOpen AndAlso RsKey.My.MyProject.Forms.Form2.Visible)
                    ' Xvfb has no window manager to minimize the window, so it stays Normal, and any
                    ' resize runs the same path as restoring it.
                    form.Height += 1
                    ' The port is allowed up to five seconds to close after the resize.
                    Assert.True(WaitFor(Function() Not form.SerialPort1.IsOpen))
                    Assert.False(RsKey.My.MyProject.Forms.Form2.Visible)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub ScanFindsTheBalanceAndSavesItsSettings()
        Run(Sub()
                Using balance As New Balance("COM3", 2400)
                    ' These saved indices differ from the balance's 2400, E and 7, so any match
                    ' found afterwards can only come from the scan.
                    Dim form As Form1 = Open(Sub(s)
                                                 s.Port = "COM3"
                                                 s.BaudRate = 0
                                                 s.Parity = 0
                                                 s.Length = 1
                                             End Sub)
                    Assert.True(WaitFor(Function() form.Command6.Enabled))
                    ' The scan runs while its progress window is visible; the helper clicks OK
                    ' once the result shows and records Label2's text.
                    form.Command6.PerformClick()
                    Assert.StartsWith("Settings detected.", Shown.Single())
                    Assert.Equal({"2400", "E", "7"}, {form.Combo_BaudRate.Text, form.Combo_Parity.Text, form.Combo_Length.Text})
                    Assert.True(form.Enabled)
                    Settings.Reload()
                    ' The saved indices 2, 2 and 0 are expected to be those of 2400, E and 7 in
                    ' their lists.
                    Assert.Equal({2, 2, 0}, {Settings.BaudRate, Settings.Parity, Settings.Length})
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub SetFieldsKeepOneCharacterAndTheIntervalIsNormalisedOnLeaving()
        Run(Sub()
                Dim form As Form1 = Open()
                ' Each row holds the text typed into Set1, what Set1 must keep, the text typed
                ' into the interval, and the interval after focus leaves it: "ab" keeps "a", an
                ' empty field becomes a space, "0,5" becomes "0.5" and "0.001" becomes "0".
                For Each field As String() In {({"ab", "a", "0,5", "0.5"}), ({"", " ", "0.001", "0"})}
                    ' Focus moves from field to field so that each field's leave handling runs
                    ' before the check.
                    form.Text_Set1.Focus()
                    form.Text_Set1.Text = field(0)
                    form.Text2.Focus()
                    form.Text2.Text = field(2)
                    form.Text_Set2.Focus()
                    Assert.Equal({field(1), field(3)}, {form.Text_Set1.Text, form.Text2.Text})
                Next
            End Sub)
    End Sub

End Class
