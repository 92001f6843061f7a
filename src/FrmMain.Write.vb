Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Count of bytes held in UARTx_BUF. SerialPort_out sets it back to zero, under a lock on
    ''' UARTx_BUF, before each command is sent.
    ''' </summary>
    Dim UARTx_BUF_LEN As Integer

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox18 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox27 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox15 As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox10 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox12 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Progress bar that Timer2_Tick advances in steps of 10 until it reads 100.
    ''' </summary>
    Friend WithEvents save_stu As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents CheckBox16 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox14 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox15 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox17 As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox16 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox20 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox17 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox22 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox21 As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Packs the form's settings into fixed offsets of CPU_BUF and returns 1. If TextBox1 is empty
    ''' it shows "no call" and returns 0, and no byte of CPU_BUF has been written by then. Check
    ''' boxes become 1 or 0, and most combo boxes store their SelectedIndex. Numbers wider than a
    ''' byte are split high byte first.
    ''' </summary>
    Private Function Write_setup() As Integer
        Dim i, a As Integer
        Dim call_len As Integer
        call_len = Len(TextBox1.Text)
        If call_len = 0 Then
            MsgBox("no call")
            Return 0
        End If
        ' The call sign check comes before every write, so a failed check leaves CPU_BUF
        ' untouched. The call sign goes to offset 8 with a field length of 6.
        write_txt(8, TextBox1.Text, 6) '呼号


        ' Val parses only the leading number of the combo text, so text that does not start with a
        ' digit stores 0.
        CPU_BUF(15) = Val(ComboBox12.Text) '亮度
        CPU_BUF(42) = ComboBox13.SelectedIndex '射频参数
        If CheckBox2.Checked = True Then '语音广播
            CPU_BUF(43) = 1
        Else
            CPU_BUF(43) = 0
        End If

        Dim k As Integer

        ' Splits a 16-bit value high byte first: 1000 gives Int(1000/256)=3 in CPU_BUF(0) and 1000
        ' Mod 256=232 in CPU_BUF(1). The same split is used for offsets 190/191, 180/181 and
        ' 297/298.
        k = Val(TextBox31.Text)
        CPU_BUF(0) = Int(k / 256) '运行结束
        CPU_BUF(1) = k Mod 256

        If CheckBox29.Checked = True Then '启动音乐
            CPU_BUF(2) = 1
        Else
            CPU_BUF(2) = 0
        End If
        If CheckBox28.Checked = True Then '静音模式
            CPU_BUF(3) = 1
        Else
            CPU_BUF(3) = 0
        End If
        ' A combo box's SelectedIndex is stored directly, so the device value depends on the order
        ' of the items in the list.
        CPU_BUF(4) = ComboBox4.SelectedIndex 'PS2 MODE
        If CheckBox5.Checked = True Then 'macro mode
            CPU_BUF(45) = 1
        Else
            CPU_BUF(45) = 0
        End If
        CPU_BUF(6) = Val(TextBox7.Text) '延迟时间
        If CheckBox4.Checked = True Then '自动播放
            CPU_BUF(5) = 1
        Else
            CPU_BUF(5) = 0
        End If
        CPU_BUF(7) = ComboBox2.SelectedIndex '延时单元
        ' Asc keeps only the code of the first character, so each of these text boxes must hold at
        ' least one character.
        CPU_BUF(18) = Asc(TextBox14.Text) 'PS2 id
        CPU_BUF(19) = Asc(TextBox9.Text) 'ps2 repsonder
        CPU_BUF(20) = Asc(TextBox10.Text) 'ps2 honolar
        CPU_BUF(188) = Asc(TextBox4.Text)  '串口1波特率
        CPU_BUF(189) = Asc(TextBox6.Text)   '串口2波特率


        ' Writing the stored bytes back trims both baud text boxes to the single character that
        ' was actually saved.
        TextBox4.Text = Chr(CPU_BUF(188))   '串口1波特率
        TextBox6.Text = Chr(CPU_BUF(189))    '串口2波特率

        k = Val(TextBox8.Text)

        CPU_BUF(190) = Int(k / 256) 'APRS 范围
        CPU_BUF(191) = k Mod 256

        If CheckBox20.Checked = True Then 'RDA INIT
            CPU_BUF(302) = 1
        Else
            CPU_BUF(302) = 0
        End If
        If CheckBox21.Checked = True Then 'WIFI INIT
            CPU_BUF(303) = 1
        Else
            CPU_BUF(303) = 0
        End If
        If CheckBox23.Checked = True Then 'MSG_ENABLE
            CPU_BUF(304) = 1
        Else
            CPU_BUF(304) = 0
        End If


        If CheckBox24.Checked = True Then 'net_init
            CPU_BUF(305) = 1
        Else
            CPU_BUF(305) = 0
        End If

        ' The auto-play text is encoded by code into hexout and copied in from offset 64. An empty
        ' box stores just a terminating 0 at offset 64.
        If Len(TextBox11.Text) = 0 Then '开机自播
            CPU_BUF(64) = 0
        Else
            call_len = code(TextBox11.Text)
            ' Caps the copy at 60 bytes, so the terminating zero lands no later than CPU_BUF(124).
            If call_len > 60 Then call_len = 60
            ' Each pass also writes a 0 after the byte just copied, and the next pass overwrites
            ' it, so only the zero after the last byte remains. For "AB": CPU_BUF(64)=65,
            ' CPU_BUF(65)=66, CPU_BUF(66)=0.
            For i = 0 To call_len - 1
                CPU_BUF(64 + i) = hexout(i)
                CPU_BUF(64 + i + 1) = 0
            Next i
        End If
        If CheckBox8.Checked = True Then '启动语音自播
            CPU_BUF(59) = 1
        Else
            CPU_BUF(59) = 0
        End If

        If CheckBox9.Checked = True Then '关机自播
            CPU_BUF(60) = 1
        Else
            CPU_BUF(60) = 0
        End If

        If CheckBox10.Checked = True Then '发射自播
            CPU_BUF(61) = 1
        Else
            CPU_BUF(61) = 0
        End If

        If CheckBox11.Checked = True Then ' '发射自播
            CPU_BUF(62) = 1
        Else
            CPU_BUF(62) = 0
        End If

        If CheckBox12.Checked = True Then ' '发射自播
            CPU_BUF(63) = 1
        Else
            CPU_BUF(63) = 0
        End If
        If CheckBox16.Checked = True Then ' '无线WEB
            CPU_BUF(187) = 1
        Else
            CPU_BUF(187) = 0
        End If

        ' Offsets 480 to 511 hold the TNC fields: text fields of 6 characters, each followed by a
        ' one-byte setting.
        write_txt(480, TextBox45.Text, 6) 'TNC 信标台呼号
        CPU_BUF(487) = ComboBox18.SelectedIndex '信标发射频率 

        write_txt(488, TextBox41.Text, 6) 'TNC 信标台路由
        CPU_BUF(495) = ComboBox8.SelectedIndex '信标发射间隔


        If CheckBox25.Checked = True Then '中断唤醒
            CPU_BUF(16) = 1
        Else
            CPU_BUF(16) = 0
        End If

        CPU_BUF(17) = ComboBox19.SelectedIndex '唤醒间隔


        CPU_BUF(22) = ComboBox3.SelectedIndex '电台发射限制时间
        CPU_BUF(21) = ComboBox7.SelectedIndex '电台安全闭锁时间

        If CheckBox17.Checked = True Then '最后一包为发射控制码
            CPU_BUF(58) = 1
        Else
            CPU_BUF(58) = 0
        End If

        write_txt(256, TextBox2.Text, 16) 'top config01:00 01:00 14 04 01 00 00 04 
        ' An empty TextBox3 stores only a 0 at offset 272, and write_txt is not called.
        If Len(TextBox3.Text) = 0 Then
            CPU_BUF(272) = 0
        Else
            write_txt(272, TextBox3.Text, 16)
        End If


        If CheckBox15.Checked = True Then 'GPS开关
            CPU_BUF(175) = 1
        Else
            CPU_BUF(175) = 0
        End If
        CPU_BUF(179) = ComboBox10.SelectedIndex 'APRS路由格式

        write_txt(192, TextBox20.Text, 32) 'APRS 路由

        k = Val(TextBox17.Text)
        CPU_BUF(180) = Int(k / 256) 'GPRS的速度
        CPU_BUF(181) = k Mod 256

        ' The two text boxes are joined before writing, so their combined text shares one 8-byte
        ' field at offset 32. The next line does the same for a 9-byte field at offset 48.
        write_txt(32, TextBox37.Text & TextBox12.Text, 8) '移动台呼号
        write_txt(48, TextBox35.Text & TextBox19.Text, 9) '视频传输的呼号

        k = Val(TextBox27.Text)
        CPU_BUF(297) = Int(k / 256)
        CPU_BUF(298) = k Mod 256

        write_txt(496, TextBox15.Text, 6) 'TNC 音乐台呼号
        If CheckBox18.Checked = True Then 'TNC 建模
            CPU_BUF(503) = 1
        Else
            CPU_BUF(503) = 0
        End If
        write_txt(504, TextBox16.Text, 6) 'TNC 建模呼号
        If CheckBox19.Checked = True Then 'TNC beacon enable
            CPU_BUF(511) = 1
        Else
            CPU_BUF(511) = 0
        End If
        write_txt(472, TextBox13.Text, 6) 'digi call
        CPU_BUF(469) = ComboBox14.SelectedIndex 'digi 路由转发
        CPU_BUF(470) = ComboBox21.SelectedIndex 'digi 播报频率
        CPU_BUF(471) = ComboBox22.SelectedIndex 'digi APRS播放间隔
        CPU_BUF(467) = ComboBox5.SelectedIndex 'igate mode
        CPU_BUF(468) = ComboBox6.SelectedIndex 'igate mode2


        CPU_BUF(164) = ComboBox15.SelectedIndex 'digi mode
        ' TextBox18 is copied only when it is exactly 8 characters long, into both 130..137 and
        ' 139..146. Any other length leaves those bytes as they were in CPU_BUF.
        If Len(TextBox18.Text) = 8 Then
            For a = 0 To 7
                CPU_BUF(130 + a) = Asc(Mid(TextBox18.Text, a + 1, 1))
            Next a
            For a = 0 To 7
                CPU_BUF(139 + a) = Asc(Mid(TextBox18.Text, a + 1, 1))
            Next a
        End If
        CPU_BUF(160) = ComboBox16.SelectedIndex  'gps port
        ' Adding 1 stores the first list item as 1, so a combo box with nothing selected
        ' (SelectedIndex -1) stores 0.
        CPU_BUF(161) = ComboBox17.SelectedIndex + 1  'gps protocol
        CPU_BUF(162) = ComboBox20.SelectedIndex + 1  'gps baud

        If CheckBox1.Checked = True Then 'PS2键盘映射
            CPU_BUF(46) = 1
        Else
            CPU_BUF(46) = 0
        End If
        If CheckBox3.Checked = True Then '字母映射
            CPU_BUF(47) = 1
        Else
            CPU_BUF(47) = 0
        End If

        If CheckBox14.Checked = True Then '打开视频传输
            CPU_BUF(296) = 1
        Else
            CPU_BUF(296) = 0
        End If
        If CheckBox7.Checked = True Then '中文视频传输
            CPU_BUF(300) = 1
        Else
            CPU_BUF(300) = 0
        End If

        write_txt(288, TextBox26.Text, 6) '视频传输的呼号
        ' Val of the combo text again, so a frequency that does not start with a digit stores 0.
        CPU_BUF(295) = Val(ComboBox11.Text) '视频传输的频率


        ' Only the value Val reads from the start of TextBox5 is stored, in a single byte.
        CPU_BUF(479) = Val(TextBox5.Text) 'TNC 音乐台频率


        If CheckBox6.Checked = True Then 'jumper enable
            CPU_BUF(165) = 1
        Else
            CPU_BUF(165) = 0
        End If
        CPU_BUF(465) = ComboBox9.SelectedIndex 'def_pai0
        CPU_BUF(44) = ComboBox23.SelectedIndex 'psk output level
        If CheckBox22.Checked = True Then 'sstv uart
            CPU_BUF(466) = 1
        Else
            CPU_BUF(466) = 0
        End If
        ' Returning 1 signals that every field above has been written into CPU_BUF.
        Return 1
    End Function




    ''' <summary>
    ''' Each tick adds 10 to save_stu, and the timer stops once the value is exactly 100. Starting
    ''' from 0, that takes ten ticks.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        save_stu.Value = save_stu.Value + 10
        If save_stu.Value = 100 Then
            Timer2.Stop()
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Clears only the text shown in RichTextBox1; nothing is sent to the port.
        RichTextBox1.Clear()

    End Sub
    ''' <summary>
    ''' Encodes a string into hexout from index 0 and returns how many bytes it wrote. Codes up to
    ''' 128 take one byte each. Larger codes are split into three bytes in the UTF-8 three-byte
    ''' layout, so the result can be up to three times the character count.
    ''' </summary>
    Function code(ByVal Input As String) As Integer   '将字符转成GB2312格式
        Dim sInput As String
        Dim iAcs2 As Integer
        Dim iHig As Integer, iLow As Integer, iByte As Integer
        Dim I As Integer
        Dim k As Integer
        Dim len_tmp As Integer

        I = 0
        k = 0
        len_tmp = Len(Input)

        For I = 1 To len_tmp
            sInput = Mid$(Input, I, 1)
            iAcs2 = AscW(sInput)

            If iAcs2 > 128 Then
                ' Splits the code into 6-bit pieces: iByte = 128 + low 6 bits, iLow = 128 + next 6
                ' bits, iHig = 224 + the remaining top bits. For 20013 (U+4E2D): 20013 =
                ' 312*64+45, so iByte=173; 312 = 4*64+56, so iLow=184; iHig = 4+224 = 228. The
                ' bytes are 228, 184, 173.
                iByte = CInt(iAcs2 - Int(iAcs2 / 64) * 64 + 128)
                iLow = CInt(Int(iAcs2 / 64) - Int(Int(iAcs2 / 64) / 64) * 64 + 128)
                iHig = CInt(Int(Int(iAcs2 / 64) / 64) + 224)
                hexout(k) = CByte(iHig)
                k = k + 1

                hexout(k) = CByte(iLow)
                k = k + 1

                hexout(k) = CByte(iByte)
                k = k + 1
            Else
                If iAcs2 < 0 Then
                    ' Adding 65536 moves a negative code into 0..65535 so the same three-byte
                    ' split applies.
                    iAcs2 = iAcs2 + 65536

                    iByte = CInt(iAcs2 - Int(iAcs2 / 64) * 64 + 128)
                    iLow = CInt(Int(iAcs2 / 64) - Int(Int(iAcs2 / 64) / 64) * 64 + 128)
                    iHig = CInt(Int(Int(iAcs2 / 64) / 64) + 224)
                    hexout(k) = CByte(iHig)
                    k = k + 1

                    hexout(k) = CByte(iLow)
                    k = k + 1

                    hexout(k) = CByte(iByte)
                    k = k + 1

                Else
                    ' Codes 0 through 128 are stored as a single byte equal to the character code,
                    ' including 128 itself.
                    hexout(k) = AscW(sInput)
                    k = k + 1
                End If
            End If
        Next
        ' k advanced once per byte written, so it is both the byte count and the next free index
        ' in hexout.
        Return k
    End Function
    ''' <summary>
    ''' Sends nothing when the port is closed. A failed write shows its error in a message box.
    ''' </summary>
    Sub SerialPort_out(ByVal cmd As String)
        Try
            If SerialPort1.IsOpen Then
                ' The reset happens under the lock on UARTx_BUF, so it cannot interleave with
                ' other code that locks the same buffer.
                SyncLock UARTx_BUF
                    UARTx_BUF_LEN = 0
                End SyncLock
                ' WriteLine adds the port's NewLine after the text, so the device receives cmd,
                ' then CR LF, then that NewLine.
                SerialPort1.WriteLine(cmd + vbCrLf)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click

        ' Each of these button handlers sends one fixed AT command through SerialPort_out, so all
        ' of them do nothing while the port is closed.
        SerialPort_out("AT+LC=CLEAN")

    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        SerialPort_out("AT+LIST=CLEAN")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        SerialPort_out("AT+WIFI=INIT")
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        SerialPort_out("AT+RST=ON")
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        SerialPort_out("AT+TX=ON")
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        SerialPort_out("AT+TONE=1200")
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        SerialPort_out("AT+TONE=2200")
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        SerialPort_out("AT+TONE=OFF")
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Shows the default instance of Form1, so later clicks bring back the same instance.
        Form1.Show()
    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click

        SerialPort_out("AT+IPS=INIT")

    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        SerialPort_out("AT+IPS=TEST")

    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Only the designer's component container is disposed here. The base disposal in
            ' Finally runs even if that call throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
