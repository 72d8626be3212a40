<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.serialPort = New System.IO.Ports.SerialPort(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer6 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer7 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer8 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer9 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer10 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer11 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer12 = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.cbbCOMPorts = New System.Windows.Forms.ComboBox()
        Me.btnConnect = New System.Windows.Forms.Button()
        Me.btnDisconnect = New System.Windows.Forms.Button()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.Button37 = New System.Windows.Forms.Button()
        Me.Button36 = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.Button97 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.Button56 = New System.Windows.Forms.Button()
        Me.Button96 = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button88 = New System.Windows.Forms.Button()
        Me.Button86 = New System.Windows.Forms.Button()
        Me.Button87 = New System.Windows.Forms.Button()
        Me.Button71 = New System.Windows.Forms.Button()
        Me.txtDataReceived = New System.Windows.Forms.TextBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Button57 = New System.Windows.Forms.Button()
        Me.Button35 = New System.Windows.Forms.Button()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Button61 = New System.Windows.Forms.Button()
        Me.Button62 = New System.Windows.Forms.Button()
        Me.Button63 = New System.Windows.Forms.Button()
        Me.Button67 = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button58 = New System.Windows.Forms.Button()
        Me.Button49 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Button66 = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button103 = New System.Windows.Forms.Button()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.Button39 = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Button60 = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button59 = New System.Windows.Forms.Button()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Button40 = New System.Windows.Forms.Button()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.Button41 = New System.Windows.Forms.Button()
        Me.Button42 = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Button64 = New System.Windows.Forms.Button()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.Button74 = New System.Windows.Forms.Button()
        Me.Button100 = New System.Windows.Forms.Button()
        Me.Button101 = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Button104 = New System.Windows.Forms.Button()
        Me.Button105 = New System.Windows.Forms.Button()
        Me.Button106 = New System.Windows.Forms.Button()
        Me.Button107 = New System.Windows.Forms.Button()
        Me.Button108 = New System.Windows.Forms.Button()
        Me.Button109 = New System.Windows.Forms.Button()
        Me.Button110 = New System.Windows.Forms.Button()
        Me.Button111 = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.Button65 = New System.Windows.Forms.Button()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.Button45 = New System.Windows.Forms.Button()
        Me.Button46 = New System.Windows.Forms.Button()
        Me.Button47 = New System.Windows.Forms.Button()
        Me.Button48 = New System.Windows.Forms.Button()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Button54 = New System.Windows.Forms.Button()
        Me.Button53 = New System.Windows.Forms.Button()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.Button44 = New System.Windows.Forms.Button()
        Me.Button43 = New System.Windows.Forms.Button()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Button72 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button38 = New System.Windows.Forms.Button()
        Me.Button69 = New System.Windows.Forms.Button()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Button99 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button114 = New System.Windows.Forms.Button()
        Me.Button119 = New System.Windows.Forms.Button()
        Me.Button98 = New System.Windows.Forms.Button()
        Me.Button112 = New System.Windows.Forms.Button()
        Me.Button113 = New System.Windows.Forms.Button()
        Me.Button102 = New System.Windows.Forms.Button()
        Me.Button80 = New System.Windows.Forms.Button()
        Me.Button50 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button55 = New System.Windows.Forms.Button()
        Me.Button82 = New System.Windows.Forms.Button()
        Me.Button83 = New System.Windows.Forms.Button()
        Me.Button78 = New System.Windows.Forms.Button()
        Me.Button93 = New System.Windows.Forms.Button()
        Me.Button81 = New System.Windows.Forms.Button()
        Me.Button68 = New System.Windows.Forms.Button()
        Me.Button73 = New System.Windows.Forms.Button()
        Me.Button85 = New System.Windows.Forms.Button()
        Me.Button91 = New System.Windows.Forms.Button()
        Me.Button92 = New System.Windows.Forms.Button()
        Me.Button95 = New System.Windows.Forms.Button()
        Me.Button89 = New System.Windows.Forms.Button()
        Me.Button90 = New System.Windows.Forms.Button()
        Me.Button94 = New System.Windows.Forms.Button()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 3000
        '
        'Timer2
        '
        Me.Timer2.Interval = 500
        '
        'Timer3
        '
        Me.Timer3.Interval = 1000
        '
        'Timer4
        '
        Me.Timer4.Enabled = True
        '
        'Timer6
        '
        Me.Timer6.Enabled = True
        Me.Timer6.Interval = 1000
        '
        'Timer7
        '
        Me.Timer7.Interval = 10000
        '
        'Timer8
        '
        Me.Timer8.Interval = 1000
        '
        'Timer9
        '
        Me.Timer9.Interval = 2000
        '
        'Timer10
        '
        Me.Timer10.Interval = 2000
        '
        'Timer11
        '
        Me.Timer11.Interval = 1000
        '
        'Timer12
        '
        Me.Timer12.Interval = 1000
        '
        'cbbCOMPorts
        '
        Me.cbbCOMPorts.Location = New System.Drawing.Point(8, 9)
        Me.cbbCOMPorts.Name = "cbbCOMPorts"
        Me.cbbCOMPorts.Size = New System.Drawing.Size(150, 21)
        Me.cbbCOMPorts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'btnConnect
        '
        Me.btnConnect.Location = New System.Drawing.Point(164, 6)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(85, 26)
        Me.btnConnect.Text = "Connect"
        '
        'btnDisconnect
        '
        Me.btnDisconnect.Location = New System.Drawing.Point(253, 6)
        Me.btnDisconnect.Name = "btnDisconnect"
        Me.btnDisconnect.Size = New System.Drawing.Size(85, 26)
        Me.btnDisconnect.Text = "Disconnect"
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = True
        Me.lblMessage.Location = New System.Drawing.Point(346, 12)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Text = ""
        '
        'Button37
        '
        Me.Button37.Location = New System.Drawing.Point(562, 6)
        Me.Button37.Name = "Button37"
        Me.Button37.Size = New System.Drawing.Size(96, 26)
        Me.Button37.Text = "Compact view"
        '
        'Button36
        '
        Me.Button36.Location = New System.Drawing.Point(662, 6)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(96, 26)
        Me.Button36.Text = "Full view"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(8, 40)
        Me.Label24.Name = "Label24"
        Me.Label24.Text = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label7.Location = New System.Drawing.Point(420, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = ""
        '
        'Button33
        '
        Me.Button33.Location = New System.Drawing.Point(8, 62)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(118, 30)
        Me.Button33.Text = "Download"
        '
        'Button97
        '
        Me.Button97.Location = New System.Drawing.Point(132, 62)
        Me.Button97.Name = "Button97"
        Me.Button97.Size = New System.Drawing.Size(118, 30)
        Me.Button97.Text = "Read whole SD"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(256, 62)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(118, 30)
        Me.Button7.Text = "New settings"
        '
        'Button32
        '
        Me.Button32.Location = New System.Drawing.Point(380, 62)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(118, 30)
        Me.Button32.Text = "Erase base"
        '
        'Button56
        '
        Me.Button56.Location = New System.Drawing.Point(504, 62)
        Me.Button56.Name = "Button56"
        Me.Button56.Size = New System.Drawing.Size(118, 30)
        Me.Button56.Text = "Specials"
        '
        'Button96
        '
        Me.Button96.Location = New System.Drawing.Point(628, 62)
        Me.Button96.Name = "Button96"
        Me.Button96.Size = New System.Drawing.Size(118, 30)
        Me.Button96.Text = "GROUP MODE"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(8, 100)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(480, 22)
        Me.ProgressBar1.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(496, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Received:"
        Me.Label3.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(570, 104)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = ""
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(640, 98)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(114, 26)
        Me.Button4.Text = "Read logs"
        Me.Button4.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(8, 130)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = ""
        '
        'Button88
        '
        Me.Button88.Location = New System.Drawing.Point(8, 150)
        Me.Button88.Name = "Button88"
        Me.Button88.Size = New System.Drawing.Size(150, 26)
        Me.Button88.Text = "Waiting for answer..."
        Me.Button88.Visible = False
        '
        'Button86
        '
        Me.Button86.Location = New System.Drawing.Point(164, 150)
        Me.Button86.Name = "Button86"
        Me.Button86.Size = New System.Drawing.Size(150, 26)
        Me.Button86.Text = "DROPOFF confirmed"
        Me.Button86.Visible = False
        '
        'Button87
        '
        Me.Button87.Location = New System.Drawing.Point(320, 150)
        Me.Button87.Name = "Button87"
        Me.Button87.Size = New System.Drawing.Size(150, 26)
        Me.Button87.Text = "ACCELEROMETER answer"
        Me.Button87.Visible = False
        '
        'Button71
        '
        Me.Button71.Location = New System.Drawing.Point(476, 150)
        Me.Button71.Name = "Button71"
        Me.Button71.Size = New System.Drawing.Size(150, 26)
        Me.Button71.Text = "Specials sent"
        Me.Button71.Visible = False
        '
        'txtDataReceived
        '
        Me.txtDataReceived.Location = New System.Drawing.Point(8, 196)
        Me.txtDataReceived.Name = "txtDataReceived"
        Me.txtDataReceived.Size = New System.Drawing.Size(480, 418)
        Me.txtDataReceived.Multiline = True
        Me.txtDataReceived.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Button57)
        Me.GroupBox10.Controls.Add(Me.Button35)
        Me.GroupBox10.Controls.Add(Me.Button34)
        Me.GroupBox10.Location = New System.Drawing.Point(496, 192)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(260, 56)
        Me.GroupBox10.Text = "Received data"
        '
        'Button57
        '
        Me.Button57.Location = New System.Drawing.Point(8, 20)
        Me.Button57.Name = "Button57"
        Me.Button57.Size = New System.Drawing.Size(76, 26)
        Me.Button57.Text = "Clear"
        '
        'Button35
        '
        Me.Button35.Location = New System.Drawing.Point(88, 20)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(80, 26)
        Me.Button35.Text = "Scroll on"
        '
        'Button34
        '
        Me.Button34.Location = New System.Drawing.Point(172, 20)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(80, 26)
        Me.Button34.Text = "Scroll off"
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.Label15)
        Me.GroupBox18.Controls.Add(Me.Label2)
        Me.GroupBox18.Controls.Add(Me.Label16)
        Me.GroupBox18.Controls.Add(Me.Label17)
        Me.GroupBox18.Controls.Add(Me.Label18)
        Me.GroupBox18.Controls.Add(Me.Label19)
        Me.GroupBox18.Controls.Add(Me.Label20)
        Me.GroupBox18.Controls.Add(Me.Label21)
        Me.GroupBox18.Controls.Add(Me.Label22)
        Me.GroupBox18.Location = New System.Drawing.Point(496, 252)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(260, 220)
        Me.GroupBox18.Text = "Loggers in range"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 18)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Loggers (1..30) heard since start:"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(8, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(244, 44)
        Me.Label2.Text = ""
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(8, 84)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "Base status, top of the window:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(8, 102)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "WORK n s - works, n s since data"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(8, 120)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "SET n s - setting mode"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(8, 138)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "TELE n s - telemetry"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(8, 156)
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "SWITCHING OFF - base switches off"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(8, 174)
        Me.Label21.Name = "Label21"
        Me.Label21.Text = "A sound: a logger is in range,"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(8, 192)
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "another: waiting for transmision"
        '
        'RichTextBox2
        '
        Me.RichTextBox2.Location = New System.Drawing.Point(496, 560)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.Size = New System.Drawing.Size(260, 50)
        Me.RichTextBox2.Visible = False
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(8, 622)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(600, 250)
        Me.RichTextBox1.Visible = False
        '
        'Button61
        '
        Me.Button61.Location = New System.Drawing.Point(616, 622)
        Me.Button61.Name = "Button61"
        Me.Button61.Size = New System.Drawing.Size(150, 26)
        Me.Button61.Text = "Clear preview"
        '
        'Button62
        '
        Me.Button62.Location = New System.Drawing.Point(616, 652)
        Me.Button62.Name = "Button62"
        Me.Button62.Size = New System.Drawing.Size(150, 26)
        Me.Button62.Text = "Preview scroll off"
        '
        'Button63
        '
        Me.Button63.Location = New System.Drawing.Point(616, 682)
        Me.Button63.Name = "Button63"
        Me.Button63.Size = New System.Drawing.Size(150, 26)
        Me.Button63.Text = "Preview scroll on"
        '
        'Button67
        '
        Me.Button67.Location = New System.Drawing.Point(616, 712)
        Me.Button67.Name = "Button67"
        Me.Button67.Size = New System.Drawing.Size(150, 26)
        Me.Button67.Text = "Settings decoder"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button8)
        Me.GroupBox3.Controls.Add(Me.Button9)
        Me.GroupBox3.Controls.Add(Me.Button58)
        Me.GroupBox3.Controls.Add(Me.Button49)
        Me.GroupBox3.Controls.Add(Me.Button10)
        Me.GroupBox3.Controls.Add(Me.Button11)
        Me.GroupBox3.Controls.Add(Me.Button12)
        Me.GroupBox3.Controls.Add(Me.Button5)
        Me.GroupBox3.Controls.Add(Me.Button16)
        Me.GroupBox3.Location = New System.Drawing.Point(776, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(390, 114)
        Me.GroupBox3.Text = "GPS interval"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(8, 20)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(120, 26)
        Me.Button8.Text = "1 min"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(134, 20)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(120, 26)
        Me.Button9.Text = "2 min"
        '
        'Button58
        '
        Me.Button58.Location = New System.Drawing.Point(260, 20)
        Me.Button58.Name = "Button58"
        Me.Button58.Size = New System.Drawing.Size(120, 26)
        Me.Button58.Text = "3 min"
        '
        'Button49
        '
        Me.Button49.Location = New System.Drawing.Point(8, 50)
        Me.Button49.Name = "Button49"
        Me.Button49.Size = New System.Drawing.Size(120, 26)
        Me.Button49.Text = "5 min"
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(134, 50)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(120, 26)
        Me.Button10.Text = "10 min"
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(260, 50)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(120, 26)
        Me.Button11.Text = "15 min"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(8, 80)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(120, 26)
        Me.Button12.Text = "20 min"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(134, 80)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(120, 26)
        Me.Button5.Text = "30 min"
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(260, 80)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(120, 26)
        Me.Button16.Text = "60 min"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button23)
        Me.GroupBox1.Controls.Add(Me.Button66)
        Me.GroupBox1.Controls.Add(Me.Button22)
        Me.GroupBox1.Controls.Add(Me.Button21)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.Button14)
        Me.GroupBox1.Controls.Add(Me.Button103)
        Me.GroupBox1.Controls.Add(Me.ComboBox4)
        Me.GroupBox1.Controls.Add(Me.ComboBox5)
        Me.GroupBox1.Controls.Add(Me.Button39)
        Me.GroupBox1.Location = New System.Drawing.Point(776, 124)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(390, 150)
        Me.GroupBox1.Text = "Skipped positions / movement control"
        '
        'Button23
        '
        Me.Button23.Location = New System.Drawing.Point(8, 20)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(90, 26)
        Me.Button23.Text = "Skip 01"
        '
        'Button66
        '
        Me.Button66.Location = New System.Drawing.Point(102, 20)
        Me.Button66.Name = "Button66"
        Me.Button66.Size = New System.Drawing.Size(90, 26)
        Me.Button66.Text = "Skip 03"
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(196, 20)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(90, 26)
        Me.Button22.Text = "Movement 1 s"
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(290, 20)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(90, 26)
        Me.Button21.Text = "Movement 2 s"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 57)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Skip positions:"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(110, 54)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(60, 20)
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(176, 52)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(100, 26)
        Me.Button14.Text = "Set skip"
        '
        'Button103
        '
        Me.Button103.Location = New System.Drawing.Point(8, 84)
        Me.Button103.Name = "Button103"
        Me.Button103.Size = New System.Drawing.Size(180, 26)
        Me.Button103.Text = "Movement control..."
        '
        'ComboBox4
        '
        Me.ComboBox4.Location = New System.Drawing.Point(8, 118)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(140, 21)
        Me.ComboBox4.Text = "SELECT SENSITIVITY"
        Me.ComboBox4.Visible = False
        '
        'ComboBox5
        '
        Me.ComboBox5.Location = New System.Drawing.Point(154, 118)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(130, 21)
        Me.ComboBox5.Text = "SELECT SCAN TIME"
        Me.ComboBox5.Visible = False
        '
        'Button39
        '
        Me.Button39.Location = New System.Drawing.Point(290, 116)
        Me.Button39.Name = "Button39"
        Me.Button39.Size = New System.Drawing.Size(92, 26)
        Me.Button39.Text = "Set movement"
        Me.Button39.Visible = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Button25)
        Me.GroupBox6.Controls.Add(Me.Button24)
        Me.GroupBox6.Controls.Add(Me.Button20)
        Me.GroupBox6.Location = New System.Drawing.Point(776, 278)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(390, 54)
        Me.GroupBox6.Text = "Radio activity interval"
        '
        'Button25
        '
        Me.Button25.Location = New System.Drawing.Point(8, 20)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(90, 26)
        Me.Button25.Text = "1 min"
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(102, 20)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(90, 26)
        Me.Button24.Text = "5 min"
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(196, 20)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(90, 26)
        Me.Button20.Text = "10 min"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Button28)
        Me.GroupBox7.Controls.Add(Me.Button27)
        Me.GroupBox7.Controls.Add(Me.Button26)
        Me.GroupBox7.Controls.Add(Me.Button60)
        Me.GroupBox7.Location = New System.Drawing.Point(776, 336)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(390, 54)
        Me.GroupBox7.Text = "GPS work time limit"
        '
        'Button28
        '
        Me.Button28.Location = New System.Drawing.Point(8, 20)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(90, 26)
        Me.Button28.Text = "40 s"
        '
        'Button27
        '
        Me.Button27.Location = New System.Drawing.Point(102, 20)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(90, 26)
        Me.Button27.Text = "60 s"
        '
        'Button26
        '
        Me.Button26.Location = New System.Drawing.Point(196, 20)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(90, 26)
        Me.Button26.Text = "90 s"
        '
        'Button60
        '
        Me.Button60.Location = New System.Drawing.Point(290, 20)
        Me.Button60.Name = "Button60"
        Me.Button60.Size = New System.Drawing.Size(90, 26)
        Me.Button60.Text = "99 s"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Button3)
        Me.GroupBox4.Controls.Add(Me.Button6)
        Me.GroupBox4.Controls.Add(Me.Button15)
        Me.GroupBox4.Controls.Add(Me.Button59)
        Me.GroupBox4.Location = New System.Drawing.Point(776, 394)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(390, 54)
        Me.GroupBox4.Text = "Mission start delay"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(8, 20)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(90, 26)
        Me.Button3.Text = "No delay"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(102, 20)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(90, 26)
        Me.Button6.Text = "12 h"
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(196, 20)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(90, 26)
        Me.Button15.Text = "24 h"
        '
        'Button59
        '
        Me.Button59.Location = New System.Drawing.Point(290, 20)
        Me.Button59.Name = "Button59"
        Me.Button59.Size = New System.Drawing.Size(90, 26)
        Me.Button59.Text = "48 h"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.GroupBox12)
        Me.GroupBox11.Location = New System.Drawing.Point(776, 452)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(390, 80)
        Me.GroupBox11.Text = "Work hours [UTC]"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.ComboBox1)
        Me.GroupBox12.Controls.Add(Me.ComboBox2)
        Me.GroupBox12.Controls.Add(Me.Button40)
        Me.GroupBox12.Location = New System.Drawing.Point(8, 18)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(374, 54)
        Me.GroupBox12.Text = "ON / OFF"
        '
        'ComboBox1
        '
        Me.ComboBox1.Location = New System.Drawing.Point(8, 22)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(80, 21)
        '
        'ComboBox2
        '
        Me.ComboBox2.Location = New System.Drawing.Point(96, 22)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(80, 21)
        '
        'Button40
        '
        Me.Button40.Location = New System.Drawing.Point(184, 20)
        Me.Button40.Name = "Button40"
        Me.Button40.Size = New System.Drawing.Size(100, 26)
        Me.Button40.Text = "Set hours"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Button41)
        Me.GroupBox13.Controls.Add(Me.Button42)
        Me.GroupBox13.Location = New System.Drawing.Point(776, 536)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(390, 54)
        Me.GroupBox13.Text = "Logger stopped in base range"
        '
        'Button41
        '
        Me.Button41.Location = New System.Drawing.Point(8, 20)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(90, 26)
        Me.Button41.Text = "YES"
        '
        'Button42
        '
        Me.Button42.Location = New System.Drawing.Point(102, 20)
        Me.Button42.Name = "Button42"
        Me.Button42.Size = New System.Drawing.Size(90, 26)
        Me.Button42.Text = "NO"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Button64)
        Me.GroupBox8.Controls.Add(Me.Button31)
        Me.GroupBox8.Controls.Add(Me.Button74)
        Me.GroupBox8.Controls.Add(Me.Button100)
        Me.GroupBox8.Controls.Add(Me.Button101)
        Me.GroupBox8.Controls.Add(Me.Label14)
        Me.GroupBox8.Controls.Add(Me.Button104)
        Me.GroupBox8.Controls.Add(Me.Button105)
        Me.GroupBox8.Controls.Add(Me.Button106)
        Me.GroupBox8.Controls.Add(Me.Button107)
        Me.GroupBox8.Controls.Add(Me.Button108)
        Me.GroupBox8.Controls.Add(Me.Button109)
        Me.GroupBox8.Controls.Add(Me.Button110)
        Me.GroupBox8.Controls.Add(Me.Button111)
        Me.GroupBox8.Controls.Add(Me.GroupBox5)
        Me.GroupBox8.Controls.Add(Me.GroupBox9)
        Me.GroupBox8.Location = New System.Drawing.Point(1172, 4)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(390, 286)
        Me.GroupBox8.Text = "Diving sensor"
        '
        'Button64
        '
        Me.Button64.Location = New System.Drawing.Point(8, 20)
        Me.Button64.Name = "Button64"
        Me.Button64.Size = New System.Drawing.Size(110, 26)
        Me.Button64.Text = "OFF"
        '
        'Button31
        '
        Me.Button31.Location = New System.Drawing.Point(124, 20)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(110, 26)
        Me.Button31.Text = "ON"
        '
        'Button74
        '
        Me.Button74.Location = New System.Drawing.Point(240, 20)
        Me.Button74.Name = "Button74"
        Me.Button74.Size = New System.Drawing.Size(110, 26)
        Me.Button74.Text = "ON selected"
        Me.Button74.Visible = False
        '
        'Button100
        '
        Me.Button100.Location = New System.Drawing.Point(8, 52)
        Me.Button100.Name = "Button100"
        Me.Button100.Size = New System.Drawing.Size(180, 26)
        Me.Button100.Text = "ON, registers all divings"
        '
        'Button101
        '
        Me.Button101.Location = New System.Drawing.Point(194, 52)
        Me.Button101.Name = "Button101"
        Me.Button101.Size = New System.Drawing.Size(180, 26)
        Me.Button101.Text = "Water pressure registration"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(8, 86)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Water pressure registration:"
        Me.Label14.Visible = False
        '
        'Button104
        '
        Me.Button104.Location = New System.Drawing.Point(8, 104)
        Me.Button104.Name = "Button104"
        Me.Button104.Size = New System.Drawing.Size(90, 26)
        Me.Button104.Text = "No grad. 1 s"
        Me.Button104.Visible = False
        '
        'Button105
        '
        Me.Button105.Location = New System.Drawing.Point(102, 104)
        Me.Button105.Name = "Button105"
        Me.Button105.Size = New System.Drawing.Size(90, 26)
        Me.Button105.Text = "No grad. 2 s"
        Me.Button105.Visible = False
        '
        'Button106
        '
        Me.Button106.Location = New System.Drawing.Point(196, 104)
        Me.Button106.Name = "Button106"
        Me.Button106.Size = New System.Drawing.Size(90, 26)
        Me.Button106.Text = "No grad. 4 s"
        Me.Button106.Visible = False
        '
        'Button107
        '
        Me.Button107.Location = New System.Drawing.Point(290, 104)
        Me.Button107.Name = "Button107"
        Me.Button107.Size = New System.Drawing.Size(90, 26)
        Me.Button107.Text = "No grad. 5 s"
        Me.Button107.Visible = False
        '
        'Button108
        '
        Me.Button108.Location = New System.Drawing.Point(8, 134)
        Me.Button108.Name = "Button108"
        Me.Button108.Size = New System.Drawing.Size(90, 26)
        Me.Button108.Text = "3 hPa 1 s"
        Me.Button108.Visible = False
        '
        'Button109
        '
        Me.Button109.Location = New System.Drawing.Point(102, 134)
        Me.Button109.Name = "Button109"
        Me.Button109.Size = New System.Drawing.Size(90, 26)
        Me.Button109.Text = "3 hPa 2 s"
        Me.Button109.Visible = False
        '
        'Button110
        '
        Me.Button110.Location = New System.Drawing.Point(196, 134)
        Me.Button110.Name = "Button110"
        Me.Button110.Size = New System.Drawing.Size(90, 26)
        Me.Button110.Text = "3 hPa 4 s"
        Me.Button110.Visible = False
        '
        'Button111
        '
        Me.Button111.Location = New System.Drawing.Point(290, 134)
        Me.Button111.Name = "Button111"
        Me.Button111.Size = New System.Drawing.Size(90, 26)
        Me.Button111.Text = "3 hPa 5 s"
        Me.Button111.Visible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Button19)
        Me.GroupBox5.Controls.Add(Me.Button18)
        Me.GroupBox5.Controls.Add(Me.Button17)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 166)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(374, 54)
        Me.GroupBox5.Text = "Diving sensor sensitivity"
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(8, 20)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(90, 26)
        Me.Button19.Text = "LOW"
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(102, 20)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(90, 26)
        Me.Button18.Text = "MEDIUM"
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(196, 20)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(90, 26)
        Me.Button17.Text = "HIGH"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Button30)
        Me.GroupBox9.Controls.Add(Me.Button29)
        Me.GroupBox9.Controls.Add(Me.Button65)
        Me.GroupBox9.Location = New System.Drawing.Point(8, 224)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(374, 54)
        Me.GroupBox9.Text = "After immersion"
        '
        'Button30
        '
        Me.Button30.Location = New System.Drawing.Point(8, 20)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(90, 26)
        Me.Button30.Text = "No reaction"
        '
        'Button29
        '
        Me.Button29.Location = New System.Drawing.Point(102, 20)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(90, 26)
        Me.Button29.Text = "Frozen"
        '
        'Button65
        '
        Me.Button65.Location = New System.Drawing.Point(196, 20)
        Me.Button65.Name = "Button65"
        Me.Button65.Size = New System.Drawing.Size(90, 26)
        Me.Button65.Text = "Canceled"
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Button45)
        Me.GroupBox15.Controls.Add(Me.Button46)
        Me.GroupBox15.Controls.Add(Me.Button47)
        Me.GroupBox15.Controls.Add(Me.Button48)
        Me.GroupBox15.Location = New System.Drawing.Point(1172, 294)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(390, 54)
        Me.GroupBox15.Text = "GPS burst mode"
        '
        'Button45
        '
        Me.Button45.Location = New System.Drawing.Point(8, 20)
        Me.Button45.Name = "Button45"
        Me.Button45.Size = New System.Drawing.Size(90, 26)
        Me.Button45.Text = "NO"
        '
        'Button46
        '
        Me.Button46.Location = New System.Drawing.Point(102, 20)
        Me.Button46.Name = "Button46"
        Me.Button46.Size = New System.Drawing.Size(90, 26)
        Me.Button46.Text = "60/1"
        '
        'Button47
        '
        Me.Button47.Location = New System.Drawing.Point(196, 20)
        Me.Button47.Name = "Button47"
        Me.Button47.Size = New System.Drawing.Size(90, 26)
        Me.Button47.Text = "30/2"
        '
        'Button48
        '
        Me.Button48.Location = New System.Drawing.Point(290, 20)
        Me.Button48.Name = "Button48"
        Me.Button48.Size = New System.Drawing.Size(90, 26)
        Me.Button48.Text = "15/4"
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Button54)
        Me.GroupBox16.Controls.Add(Me.Button53)
        Me.GroupBox16.Location = New System.Drawing.Point(1172, 352)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(390, 54)
        Me.GroupBox16.Text = "Telemetry activation"
        '
        'Button54
        '
        Me.Button54.Location = New System.Drawing.Point(8, 20)
        Me.Button54.Name = "Button54"
        Me.Button54.Size = New System.Drawing.Size(90, 26)
        Me.Button54.Text = "YES"
        '
        'Button53
        '
        Me.Button53.Location = New System.Drawing.Point(102, 20)
        Me.Button53.Name = "Button53"
        Me.Button53.Size = New System.Drawing.Size(90, 26)
        Me.Button53.Text = "NO"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.Button44)
        Me.GroupBox14.Controls.Add(Me.Button43)
        Me.GroupBox14.Location = New System.Drawing.Point(1172, 410)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(390, 54)
        Me.GroupBox14.Text = "Additional info in logs"
        '
        'Button44
        '
        Me.Button44.Location = New System.Drawing.Point(8, 20)
        Me.Button44.Name = "Button44"
        Me.Button44.Size = New System.Drawing.Size(90, 26)
        Me.Button44.Text = "Altitude"
        '
        'Button43
        '
        Me.Button43.Location = New System.Drawing.Point(102, 20)
        Me.Button43.Name = "Button43"
        Me.Button43.Size = New System.Drawing.Size(90, 26)
        Me.Button43.Text = "Speed"
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.Label8)
        Me.GroupBox17.Controls.Add(Me.ComboBox3)
        Me.GroupBox17.Controls.Add(Me.TextBox2)
        Me.GroupBox17.Controls.Add(Me.TextBox3)
        Me.GroupBox17.Controls.Add(Me.TextBox4)
        Me.GroupBox17.Controls.Add(Me.TextBox5)
        Me.GroupBox17.Controls.Add(Me.Button72)
        Me.GroupBox17.Controls.Add(Me.Button2)
        Me.GroupBox17.Controls.Add(Me.Button38)
        Me.GroupBox17.Controls.Add(Me.Button69)
        Me.GroupBox17.Controls.Add(Me.TextBox6)
        Me.GroupBox17.Location = New System.Drawing.Point(1172, 468)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(390, 118)
        Me.GroupBox17.Text = "Logger Nr and old name"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Logger Nr:"
        '
        'ComboBox3
        '
        Me.ComboBox3.Location = New System.Drawing.Point(72, 22)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(60, 21)
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(140, 22)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(40, 20)
        Me.TextBox2.Text = "ANY"
        Me.TextBox2.MaxLength = 3
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(190, 22)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(24, 20)
        Me.TextBox3.MaxLength = 1
        Me.TextBox3.Visible = False
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(218, 22)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(24, 20)
        Me.TextBox4.MaxLength = 1
        Me.TextBox4.Visible = False
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(246, 22)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(24, 20)
        Me.TextBox5.MaxLength = 1
        Me.TextBox5.Visible = False
        '
        'Button72
        '
        Me.Button72.Location = New System.Drawing.Point(276, 20)
        Me.Button72.Name = "Button72"
        Me.Button72.Size = New System.Drawing.Size(106, 26)
        Me.Button72.Text = "Button72"
        Me.Button72.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(8, 52)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(110, 28)
        Me.Button2.Text = "Send settings"
        Me.Button2.Visible = False
        '
        'Button38
        '
        Me.Button38.Location = New System.Drawing.Point(122, 52)
        Me.Button38.Name = "Button38"
        Me.Button38.Size = New System.Drawing.Size(100, 28)
        Me.Button38.Text = "Reset queue"
        Me.Button38.Visible = False
        '
        'Button69
        '
        Me.Button69.Location = New System.Drawing.Point(226, 52)
        Me.Button69.Name = "Button69"
        Me.Button69.Size = New System.Drawing.Size(156, 28)
        Me.Button69.Text = "Deactivate all loggers"
        Me.Button69.Visible = False
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(8, 88)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(100, 20)
        Me.TextBox6.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(1172, 594)
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "Click New settings to program a logger."
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TextBox7)
        Me.GroupBox2.Controls.Add(Me.Button99)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.Button114)
        Me.GroupBox2.Controls.Add(Me.Button119)
        Me.GroupBox2.Controls.Add(Me.Button98)
        Me.GroupBox2.Controls.Add(Me.Button112)
        Me.GroupBox2.Controls.Add(Me.Button113)
        Me.GroupBox2.Controls.Add(Me.Button102)
        Me.GroupBox2.Controls.Add(Me.Button80)
        Me.GroupBox2.Controls.Add(Me.Button50)
        Me.GroupBox2.Controls.Add(Me.Button13)
        Me.GroupBox2.Controls.Add(Me.Button55)
        Me.GroupBox2.Controls.Add(Me.Button82)
        Me.GroupBox2.Controls.Add(Me.Button83)
        Me.GroupBox2.Controls.Add(Me.Button78)
        Me.GroupBox2.Controls.Add(Me.Button93)
        Me.GroupBox2.Controls.Add(Me.Button81)
        Me.GroupBox2.Controls.Add(Me.Button68)
        Me.GroupBox2.Controls.Add(Me.Button73)
        Me.GroupBox2.Controls.Add(Me.Button85)
        Me.GroupBox2.Controls.Add(Me.Button91)
        Me.GroupBox2.Controls.Add(Me.Button92)
        Me.GroupBox2.Controls.Add(Me.Button95)
        Me.GroupBox2.Controls.Add(Me.Button89)
        Me.GroupBox2.Controls.Add(Me.Button90)
        Me.GroupBox2.Controls.Add(Me.Button94)
        Me.GroupBox2.Location = New System.Drawing.Point(776, 628)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(790, 240)
        Me.GroupBox2.Text = "Commands to the base"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(8, 23)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(200, 20)
        '
        'Button99
        '
        Me.Button99.Location = New System.Drawing.Point(214, 20)
        Me.Button99.Name = "Button99"
        Me.Button99.Size = New System.Drawing.Size(120, 26)
        Me.Button99.Text = "Send command"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(340, 20)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(120, 26)
        Me.Button1.Text = "Send j"
        '
        'Button114
        '
        Me.Button114.Location = New System.Drawing.Point(466, 20)
        Me.Button114.Name = "Button114"
        Me.Button114.Size = New System.Drawing.Size(150, 26)
        Me.Button114.Text = "Drop-off activation"
        '
        'Button119
        '
        Me.Button119.Location = New System.Drawing.Point(622, 20)
        Me.Button119.Name = "Button119"
        Me.Button119.Size = New System.Drawing.Size(160, 26)
        Me.Button119.Text = "Accelerometer query"
        '
        'Button98
        '
        Me.Button98.Location = New System.Drawing.Point(8, 54)
        Me.Button98.Name = "Button98"
        Me.Button98.Size = New System.Drawing.Size(188, 26)
        Me.Button98.Text = "Rename logger"
        Me.Button98.Visible = False
        '
        'Button112
        '
        Me.Button112.Location = New System.Drawing.Point(202, 54)
        Me.Button112.Name = "Button112"
        Me.Button112.Size = New System.Drawing.Size(188, 26)
        Me.Button112.Text = "Stop showing frames"
        Me.Button112.Visible = False
        '
        'Button113
        '
        Me.Button113.Location = New System.Drawing.Point(396, 54)
        Me.Button113.Name = "Button113"
        Me.Button113.Size = New System.Drawing.Size(188, 26)
        Me.Button113.Text = "Show frames"
        Me.Button113.Visible = False
        '
        'Button102
        '
        Me.Button102.Location = New System.Drawing.Point(590, 54)
        Me.Button102.Name = "Button102"
        Me.Button102.Size = New System.Drawing.Size(188, 26)
        Me.Button102.Text = "Check base version"
        Me.Button102.Visible = False
        '
        'Button80
        '
        Me.Button80.Location = New System.Drawing.Point(8, 84)
        Me.Button80.Name = "Button80"
        Me.Button80.Size = New System.Drawing.Size(188, 26)
        Me.Button80.Text = "Button80"
        Me.Button80.Visible = False
        '
        'Button50
        '
        Me.Button50.Location = New System.Drawing.Point(202, 84)
        Me.Button50.Name = "Button50"
        Me.Button50.Size = New System.Drawing.Size(188, 26)
        Me.Button50.Text = "Output folder..."
        Me.Button50.Visible = False
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(396, 84)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(188, 26)
        Me.Button13.Text = "Erase base station"
        Me.Button13.Visible = False
        '
        'Button55
        '
        Me.Button55.Location = New System.Drawing.Point(590, 84)
        Me.Button55.Name = "Button55"
        Me.Button55.Size = New System.Drawing.Size(188, 26)
        Me.Button55.Text = "Logger specials ON"
        Me.Button55.Visible = False
        '
        'Button82
        '
        Me.Button82.Location = New System.Drawing.Point(8, 114)
        Me.Button82.Name = "Button82"
        Me.Button82.Size = New System.Drawing.Size(188, 26)
        Me.Button82.Text = "Button82"
        Me.Button82.Visible = False
        '
        'Button83
        '
        Me.Button83.Location = New System.Drawing.Point(202, 114)
        Me.Button83.Name = "Button83"
        Me.Button83.Size = New System.Drawing.Size(188, 26)
        Me.Button83.Text = "Preview off"
        Me.Button83.Visible = False
        '
        'Button78
        '
        Me.Button78.Location = New System.Drawing.Point(396, 114)
        Me.Button78.Name = "Button78"
        Me.Button78.Size = New System.Drawing.Size(188, 26)
        Me.Button78.Text = "Button78"
        Me.Button78.Visible = False
        '
        'Button93
        '
        Me.Button93.Location = New System.Drawing.Point(590, 114)
        Me.Button93.Name = "Button93"
        Me.Button93.Size = New System.Drawing.Size(188, 26)
        Me.Button93.Text = "Preview on"
        Me.Button93.Visible = False
        '
        'Button81
        '
        Me.Button81.Location = New System.Drawing.Point(8, 144)
        Me.Button81.Name = "Button81"
        Me.Button81.Size = New System.Drawing.Size(188, 26)
        Me.Button81.Text = "Button81"
        Me.Button81.Visible = False
        '
        'Button68
        '
        Me.Button68.Location = New System.Drawing.Point(202, 144)
        Me.Button68.Name = "Button68"
        Me.Button68.Size = New System.Drawing.Size(188, 26)
        Me.Button68.Text = "Convert data file..."
        Me.Button68.Visible = False
        '
        'Button73
        '
        Me.Button73.Location = New System.Drawing.Point(396, 144)
        Me.Button73.Name = "Button73"
        Me.Button73.Size = New System.Drawing.Size(188, 26)
        Me.Button73.Text = "Button73"
        Me.Button73.Visible = False
        '
        'Button85
        '
        Me.Button85.Location = New System.Drawing.Point(590, 144)
        Me.Button85.Name = "Button85"
        Me.Button85.Size = New System.Drawing.Size(188, 26)
        Me.Button85.Text = "Button85"
        Me.Button85.Visible = False
        '
        'Button91
        '
        Me.Button91.Location = New System.Drawing.Point(8, 174)
        Me.Button91.Name = "Button91"
        Me.Button91.Size = New System.Drawing.Size(188, 26)
        Me.Button91.Text = "Button91"
        Me.Button91.Visible = False
        '
        'Button92
        '
        Me.Button92.Location = New System.Drawing.Point(202, 174)
        Me.Button92.Name = "Button92"
        Me.Button92.Size = New System.Drawing.Size(188, 26)
        Me.Button92.Text = "Button92"
        Me.Button92.Visible = False
        '
        'Button95
        '
        Me.Button95.Location = New System.Drawing.Point(396, 174)
        Me.Button95.Name = "Button95"
        Me.Button95.Size = New System.Drawing.Size(188, 26)
        Me.Button95.Text = "Button95"
        Me.Button95.Visible = False
        '
        'Button89
        '
        Me.Button89.Location = New System.Drawing.Point(590, 174)
        Me.Button89.Name = "Button89"
        Me.Button89.Size = New System.Drawing.Size(188, 26)
        Me.Button89.Text = "Button89"
        Me.Button89.Visible = False
        '
        'Button90
        '
        Me.Button90.Location = New System.Drawing.Point(8, 204)
        Me.Button90.Name = "Button90"
        Me.Button90.Size = New System.Drawing.Size(188, 26)
        Me.Button90.Text = "Button90"
        Me.Button90.Visible = False
        '
        'Button94
        '
        Me.Button94.Location = New System.Drawing.Point(202, 204)
        Me.Button94.Name = "Button94"
        Me.Button94.Size = New System.Drawing.Size(188, 26)
        Me.Button94.Text = "Button94"
        Me.Button94.Visible = False
        '
        'Form1
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(761, 619)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.GroupBox17)
        Me.Controls.Add(Me.GroupBox14)
        Me.Controls.Add(Me.GroupBox16)
        Me.Controls.Add(Me.GroupBox15)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox13)
        Me.Controls.Add(Me.GroupBox11)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Button67)
        Me.Controls.Add(Me.Button63)
        Me.Controls.Add(Me.Button62)
        Me.Controls.Add(Me.Button61)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.RichTextBox2)
        Me.Controls.Add(Me.GroupBox18)
        Me.Controls.Add(Me.GroupBox10)
        Me.Controls.Add(Me.txtDataReceived)
        Me.Controls.Add(Me.Button71)
        Me.Controls.Add(Me.Button87)
        Me.Controls.Add(Me.Button86)
        Me.Controls.Add(Me.Button88)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Button96)
        Me.Controls.Add(Me.Button56)
        Me.Controls.Add(Me.Button32)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button97)
        Me.Controls.Add(Me.Button33)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Button36)
        Me.Controls.Add(Me.Button37)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.btnDisconnect)
        Me.Controls.Add(Me.btnConnect)
        Me.Controls.Add(Me.cbbCOMPorts)
        Me.Name = "Form1"
        Me.Text = "Tracker"
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents Timer6 As System.Windows.Forms.Timer
    Friend WithEvents Timer7 As System.Windows.Forms.Timer
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents cbbCOMPorts As System.Windows.Forms.ComboBox
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents btnDisconnect As System.Windows.Forms.Button
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents Button37 As System.Windows.Forms.Button
    Friend WithEvents Button36 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button33 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button56 As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Button88 As System.Windows.Forms.Button
    Friend WithEvents Button86 As System.Windows.Forms.Button
    Friend WithEvents Button87 As System.Windows.Forms.Button
    Friend WithEvents Button71 As System.Windows.Forms.Button
    Friend WithEvents txtDataReceived As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents Button57 As System.Windows.Forms.Button
    Friend WithEvents Button35 As System.Windows.Forms.Button
    Friend WithEvents Button34 As System.Windows.Forms.Button
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Button61 As System.Windows.Forms.Button
    Friend WithEvents Button62 As System.Windows.Forms.Button
    Friend WithEvents Button63 As System.Windows.Forms.Button
    Friend WithEvents Button67 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button58 As System.Windows.Forms.Button
    Friend WithEvents Button49 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Button66 As System.Windows.Forms.Button
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button39 As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents Button26 As System.Windows.Forms.Button
    Friend WithEvents Button60 As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button59 As System.Windows.Forms.Button
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Button40 As System.Windows.Forms.Button
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents Button41 As System.Windows.Forms.Button
    Friend WithEvents Button42 As System.Windows.Forms.Button
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Button64 As System.Windows.Forms.Button
    Friend WithEvents Button31 As System.Windows.Forms.Button
    Friend WithEvents Button74 As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Button30 As System.Windows.Forms.Button
    Friend WithEvents Button29 As System.Windows.Forms.Button
    Friend WithEvents Button65 As System.Windows.Forms.Button
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents Button45 As System.Windows.Forms.Button
    Friend WithEvents Button46 As System.Windows.Forms.Button
    Friend WithEvents Button47 As System.Windows.Forms.Button
    Friend WithEvents Button48 As System.Windows.Forms.Button
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents Button54 As System.Windows.Forms.Button
    Friend WithEvents Button53 As System.Windows.Forms.Button
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents Button44 As System.Windows.Forms.Button
    Friend WithEvents Button43 As System.Windows.Forms.Button
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Button72 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button38 As System.Windows.Forms.Button
    Friend WithEvents Button69 As System.Windows.Forms.Button
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button80 As System.Windows.Forms.Button
    Friend WithEvents Button50 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button82 As System.Windows.Forms.Button
    Friend WithEvents Button78 As System.Windows.Forms.Button
    Friend WithEvents Button81 As System.Windows.Forms.Button
    Friend WithEvents Button68 As System.Windows.Forms.Button
    Friend WithEvents Button73 As System.Windows.Forms.Button
    Friend WithEvents Button85 As System.Windows.Forms.Button
    Friend WithEvents Button91 As System.Windows.Forms.Button
    Friend WithEvents Button92 As System.Windows.Forms.Button
    Friend WithEvents Button95 As System.Windows.Forms.Button
    Friend WithEvents Button89 As System.Windows.Forms.Button
    Friend WithEvents Button90 As System.Windows.Forms.Button
    Friend WithEvents Button94 As System.Windows.Forms.Button
End Class
