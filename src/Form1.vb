' Turns text lines arriving on a serial port into keystrokes sent to whichever window is active,
' and can also probe the port for a working baud rate and parity. DataReceived runs on the port's
' thread: it splits input at CR and posts each line, stamped with its arrival time, to Received on
' the UI thread. Received drops lines that arrive too early, then Terminator splits the line into
' fields and queues text plus key tokens such as {TAB} or {ENTER} in List1. Timer1 sends one
' queued item per tick through SendKeys. The combo boxes and check boxes are saved to My.Settings
' and reloaded on start.
Option Explicit On

Imports System.Diagnostics
Imports System.Environment
Imports System.IO.Ports
Imports System.Console
Imports System.Runtime.InteropServices
Imports System.Threading

Friend Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds one received line, or an error name, with the tick count read on the serial thread, so
    ''' UI-thread handlers judge timing by arrival and not by when BeginInvoke ran.
    ''' </summary>
    Public Structure DataSet
        Dim text As String
        Dim ticks As Long
    End Structure
    ''' <summary>
    ''' Matches Received and the DataSet overload of ErrorReceived, which are the two targets handed
    ''' to BeginInvoke.
    ''' </summary>
    Public Delegate Sub ReceivedDelegate(ByVal dataSet As DataSet)


    Private Const WM_USER As UInteger = &H400
    ''' <summary>
    ''' Works out to &amp;H410 (&amp;H400 + 16); RsScan sends it with PBST_ERROR to switch the scan
    ''' progress bar into the error state.
    ''' </summary>
    Private Const PBM_SETSTATE As UInteger = WM_USER + 16
    Private Const PBST_NORMAL As UInteger = &H1
    Private Const PBST_ERROR As UInteger = &H2
    Private Const PBST_PAUSED As UInteger = &H3
    ''' <summary>
    ''' HandleRef keeps the ProgressBar object reachable until the native call returns.
    ''' </summary>
    Private Declare Unicode Function SendMessage Lib "user32.dll" (ByVal hWnd As HandleRef, _
                                                                   ByVal Msg As UInteger, _
                                                                   ByVal wParam As UInteger, _
                                                                   ByVal lParam As IntPtr) As IntPtr

    ''' <summary>
    ''' The line being formatted; Monitor, All and Number consume it character by character and
    ''' leave it empty.
    ''' </summary>
    Private RecvDat As String '受信データ
    Private FlagSend As Boolean 'データ送信フラグ

    ''' <summary>
    ''' Interval in seconds between forwarded lines, parsed from Text2 by C_Val; 0 turns off
    ''' interval gating.
    ''' </summary>
    Private PauseTime As Single 'Text2時間
    Private RecvTicks As Long 'OnRecive受信時刻
    ''' <summary>
    ''' Earliest tick at which a line may be forwarded; Received drops lines stamped before it.
    ''' </summary>
    Private NextTicks As Long '秒数の次時刻
    Private DataNum As Integer 'SeqNo
    ''' <summary>
    ''' While False, CheckAnd blanks lines that match its patterns; Command1_Click and CheckAnd set
    ''' it to True.
    ''' </summary>
    Private Free As Boolean
    Private ErrorFlag As Boolean 'エラーフラグ
    ''' <summary>
    ''' When True, the next CR-terminated line is thrown away, because its start may have been lost
    ''' in the error.
    ''' </summary>
    Private ErrorToCR As Boolean 'エラーフラグ
    ''' <summary>
    ''' ErrorCount counts errors since ErrorTicks was last cleared; Timer3 zeroes both once a second
    ''' has passed since the latest error.
    ''' </summary>
    Private ErrorCount As Short
    Private ErrorTicks As Long
    ''' <summary>
    ''' Carries an unfinished line from one DataReceived call to the next.
    ''' </summary>
    Private NextDat As String
    ''' <summary>
    ''' FirstDelete and RsOpenTime let Received drop a single line that arrives within 0.5 s of
    ''' RsOpen opening the port.
    ''' </summary>
    Private FirstDelete As Boolean
    Private RsOpenTime As Double
    ''' <summary>
    ''' Number of lines already collected into the current row when Combo_Line selects a multi-line
    ''' row.
    ''' </summary>
    Private LineCount As Integer
    ''' <summary>
    ''' Bare port names, in the same order as the descriptive entries in the Combo_Port drop-down.
    ''' </summary>
    Private DeviceID As New List(Of String)
    ''' <summary>
    ''' The count includes the current process, so more than one process with this name means
    ''' another copy is already running.
    ''' </summary>
    Public Shared Function PrevInstance() As Boolean

        Dim Proc As Process = Process.GetCurrentProcess
        Dim p As Process() = Process.GetProcessesByName(Proc.ProcessName)

        If p.Length > 1 Then
            Return True
        Else
            Return False
        End If

    End Function


    Private Sub Form1_Load( _
        ByVal eventSender As System.Object, _
        ByVal eventArgs As System.EventArgs) _
        Handles MyBase.Load

        ' A second copy ends at once through End and never loads settings.
        If Not PrevInstance() Then 'If not yet executed properly
            Dim bmp As New Bitmap(Picturebox1.Image)
            bmp.MakeTransparent()
            Picturebox1.Image = bmp
            Picturebox1.BackColor = Color.Transparent
            Picturebox1.SizeMode = PictureBoxSizeMode.Zoom
            Check_SeqNo.Text = "Seq.No."

            Combo_Type.Items.Clear()
            ' Index 0 routes lines to All, while 1 and 2 route them to Number, and 2 also trims
            ' through nu2. The items must exist before LoadMySettings sets SelectedIndex.
            Combo_Type.Items.AddRange(New Object() {"All", "Number", "NU2"})
            LoadMySettings()
        Else 'If it has already been executed
            End
        End If
    End Sub

    Private Sub Form1_Resize( _
        ByVal eventSender As System.Object, _
        ByVal eventArgs As System.EventArgs) _
        Handles MyBase.Resize


        ' Minimized, the title shows the port name. Restoring the window closes Form2 and the
        ' port, so capture stops. The version joins Minor and Build with no separator, so 1.2
        ' build 3 reads "Ver.1.23".
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Text = My.Application.Info.ProductName & " " & Combo_Port.Text
        Else
            Me.Text = My.Application.Info.ProductName & " Ver." & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & My.Application.Info.Version.Build & My.Application.Info.Description
            ' Any exception from closing Form2 is swallowed.
            Try
                Form2.Close()
            Catch
            End Try
            RsClose()
        End If
    End Sub

    Private Sub Form1_FormClosed(ByVal eventSender As System.Object, _
        ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) _
        Handles Me.FormClosed

        ' Closes the port before End terminates the process.
        RsClose()

        End
    End Sub


    ''' <summary>
    ''' Most settings store SelectedIndex values, so each combo must already hold its items. Check
    ''' boxes take stored Short values as CheckState.
    ''' </summary>
    Private Sub LoadMySettings()

        SerialPort1.ReadBufferSize = My.Settings.ReadBufferSize
        ' The port list starts with only the saved name; Combo_Port_DropDown refills it from the
        ' system.
        Combo_Port.Items.Add(My.Settings.Port)
        Combo_Port.SelectedIndex = 0
        Combo_BaudRate.SelectedIndex = My.Settings.BaudRate
        Combo_Parity.SelectedIndex = My.Settings.Parity
        Combo_Length.SelectedIndex = My.Settings.Length
        Combo_StopBit.SelectedIndex = My.Settings.Stopbit
        Combo_Terminator.SelectedIndex = My.Settings.Terminator
        Combo_Cell.SelectedIndex = My.Settings.Cell
        Combo_Type.SelectedIndex = My.Settings.Type
        Combo_Line.SelectedIndex = My.Settings.Line
        Check_Comma.CheckState = My.Settings.Comma
        Check_Tab.CheckState = My.Settings.Tab
        Check_Set1.CheckState = My.Settings.Set1
        Check_Set2.CheckState = My.Settings.Set2
        Check_Time.CheckState = My.Settings.Time_SP
        Check_Date.CheckState = My.Settings.Date_SP
        Check_SeqNo.CheckState = My.Settings.SeqNo
        Check_Beep.CheckState = My.Settings.Beep
        Text_Set1.Text = My.Settings.Set1Text
        Text_Set2.Text = My.Settings.Set2Text
        Text2.Text = My.Settings.Interval
        Option2.Checked = My.Settings.DeciamPoint


    End Sub


    Private Sub SaveMySettings()

        My.Settings.ReadBufferSize = SerialPort1.ReadBufferSize
        My.Settings.Port = Combo_Port.Text
        My.Settings.BaudRate = Combo_BaudRate.SelectedIndex
        My.Settings.Parity = Combo_Parity.SelectedIndex
        My.Settings.Length = Combo_Length.SelectedIndex
        My.Settings.Stopbit = Combo_StopBit.SelectedIndex
        My.Settings.Terminator = Combo_Terminator.SelectedIndex
        My.Settings.Cell = Combo_Cell.SelectedIndex
        My.Settings.Type = Combo_Type.SelectedIndex
        My.Settings.Line = Combo_Line.SelectedIndex
        ' CheckState becomes 0 for unchecked, 1 for checked or 2 for indeterminate.
        My.Settings.Comma = CShort(Check_Comma.CheckState)
        My.Settings.Tab = CShort(Check_Tab.CheckState)
        My.Settings.Set1 = CShort(Check_Set1.CheckState)
        My.Settings.Set2 = CShort(Check_Set2.CheckState)
        My.Settings.Time_SP = CShort(Check_Time.CheckState)
        My.Settings.Date_SP = CShort(Check_Date.CheckState)
        My.Settings.SeqNo = CShort(Check_SeqNo.CheckState)
        My.Settings.Beep = CShort(Check_Beep.CheckState)
        My.Settings.Set1Text = Text_Set1.Text
        My.Settings.Set2Text = Text_Set2.Text
        My.Settings.Interval = Text2.Text
        My.Settings.DeciamPoint = Option2.Checked

        My.Settings.Save()

    End Sub


    'スタートボタンのClickイベント
    Private Sub Command1_Click( _
        ByVal eventSender As System.Object, _
        ByVal eventArgs As System.EventArgs) _
        Handles Command1.Click

        ' Without a port name nothing is saved or started.
        If Combo_Port.Text = "" Then
            MsgBox("Can not Open !" & Chr(13) & "Please Check Setting of Com Port !", MsgBoxStyle.Critical)


            Exit Sub
        End If

        ' Setting the two separator boxes to "A" and "D" also sets Free before capture starts.
        If Not Free Then
            If Text_Set1.Text = "A" And Text_Set2.Text = "D" Then
                Free = True
            End If
        End If

        ' Saving comes before RsOpen, so the chosen settings persist even if the port then fails
        ' to open.
        SaveMySettings()

        Command2.Focus()

        DataReset()


        ' Setting NextTicks to now lets the first line after start pass the gate in Received.
        NextTicks = Now.Ticks


        ' The port settings are applied while the port is still closed, before RsOpen opens it.
        OptionSet()

        ' Timer1 starts draining List1 into SendKeys.
        Timer1.Enabled = True

        ' Minimizing moves activation to another window, which then receives the keystrokes.
        Me.WindowState = FormWindowState.Minimized
        ' C_Val accepts a comma as the decimal mark, so "0,5" gives 0.5 seconds.
        PauseTime = CSng(C_Val(Text2.Text))

        RsOpen()
    End Sub

    'エンドボタンのClickイベント
    Private Sub Command2_Click( _
        ByVal eventSender As System.Object, _
        ByVal eventArgs As System.EventArgs) _
        Handles Command2.Click


        ' Reading "End", the button closes the port and the form; any other caption only closes
        ' the port.
        If Command2.Text = "End" Then
            RsClose()
            Me.Close()

        Else
            RsClose()

        End If
    End Sub

    'ＴＥＳＴボタンのClickイベント
    Private Sub Command3_Click( _
        ByVal eventSender As System.Object, _
        ByVal eventArgs As System.EventArgs) _
        Handles Command3.Click

        ' While Form2 is visible, Terminator sends lines to Monitor instead of queueing
        ' keystrokes.
        Form2.Label1.Text = "" : Form2.Label2.Text = ""
        Form2.Show()
        Form2.WindowState = FormWindowState.Normal
        Form2.Text = "Monitor " & Combo_Port.Text

        Command1_Click(Command1, New System.EventArgs())

    End Sub

    Private Sub Command6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command6.Click

        ' FlagRsScan makes Received store lines in ListRsScan instead of sending them. The form
        ' stays disabled until RsScan returns, since RsScan pumps messages itself.
        FlagRsScan = True
        Frame1.Enabled = False
        Command1.Enabled = False
        Command2.Text = "Stop"
        Command3.Enabled = False
        Me.Enabled = False

        RsScan()

        FlagRsScan = False
        Frame1.Enabled = True
        Command1.Enabled = True
        Command2.Text = "End"
        Command3.Enabled = True
        Me.Enabled = True
        Activate()

    End Sub

    ''' <summary>
    ''' Clears the counters, error state, partial input and queued keystrokes; Command1_Click and
    ''' each RsScan attempt call it.
    ''' </summary>
    Private Sub DataReset()
        LineCount = 0
        DataNum = 0
        ErrorFlag = False
        ErrorToCR = False
        ErrorCount = 0
        ErrorTicks = 0
        RecvDat = ""
        NextDat = ""
        List1.Items.Clear()

        FlagSend = False


    End Sub


    'エラータイマースタート
    Private Sub StartTimer()
        ErrorToCR = True
        ' The one-shot delay is 1,700,000 divided by the baud rate in milliseconds, so 9600 baud
        ' gives 177 ms and 1200 baud gives 1417 ms. The selected item must be numeric.
        Timer4.Interval = CInt(1700000 / CInt(Combo_BaudRate.SelectedItem))

        Timer4.Enabled = True

    End Sub

    'データ受信イベント
    Private Sub DataReceived(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived


        ' Runs on the port's worker thread and only handles character events; it shares NextDat
        ' and ErrorToCR with the UI thread.
        If e.EventType = System.IO.Ports.SerialData.Chars Then


            Try

                If SerialPort1.BytesToRead > 0 Then
                    'データ受信後の処理
                    NextDat += SerialPort1.ReadExisting.Replace(Chr(10), "")

                    ' For example, "12.3" CR "45" posts "12.3" and keeps "45" for the next call.
                    While NextDat.IndexOf(vbCr) > -1
                        Dim Index As Integer = NextDat.IndexOf(vbCr)
                        Dim tmp As String = NextDat.Substring(0, Index)
                        NextDat = NextDat.Substring(Index + 1)
                        If ErrorToCR Then
                            ErrorToCR = False
                        Else

                            Dim recvSet As DataSet
                            recvSet.text = tmp
                            recvSet.ticks = Now.Ticks

                            Dim dele As New ReceivedDelegate(AddressOf Me.Received)
                            ' BeginInvoke returns at once; the UI thread runs the posted calls in
                            ' the order they were posted.
                            Me.BeginInvoke(dele, recvSet)
                        End If
                    End While

                    ' More than 255 characters without a CR: the buffer is dropped, a "Terminator"
                    ' error is posted and the next complete line is discarded.
                    If Len(NextDat) > 255 Then
                        NextDat = ""
                        ErrorToCR = True

                        Dim errSet As DataSet
                        errSet.text = "Terminator"
                        errSet.ticks = Now.Ticks

                        Dim dele As New ReceivedDelegate(AddressOf Me.ErrorReceived)
                        Me.BeginInvoke(dele, errSet)
                    End If
                End If
            Catch ex As Exception
                ' Exceptions from the read, such as the port closing, end the handler silently.
                Exit Sub
            End Try


        End If

    End Sub

    ''' <summary>
    ''' Runs on the port's thread. It drops the line in progress and posts the error name. AddressOf
    ''' binds to the DataSet overload, because only that overload matches ReceivedDelegate.
    ''' </summary>
    Private Sub ErrorReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialErrorReceivedEventArgs) Handles SerialPort1.ErrorReceived

        ErrorToCR = True

        Dim errorSet As DataSet

        errorSet.text = e.EventType.ToString()
        errorSet.ticks = Now.Ticks

        Try
            Dim dele As New ReceivedDelegate(AddressOf Me.ErrorReceived)
            Me.BeginInvoke(dele, errorSet)

        Catch ex As Exception
            Exit Sub
        End Try

    End Sub

    Private FlagRsScan As Boolean = False
    Private ListRsScan As New List(Of DataSet)

    ''' <summary>
    ''' Runs on the UI thread for each complete line, in arrival order.
    ''' </summary>
    Private Sub Received(ByVal recvSet As DataSet)

        If FlagRsScan Then
            ListRsScan.Add(recvSet)
            Exit Sub
        End If

        ' Drops a line that arrives within 0.5 s of opening, at most once per open. For example, a
        ' port opened at T with lines at T+0.3 s and T+0.4 s keeps only the second.
        If Not FirstDelete And Now.Ticks < RsOpenTime + CLng(0.5 * TimeSpan.TicksPerSecond) Then
            FirstDelete = True
            Exit Sub
        Else


            RecvDat = recvSet.text
            RecvTicks = recvSet.ticks
            If RecvTicks < NextTicks Then
                Exit Sub
            End If

            ' The gate is checked only when LineCount has reached the Combo_Line index, so earlier
            ' lines of a multi-line row pass straight through. NextTicks advances in PauseTime
            ' steps past the arrival time. For example, with 1 s and NextTicks = T, a line at
            ' T+2.5 s moves NextTicks to T+3 and is sent, and lines before T+3 are dropped.
            If PauseTime > 0 And LineCount >= Combo_Line.SelectedIndex Then
                While NextTicks < RecvTicks
                    NextTicks += CLng(PauseTime * TimeSpan.TicksPerSecond)
                    FlagSend = True
                End While
            Else
                FlagSend = True
            End If

            If FlagSend Then
                Terminator()
                FlagSend = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' Ignored during a scan. A sixth error (count above 5) before Timer3 resets the count raises
    ''' ErrorFlag, which Timer1 reports.
    ''' </summary>
    Private Sub ErrorReceived(ByVal errorSet As DataSet)

        If FlagRsScan Then
            Exit Sub
        Else

            ErrorTicks = errorSet.ticks
            ErrorCount += 1
            If ErrorCount > 5 Then
                ErrorFlag = True
            End If
        End If


    End Sub


    ''' <summary>
    ''' In single-line mode it beeps after each line; in multi-line mode Data_E beeps at the end of
    ''' each row instead.
    ''' </summary>
    Private Sub Terminator()
        CheckAnd()
        If Form2.Visible Then
            Monitor()
        Else
            If Combo_Type.SelectedIndex = 0 Then
                All()
            Else
                Number()
            End If
            DateTime()
        End If

        If Combo_Line.SelectedIndex > 0 Then
            Exit Sub
        End If
        If Check_Beep.Checked Then Media.SystemSounds.Beep.Play()
    End Sub


    Private Sub CheckAnd()

        If Free Then Exit Sub

        ' Like treats * as any run of characters and all other characters here literally. A
        ' blanked line still goes through formatting and yields an empty field with its separator
        ' keys.
        If RecvDat Like "*A*&*D*" Then
            Free = True
        Else
            If RecvDat Like "S  *0*" Then RecvDat = ""
            If RecvDat Like " S *0*" Then RecvDat = ""
            If RecvDat Like "*0g  " Then RecvDat = ""
            If RecvDat Like "*0 g  " Then RecvDat = ""
            If RecvDat Like "*0  g  " Then RecvDat = ""
        End If

    End Sub

    ''' <summary>
    ''' The first three characters pick the display. The prefixed codes are stripped and passed to
    ''' ZeroS; for "OL," the sign at position 4 picks "    -E" or "     E".
    ''' </summary>
    Private Sub Monitor()
        Select Case Strings.Left(RecvDat, 3)
            Case "ST,", "QT,", "WT,"
                Form2.Label2.Text = "O"
                RecvDat = Strings.Right(RecvDat, Len(RecvDat) - 3)
                ZeroS()

            Case "US,"
                Form2.Label2.Text = ""
                RecvDat = Strings.Right(RecvDat, Len(RecvDat) - 3)
                ZeroS()
            Case "OL,"
                Form2.Label2.Text = ""
                If Mid(RecvDat, 4, 1) = "-" Then
                    RecvDat = "    -E"
                Else
                    RecvDat = "     E"
                End If
            Case Else
                Form2.Label2.Text = ""
        End Select

        Form2.Label1.Text = RecvDat
        RecvDat = ""
    End Sub

    ''' <summary>
    ''' A leading "+" becomes a space, and any other first character is kept as the mark. Each zero
    ''' followed by a digit turns into a space placed before the mark. "+00012.5" gives "    12.5",
    ''' and "+000.5" gives "   0.5", keeping the zero before the point.
    ''' </summary>
    Private Sub ZeroS()
        Dim T As String = ""
        Dim MARK As String

        If Strings.Left(RecvDat, 1) = "+" Then
            MARK = " "
        Else
            MARK = Strings.Left(RecvDat, 1)
        End If

        RecvDat = Strings.Right(RecvDat, Len(RecvDat) - 1)

        While Strings.Left(RecvDat, 1) = "0"
            Select Case Mid(RecvDat, 2, 1)
                Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"

                    T = T & " "
                    RecvDat = Strings.Right(RecvDat, Len(RecvDat) - 1)
                Case Else
                    Exit While
            End Select
        End While
        RecvDat = T & MARK & RecvDat
    End Sub

    ''' <summary>
    ''' Splits the line into fields at the enabled separators. After each field it queues the text
    ''' and calls Data_S. The final field is always queued, so even an empty line yields one field.
    ''' </summary>
    Private Sub All()
        Dim Txt As String = ""
        While Len(RecvDat) <> 0
            Select Case Strings.Left(RecvDat, 1)
                Case "."
                    If Option2.Checked Then
                        Txt = Txt & ","
                    Else
                        Txt = Txt & "."
                    End If

                Case Chr(27)

                    ' ESC followed by D or T inserts the current date or time. The extra Right
                    ' drops the letter, and the loop's own Right drops the ESC; any other letter
                    ' after ESC is dropped too.
                    Select Case Mid(RecvDat, 2, 1)
                        Case "D"

                            Txt = Txt & Date.Now.ToShortDateString
                        Case "T"

                            Txt = Txt & Date.Now.ToLongTimeString
                    End Select
                    RecvDat = Strings.Right(RecvDat, Len(RecvDat) - 1)
                Case ","
                    ' And binds tighter than Or. CShort(True) is -1, so a checked box (1) And -1
                    ' gives 1. The Set1 and Set2 tests are repeated here because Select Case stops
                    ' at the first match, so a separator set to "," never reaches the Text_Set1
                    ' case.
                    If CShort(Check_Comma.CheckState) Or _
                       CShort(Check_Set1.CheckState) And CShort(Text_Set1.Text = ",") Or _
                       CShort(Check_Set2.CheckState) And CShort(Text_Set2.Text = ",") Then

                        ' With Option2, a comma between two digits is kept as a decimal comma, so
                        ' "1,5" stays one field.
                        If Option2.Checked And ("0" <= Strings.Right(Txt, 1) And Strings.Right(Txt, 1) <= "9" And _
                                                "0" <= Mid(RecvDat, 2, 1) And Mid(RecvDat, 2, 1) <= "9") Then
                            Txt = Txt & Strings.Left(RecvDat, 1)
                        Else
                            List1.Items.Add(Txt)
                            Txt = ""
                            Data_S()
                        End If
                    Else
                        Txt = Txt & Strings.Left(RecvDat, 1)


                    End If

                Case " "
                    ' Check_Comma also enables the space as a separator.
                    If CShort(Check_Comma.CheckState) Or _
                       CShort(Check_Set1.CheckState) And CShort(Text_Set1.Text = " ") Or _
                       CShort(Check_Set2.CheckState) And CShort(Text_Set2.Text = " ") Then

                        List1.Items.Add(Txt)
                        Txt = ""
                        Data_S()
                    Else
                        Txt = Txt & Strings.Left(RecvDat, 1)

                    End If

                Case Chr(9)

                    If (CShort(Check_Tab.CheckState)) Then
                        List1.Items.Add(Txt)
                        Txt = ""
                        Data_S()
                    Else
                        Txt = Txt & Strings.Left(RecvDat, 1)
                    End If


                ' TextBox_KeyUp and TextBox_Leave keep each separator box to one character, so it
                ' compares against a single character.
                Case Text_Set1.Text
                    If (CShort(Check_Set1.CheckState)) Then
                        List1.Items.Add(Txt)
                        Txt = ""
                        Data_S()
                    Else
                        Txt = Txt & Strings.Left(RecvDat, 1)
                    End If

                Case Text_Set2.Text
                    If (CShort(Check_Set2.CheckState)) Then
                        List1.Items.Add(Txt)
                        Txt = ""
                        Data_S()
                    Else
                        Txt = Txt & Strings.Left(RecvDat, 1)
                    End If

                Case Else
                    Txt = Txt & Strings.Left(RecvDat, 1)
            End Select
            RecvDat = Strings.Right(RecvDat, Len(RecvDat) - 1)
        End While
        List1.Items.Add(Txt)
        Txt = ""
        Data_S()
    End Sub

    ''' <summary>
    ''' Keeps only numbers. Digits and "." build a field; "/", ":" and a decimal comma stay only
    ''' between two digits. Any other character ends the field, and a "+" or "-" starts the next
    ''' one. With NU2 and the decimal comma off, "ST,+00012.5 kg" yields the single field "12.5".
    ''' </summary>
    Private Sub Number()
        Dim Txt As String = ""
        Dim Flag As Boolean
        ' An empty line, such as one blanked by CheckAnd, still queues one empty field.
        If Len(RecvDat) = 0 Then
            List1.Items.Add(Txt)
            Txt = ""
            Data_S()
        End If
        While Len(RecvDat) <> 0
            Select Case Strings.Left(RecvDat, 1)
                Case "0" To "9"
                    Txt = Txt & Strings.Left(RecvDat, 1)
                    Flag = True
                Case "."
                    If Option2.Checked Then
                        Txt = Txt & ","
                    Else
                        Txt = Txt & "."
                    End If
                    Flag = True
                Case ","
                    If Option2.Checked And ("0" <= Strings.Right(Txt, 1) And Strings.Right(Txt, 1) <= "9" And _
                                            "0" <= Mid(RecvDat, 2, 1) And Mid(RecvDat, 2, 1) <= "9") Then
                        Txt = Txt & ","
                        Flag = True
                    Else
                        If Flag Then
                            nu2(Txt)
                            List1.Items.Add(Txt)
                            Txt = ""
                            Data_S()
                            Flag = False
                        End If
                    End If
                Case "/", ":"
                    If "0" <= Strings.Right(Txt, 1) And Strings.Right(Txt, 1) <= "9" And _
                                    "0" <= Mid(RecvDat, 2, 1) And Mid(RecvDat, 2, 1) <= "9" Then
                        Txt = Txt & Strings.Left(RecvDat, 1)
                        Flag = True
                    Else
                        If Flag Then
                            nu2(Txt)
                            List1.Items.Add(Txt)
                            Txt = ""
                            Data_S()
                            Flag = False
                        End If
                    End If
                Case Else
                    If Flag Then
                        nu2(Txt)
                        List1.Items.Add(Txt)
                        Txt = ""
                        Data_S()
                        Flag = False
                    End If

                    Select Case Strings.Left(RecvDat, 1)
                        Case "+", "-"
                            Txt = Strings.Left(RecvDat, 1)
                        ' A space keeps a pending sign, so "- 12" still gives "-12".
                        Case " "
                        Case Else
                            Txt = ""
                    End Select
            End Select
            RecvDat = Strings.Right(RecvDat, Len(RecvDat) - 1)
        End While
        If Len(Txt) <> 0 Then
            nu2(Txt)
            List1.Items.Add(Txt)
            Txt = ""
            Data_S()
        End If

    End Sub

    ''' <summary>
    ''' Acts only when Type is NU2. Callers pass non-empty text. A sign followed by zeros loses each
    ''' zero that precedes another digit, and a "+" is then removed: "+00012.5" becomes "12.5" and
    ''' "-007" becomes "-7".
    ''' </summary>
    Private Sub nu2(ByRef txt As String)
        If Combo_Type.SelectedIndex <> 2 Then Exit Sub
        If txt(0) = "+" Or txt(0) = "-" Then
            Do While Len(txt) > 2
                If txt(1) <> "0" OrElse txt(2) < "0" OrElse "9" < txt(2) Then
                    Exit Do
                End If
                txt = CStr(txt(0)) & txt.Substring(2)
            Loop
            If txt(0) = "+" Then txt = txt.Substring(1)
        End If
    End Sub

    ''' <summary>
    ''' Adds the time, date and sequence fields after the data, using the arrival time. Lines before
    ''' the last one of a multi-line row skip these fields.
    ''' </summary>
    Private Sub DateTime()

        If Combo_Line.SelectedIndex > 0 Then
            If LineCount < Combo_Line.SelectedIndex Then
                Data_E()
                Exit Sub
            End If
        End If

        If Check_Time.CheckState Then
            List1.Items.Add(New Date(RecvTicks).ToLongTimeString)
            Data_S()
        End If

        If Check_Date.CheckState Then
            List1.Items.Add(New Date(RecvTicks).Date.ToShortDateString)
            Data_S()
        End If

        If Check_SeqNo.CheckState Then
            DataNum += 1
            List1.Items.Add(CStr(DataNum))
            Data_S()
        End If

        Data_E()

    End Sub


    ''' <summary>
    ''' Queues the key that follows each field. In multi-line mode this is always TAB; otherwise
    ''' Combo_Cell picks ENTER, RIGHT, DOWN or TAB, written as SendKeys key names.
    ''' </summary>
    Private Sub Data_S()

        If Combo_Line.SelectedIndex > 0 Then
            List1.Items.Add("{TAB}")
            Exit Sub
        End If

        Select Case Combo_Cell.SelectedIndex
            Case 0
                List1.Items.Add("{ENTER}")
            Case 1
                List1.Items.Add("{RIGHT}")
            Case 2
                List1.Items.Add("{DOWN}")
            Case 3
                List1.Items.Add("{TAB}")
        End Select


    End Sub


    ''' <summary>
    ''' With a Combo_Line index of 2, LineCount goes 0→1→2 over two lines, and the third line adds
    ''' ENTER and resets it, so each row holds index+1 lines. In single-line TAB mode, ENTER closes
    ''' the line, while the other cell modes already moved through Data_S.
    ''' </summary>
    Private Sub Data_E()

        If Combo_Line.SelectedIndex > 0 Then
            If LineCount < Combo_Line.SelectedIndex Then
                LineCount += 1
            Else
                LineCount = 0
                List1.Items.Add("{ENTER}")
                If Check_Beep.Checked Then Media.SystemSounds.Beep.Play()
            End If
        Else
            Select Case Combo_Cell.SelectedIndex
                Case 0, 1, 2
                Case 3
                    List1.Items.Add("{ENTER}")
            End Select
        End If


    End Sub

    ''' <summary>
    ''' Tries each parity, then each baud rate, both from last item to first. Each attempt writes
    ''' "Q" plus the terminator three times, with a wait after each and one more wait. Any line
    ''' Received stores in ListRsScan means success. Stop bits stay as already set.
    ''' </summary>
    Private Sub RsScan()

        Dim Tim As Long = Now.Ticks

        ' Terminator index 1 sends CR alone; any other index sends CRLF.
        Dim sndTxt As String = "Q" & CStr(IIf(Combo_Terminator.SelectedIndex = 1, vbCr, vbCrLf))

        Dim progressForm As New FormProgressBar
        progressForm.Icon = Me.Icon
        progressForm.Text = My.Application.Info.ProductName
        progressForm.Label1.Text = "Baud Rate Scan"
        progressForm.Label2.Text = "Scanning..."
        ' One progress step for each parity and baud combination.
        progressForm.ProgressBar1.Maximum = Combo_BaudRate.Items.Count * _
            Combo_Parity.Items.Count
        progressForm.Show()

        SerialPort1.PortName = Combo_Port.Text
        For Pri As Integer = Combo_Parity.Items.Count - 1 To 0 Step -1  'Parity
            ' The index maps onto the System.IO.Ports.Parity enum: None, Odd, Even, Mark, Space.
            SerialPort1.Parity = CType(Pri, Parity)
            Dim Length As Integer
            ' Any parity other than None uses Combo_Length item 0; None uses item 1.
            If Pri <> 0 Then Length = 0 Else Length = 1
            SerialPort1.DataBits = CInt(Combo_Length.Items.Item(Length))
            For Baud As Integer = Combo_BaudRate.Items.Count - 1 To 0 Step -1 'BaudRate
                SerialPort1.BaudRate = CInt(Combo_BaudRate.Items.Item(Baud))

                ' Each attempt spends four waits: 1.6 s below 1200 baud, 0.8 s otherwise.
                Dim WaitSec As Double = 0.4
                If SerialPort1.BaudRate >= 1200 Then
                    WaitSec = 0.2
                End If

                DataReset()
                ListRsScan.Clear()
                Try
                    SerialPort1.Open()
                    SerialPort1.DiscardInBuffer()
                Catch
                    WriteLine((Now.Ticks - Tim) / TimeSpan.TicksPerSecond & " sec")
                    progressForm.ProgressBar1.Value += 1
                    SendMessage(New HandleRef(progressForm.ProgressBar1, progressForm.ProgressBar1.Handle), _
                                PBM_SETSTATE, PBST_ERROR, Nothing)
                    progressForm.Button1.Text = "OK"
                    progressForm.Label2.Text = "Could not open COM port." & Chr(13) & _
                        "Please check the COM port settings."

                    ' Pumps messages until the progress form is hidden. FlagRsScan is still True
                    ' inside RsScan, so only the form being closed ends the loop.
                    Do While progressForm.Visible
                        Application.DoEvents()
                        If FlagRsScan = False Then progressForm.Close()
                    Loop
                    Exit Sub
                End Try


                SerialPort1.Write(sndTxt)
                ' WaitTimer pumps messages, which lets the posted Received calls fill ListRsScan
                ' during the wait.
                WaitTimer(WaitSec)
                If SerialPort1.IsOpen = False Then progressForm.Close() : Exit Sub

                ' Clearing here counts only replies to the second and third writes, plus anything
                ' that arrives in the final wait.
                ListRsScan.Clear()
                SerialPort1.Write(sndTxt)
                WaitTimer(WaitSec)
                If SerialPort1.IsOpen = False Then progressForm.Close() : Exit Sub
                SerialPort1.Write(sndTxt)
                WaitTimer(WaitSec)
                If SerialPort1.IsOpen = False Then progressForm.Close() : Exit Sub


                WaitTimer(WaitSec)
                If SerialPort1.IsOpen = False Then progressForm.Close() : Exit Sub

                SerialPort1.Close()

                For i As Integer = 0 To ListRsScan.Count - 1
                    ' Writes the received lines to the console.
                    WriteLine(ListRsScan(i).text)

                Next

                If ListRsScan.Count > 0 Then



                    ' Selects the matching items and saves them, so the next Start uses the
                    ' detected settings.
                    Combo_BaudRate.SelectedIndex = Baud
                    Combo_Parity.SelectedIndex = Pri
                    Combo_Length.SelectedIndex = Length
                    SaveMySettings()

                    WriteLine((Now.Ticks - Tim) / TimeSpan.TicksPerSecond & " sec")
                    progressForm.ProgressBar1.Value = progressForm.ProgressBar1.Maximum
                    progressForm.Button1.Text = "OK"
                    progressForm.Label2.Text = "Settings detected." & Chr(13) & Chr(10) & _
                        Combo_BaudRate.Text & " , " & _
                        Combo_Parity.Text & " , " & _
                        Combo_Length.Text
                    Do While progressForm.Visible
                        Application.DoEvents()
                        If FlagRsScan = False Then progressForm.Close()
                    Loop
                    Exit Sub
                End If
                ' Closing the progress form ends the scan early.
                If progressForm.Visible = False Then Exit Sub
                progressForm.ProgressBar1.Value += 1
            Next
        Next
        WriteLine((Now.Ticks - Tim) / TimeSpan.TicksPerSecond & " sec")
        SendMessage(New HandleRef(progressForm.ProgressBar1, progressForm.ProgressBar1.Handle), _
               PBM_SETSTATE, PBST_ERROR, Nothing)
        progressForm.Button1.Text = "OK"
        progressForm.Label2.Text = "Could not detect settings." & Chr(13) & _
            "Please check the COM port settings or the cable used."
        Do While progressForm.Visible
            Application.DoEvents()
            If FlagRsScan = False Then progressForm.Close()
        Loop


    End Sub

    Private Sub RsOpen()

        ' Any failure to open shows the message and restores the window so the user can change
        ' settings.
        On Error GoTo L0
        FlagSend = False
        If SerialPort1.IsOpen = False Then

            ' Records the open time for the early-line drop in Received.
            FirstDelete = False
            RsOpenTime = Now.Ticks
            SerialPort1.Open()


            ' Discards bytes buffered before capture starts. Timer3 begins the once-a-second
            ' error-count reset.
            SerialPort1.DiscardInBuffer()
            Timer3.Enabled = True
        End If
        Exit Sub

