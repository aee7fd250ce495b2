<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
#Region "Windows Form 디자이너에서 생성한 코드"
    <System.Diagnostics.DebuggerNonUserCode()> _
Public Sub New()
        MyBase.New()
        'Windows Form 디자이너에서 필요합니다.
        InitializeComponent()
    End Sub
    'Form에서 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer
    Public WithEvents Option2 As System.Windows.Forms.RadioButton
    Public WithEvents Option1 As System.Windows.Forms.RadioButton
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Frame5 As System.Windows.Forms.GroupBox
    Public WithEvents Timer3 As System.Windows.Forms.Timer
    Public WithEvents Command3 As System.Windows.Forms.Button
    Public WithEvents Timer2 As System.Windows.Forms.Timer
    Public WithEvents List1 As System.Windows.Forms.ListBox
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents Text2 As System.Windows.Forms.TextBox
    Public WithEvents Frame4 As System.Windows.Forms.GroupBox
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    'Windows Form 디자이너에서 필요합니다.
    'Windows Form 디자이너를 사용하여 수정할 수 있습니다.  
    'Windows Form 디자이너의 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Frame5 = New System.Windows.Forms.GroupBox
        Me.Option2 = New System.Windows.Forms.RadioButton
        Me.Option1 = New System.Windows.Forms.RadioButton
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Command3 = New System.Windows.Forms.Button
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.List1 = New System.Windows.Forms.ListBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.Combo_Line = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Combo_Type = New System.Windows.Forms.ComboBox
        Me.Combo_Cell = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Text2 = New System.Windows.Forms.TextBox
        Me.Frame4 = New System.Windows.Forms.GroupBox
        Me.Check_SeqNo = New System.Windows.Forms.CheckBox
        Me.Check_Date = New System.Windows.Forms.CheckBox
        Me.Check_Time = New System.Windows.Forms.CheckBox
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.Text_Set2 = New System.Windows.Forms.TextBox
        Me.Text_Set1 = New System.Windows.Forms.TextBox
        Me.Check_Set2 = New System.Windows.Forms.CheckBox
        Me.Check_Set1 = New System.Windows.Forms.CheckBox
        Me.Check_Tab = New System.Windows.Forms.CheckBox
        Me.Check_Comma = New System.Windows.Forms.CheckBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Combo_Terminator = New System.Windows.Forms.ComboBox
        Me.Command6 = New System.Windows.Forms.Button
        Me.Combo_StopBit = New System.Windows.Forms.ComboBox
        Me.Combo_Length = New System.Windows.Forms.ComboBox
        Me.Combo_Parity = New System.Windows.Forms.ComboBox
        Me.Combo_BaudRate = New System.Windows.Forms.ComboBox
        Me.Combo_Port = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Command2 = New System.Windows.Forms.Button
        Me.Command1 = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.NotifyIcon2 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.NotifyIcon3 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.Check_Beep = New System.Windows.Forms.CheckBox
        Me.Timer5 = New System.Windows.Forms.Timer(Me.components)
        Me.Picturebox1 = New System.Windows.Forms.PictureBox
        Me.Frame5.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.Picturebox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Frame5
        '
        Me.Frame5.BackColor = System.Drawing.SystemColors.Control
        Me.Frame5.Controls.Add(Me.Option2)
        Me.Frame5.Controls.Add(Me.Option1)
        Me.Frame5.Controls.Add(Me.Label13)
        Me.Frame5.Controls.Add(Me.Label12)
        Me.Frame5.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Location = New System.Drawing.Point(196, 85)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame5.Size = New System.Drawing.Size(124, 37)
        Me.Frame5.TabIndex = 37
        Me.Frame5.TabStop = False
        Me.Frame5.Text = "Decimal Point"
        '
        'Option2
        '
        Me.Option2.BackColor = System.Drawing.SystemColors.Control
        Me.Option2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option2.Location = New System.Drawing.Point(56, 14)
        Me.Option2.Name = "Option2"
        Me.Option2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option2.Size = New System.Drawing.Size(15, 16)
        Me.Option2.TabIndex = 39
        Me.Option2.TabStop = True
        Me.Option2.UseVisualStyleBackColor = False
        '
        'Option1
        '
        Me.Option1.BackColor = System.Drawing.SystemColors.Control
        Me.Option1.Checked = True
        Me.Option1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option1.Location = New System.Drawing.Point(14, 14)
        Me.Option1.Name = "Option1"
        Me.Option1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option1.Size = New System.Drawing.Size(15, 16)
        Me.Option1.TabIndex = 38
        Me.Option1.TabStop = True
        Me.Option1.UseVisualStyleBackColor = False
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(70, 7)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(29, 22)
        Me.Label13.TabIndex = 41
        Me.Label13.Text = ","
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(28, 7)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(22, 22)
        Me.Label12.TabIndex = 40
        Me.Label12.Text = "."
        '
        'Timer3
        '
        Me.Timer3.Enabled = True
        Me.Timer3.Interval = 10
        '
        'Command3
        '
        Me.Command3.BackColor = System.Drawing.SystemColors.Control
        Me.Command3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command3.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command3.Location = New System.Drawing.Point(8, 430)
        Me.Command3.Name = "Command3"
        Me.Command3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command3.Size = New System.Drawing.Size(57, 29)
        Me.Command3.TabIndex = 33
        Me.Command3.Text = "Test"
        Me.Command3.UseVisualStyleBackColor = False
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 500
        '
        'List1
        '
        Me.List1.BackColor = System.Drawing.SystemColors.Window
        Me.List1.Cursor = System.Windows.Forms.Cursors.Default
        Me.List1.ForeColor = System.Drawing.Color.LightGray
        Me.List1.ItemHeight = 16
        Me.List1.Location = New System.Drawing.Point(8, 12)
        Me.List1.Name = "List1"
        Me.List1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.List1.Size = New System.Drawing.Size(57, 20)
        Me.List1.TabIndex = 32
        Me.List1.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 20
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.Combo_Line)
        Me.Frame2.Controls.Add(Me.Label14)
        Me.Frame2.Controls.Add(Me.Combo_Type)
        Me.Frame2.Controls.Add(Me.Combo_Cell)
        Me.Frame2.Controls.Add(Me.Label8)
        Me.Frame2.Controls.Add(Me.Label7)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(8, 295)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(182, 100)
        Me.Frame2.TabIndex = 29
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Data"
        '
        'Combo_Line
        '
        Me.Combo_Line.BackColor = System.Drawing.SystemColors.Window
        Me.Combo_Line.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Combo_Line.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_Line.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7"})
        Me.Combo_Line.Location = New System.Drawing.Point(100, 68)
        Me.Combo_Line.Name = "Combo_Line"
        Me.Combo_Line.Size = New System.Drawing.Size(75, 23)
        Me.Combo_Line.TabIndex = 52
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(1, 71)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(98, 15)
        Me.Label14.TabIndex = 51
        Me.Label14.Text = "Items /Line"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Combo_Type
        '
        Me.Combo_Type.BackColor = System.Drawing.SystemColors.Window
        Me.Combo_Type.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Combo_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_Type.Items.AddRange(New Object() {"All", "Number"})
        Me.Combo_Type.Location = New System.Drawing.Point(100, 40)
        Me.Combo_Type.Name = "Combo_Type"
        Me.Combo_Type.Size = New System.Drawing.Size(75, 23)
        Me.Combo_Type.TabIndex = 50
        '
        'Combo_Cell
        '
        Me.Combo_Cell.BackColor = System.Drawing.SystemColors.Window
        Me.Combo_Cell.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Combo_Cell.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_Cell.Items.AddRange(New Object() {"Enter", "Right", "Down", "Auto"})
        Me.Combo_Cell.Location = New System.Drawing.Point(100, 12)
        Me.Combo_Cell.Name = "Combo_Cell"
        Me.Combo_Cell.Size = New System.Drawing.Size(75, 23)
        Me.Combo_Cell.TabIndex = 49
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(1, 43)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(98, 15)
        Me.Label8.TabIndex = 31
        Me.Label8.Text = "Type"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(1, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(98, 15)
        Me.Label7.TabIndex = 30
        Me.Label7.Text = "Cell"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Text2
        '
        Me.Text2.AcceptsReturn = True
        Me.Text2.BackColor = System.Drawing.SystemColors.Window
        Me.Text2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text2.Location = New System.Drawing.Point(102, 400)
        Me.Text2.MaxLength = 0
        Me.Text2.Name = "Text2"
        Me.Text2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text2.Size = New System.Drawing.Size(50, 22)
        Me.Text2.TabIndex = 10
        Me.Text2.Text = "1"
        Me.Text2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me.Check_SeqNo)
        Me.Frame4.Controls.Add(Me.Check_Date)
        Me.Frame4.Controls.Add(Me.Check_Time)
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(196, 288)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(124, 107)
        Me.Frame4.TabIndex = 26
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Data Format"
        '
        'Check_SeqNo
        '
        Me.Check_SeqNo.BackColor = System.Drawing.SystemColors.Control
        Me.Check_SeqNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check_SeqNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check_SeqNo.Location = New System.Drawing.Point(14, 76)
        Me.Check_SeqNo.Name = "Check_SeqNo"
        Me.Check_SeqNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check_SeqNo.Size = New System.Drawing.Size(85, 22)
        Me.Check_SeqNo.TabIndex = 20
        Me.Check_SeqNo.Text = "Seq. No."
        Me.Check_SeqNo.UseVisualStyleBackColor = False
        '
        'Check_Date
        '
        Me.Check_Date.BackColor = System.Drawing.SystemColors.Control
        Me.Check_Date.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check_Date.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check_Date.Location = New System.Drawing.Point(14, 49)
        Me.Check_Date.Name = "Check_Date"
        Me.Check_Date.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check_Date.Size = New System.Drawing.Size(85, 22)
        Me.Check_Date.TabIndex = 19
        Me.Check_Date.Text = "Date"
        Me.Check_Date.UseVisualStyleBackColor = False
        '
        'Check_Time
        '
        Me.Check_Time.BackColor = System.Drawing.SystemColors.Control
        Me.Check_Time.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check_Time.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check_Time.Location = New System.Drawing.Point(14, 21)
        Me.Check_Time.Name = "Check_Time"
        Me.Check_Time.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check_Time.Size = New System.Drawing.Size(85, 22)
        Me.Check_Time.TabIndex = 18
        Me.Check_Time.Text = "Time"
        Me.Check_Time.UseVisualStyleBackColor = False
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.Text_Set2)
        Me.Frame3.Controls.Add(Me.Text_Set1)
        Me.Frame3.Controls.Add(Me.Check_Set2)
        Me.Frame3.Controls.Add(Me.Check_Set1)
        Me.Frame3.Controls.Add(Me.Check_Tab)
        Me.Frame3.Controls.Add(Me.Check_Comma)
        Me.Frame3.Controls.Add(Me.Label11)
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(196, 126)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(124, 145)
        Me.Frame3.TabIndex = 23
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Separator"
        '
        'Text_Set2
        '
        Me.Text_Set2.AcceptsReturn = True
        Me.Text_Set2.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Text_Set2.Location = New System.Drawing.Point(85, 112)
        Me.Text_Set2.MaxLength = 0
        Me.Text_Set2.Name = "Text_Set2"
        Me.Text_Set2.Size = New System.Drawing.Size(23, 22)
        Me.Text_Set2.TabIndex = 48
        Me.Text_Set2.Text = ":"
        Me.Text_Set2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_Set1
        '
        Me.Text_Set1.AcceptsReturn = True
        Me.Text_Set1.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Text_Set1.Location = New System.Drawing.Point(85, 84)
        Me.Text_Set1.MaxLength = 0
        Me.Text_Set1.Name = "Text_Set1"
        Me.Text_Set1.Size = New System.Drawing.Size(23, 22)
        Me.Text_Set1.TabIndex = 47
        Me.Text_Set1.Text = ";"
        Me.Text_Set1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Check_Set2
        '
        Me.Check_Set2.Location = New System.Drawing.Point(14, 112)
        Me.Check_Set2.Name = "Check_Set2"
        Me.Check_Set2.Size = New System.Drawing.Size(64, 22)
        Me.Check_Set2.TabIndex = 46
        Me.Check_Set2.Text = "Set2"
        Me.Check_Set2.UseVisualStyleBackColor = False
        '
        'Check_Set1
        '
        Me.Check_Set1.Location = New System.Drawing.Point(14, 84)
        Me.Check_Set1.Name = "Check_Set1"
        Me.Check_Set1.Size = New System.Drawing.Size(64, 22)
        Me.Check_Set1.TabIndex = 45
        Me.Check_Set1.Text = "Set1"
        Me.Check_Set1.UseVisualStyleBackColor = False
        '
        'Check_Tab
        '
        Me.Check_Tab.Location = New System.Drawing.Point(14, 56)
        Me.Check_Tab.Name = "Check_Tab"
        Me.Check_Tab.Size = New System.Drawing.Size(78, 22)
        Me.Check_Tab.TabIndex = 44
        Me.Check_Tab.Text = "Tab"
        Me.Check_Tab.UseVisualStyleBackColor = False
        '
        'Check_Comma
        '
        Me.Check_Comma.Location = New System.Drawing.Point(14, 21)
        Me.Check_Comma.Name = "Check_Comma"
        Me.Check_Comma.Size = New System.Drawing.Size(86, 18)
        Me.Check_Comma.TabIndex = 43
        Me.Check_Comma.Text = "Comma /"
        Me.Check_Comma.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(14, 35)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(78, 15)
        Me.Label11.TabIndex = 36
        Me.Label11.Text = "Space"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.Combo_Terminator)
        Me.Frame1.Controls.Add(Me.Command6)
        Me.Frame1.Controls.Add(Me.Combo_StopBit)
        Me.Frame1.Controls.Add(Me.Combo_Length)
        Me.Frame1.Controls.Add(Me.Combo_Parity)
        Me.Frame1.Controls.Add(Me.Combo_BaudRate)
        Me.Frame1.Controls.Add(Me.Combo_Port)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.Label6)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Controls.Add(Me.Label5)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 85)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(182, 208)
        Me.Frame1.TabIndex = 18
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "RS232C"
        '
        'Combo_Terminator
        '
        Me.Combo_Terminator.BackColor = System.Drawing.SystemColors.Window
        Me.Combo_Terminator.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Combo_Terminator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_Terminator.Items.AddRange(New Object() {"CR/LF", "CR"})
        Me.Combo_Terminator.Location = New System.Drawing.Point(100, 180)
        Me.Combo_Terminator.Name = "Combo_Terminator"
        Me.Combo_Terminator.Size = New System.Drawing.Size(75, 23)
        Me.Combo_Terminator.TabIndex = 48
        '
        'Command6
        '
        Me.Command6.BackColor = System.Drawing.SystemColors.Control
        Me.Command6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command6.Enabled = False
        Me.Command6.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Command6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command6.Location = New System.Drawing.Point(99, 39)
        Me.Command6.Name = "Command6"
        Me.Command6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command6.Size = New System.Drawing.Size(77, 25)
        Me.Command6.TabIndex = 49
        Me.Command6.Text = "* Scan"
        Me.Command6.UseVisualStyleBackColor = False
        '
        'Combo_StopBit
        '
        Me.Combo_StopBit.BackColor = System.Drawing.SystemColors.Window
        Me.Combo_StopBit.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Combo_StopBit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_StopBit.Items.AddRange(New Object() {"1", "1.5", "2"})
        Me.Combo_StopBit.Location = New System.Drawing.Point(100, 152)
        Me.Combo_StopBit.Name = "Combo_StopBit"
        Me.Combo_StopBit.Size = New System.Drawing.Size(75, 23)
        Me.Combo_StopBit.TabIndex = 47
        '
        'Combo_Length
        '
        Me.Combo_Length.BackColor = System.Drawing.SystemColors.Window
        Me.Combo_Length.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Combo_Length.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_Length.Items.AddRange(New Object() {"7", "8"})
        Me.Combo_Length.Location = New System.Drawing.Point(100, 124)
        Me.Combo_Length.Name = "Combo_Length"
        Me.Combo_Length.Size = New System.Drawing.Size(75, 23)
        Me.Combo_Length.TabIndex = 46
        '
        'Combo_Parity
        '
        Me.Combo_Parity.BackColor = System.Drawing.SystemColors.Window
        Me.Combo_Parity.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Combo_Parity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_Parity.Items.AddRange(New Object() {"N", "O", "E"})
        Me.Combo_Parity.Location = New System.Drawing.Point(100, 96)
        Me.Combo_Parity.Name = "Combo_Parity"
        Me.Combo_Parity.Size = New System.Drawing.Size(75, 23)
        Me.Combo_Parity.TabIndex = 45
        '
        'Combo_BaudRate
        '
        Me.Combo_BaudRate.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Combo_BaudRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_BaudRate.Items.AddRange(New Object() {"600", "1200", "2400", "4800", "9600", "14400", "19200", "28800", "38400"})
        Me.Combo_BaudRate.Location = New System.Drawing.Point(100, 68)
        Me.Combo_BaudRate.Name = "Combo_BaudRate"
        Me.Combo_BaudRate.Size = New System.Drawing.Size(75, 23)
        Me.Combo_BaudRate.TabIndex = 44
        '
        'Combo_Port
        '
        Me.Combo_Port.BackColor = System.Drawing.SystemColors.Window
        Me.Combo_Port.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Combo_Port.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_Port.Location = New System.Drawing.Point(100, 12)
        Me.Combo_Port.Name = "Combo_Port"
        Me.Combo_Port.Size = New System.Drawing.Size(75, 23)
        Me.Combo_Port.TabIndex = 43
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(1, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(98, 15)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Port :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(1, 184)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(98, 14)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "Terminator"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(1, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(98, 15)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "* Baud Rate"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(1, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(98, 15)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "* Parity"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(1, 127)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(98, 15)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "* Length"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(1, 155)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(98, 15)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "Stop Bit"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Command2
        '
        Me.Command2.BackColor = System.Drawing.SystemColors.Control
        Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command2.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command2.Location = New System.Drawing.Point(196, 430)
        Me.Command2.Name = "Command2"
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(106, 29)
        Me.Command2.TabIndex = 0
        Me.Command2.Text = "End"
        Me.Command2.UseVisualStyleBackColor = False
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(78, 430)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(106, 29)
        Me.Command1.TabIndex = 1
        Me.Command1.Text = "Start"
        Me.Command1.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(15, 403)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(85, 15)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "Interval"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(158, 403)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(43, 19)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = "sec"
        '
        'SerialPort1
        '
        Me.SerialPort1.BaudRate = 2400
        Me.SerialPort1.DataBits = 7
        Me.SerialPort1.Parity = System.IO.Ports.Parity.Even
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "NotifyIcon1"
        '
        'NotifyIcon2
        '
        Me.NotifyIcon2.Icon = CType(resources.GetObject("NotifyIcon2.Icon"), System.Drawing.Icon)
        Me.NotifyIcon2.Text = "NotifyIcon1"
        '
        'NotifyIcon3
        '
        Me.NotifyIcon3.Icon = CType(resources.GetObject("NotifyIcon3.Icon"), System.Drawing.Icon)
        Me.NotifyIcon3.Text = "NotifyIcon1"
        '
        'Timer4
        '
        Me.Timer4.Interval = 10
        '
        'Check_Beep
        '
        Me.Check_Beep.BackColor = System.Drawing.SystemColors.Control
        Me.Check_Beep.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check_Beep.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check_Beep.Location = New System.Drawing.Point(210, 400)
        Me.Check_Beep.Name = "Check_Beep"
        Me.Check_Beep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check_Beep.Size = New System.Drawing.Size(85, 22)
        Me.Check_Beep.TabIndex = 43
        Me.Check_Beep.Text = "Beep"
        Me.Check_Beep.UseVisualStyleBackColor = False
        '
        'Timer5
        '
        Me.Timer5.Enabled = True
        Me.Timer5.Interval = 500
        '
        'Picturebox1
        '
        Me.Picturebox1.BackColor = System.Drawing.SystemColors.Control
        Me.Picturebox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picturebox1.Image = My.Resources.Resources.BrareNo_RGB
        Me.Picturebox1.Location = New System.Drawing.Point(8, 0)
        Me.Picturebox1.Name = "Picturebox1"
        Me.Picturebox1.Size = New System.Drawing.Size(312, 85)
        Me.Picturebox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Picturebox1.TabIndex = 42
        Me.Picturebox1.TabStop = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(334, 461)
        Me.Controls.Add(Me.Check_Beep)
        Me.Controls.Add(Me.Frame5)
        Me.Controls.Add(Me.Command3)
        Me.Controls.Add(Me.List1)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Text2)
        Me.Controls.Add(Me.Frame4)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Command2)
        Me.Controls.Add(Me.Command1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Picturebox1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame5.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        CType(Me.Picturebox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Picturebox1 As System.Windows.Forms.PictureBox
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents NotifyIcon2 As System.Windows.Forms.NotifyIcon
    Friend WithEvents NotifyIcon3 As System.Windows.Forms.NotifyIcon
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Public WithEvents Combo_BaudRate As System.Windows.Forms.ComboBox
    Public WithEvents Combo_Port As System.Windows.Forms.ComboBox
    Public WithEvents Combo_Type As System.Windows.Forms.ComboBox
    Public WithEvents Combo_Cell As System.Windows.Forms.ComboBox
    Public WithEvents Combo_Terminator As System.Windows.Forms.ComboBox
    Public WithEvents Combo_StopBit As System.Windows.Forms.ComboBox
    Public WithEvents Combo_Length As System.Windows.Forms.ComboBox
    Public WithEvents Combo_Parity As System.Windows.Forms.ComboBox
    Public WithEvents Check_SeqNo As System.Windows.Forms.CheckBox
    Public WithEvents Check_Date As System.Windows.Forms.CheckBox
    Public WithEvents Check_Time As System.Windows.Forms.CheckBox
    Public WithEvents Check_Set2 As System.Windows.Forms.CheckBox
    Public WithEvents Check_Set1 As System.Windows.Forms.CheckBox
    Public WithEvents Check_Tab As System.Windows.Forms.CheckBox
    Public WithEvents Check_Comma As System.Windows.Forms.CheckBox
    Public WithEvents Check_Beep As System.Windows.Forms.CheckBox
    Public WithEvents Text_Set1 As System.Windows.Forms.TextBox
    Public WithEvents Text_Set2 As System.Windows.Forms.TextBox
    Public WithEvents Command6 As System.Windows.Forms.Button
    Friend WithEvents Timer5 As System.Windows.Forms.Timer
    Public WithEvents Combo_Line As System.Windows.Forms.ComboBox
    Public WithEvents Label14 As System.Windows.Forms.Label

#End Region

End Class
