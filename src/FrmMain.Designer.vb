Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents RichTextBox1 As RichTextBox
    Friend WithEvents ButScan As Button
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents ButOpen As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Button6 As Button
    Friend WithEvents SerialPort1 As IO.Ports.SerialPort
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents TSLabLog As ToolStripStatusLabel
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents Timer1 As Timer
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents NameDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents GroupDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents NumberDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents TeamDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label8 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents Label25 As Label
    Friend WithEvents TextBox11 As TextBox
    Friend WithEvents TextBox10 As TextBox
    Friend WithEvents TextBox9 As TextBox
    Friend WithEvents Label23 As Label
    Friend WithEvents Button5 As Button
    Friend WithEvents Label26 As Label
    Friend WithEvents TextBox14 As TextBox
    Friend WithEvents Button9 As Button
    Friend WithEvents CheckBox8 As CheckBox
    Friend WithEvents CheckBox12 As CheckBox
    Friend WithEvents CheckBox11 As CheckBox
    Friend WithEvents CheckBox10 As CheckBox
    Friend WithEvents CheckBox9 As CheckBox
    Friend WithEvents Label9 As Label
    Friend WithEvents ComboBox13 As ComboBox
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents ComboBox4 As ComboBox
    Friend WithEvents CheckBox29 As CheckBox
    Friend WithEvents CheckBox28 As CheckBox
    Friend WithEvents CheckBox5 As CheckBox
    Friend WithEvents TextBox31 As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents TextBox35 As TextBox
    Friend WithEvents TextBox37 As TextBox
    Friend WithEvents Label45 As Label
    Friend WithEvents Label46 As Label
    Friend WithEvents CheckBox25 As CheckBox
    Friend WithEvents ComboBox19 As ComboBox
    Friend WithEvents Label21 As Label
    Friend WithEvents ComboBox8 As ComboBox
    Friend WithEvents Label53 As Label
    Friend WithEvents TextBox41 As TextBox
    Friend WithEvents ComboBox18 As ComboBox
    Friend WithEvents TextBox45 As TextBox
    Friend WithEvents GroupBox16 As GroupBox
    Friend WithEvents StatusLabel1 As ToolStripStatusLabel
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents GroupBox17 As GroupBox
    Friend WithEvents GroupBox13 As GroupBox
    Friend WithEvents CheckBox19 As CheckBox
    Friend WithEvents TextBox18 As TextBox
    Friend WithEvents GroupBox15 As GroupBox
    Friend WithEvents ComboBox5 As ComboBox
    Friend WithEvents ComboBox6 As ComboBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents Button17 As Button
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents Label1 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents Label42 As Label

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox2 = New GroupBox()
        Me.ButScan = New Button()
        Me.ComboBox1 = New ComboBox()
        Me.ButOpen = New Button()
        Me.RadioButton1 = New RadioButton()
        Me.RadioButton2 = New RadioButton()
        Me.Button6 = New Button()
        Me.Button5 = New Button()
        Me.Label5 = New Label()
        Me.Button4 = New Button()
        Me.Button9 = New Button()
        Me.Button8 = New Button()
        Me.Button10 = New Button()
        Me.Button17 = New Button()
        Me.Button7 = New Button()
        Me.Button1 = New Button()
        Me.RichTextBox1 = New RichTextBox()
        Me.Label8 = New Label()
        Me.TextBox1 = New TextBox()
        Me.ComboBox12 = New ComboBox()
        Me.Label9 = New Label()
        Me.ComboBox13 = New ComboBox()
        Me.CheckBox2 = New CheckBox()
        Me.Label11 = New Label()
        Me.TextBox31 = New TextBox()
        Me.CheckBox29 = New CheckBox()
        Me.CheckBox28 = New CheckBox()
        Me.CheckBox5 = New CheckBox()
        Me.Label26 = New Label()
        Me.ComboBox4 = New ComboBox()
        Me.ComboBox7 = New ComboBox()
        Me.Label13 = New Label()
        Me.TextBox7 = New TextBox()
        Me.ComboBox2 = New ComboBox()
        Me.CheckBox4 = New CheckBox()
        Me.Label23 = New Label()
        Me.TextBox14 = New TextBox()
        Me.TextBox9 = New TextBox()
        Me.TextBox10 = New TextBox()
        Me.Label4 = New Label()
        Me.TextBox4 = New TextBox()
        Me.TextBox6 = New TextBox()
        Me.Label15 = New Label()
        Me.TextBox8 = New TextBox()
        Me.Label25 = New Label()
        Me.TextBox11 = New TextBox()
        Me.Label6 = New Label()
        Me.CheckBox8 = New CheckBox()
        Me.CheckBox9 = New CheckBox()
        Me.CheckBox10 = New CheckBox()
        Me.CheckBox11 = New CheckBox()
        Me.CheckBox12 = New CheckBox()
        Me.CheckBox16 = New CheckBox()
        Me.Label30 = New Label()
        Me.Label31 = New Label()
        Me.Button18 = New Button()
        Me.Button19 = New Button()
        Me.Label45 = New Label()
        Me.TextBox45 = New TextBox()
        Me.ComboBox18 = New ComboBox()
        Me.Label53 = New Label()
        Me.TextBox41 = New TextBox()
        Me.ComboBox8 = New ComboBox()
        Me.CheckBox25 = New CheckBox()
        Me.Label21 = New Label()
        Me.ComboBox19 = New ComboBox()
        Me.ComboBox3 = New ComboBox()
        Me.CheckBox17 = New CheckBox()
        Me.Label46 = New Label()
        Me.TextBox2 = New TextBox()
        Me.TextBox3 = New TextBox()
        Me.ComboBox10 = New ComboBox()
        Me.CheckBox15 = New CheckBox()
        Me.Label28 = New Label()
        Me.TextBox20 = New TextBox()
        Me.TextBox17 = New TextBox()
        Me.TextBox37 = New TextBox()
        Me.TextBox12 = New TextBox()
        Me.TextBox35 = New TextBox()
        Me.TextBox19 = New TextBox()
        Me.Label36 = New Label()
        Me.TextBox13 = New TextBox()
        Me.ComboBox14 = New ComboBox()
        Me.ComboBox21 = New ComboBox()
        Me.ComboBox22 = New ComboBox()
        Me.CheckBox3 = New CheckBox()
        Me.TextBox15 = New TextBox()
        Me.CheckBox18 = New CheckBox()
        Me.CheckBox1 = New CheckBox()
        Me.TextBox16 = New TextBox()
        Me.CheckBox19 = New CheckBox()
        Me.Label1 = New Label()
        Me.TextBox27 = New TextBox()
        Me.TextBox18 = New TextBox()
        Me.ComboBox5 = New ComboBox()
        Me.ComboBox6 = New ComboBox()
        Me.Label12 = New Label()
        Me.ComboBox15 = New ComboBox()
        Me.ComboBox16 = New ComboBox()
        Me.ComboBox17 = New ComboBox()
        Me.ComboBox20 = New ComboBox()
        Me.CheckBox6 = New CheckBox()
        Me.CheckBox20 = New CheckBox()
        Me.CheckBox21 = New CheckBox()
        Me.Label41 = New Label()
        Me.TextBox26 = New TextBox()
        Me.ComboBox11 = New ComboBox()
        Me.CheckBox14 = New CheckBox()
        Me.Label42 = New Label()
        Me.Label43 = New Label()
        Me.Label44 = New Label()
        Me.GroupBox18 = New GroupBox()
        Me.ComboBox23 = New ComboBox()
        Me.GroupBox14 = New GroupBox()
        Me.Label34 = New Label()
        Me.TextBox5 = New TextBox()
        Me.Label35 = New Label()
        Me.ComboBox9 = New ComboBox()
        Me.CheckBox22 = New CheckBox()
        Me.CheckBox23 = New CheckBox()
        Me.CheckBox24 = New CheckBox()
        Me.CheckBox7 = New CheckBox()
        Me.Button2 = New Button()
        Me.Button3 = New Button()
        Me.Button20 = New Button()
        Me.Button21 = New Button()
        Me.SerialPort1 = New IO.Ports.SerialPort(Me.components)
        Me.Timer1 = New Timer(Me.components)
        Me.Timer2 = New Timer(Me.components)
        Me.StatusStrip1 = New StatusStrip()
        Me.TSLabLog = New ToolStripStatusLabel()
        Me.StatusLabel1 = New ToolStripStatusLabel()
        Me.save_stu = New ToolStripProgressBar()
        Me.SuspendLayout()
        Me.GroupBox2.Location = New Point(8, 8)
        Me.GroupBox2.Size = New Size(300, 50)
        Me.ButScan.Location = New Point(8, 18)
        Me.ButScan.Size = New Size(70, 23)
        Me.ComboBox1.Location = New Point(82, 18)
        Me.ComboBox1.Size = New Size(120, 21)
        Me.ButOpen.Location = New Point(206, 18)
        Me.ButOpen.Size = New Size(80, 23)
        Me.ButOpen.Text = "OPEN"
        Me.RadioButton1.Location = New Point(12, 64)
        Me.RadioButton1.Size = New Size(80, 22)
        Me.RadioButton1.Text = "中文"
        Me.RadioButton2.Location = New Point(96, 64)
        Me.RadioButton2.Size = New Size(80, 22)
        Me.RadioButton2.Text = "English"
        Me.Button6.Location = New Point(12, 90)
        Me.Button6.Size = New Size(70, 23)
        Me.Button6.Text = "READ"
        Me.Button5.Location = New Point(86, 90)
        Me.Button5.Size = New Size(70, 23)
        Me.Button5.Text = "WRITE"
        Me.Label5.Location = New Point(160, 90)
        Me.Label5.Size = New Size(60, 20)
        Me.Button4.Location = New Point(224, 90)
        Me.Button4.Size = New Size(70, 23)
        Me.Button4.Text = "Clear"
        Me.Button9.Location = New Point(12, 116)
        Me.Button9.Size = New Size(55, 23)
        Me.Button9.Text = "TX"
        Me.Button8.Location = New Point(71, 116)
        Me.Button8.Size = New Size(55, 23)
        Me.Button8.Text = "1200"
        Me.Button10.Location = New Point(130, 116)
        Me.Button10.Size = New Size(55, 23)
        Me.Button10.Text = "2200"
        Me.Button17.Location = New Point(189, 116)
        Me.Button17.Size = New Size(55, 23)
        Me.Button17.Text = "OFF"
        Me.Button7.Location = New Point(12, 142)
        Me.Button7.Size = New Size(70, 23)
        Me.Button7.Text = "Form1"
        Me.Button1.Location = New Point(86, 142)
        Me.Button1.Size = New Size(70, 23)
        Me.Button1.Text = "Form2"
        Me.RichTextBox1.Location = New Point(12, 170)
        Me.RichTextBox1.Size = New Size(296, 410)
        Me.Label8.Location = New Point(320, 11)
        Me.Label8.Size = New Size(92, 20)
        Me.Label8.Text = "callsign / SSID"
        Me.TextBox1.Location = New Point(416, 8)
        Me.TextBox1.Size = New Size(70, 20)
        Me.ComboBox12.Location = New Point(490, 8)
        Me.ComboBox12.Size = New Size(48, 21)
        Me.ComboBox12.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.Label9.Location = New Point(320, 37)
        Me.Label9.Size = New Size(92, 20)
        Me.ComboBox13.Location = New Point(416, 34)
        Me.ComboBox13.Size = New Size(40, 21)
        Me.ComboBox13.Items.AddRange(New Object() {"/", "\"})
        Me.CheckBox2.Location = New Point(460, 34)
        Me.CheckBox2.Size = New Size(70, 22)
        Me.CheckBox2.Text = "BUSY"
        Me.Label11.Location = New Point(320, 63)
        Me.Label11.Size = New Size(92, 20)
        Me.Label11.Text = "Time"
        Me.TextBox31.Location = New Point(416, 60)
        Me.TextBox31.Size = New Size(50, 20)
        Me.CheckBox29.Location = New Point(470, 60)
        Me.CheckBox29.Size = New Size(60, 22)
        Me.CheckBox28.Location = New Point(534, 60)
        Me.CheckBox28.Size = New Size(70, 22)
        Me.CheckBox5.Location = New Point(416, 86)
        Me.CheckBox5.Size = New Size(190, 22)
        Me.Label26.Location = New Point(320, 115)
        Me.Label26.Size = New Size(92, 20)
        Me.ComboBox4.Location = New Point(416, 112)
        Me.ComboBox4.Size = New Size(48, 21)
        Me.ComboBox4.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.ComboBox7.Location = New Point(468, 112)
        Me.ComboBox7.Size = New Size(48, 21)
        Me.ComboBox7.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.Label13.Location = New Point(320, 141)
        Me.Label13.Size = New Size(92, 20)
        Me.TextBox7.Location = New Point(416, 138)
        Me.TextBox7.Size = New Size(40, 20)
        Me.ComboBox2.Location = New Point(460, 138)
        Me.ComboBox2.Size = New Size(48, 21)
        Me.ComboBox2.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.CheckBox4.Location = New Point(512, 138)
        Me.CheckBox4.Size = New Size(70, 22)
        Me.Label23.Location = New Point(320, 167)
        Me.Label23.Size = New Size(92, 20)
        Me.TextBox14.Location = New Point(416, 164)
        Me.TextBox14.Size = New Size(20, 20)
        Me.TextBox9.Location = New Point(440, 164)
        Me.TextBox9.Size = New Size(20, 20)
        Me.TextBox10.Location = New Point(464, 164)
        Me.TextBox10.Size = New Size(20, 20)
        Me.Label4.Location = New Point(320, 193)
        Me.Label4.Size = New Size(92, 20)
        Me.TextBox4.Location = New Point(416, 190)
        Me.TextBox4.Size = New Size(20, 20)
        Me.TextBox6.Location = New Point(440, 190)
        Me.TextBox6.Size = New Size(20, 20)
        Me.Label15.Location = New Point(320, 219)
        Me.Label15.Size = New Size(92, 20)
        Me.Label15.Text = "APRS range"
        Me.TextBox8.Location = New Point(416, 216)
        Me.TextBox8.Size = New Size(50, 20)
        Me.Label25.Location = New Point(320, 242)
        Me.Label25.Size = New Size(200, 20)
        Me.TextBox11.Location = New Point(320, 268)
        Me.TextBox11.Size = New Size(330, 20)
        Me.Label6.Location = New Point(320, 297)
        Me.Label6.Size = New Size(92, 20)
        Me.CheckBox8.Location = New Point(416, 294)
        Me.CheckBox8.Size = New Size(80, 22)
        Me.CheckBox9.Location = New Point(500, 294)
        Me.CheckBox9.Size = New Size(75, 22)
        Me.CheckBox10.Location = New Point(579, 294)
        Me.CheckBox10.Size = New Size(60, 22)
        Me.CheckBox11.Location = New Point(416, 320)
        Me.CheckBox11.Size = New Size(80, 22)
        Me.CheckBox12.Location = New Point(500, 320)
        Me.CheckBox12.Size = New Size(80, 22)
        Me.CheckBox16.Location = New Point(320, 346)
        Me.CheckBox16.Size = New Size(130, 22)
        Me.Label30.Location = New Point(454, 346)
        Me.Label30.Size = New Size(60, 20)
        Me.Label31.Location = New Point(518, 346)
        Me.Label31.Size = New Size(80, 20)
        Me.Button18.Location = New Point(320, 372)
        Me.Button18.Size = New Size(110, 23)
        Me.Button19.Location = New Point(434, 372)
        Me.Button19.Size = New Size(90, 23)
        Me.Label45.Location = New Point(320, 401)
        Me.Label45.Size = New Size(92, 20)
        Me.Label45.Text = "dest call / SSID"
        Me.TextBox45.Location = New Point(416, 398)
        Me.TextBox45.Size = New Size(70, 20)
        Me.ComboBox18.Location = New Point(490, 398)
        Me.ComboBox18.Size = New Size(48, 21)
        Me.ComboBox18.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.Label53.Location = New Point(320, 427)
        Me.Label53.Size = New Size(92, 20)
        Me.Label53.Text = "PATH1 / SSID1"
        Me.TextBox41.Location = New Point(416, 424)
        Me.TextBox41.Size = New Size(70, 20)
        Me.ComboBox8.Location = New Point(490, 424)
        Me.ComboBox8.Size = New Size(48, 21)
        Me.ComboBox8.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.CheckBox25.Location = New Point(542, 424)
        Me.CheckBox25.Size = New Size(100, 22)
        Me.CheckBox25.Text = "Enable path"
        Me.Label21.Location = New Point(320, 453)
        Me.Label21.Size = New Size(92, 20)
        Me.Label21.Text = "WIDE / N hop"
        Me.ComboBox19.Location = New Point(416, 450)
        Me.ComboBox19.Size = New Size(48, 21)
        Me.ComboBox19.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.ComboBox3.Location = New Point(468, 450)
        Me.ComboBox3.Size = New Size(48, 21)
        Me.ComboBox3.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.CheckBox17.Location = New Point(320, 476)
        Me.CheckBox17.Size = New Size(200, 22)
        Me.CheckBox17.Text = "Enable TX Destination Call"
        Me.Label46.Location = New Point(680, 11)
        Me.Label46.Size = New Size(146, 20)
        Me.Label46.Text = "T1 CALL / type"
        Me.TextBox2.Location = New Point(830, 8)
        Me.TextBox2.Size = New Size(60, 20)
        Me.TextBox3.Location = New Point(894, 8)
        Me.TextBox3.Size = New Size(60, 20)
        Me.ComboBox10.Location = New Point(958, 8)
        Me.ComboBox10.Size = New Size(48, 21)
        Me.ComboBox10.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.CheckBox15.Location = New Point(1010, 8)
        Me.CheckBox15.Size = New Size(80, 22)
        Me.CheckBox15.Text = "T1 enable"
        Me.Label28.Location = New Point(680, 37)
        Me.Label28.Size = New Size(146, 20)
        Me.Label28.Text = "T1 Message / H1 / H2"
        Me.TextBox20.Location = New Point(830, 34)
        Me.TextBox20.Size = New Size(220, 20)
        Me.TextBox17.Location = New Point(830, 60)
        Me.TextBox17.Size = New Size(45, 20)
        Me.TextBox37.Location = New Point(879, 60)
        Me.TextBox37.Size = New Size(60, 20)
        Me.TextBox12.Location = New Point(943, 60)
        Me.TextBox12.Size = New Size(20, 20)
        Me.TextBox35.Location = New Point(967, 60)
        Me.TextBox35.Size = New Size(65, 20)
        Me.TextBox19.Location = New Point(1036, 60)
        Me.TextBox19.Size = New Size(20, 20)
        Me.Label36.Location = New Point(680, 89)
        Me.Label36.Size = New Size(146, 20)
        Me.Label36.Text = "Destination / type"
        Me.TextBox13.Location = New Point(830, 86)
        Me.TextBox13.Size = New Size(60, 20)
        Me.ComboBox14.Location = New Point(894, 86)
        Me.ComboBox14.Size = New Size(48, 21)
        Me.ComboBox14.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.ComboBox21.Location = New Point(946, 86)
        Me.ComboBox21.Size = New Size(48, 21)
        Me.ComboBox21.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.ComboBox22.Location = New Point(998, 86)
        Me.ComboBox22.Size = New Size(48, 21)
        Me.ComboBox22.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.CheckBox3.Location = New Point(680, 112)
        Me.CheckBox3.Size = New Size(150, 22)
        Me.CheckBox3.Text = "Dest call 1 enable"
        Me.TextBox15.Location = New Point(834, 112)
        Me.TextBox15.Size = New Size(60, 20)
        Me.CheckBox18.Location = New Point(898, 112)
        Me.CheckBox18.Size = New Size(50, 22)
        Me.CheckBox18.Text = "EN"
        Me.CheckBox1.Location = New Point(680, 138)
        Me.CheckBox1.Size = New Size(150, 22)
        Me.CheckBox1.Text = "Dest call 2 enable"
        Me.TextBox16.Location = New Point(834, 138)
        Me.TextBox16.Size = New Size(60, 20)
        Me.CheckBox19.Location = New Point(898, 138)
        Me.CheckBox19.Size = New Size(50, 22)
        Me.CheckBox19.Text = "EN"
        Me.Label1.Location = New Point(680, 167)
        Me.Label1.Size = New Size(146, 20)
        Me.TextBox27.Location = New Point(830, 164)
        Me.TextBox27.Size = New Size(45, 20)
        Me.TextBox18.Location = New Point(879, 164)
        Me.TextBox18.Size = New Size(70, 20)
        Me.ComboBox5.Location = New Point(953, 164)
        Me.ComboBox5.Size = New Size(48, 21)
        Me.ComboBox5.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.ComboBox6.Location = New Point(1005, 164)
        Me.ComboBox6.Size = New Size(48, 21)
        Me.ComboBox6.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.Label12.Location = New Point(680, 193)
        Me.Label12.Size = New Size(146, 20)
        Me.Label12.Text = "radio / GPS"
        Me.ComboBox15.Location = New Point(830, 190)
        Me.ComboBox15.Size = New Size(48, 21)
        Me.ComboBox15.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.ComboBox16.Location = New Point(882, 190)
        Me.ComboBox16.Size = New Size(48, 21)
        Me.ComboBox16.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.ComboBox17.Location = New Point(934, 190)
        Me.ComboBox17.Size = New Size(48, 21)
        Me.ComboBox17.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16"})
        Me.ComboBox20.Location = New Point(986, 190)
        Me.ComboBox20.Size = New Size(48, 21)
        Me.ComboBox20.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16"})
        Me.CheckBox6.Location = New Point(680, 216)
        Me.CheckBox6.Size = New Size(110, 22)
        Me.CheckBox20.Location = New Point(794, 216)
        Me.CheckBox20.Size = New Size(90, 22)
        Me.CheckBox21.Location = New Point(888, 216)
        Me.CheckBox21.Size = New Size(90, 22)
        Me.CheckBox21.Text = "WIFI INIT"
        Me.Label41.Location = New Point(680, 245)
        Me.Label41.Size = New Size(146, 20)
        Me.TextBox26.Location = New Point(830, 242)
        Me.TextBox26.Size = New Size(60, 20)
        Me.ComboBox11.Location = New Point(894, 242)
        Me.ComboBox11.Size = New Size(48, 21)
        Me.ComboBox11.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.CheckBox14.Location = New Point(946, 242)
        Me.CheckBox14.Size = New Size(45, 22)
        Me.Label42.Location = New Point(995, 242)
        Me.Label42.Size = New Size(40, 20)
        Me.Label43.Location = New Point(1039, 242)
        Me.Label43.Size = New Size(35, 20)
        Me.Label44.Location = New Point(1078, 242)
        Me.Label44.Size = New Size(35, 20)
        Me.GroupBox18.Location = New Point(680, 268)
        Me.GroupBox18.Size = New Size(400, 48)
        Me.ComboBox23.Location = New Point(8, 18)
        Me.ComboBox23.Size = New Size(48, 21)
        Me.ComboBox23.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.GroupBox14.Location = New Point(680, 322)
        Me.GroupBox14.Size = New Size(400, 130)
        Me.Label34.Location = New Point(8, 20)
        Me.Label34.Size = New Size(80, 20)
        Me.TextBox5.Location = New Point(92, 20)
        Me.TextBox5.Size = New Size(40, 20)
        Me.Label35.Location = New Point(136, 20)
        Me.Label35.Size = New Size(80, 20)
        Me.ComboBox9.Location = New Point(220, 20)
        Me.ComboBox9.Size = New Size(48, 21)
        Me.ComboBox9.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.CheckBox22.Location = New Point(8, 46)
        Me.CheckBox22.Size = New Size(110, 22)
        Me.CheckBox23.Location = New Point(122, 46)
        Me.CheckBox23.Size = New Size(100, 22)
        Me.CheckBox23.Text = "MSG enable"
        Me.CheckBox24.Location = New Point(226, 46)
        Me.CheckBox24.Size = New Size(80, 22)
        Me.CheckBox24.Text = "net init"
        Me.CheckBox7.Location = New Point(8, 72)
        Me.CheckBox7.Size = New Size(80, 22)
        Me.CheckBox7.Text = "Chinese"
        Me.Button2.Location = New Point(8, 98)
        Me.Button2.Size = New Size(75, 23)
        Me.Button3.Location = New Point(87, 98)
        Me.Button3.Size = New Size(75, 23)
        Me.Button20.Location = New Point(166, 98)
        Me.Button20.Size = New Size(100, 23)
        Me.Button21.Location = New Point(270, 98)
        Me.Button21.Size = New Size(55, 23)
        Me.Button21.Text = "TEST"
        Me.RadioButton2.Checked = True
        Me.Button5.Enabled = False
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        Me.save_stu.Maximum = 100
        Me.StatusStrip1.Items.AddRange(New ToolStripItem() {Me.TSLabLog, Me.StatusLabel1, Me.save_stu})
        Me.GroupBox2.Controls.AddRange(New Control() {Me.ButScan, Me.ComboBox1, Me.ButOpen})
        Me.GroupBox18.Controls.AddRange(New Control() {Me.ComboBox23})
        Me.GroupBox14.Controls.AddRange(New Control() {Me.Label34, Me.TextBox5, Me.Label35, Me.ComboBox9, Me.CheckBox22, Me.CheckBox23, Me.CheckBox24, Me.CheckBox7, Me.Button2, Me.Button3, Me.Button20, Me.Button21})
        Me.ClientSize = New Size(1130, 600)
        Me.Controls.AddRange(New Control() {Me.GroupBox2, Me.RadioButton1, Me.RadioButton2, Me.Button6, Me.Button5, Me.Label5, Me.Button4, Me.Button9, Me.Button8, Me.Button10, Me.Button17, Me.Button7, Me.Button1, Me.RichTextBox1, Me.Label8, Me.TextBox1, Me.ComboBox12, Me.Label9, Me.ComboBox13, Me.CheckBox2, Me.Label11, Me.TextBox31, Me.CheckBox29, Me.CheckBox28, Me.CheckBox5, Me.Label26, Me.ComboBox4, Me.ComboBox7, Me.Label13, Me.TextBox7, Me.ComboBox2, Me.CheckBox4, Me.Label23, Me.TextBox14, Me.TextBox9, Me.TextBox10, Me.Label4, Me.TextBox4, Me.TextBox6, Me.Label15, Me.TextBox8, Me.Label25, Me.TextBox11, Me.Label6, Me.CheckBox8, Me.CheckBox9, Me.CheckBox10, Me.CheckBox11, Me.CheckBox12, Me.CheckBox16, Me.Label30, Me.Label31, Me.Button18, Me.Button19, Me.Label45, Me.TextBox45, Me.ComboBox18, Me.Label53, Me.TextBox41, Me.ComboBox8, Me.CheckBox25, Me.Label21, Me.ComboBox19, Me.ComboBox3, Me.CheckBox17, Me.Label46, Me.TextBox2, Me.TextBox3, Me.ComboBox10, Me.CheckBox15, Me.Label28, Me.TextBox20, Me.TextBox17, Me.TextBox37, Me.TextBox12, Me.TextBox35, Me.TextBox19, Me.Label36, Me.TextBox13, Me.ComboBox14, Me.ComboBox21, Me.ComboBox22, Me.CheckBox3, Me.TextBox15, Me.CheckBox18, Me.CheckBox1, Me.TextBox16, Me.CheckBox19, Me.Label1, Me.TextBox27, Me.TextBox18, Me.ComboBox5, Me.ComboBox6, Me.Label12, Me.ComboBox15, Me.ComboBox16, Me.ComboBox17, Me.ComboBox20, Me.CheckBox6, Me.CheckBox20, Me.CheckBox21, Me.Label41, Me.TextBox26, Me.ComboBox11, Me.CheckBox14, Me.Label42, Me.Label43, Me.Label44, Me.GroupBox18, Me.GroupBox14, Me.StatusStrip1})
        Me.Text = "RALBENOR"
        Me.ResumeLayout(False)
    End Sub
End Class
