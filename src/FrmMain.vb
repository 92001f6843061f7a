' Windows form that reads and writes a device's 512-byte settings image over a serial port and
' shows it in its controls. SerialPort1_DataReceived runs on a worker thread and appends incoming
' bytes to UARTx_BUF. Timer1_Tick runs on the UI thread and waits until no byte has arrived for
' more than two ticks. It then decodes a 517-byte reply with read_set, or shows any other reply as
' text with read_other. Both sides hold the lock on UARTx_BUF while touching the buffer and its
' length. CPU_BUF holds the decoded image, and Button5 sends it back after Write_setup has filled
' it.
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Receive buffer with indices 0 to 1024. Its length counter is UARTx_BUF_LEN, and the slot
    ''' after the last stored byte is kept at zero.
    ''' </summary>
    Dim UARTx_BUF(1024) As Byte
    ''' <summary>
    ''' Settings image. Offsets 0 to 511 are copied from a received frame by read_set and sent back
    ''' as a block by Button5; read_txt and write_txt address fields inside it by offset.
    ''' </summary>
    Dim CPU_BUF(1024) As Byte
    Dim hexout(100) As Byte
    ''' <summary>
    ''' Name of the port most recently opened by ButOpen or by a combo change.
    ''' </summary>
    Dim COM As String
    ''' <summary>
    ''' Accumulator that read_txt builds its result in. Button5 and write_txt use their own local
    ''' temp instead of this one.
    ''' </summary>
    Dim temp As String
    ''' <summary>
    ''' Number of Timer1 ticks since the last received byte. DataReceived sets it back to 0 on every
    ''' byte, so a reply counts as finished only after a quiet period.
    ''' </summary>
    Dim RX_TIMEOUT As Integer
    ''' <summary>
    ''' Result of the last read_set (1 on success). Timer1 tests it after releasing the lock to
    ''' request the version.
    ''' </summary>
    Dim stu As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub ButScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButScan.Click
        Try
            ' Any exception from the scan is swallowed, so a failed scan just leaves the list as
            ' far as it got.
            Call LoadSerialport()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Finds usable ports by trying to open COM1 to COM20 in turn. Only those that open are listed,
    ''' so ports already held by another program are left out.
    ''' </summary>
    Private Sub LoadSerialport() '搜索串口
        Dim i As Integer

        ComboBox1.Items.Clear()
        For i = 1 To 20
            SerialPort1.PortName = "COM" & i
            ' Placed inside the loop so that running it each pass also clears Err. A failed Open
            ' on one port then doesn't make the next port look failed too.
            On Error Resume Next
            SerialPort1.Open()
            ' Err.Number is 0 only when Open raised no error on this pass.
            If Err.Number = 0 Then
                ComboBox1.Items.Add("COM" & i)
                SerialPort1.Close()
            End If
        Next i
        ' After the scan, the first port found becomes the default choice. An empty list leaves
        ' the text unchanged.
        i = ComboBox1.Items.Count
        If i > 0 Then
            ComboBox1.Text = ComboBox1.Items(0)
        End If
    End Sub
    Private Sub ClsTxt()
        Me.RichTextBox1.Clear()
    End Sub

    ''' <summary>
    ''' Raised on a worker thread, not the UI thread. It only fills the buffer and counters that
    ''' Timer1 reads on the UI thread. Both take the lock on UARTx_BUF while they use them.
    ''' </summary>
    Private Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived

        Dim i, n As Integer

        ' Snapshot of the bytes waiting now. Bytes arriving during the loop raise another
        ' DataReceived and are read then.
        n = SerialPort1.BytesToRead
        If n <= 0 Then
            Exit Sub
        End If
        SyncLock UARTx_BUF
            For i = 1 To n
                ' Bytes past the end of the buffer are read and dropped. The last place is kept for
                ' the terminating zero.
                If UARTx_BUF_LEN >= UARTx_BUF.Length - 1 Then
                    SerialPort1.ReadByte()
                Else
                    UARTx_BUF(UARTx_BUF_LEN) = SerialPort1.ReadByte
                    ' Rewriting the zero after each byte keeps the stored data zero-terminated.
                    ' For example, at length 1023 the byte goes to 1023, the zero to 1024, the
                    ' length becomes 1024, and every later byte is dropped.
                    UARTx_BUF(UARTx_BUF_LEN + 1) = 0
                    UARTx_BUF_LEN = UARTx_BUF_LEN + 1
                End If

                ' Done even for dropped bytes, so a long burst still delays Timer1's processing
                ' until the line goes quiet.
                RX_TIMEOUT = 0

            Next
        End SyncLock

    End Sub

    Private Sub ButOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOpen.Click '打开串口
        Try
            ' Acts as a toggle: an open port is closed, a closed port is opened on the chosen
            ' name.
            If (SerialPort1.IsOpen = True) Then '可以关闭
                SerialPort1.Close()
                ButOpen.Text = "OPEN"
                TSLabLog.Text = "No connection"
            Else  '打开串口
                ' With no port chosen, the click does nothing.
                If (ComboBox1.Text = Nothing) Then
                    Exit Sub
                End If
                SerialPort1.PortName = ComboBox1.Text
                COM = ComboBox1.Text
                SerialPort1.Open()
                ButOpen.Text = "Close"
                TSLabLog.Text = "Connection success"
            End If
        Catch ex As Exception
            ButOpen.Text = "OPEN"
            TSLabLog.Text = "No connection"
        End Try
    End Sub


    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try
            ' Only while connected does a new selection move the connection to the chosen port.
            ' When closed, the choice just waits for ButOpen.
            If (SerialPort1.IsOpen = True) Then  '关闭串口
                SerialPort1.Close()
                ButOpen.Text = "OPEN"
                TSLabLog.Text = "No connection"
                If (ComboBox1.Text = Nothing) Then
                    Exit Sub
                End If
                SerialPort1.PortName = ComboBox1.Text
                COM = ComboBox1.Text
                SerialPort1.Open()
                ButOpen.Text = "Close"
                TSLabLog.Text = "Connection success"

            End If
        Catch ex As Exception
            ButOpen.Text = "OPEN"
            TSLabLog.Text = "No connection"
        End Try
    End Sub


    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click 'READ TNC

        StatusLabel1.Text = "Ver：---"
        Try
            ' Runs before the IsOpen check. On a closed port SerialPort raises
            ' InvalidOperationException, and its message is shown by the Catch.
            SerialPort1.DiscardInBuffer()

            If SerialPort1.IsOpen Then
                RichTextBox1.Clear()

                ' The length is cleared under the lock so the worker thread can't append between
                ' the reset and the request. The reply then starts at index 0.
                SyncLock UARTx_BUF
                    UARTx_BUF_LEN = 0
                End SyncLock
                ' WriteLine appends the port's NewLine after the explicit CR LF. Timer1 expects
                ' the answer to be 517 bytes.
                SerialPort1.WriteLine("AT+SET=READ" & vbCrLf)
                ' Same progress reset and Timer2 start as in Button5 and READ_VER.
                save_stu.Value = 0
                Timer2.Start()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Form2.Show()
    End Sub
    ''' <summary>
    ''' Sends the write command followed by the settings image. Button5 is enabled by a successful
    ''' read_set.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click 'WRITE TNC
        Dim cmd_buf(20) As Byte
        Dim temp As String
        Try

            If SerialPort1.IsOpen Then
                ' Write_setup must return nonzero. On 0 nothing is sent.
                If Write_setup() = 0 Then Exit Sub
                temp = "AT+SET=WRITE"
                ' Copies each character code of the 12-character command into cmd_buf, which has
                ' 21 slots.
                For i = 0 To Len(temp) - 1
                    cmd_buf(i) = Asc(Mid(temp, i + 1, 1))

                Next
                ' Exactly the 12 command bytes with no line ending, followed at once by the 512
                ' image bytes, so the device receives 524 bytes back to back.
                SerialPort1.Write(cmd_buf, 0, 12)
                SerialPort1.Write(CPU_BUF, 0, 512)
                save_stu.Value = 0
                Timer2.Start()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Sets captions and blanks the fields before any data arrives. The receive buffer starts empty
    ''' and zero-terminated.
    ''' </summary>
    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        start_language()
        clean()
        UARTx_BUF_LEN = 0
        UARTx_BUF(0) = 0
    End Sub
    ''' <summary>
    ''' Reads a zero-terminated ASCII field from CPU_BUF. The loop runs 0 To len inclusive, so up to
    ''' len+1 bytes are read: read_txt(&amp;H8, 5) covers offsets 8 to 13. It stops early at the
    ''' first zero, and each byte becomes one character through Chr.
    ''' </summary>
    Function read_txt(ByVal add As Integer, ByVal len As Integer) As String
        Dim add_temp As Integer
        temp = ""
        For i = 0 To len
            add_temp = CPU_BUF(add + i)
            If add_temp = 0 Then
                Exit For
            Else
                temp = temp + Chr(add_temp)
            End If
        Next
        Return (temp)
    End Function
    ''' <summary>
    ''' RadioButton1 selects the Chinese captions; any other state selects English. Only control
    ''' texts change, never values.
    ''' </summary>
    Sub start_language()

        If RadioButton1.Checked = True Then
            GroupBox2.Text = "通讯端口"
            GroupBox2.Text = "COM Port"
            ButScan.Text = "Serial"


            Label9.Text = "站点"
            Label1.Text = "智能"
            CheckBox4.Text = "队列"
            Label23.Text = "图标 1"
            Label4.Text = "图标 2"
            Label13.Text = "PTT延时"
            CheckBox28.Text = "手动"
            CheckBox29.Text = "定时"
            CheckBox5.Text = "GPS省电(手动、定时)"
            CheckBox8.Text = "气压"
            CheckBox9.Text = "电压"
            CheckBox10.Text = "温度"
            CheckBox11.Text = "里程"
            CheckBox12.Text = "卫星"
            CheckBox16.Text = "累计里程记忆"
            Label25.Text = " 自定信息 MAX 60 bytes "
            Label6.Text = " 数据显示 "
            Label41.Text = "目标"
            Label42.Text = "高度"
            Label43.Text = "水平"
            Label44.Text = "仰角"
            Label26.Text = "类型"
            CheckBox14.Text = "启用"
            CheckBox6.Text = "Rx 分析"
            Label30.Text = "里程"
            Label31.Text = "---"
            CheckBox20.Text = "最后位置"
            GroupBox18.Text = "UTC 时区"
            Button19.Text = "列表清0"
            Button18.Text = "里程清0"

            GroupBox14.Text = "X1C5 定制功能"
            CheckBox22.Text = "信标弹出"
            Label35.Text = "亮   度"
            Label34.Text = "背   光"
            Button2.Text = "初始化"
            Button3.Text = "重启"
            Button20.Text = "复制图标字库"
            Button2.Text = "WIFI 初始化"
        Else
            GroupBox2.Text = "COM Port"
            ButScan.Text = "Serial"


            Label9.Text = "Site"
            Label1.Text = "Smart"
            CheckBox4.Text = "Queue"
            Label23.Text = "Icon 1"
            Label4.Text = "Icon 2"
            Label13.Text = "PTT delay"
            CheckBox28.Text = "Manual"
            CheckBox29.Text = "Time"
            CheckBox5.Text = "GPS Save(Manual/time)"
            CheckBox8.Text = "Pressure"
            CheckBox9.Text = "Voltage"
            CheckBox10.Text = "Temp"
            CheckBox11.Text = "Mileage"
            CheckBox12.Text = "Satellite"
            CheckBox16.Text = "Memory distance"
            Label25.Text = "Msg MAX 60 bytes"
            Label6.Text = "Data"
            Label41.Text = "Targ"
            Label42.Text = "alt"
            Label43.Text = "AZ"
            Label44.Text = "EL"
            Label26.Text = "Type"
            CheckBox14.Text = "EN"
            CheckBox6.Text = "Rx Analytic"
            Label30.Text = "distance"
            Label31.Text = "---"
            CheckBox20.Text = "LAST POS"
            GroupBox18.Text = "UTC time zone"
            Button19.Text = "List clear"
            Button18.Text = "Mileage  clear"

            GroupBox14.Text = "X1C5 Custom function"
            CheckBox22.Text = "Beacon pop up"
            Label35.Text = "brightness"
            Label34.Text = "Backlight"
            Button2.Text = "Initial"
            Button3.Text = "Restart"
            Button20.Text = "COPY Icon/Word"
            Button2.Text = "WIFI INIT"
        End If
    End Sub

    ''' <summary>
    ''' Toggling the language fires CheckedChanged on both radio buttons. start_language reads the
    ''' current state, so running it twice gives the same result.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        start_language()
    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        start_language()
    End Sub

    ''' <summary>
    ''' Blanks the entry fields and clears the check boxes so that values from an earlier read don't
    ''' linger. A few controls filled by read_set, such as CheckBox20 to CheckBox24, are not reset
    ''' here.
    ''' </summary>
    Sub clean()
        Label5.Text = ""
        TextBox1.Text = "" 'callsign
        ComboBox12.Text = "" 'SSID
        ComboBox13.Text = "" '/\
        CheckBox2.Checked = False 'BUSY
        TextBox31.Text = "" 'Time
        CheckBox29.Checked = False 'time save
        CheckBox28.Checked = False '手动
        ComboBox4.Text = "" 'beacon type
        CheckBox5.Checked = False 'gps save power
        TextBox7.Text = "" 'time
        CheckBox4.Checked = False 'queue
        ComboBox2.Text = "" 'word1-6
        TextBox14.Text = ""
        TextBox9.Text = ""
        TextBox10.Text = ""
        TextBox4.Text = ""
        TextBox6.Text = ""
        TextBox8.Text = ""
        TextBox11.Text = "" 'message
        CheckBox8.Checked = False
        CheckBox9.Checked = False
        CheckBox10.Checked = False
        CheckBox11.Checked = False
        CheckBox12.Checked = False 'data show
        CheckBox16.Checked = False 'mileage memory

        TextBox45.Text = "" 'dest call
        ComboBox18.Text = "" 'dest ssid
        TextBox41.Text = "" 'PATH1
        ComboBox8.Text = "" 'SSID1
        CheckBox25.Checked = False 'Enable path
        ComboBox19.Text = "" 'WIDE
        ComboBox3.Text = "" 'N hop
        ComboBox7.Text = "" 'TYPE
        TextBox2.Text = "" 'T1 CALL
        TextBox3.Text = ""
        CheckBox15.Checked = False 'T1 enable
        ComboBox10.Text = "" 'T1 type

        TextBox20.Text = "" 'T1 Message
        TextBox17.Text = "" 'T1 H1
        TextBox37.Text = "" 'T1 H2
        TextBox12.Text = ""
        TextBox35.Text = ""
        TextBox19.Text = ""
        TextBox13.Text = "" 'Destination
        ComboBox14.Text = "" 'Destination type
        TextBox15.Text = "" 'Destination call 1
        CheckBox18.Checked = False
        TextBox16.Text = "" 'Destination Call 2
        CheckBox19.Checked = False
        ComboBox5.Text = ""
        ComboBox6.Text = ""
        TextBox18.Text = "" 'smart qth

        CheckBox6.Checked = False 'rx routing
        CheckBox1.Checked = False 'dest call 2 enable
        CheckBox3.Checked = False 'destination call 1 enable
        ComboBox15.Text = "" 'radio checked
        TextBox27.Text = "" 'FORG_IDLE_TIMER
        CheckBox14.Checked = False
        Label31.Text = "---"
        ComboBox23.Text = "" 'time zone
    End Sub
    ''' <summary>
    ''' Decodes a 517-byte reply: 5 leading bytes, then the 512-byte image copied into CPU_BUF at
    ''' offset 0. Any exception, such as a byte that is too large for a combo's SelectedIndex, skips
    ''' the remaining fields. It then shows "Read Err" and returns 0, leaving the earlier fields set
    ''' and Button5 unchanged.
    ''' </summary>
    Function read_set() As Integer
        Dim timer_value As Integer
        Dim out As String
        Try
            For i = 0 To 511
                CPU_BUF(i) = UARTx_BUF(i + 5)
            Next
            out = ""
            For i = 0 To 511

                ' Pads to two hex digits, so 10 is shown as "0A " and 200 as "C8 ".
                If (CPU_BUF(i) < 16) Then
                    out += "0" & Hex(CPU_BUF(i)) & " "
                Else
                    out += Hex(CPU_BUF(i)) & " "
                End If
            Next
            RichTextBox1.Text = out
            ' Total bytes received, 517 whenever this runs from Timer1.
            Label5.Text = UARTx_BUF_LEN.ToString
            TextBox1.Text = read_txt(&H8, 5)
            ComboBox12.SelectedIndex = CPU_BUF(15) 'SSID
            ComboBox13.SelectedIndex = CPU_BUF(42) '/\
            If (CPU_BUF(43) = 0) Then CheckBox2.Checked = False Else CheckBox2.Checked = True 'BUSY
            ' 16-bit value stored high byte first: bytes 1 and 44 give 1*256+44 = 300.
            timer_value = CPU_BUF(0) * 256 + CPU_BUF(1)
            TextBox31.Text = timer_value.ToString
            If (CPU_BUF(2) = 0) Then CheckBox29.Checked = False Else CheckBox29.Checked = True '_
            If (CPU_BUF(3) = 0) Then CheckBox28.Checked = False Else CheckBox28.Checked = True
            ComboBox4.SelectedIndex = (CPU_BUF(4)) 'beacon type
            If (CPU_BUF(45) = 0) Then CheckBox5.Checked = False Else CheckBox5.Checked = True
            timer_value = CPU_BUF(6)
            TextBox7.Text = timer_value.ToString
            If (CPU_BUF(5) = 0) Then CheckBox4.Checked = False Else CheckBox4.Checked = True
            ComboBox2.SelectedIndex = (CPU_BUF(7))
            ' One-character fields, each taken straight from a single byte through Chr.
            TextBox14.Text = Chr(CPU_BUF(&H12))
            TextBox9.Text = Chr(CPU_BUF(&H13))
            TextBox10.Text = Chr(CPU_BUF(&H14))
            TextBox4.Text = Chr(CPU_BUF(&HBC))
            TextBox6.Text = Chr(CPU_BUF(&HBD))
            timer_value = CPU_BUF(&HBE) * 256 + CPU_BUF(&HBF)
            TextBox8.Text = timer_value.ToString
            ' These two boxes are checked only for exactly 1. Most other flags here treat any
            ' nonzero byte as checked.
            If (CPU_BUF(&H12E) = 1) Then CheckBox20.Checked = True Else CheckBox20.Checked = False
            If (CPU_BUF(&H12F) = 1) Then CheckBox21.Checked = True Else CheckBox21.Checked = False
            If (CPU_BUF(&H130) = 0) Then CheckBox23.Checked = False Else CheckBox23.Checked = True
            If (CPU_BUF(&H131) = 0) Then CheckBox24.Checked = False Else CheckBox24.Checked = True
            ' A fixed 60 bytes from offset 64 are decoded as UTF-8, so zero bytes after the text
            ' become characters too.
            TextBox11.Text = System.Text.Encoding.UTF8.GetString(CPU_BUF, 64, 60)
            If (CPU_BUF(&H3B) = 0) Then CheckBox8.Checked = False Else CheckBox8.Checked = True  'Pressure interval 
            If (CPU_BUF(&H3C) = 0) Then CheckBox9.Checked = False Else CheckBox9.Checked = True  'Voltage interval 
            If (CPU_BUF(&H3D) = 0) Then CheckBox10.Checked = False Else CheckBox10.Checked = True  'TEMP interval 
            If (CPU_BUF(&H3E) = 0) Then CheckBox11.Checked = False Else CheckBox11.Checked = True
            If (CPU_BUF(&H3F) = 0) Then CheckBox12.Checked = False Else CheckBox12.Checked = True
            If (CPU_BUF(&HBB) = 0) Then CheckBox16.Checked = False Else CheckBox16.Checked = True  'mileage memory 
            ' 32-bit distance stored high byte first at &HB7 to &HBA. Int64 keeps a top byte of
            ' 128 or more from overflowing. For example, 00 00 01 F4 gives 500 Km.
            Dim long_data As Int64
            Dim temp_data As Int64
            long_data = 0
            temp_data = CPU_BUF(&HB7)
            temp_data = temp_data * &H10000 * &H100
            long_data = long_data + temp_data
            temp_data = CPU_BUF(&HB8)
            temp_data = temp_data * &H10000
            long_data = long_data + temp_data
            temp_data = CPU_BUF(&HB9)
            temp_data = temp_data * &H100
            long_data = long_data + temp_data
            temp_data = CPU_BUF(&HBA)
            long_data = long_data + temp_data
            Label31.Text = long_data.ToString + " Km"
            TextBox45.Text = read_txt(480, 5)
            ComboBox18.SelectedIndex = CPU_BUF(487) 'dest ssid
            TextBox41.Text = read_txt(488, 5) 'path
            ComboBox8.SelectedIndex = CPU_BUF(495) 'ssid2
            If (CPU_BUF(16) = 0) Then CheckBox25.Checked = False Else CheckBox25.Checked = True
            ComboBox19.SelectedIndex = CPU_BUF(&H11)
            ComboBox3.SelectedIndex = CPU_BUF(&H16)
            ComboBox7.SelectedIndex = CPU_BUF(&H15)
            If (CPU_BUF(&H3A) = 0) Then CheckBox17.Checked = False Else CheckBox17.Checked = True 'Enable TX Destination Call
            TextBox2.Text = read_txt(&H100, 15) 'TEXT1
            ' 272 is &H110, the same start that is read for TEXT2, so a leading zero there simply
            ' leaves the box empty.
            If CPU_BUF(272) = 0 Then  '自动添加并修改
                TextBox3.Text = ""
            Else
                TextBox3.Text = read_txt(&H110, 15) 'TEXT2
            End If
            If (CPU_BUF(&HAF) = 0) Then CheckBox15.Checked = False Else CheckBox15.Checked = True 'BANNER SETUP TEXT1 
            ComboBox10.SelectedIndex = CPU_BUF(&HB3) 'text type
            TextBox20.Text = read_txt(&HC0, 31) ' txt1 message
            timer_value = CPU_BUF(180) * 256 + CPU_BUF(181)
            TextBox17.Text = timer_value.ToString 'txt1 h1
            ' read_txt(32, 7) returns up to 8 characters. The 8th goes to TextBox12 and the first
            ' 7 stay in TextBox37. The field at 48 is split the same way into 8 plus 1.
            TextBox37.Text = read_txt(32, 7)
            TextBox12.Text = Mid(TextBox37.Text, 8, 1)
            TextBox37.Text = Mid(TextBox37.Text, 1, 7)
            TextBox35.Text = read_txt(48, 8)
            TextBox19.Text = Mid(TextBox35.Text, 9, 1)
            TextBox35.Text = Mid(TextBox35.Text, 1, 8)
            timer_value = CPU_BUF(&H129) * 256 + CPU_BUF(&H12A)
            TextBox27.Text = timer_value.ToString ' smart beacon timer
            TextBox15.Text = read_txt(496, 5)
            If (CPU_BUF(503) = 0) Then CheckBox18.Checked = False Else CheckBox18.Checked = True
            TextBox16.Text = read_txt(504, 5)
            If (CPU_BUF(511) = 0) Then CheckBox19.Checked = False Else CheckBox19.Checked = True
            TextBox13.Text = read_txt(472, 5)
            ComboBox14.SelectedIndex = CPU_BUF(469) 'dest_type
            ComboBox21.SelectedIndex = CPU_BUF(470) 'dest_ssid
            ComboBox22.SelectedIndex = CPU_BUF(471) 'dest_ssid2
            ComboBox5.SelectedIndex = CPU_BUF(&H1D3) 'smart QTH num
            ComboBox6.SelectedIndex = CPU_BUF(&H1D4) 'DR EN
            ComboBox15.SelectedIndex = CPU_BUF(164) 'RFimedoa type selected
            ' Keeps 8 characters starting at the third character of the field at offset 128.
            TextBox18.Text = Mid(read_txt(128, 31), 3, 8)
            ComboBox16.SelectedIndex = CPU_BUF(160)
            ' These two bytes hold one-based values, hence the minus 1. A stored 0 gives -1, which
            ' leaves the combo with no selection.
            ComboBox17.SelectedIndex = CPU_BUF(161) - 1
            ComboBox20.SelectedIndex = CPU_BUF(162) - 1
            If (CPU_BUF(46) = 0) Then CheckBox1.Checked = False Else CheckBox1.Checked = True 'dest call2 enable
            If (CPU_BUF(47) = 0) Then CheckBox3.Checked = False Else CheckBox3.Checked = True 'dest call1
            If (CPU_BUF(&H128) = 0) Then CheckBox14.Checked = False Else CheckBox14.Checked = True 'txt2 Enable
            TextBox26.Text = read_txt(&H120, 5) '称呼
            ComboBox11.SelectedIndex = CPU_BUF(&H127) 'dest ssid2

            If (CPU_BUF(300) = 0) Then CheckBox7.Checked = False Else CheckBox7.Checked = True
            If (CPU_BUF(165) = 0) Then CheckBox6.Checked = False Else CheckBox6.Checked = True
            timer_value = CPU_BUF(479)
            TextBox5.Text = timer_value.ToString
            ComboBox9.SelectedIndex = CPU_BUF(465)
            ComboBox23.SelectedIndex = CPU_BUF(&H2C)
            If (CPU_BUF(&H1D2) = 0) Then CheckBox22.Checked = False Else CheckBox22.Checked = True 'popup
            ' Writing is allowed only after a full read succeeds, so a write starts from an image
            ' read from the device.
            Button5.Enabled = True
            Return 1
        Catch ex As Exception
            MsgBox("Read Err")
            Return (0)
        End Try

    End Function
    ''' <summary>
    ''' Handles any reply that isn't a settings frame. It is called from Timer1 while the buffer
    ''' lock is held. Errors are swallowed, so a malformed reply is ignored.
    ''' </summary>
    Sub read_other() '读其他命令
        Dim i As Integer
        Dim out As String
        Try

            out = ""
            For i = 0 To UARTx_BUF_LEN - 1
                out = out + Chr(UARTx_BUF(i))
            Next
            ' Mid is 1-based: a reply beginning with a space followed by "Ver" is treated as the
            ' version answer and goes to the status bar.
            If Mid(out, 1, 4) = " Ver" Then
                StatusLabel1.Text = out
            Else
                ' Other replies are decoded as UTF-8 from all but the last received byte and
                ' logged with the current time.
                out = System.Text.Encoding.UTF8.GetString(UARTx_BUF, 0, UARTx_BUF_LEN - 1)
                RichTextBox1.AppendText(Now & "  ")
                RichTextBox1.AppendText(out) '添加其他命令
            End If

        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Requests the version using the same reset-then-send pattern as Button6, but without
    ''' discarding the input buffer first. The answer is picked up by read_other.
    ''' </summary>
    Sub READ_VER() 'read VER
        Try
            If SerialPort1.IsOpen Then
                RichTextBox1.Clear()

                SyncLock UARTx_BUF
                    UARTx_BUF_LEN = 0
                End SyncLock
                SerialPort1.WriteLine("AT+VER=?" & vbCrLf)
                save_stu.Value = 0
                Timer2.Start()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The reply is processed on the third tick in a row without a new byte. Exactly 517 bytes are
    ''' decoded as settings; any other nonzero length is shown as text.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        SyncLock UARTx_BUF
            RX_TIMEOUT += 1 'timeout=2s
            If RX_TIMEOUT > 2 Then
                ' With nothing received, only the counter restarts. Exit Sub inside SyncLock still
                ' releases the lock.
                If UARTx_BUF_LEN = 0 Then RX_TIMEOUT = 0 : Exit Sub '没有数据
                If UARTx_BUF_LEN = 517 Then '接收TNC-X数据
                    stu = read_set()
                ElseIf UARTx_BUF_LEN > 0 Then  '接收其他数据
                    read_other()

                End If
                ' Emptying the buffer after processing makes the next reply start at index 0.
                RX_TIMEOUT = 0
                UARTx_BUF_LEN = 0
                UARTx_BUF(0) = 0
            End If
        End SyncLock
        ' Runs after the lock is released. A successful settings read is followed by a version
        ' request, whose answer Timer1 routes to read_other on a later tick.
        If stu = 1 Then stu = 0 : READ_VER() 'read ver
    End Sub
    ''' <summary>
    ''' Writes an ASCII string into a field of CPU_BUF. It zeroes max bytes at add, then stores each
    ''' character code followed by a zero. For example, write_txt(8, "AB", 6) clears offsets 8 to 13
    ''' and sets 8='A', 9='B', 10=0. An empty string leaves the field untouched.
    ''' </summary>
    Sub write_txt(ByVal add As Integer, ByVal temp As String, ByVal max As Integer)
        Dim i, n As Integer

        n = Len(temp)
        If (n > 0) Then
            For i = 0 To max - 1
                CPU_BUF(add + i) = 0
            Next
            For i = 0 To n - 1
                CPU_BUF(add + i) = Asc(Mid(temp, i + 1, 1))
                CPU_BUF(add + i + 1) = 0
            Next
        End If
    End Sub

End Class