L0:
        MsgBox("Can not Open !" & Chr(13) & "Please Check Setting of Com Port !", MsgBoxStyle.Critical)
        Me.WindowState = FormWindowState.Normal
    End Sub


    Private Sub RsClose()

        ' Does nothing when the port is already closed. Otherwise it stops Timer1 and Timer3 and
        ' drops queued keystrokes.
        If SerialPort1.IsOpen = True Then

            SerialPort1.Close()

            Timer3.Enabled = False
            Timer1.Enabled = False
            List1.Items.Clear()
        End If


    End Sub

    Private Sub OptionSet()

        SerialPort1.PortName = Combo_Port.Text
        SerialPort1.BaudRate = CInt(Combo_BaudRate.Text)
        SerialPort1.Parity = CType(Combo_Parity.SelectedIndex, Parity)
        SerialPort1.DataBits = CInt(Combo_Length.Text)
        ' Choose is 1-based, so index 0, 1, 2 gives One, OnePointFive, Two.
        SerialPort1.StopBits = Choose(Combo_StopBit.SelectedIndex + 1, StopBits.One, StopBits.OnePointFive, StopBits.Two)
        SerialPort1.ReadTimeout = 1000

    End Sub


    ''' <summary>
    ''' Draws combo items itself, so disabled combos show dark gray text and selected items show
    ''' white text.
    ''' </summary>
    Private Sub ComboBox_DrawItem(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles Combo_BaudRate.DrawItem, Combo_Type.DrawItem, _
                                                               Combo_Cell.DrawItem, Combo_Terminator.DrawItem, _
                                                               Combo_StopBit.DrawItem, Combo_Length.DrawItem, _
                                                               Combo_Parity.DrawItem, Combo_Line.DrawItem, _
                                                               Combo_Port.DrawItem

        Dim cmb As ComboBox = CType(sender, ComboBox)

        Dim s As String
        ' An index of -1 means no item is being drawn, so the Text property is used instead.
        If e.Index = -1 Then
            'アイテムが一つもない時は文字列を取得できない
            '-1の時はTextプロパティの値を使用する
            s = cmb.Text
        Else
            s = cmb.Items(e.Index).ToString()
        End If

        Dim textBrush As Brush = Brushes.Black
        If (e.State And DrawItemState.Selected) > 0 Then
            textBrush = Brushes.White
        End If
        If Not cmb.Enabled Then
            textBrush = Brushes.DarkGray
        End If

        'DrawBackgroundメソッドは、選択されているときは反転したブラシで背景を塗りつぶす
        e.DrawBackground()

        'テキストを描画する
        e.Graphics.DrawString(s, e.Font, textBrush, e.Bounds, StringFormat.GenericDefault)

        'フォーカスを示す四角を描画する
        'DrawFocusRectangleメソッドは、選択されている時のみフォーカスを描画する
        e.DrawFocusRectangle()

    End Sub


    Private Sub Combo_Port_DropDown(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles Combo_Port.DropDown


        Dim colItems As Object
        Dim objItems As Object
        Dim objWMIService As Object
        Dim ComputerName As String = "."

        ''expr:指定したコンポーネントへの接続（USB等無線関連があやしい？）
        objWMIService = GetObject("winmgmts:\\" & ComputerName & "\root\cimv2")

        ''expr:今型名称を検索する（Win32_PNPEntity）
        colItems = objWMIService.ExecQuery( _
            "Select * from Win32_PNPEntity Where (ClassGuid = '{4D36E978-E325-11CE-BFC1-08002BE10318}') and (Name like '%(COM%)')")

        Combo_Port.Items.Clear()
        DeviceID.Clear()
        Dim i As Short = 7
        If colItems.Count <> 0 Then
            For Each objItems In colItems
                ' A name such as "Serial Device (COM3)" splits into "Serial Device " and "3)". The
                ' second part yields "COM3" for DeviceID, and the first is the description.
                Dim DevName() As String = Split(objItems.Name, "(COM")
                If Len(DevName(0)) > i Then i = CShort(Len(DevName(0)))
                Dim DevID() As String = Split(DevName(1), ")")
                DeviceID.Add("COM" & DevID(0))
                Combo_Port.Items.Add("COM" & DevID(0) & "  " & DevName(0))
            Next objItems
        End If

        ' Width is the longest description, at least 7 characters, plus 5, times 10 pixels. The
        ' 14-character "Serial Device " gives 190.
        Combo_Port.DropDownWidth = (i + 5) * 10

    End Sub


    ''' <summary>
    ''' Replaces the descriptive list with only the bare name, such as "COM3", so Combo_Port.Text
    ''' can serve as PortName. With nothing selected, the first device is used.
    ''' </summary>
    Private Sub Combo_Port_DropDownClosed(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) Handles Combo_Port.DropDownClosed

        If Combo_Port.Items.Count = 0 Then Return

        Dim I As Short = CShort(Combo_Port.SelectedIndex)
        Combo_Port.Items.Clear()
        If I < 0 Then I = 0
        Combo_Port.Items.Add(DeviceID(I))
        Combo_Port.SelectedIndex = 0

    End Sub

    Private Sub TextBox_KeyUp(ByVal sender As System.Object, _
                                ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text_Set1.KeyUp, Text_Set2.KeyUp

        Dim txtBox As TextBox
        txtBox = CType(sender, TextBox)
        ' An empty box becomes a space and longer text is cut to its first character, so separator
        ' matching always has exactly one character.
        If txtBox.Text = "" Then
            txtBox.Text = " "
        Else
            txtBox.Text = Strings.Left(txtBox.Text, 1)
        End If

    End Sub

    Private Sub TextBox_Leave(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles Text_Set2.Leave, Text_Set1.Leave

        Dim txtBox As TextBox

        txtBox = CType(sender, TextBox)
        If txtBox.Text = "" Then
            txtBox.Text = " "
        Else
            txtBox.Text = Strings.Left(txtBox.Text, 1)
        End If
    End Sub

    Private Sub Text2_Leave( _
        ByVal eventSender As System.Object, _
        ByVal eventArgs As System.EventArgs) _
        Handles Text2.Leave

        ' Intervals below 0.01 become "0", which turns off gating. Other values are rewritten
        ' through C_Val and CStr.
        If C_Val(Text2.Text) < 0.01 Then Text2.Text = "0" Else Text2.Text = CStr(C_Val(Text2.Text))

    End Sub

    Private Sub Timer1_Tick( _
        ByVal eventSender As System.Object, _
        ByVal eventArgs As System.EventArgs) _
        Handles Timer1.Tick

        On Error GoTo L0

        ' The error check runs before sending, so a communication error shows its message and
        ' nothing is sent on that tick.
        If ErrorFlag Then
            ErrorFlag = False
            Activate()
            Me.WindowState = FormWindowState.Normal
            MsgBox("Communication Error !", MsgBoxStyle.Critical)
            Exit Sub
        ElseIf List1.Items.Count <> 0 Then
            ' More than 1000 queued items closes the port, which also empties the queue.
            If List1.Items.Count > 1000 Then
                RsClose()
                Activate()
                MsgBox("Data Buffer Overflowed !", MsgBoxStyle.Critical)
                Me.WindowState = FormWindowState.Normal
                Exit Sub
            End If

            ' Sends one item per tick, so the Timer1 interval sets the output rate. ChangeText
            ' leaves braces alone, so queued tokens such as {ENTER} still reach SendKeys as key
            ' names.
            SendKeys.Send(ChangeText(CStr(List1.Items.Item(0))))

            List1.Items.RemoveAt(0)

        End If

        Exit Sub

' A SendKeys failure restores the window.
L0:
        Me.WindowState = FormWindowState.Normal

    End Sub

    Private Blink As Short
    Private Sub Timer2_Tick( _
     ByVal eventSender As System.Object, _
     ByVal eventArgs As System.EventArgs) _
     Handles Timer2.Tick
        ' Alternates two icons on each tick while minimized and shows a third icon otherwise.
        If Me.WindowState = FormWindowState.Minimized Then
            Blink = (Blink + 1) Mod 2
            If Blink = 0 Then
                Me.Icon = NotifyIcon2.Icon
            Else
                Me.Icon = NotifyIcon1.Icon
            End If
        Else
            Me.Icon = NotifyIcon3.Icon
        End If

    End Sub

    Private Sub Timer3_Tick( _
        ByVal eventSender As System.Object, _
        ByVal eventArgs As System.EventArgs) _
        Handles Timer3.Tick
        ' Errors spaced more than a second apart never reach the limit in ErrorReceived.
        If ErrorTicks > 0 Then
            If Now.Ticks > ErrorTicks + TimeSpan.TicksPerSecond Then
                ErrorCount = 0
                ErrorTicks = 0
            End If

        End If

    End Sub

    ''' <summary>
    ''' Runs once: it re-enables line capture and reopens the interval gate from now.
    ''' </summary>
    Private Sub Timer4_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer4.Tick
        Timer4.Enabled = False
        ErrorToCR = False
        NextTicks = Now.Ticks
    End Sub

    Private Sub Timer5_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer5.Tick
        ' The scan button is enabled only while a port is chosen.
        If Combo_Port.Text = "" Or Combo_Port.SelectedIndex < 0 Then
            If Command6.Enabled Then
                Command6.Enabled = False
            End If
        ElseIf Command6.Enabled = False Then
            Command6.Enabled = True
        End If

    End Sub


    ''' <summary>
    ''' Wraps each character that SendKeys treats specially in braces, so "+12.5%" becomes
    ''' "{+}12.5{%}".
    ''' </summary>
    Private Function ChangeText( _
        ByVal txt As String) _
        As String
        Dim Str1 As String = ""

        While Len(txt) <> 0
            Select Case Strings.Left(txt, 1)
                Case "+", "%", "(", ")", "^", "~"
                    Str1 = Str1 & ("{" & Strings.Left(txt, 1) & "}")
                Case Else
                    Str1 = Str1 & Strings.Left(txt, 1)
            End Select
            txt = Strings.Right(txt, Len(txt) - 1)
        End While

        Return Str1

    End Function
    ''' <summary>
    ''' Turns commas into points before Val, so "1,5" gives 1.5. Val reads only the leading numeric
    ''' part, so "abc" gives 0.
    ''' </summary>
    Public Function C_Val( _
        ByVal T As String) _
        As Double

        Dim x As Short
        Dim a As String
        Dim v As String = ""

        For x = 1 To CShort(Len(T))
            a = Mid(T, x, 1)

            If a = "," Then a = "."

            v = v & a
        Next x

        Return CDbl(Val(v))

    End Function
    Public Sub WaitTimer( _
          ByVal W As Double)

        Dim Tim As Long
        ' W is in seconds. The loop pumps messages, so event handlers can run while it waits.
        Tim = CLng(Now.Ticks + W * TimeSpan.TicksPerSecond)
        While Tim > Now.Ticks
            System.Windows.Forms.Application.DoEvents()
        End While

    End Sub
End Class
