Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions

''' <summary>The jobs that talk to the device: FrmMain and the stand-in TNC on COM3.</summary>
Public Class TncTests
    Implements IDisposable

    ''' <summary>
    ''' Every socat process started by Device. Dispose kills each one and waits for it to end.
    ''' </summary>
    ReadOnly devices As New List(Of Process)
    ''' <summary>
    ''' Text of each message box the closer has dismissed, in the order found, for tests to check.
    ''' </summary>
    ReadOnly boxes As New List(Of String)
    ''' <summary>
    ''' Ticks every 100 ms to find open message boxes and dismiss them.
    ''' </summary>
    ReadOnly closer As New Timer() With {.Interval = 100}
    ReadOnly f As FrmMain

    ''' <summary>
    ''' Each test runs in a fresh temporary folder, so the port link and its block file are created
    ''' there. The closer starts before the form opens, so a box shown while it loads is dismissed
    ''' too.
    ''' </summary>
    Sub New()
        Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Directory.SetCurrentDirectory(folder)
        Device("COM3")
        ' Message boxes would wait for a click: each one is closed and its text kept.
        AddHandler closer.Tick, Sub()
                                    ' MessageBoxForm and its private msgbox_text field are
                                    ' internals of the Windows Forms implementation, reached by
                                    ' reflection. ToList copies the matches before any of them is
                                    ' closed.
                                    For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name = "MessageBoxForm").ToList()
                                        boxes.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                                        box.Close()
                                    Next
                                End Sub
        closer.Start()
        f = FrmMainTests.Open()
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        closer.Dispose()
        f.Dispose()
        For Each p In devices
            p.Kill()
            p.WaitForExit()
        Next
    End Sub

    ''' <summary>Starts a stand-in TNC on the port, keeping its block in the file PORT.bin.</summary>
    Sub Device(ByVal port As String)
        ' Runs Tnc.exe from the test assembly's folder under mono, with socat joining its stdin
        ' and stdout to a raw pseudo-terminal linked under the port name.
        Dim tnc = Path.Combine(Path.GetDirectoryName(GetType(TncTests).Assembly.Location), "Tnc.exe")
        devices.Add(Process.Start(New ProcessStartInfo("socat", $"PTY,link={port},raw,echo=0 ""EXEC:mono {tnc} {port}.bin""") With {.UseShellExecute = False}))
        WaitFor(Function() File.Exists(port) AndAlso File.Exists(port & ".bin"))
    End Sub

    ''' <summary>
    ''' Pumps messages while polling, so serial events and timer ticks reach the form. After 15
    ''' seconds the final Assert fails the test.
    ''' </summary>
    Shared Sub WaitFor(ByVal done As Func(Of Boolean))
        Dim limit = DateTime.Now.AddSeconds(15)
        Do Until done() OrElse DateTime.Now > limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Assert.True(done())
    End Sub

    ''' <summary>
    ''' Scans first so that ComboBox1 holds a port, then opens it.
    ''' </summary>
    Sub Connect()
        f.ButScan.PerformClick()
        f.ButOpen.PerformClick()
        Assert.True(f.SerialPort1.IsOpen)
    End Sub

    ''' <summary>
    ''' Button6 starts the read, and the version text in the status label is the sign that it has
    ''' finished.
    ''' </summary>
    Sub Read()
        f.Button6.PerformClick()
        WaitFor(Function() f.StatusLabel1.Text.StartsWith(" Ver"))
    End Sub

    ''' <summary>
    ''' A block that Write_setup can turn back into the same bytes: call sign at 8, index 9 at 15,
    ''' voice on at 43, and 1, 44 at 0..1 for 300. Bytes B9..BA hold 1 and 244, giving 500 for the
    ''' mileage, and bytes 18..20 and 188..189 give the one-character boxes the text that Asc needs.
    ''' </summary>
    Shared Function Block() As Byte()
        Dim b(511) As Byte
        Text.Encoding.ASCII.GetBytes("BG5ABC", 0, 6, b, 8)
        b(15) = 9
        b(43) = 1
        b(0) = 1 : b(1) = 44
        b(&HB9) = 1 : b(&HBA) = &HF4
        Text.Encoding.ASCII.GetBytes("/>/", 0, 3, b, 18)
        Text.Encoding.ASCII.GetBytes("/>", 0, 2, b, 188)
        Return b
    End Function

    <Fact>
    Sub Serial_scan_lists_only_the_ports_there()
        ' Only COM3 was started for this test, so the scan lists just that port and selects it.
        f.ButScan.PerformClick()
        Assert.Equal({"COM3"}, f.ComboBox1.Items.Cast(Of String)())
        Assert.Equal("COM3", f.ComboBox1.Text)
    End Sub

    <Fact>
    Sub Open_connects_and_the_same_button_closes()
        ' Clicking OPEN before any scan leaves the port closed. After Connect the same button
        ' shuts the port and puts the caption back.
        f.ButOpen.PerformClick()
        Assert.False(f.SerialPort1.IsOpen)
        Connect()
        Assert.Equal("Connection success", f.TSLabLog.Text)
        f.ButOpen.PerformClick()
        Assert.False(f.SerialPort1.IsOpen)
        Assert.Equal("No connection", f.TSLabLog.Text)
        Assert.Equal("OPEN", f.ButOpen.Text)
    End Sub

    <Fact>
    Sub Choosing_another_port_reopens_on_it()
        ' COM4 comes second in the scan list, so picking index 1 moves the open connection onto
        ' it.
        Device("COM4")
        Connect()
        f.ComboBox1.SelectedIndex = 1
        Assert.Equal("COM4", f.SerialPort1.PortName)
        Assert.True(f.SerialPort1.IsOpen)
        Assert.Equal("Connection success", f.TSLabLog.Text)
    End Sub

    <Fact>
    Sub Read_fills_the_fields_then_shows_the_version()
        File.WriteAllBytes("COM3.bin", Block())
        Connect()
        Read()
        ' The values from Block come back as index 9 showing "9", 1 and 44 as 300, and 1 and 244
        ' as 500 Km. Label5 shows 517, the length of the "+SET:" reply.
        Assert.Equal("BG5ABC", f.TextBox1.Text)
        Assert.Equal("9", f.ComboBox12.Text)
        Assert.True(f.CheckBox2.Checked)
        Assert.Equal("300", f.TextBox31.Text)
        Assert.Equal("500 Km", f.Label31.Text)
        Assert.Equal("517", f.Label5.Text)
        Assert.True(f.Button5.Enabled)
        Assert.Equal(100, f.save_stu.Value)
    End Sub

    <Fact>
    Sub Read_of_an_index_past_a_list_is_an_error()
        Dim b = Block()
        ' The brightness list has no item at index 16, so the read fails with "Read Err" and
        ' writing stays disabled.
        b(15) = 16
        File.WriteAllBytes("COM3.bin", b)
        Connect()
        f.Button6.PerformClick()
        WaitFor(Function() boxes.Contains("Read Err"))
        Assert.False(f.Button5.Enabled)
    End Sub

    <Fact>
    Sub Write_stores_the_changed_fields_and_needs_a_callsign()
        File.WriteAllBytes("COM3.bin", Block())
        Connect()
        Read()
        f.TextBox1.Text = "N0CALL"
        f.ComboBox12.SelectedIndex = 7
        f.CheckBox2.Checked = False
        f.TextBox31.Text = "600"
        f.TextBox11.Text = "A中"
        f.Button5.PerformClick()
        WaitFor(Function() f.RichTextBox1.Text.Contains("Settings written"))
        Dim b = File.ReadAllBytes("COM3.bin")
        Assert.Equal("N0CALL", Text.Encoding.ASCII.GetString(b, 8, 6))
        ' Index 7 goes to 15 and voice off to 43, and 600 splits into 2 and 88. Then code turns
        ' "A中" into 65, 228, 184, 173, with the 0 terminator at 68.
        Assert.Equal({7, 0, 2, 88}, {b(15), b(43), b(0), b(1)})
        Assert.Equal({65, 228, 184, 173, 0}, b.Skip(64).Take(5).Select(Function(x) CInt(x)))

        f.TextBox1.Text = ""
        ' With no call sign Write_setup returns 0, and the block file must stay unchanged byte for
        ' byte.
        f.Button5.PerformClick()
        Assert.Contains("no call", boxes)
        Assert.Equal(b, File.ReadAllBytes("COM3.bin"))
    End Sub

    <Fact>
    Sub Command_buttons_show_the_answer_after_a_timestamp()
        File.WriteAllBytes("COM3.bin", Block())
        Connect()
        ' A reply longer than the receive buffer is cut short, and later replies still arrive.
        f.SerialPort_out(New String("A"c, 1100))
        WaitFor(Function() f.RichTextBox1.Text.Length > 1000)
        For Each c In {f.Button19, f.Button2, f.Button3, f.Button9, f.Button8, f.Button10, f.Button17, f.Button20, f.Button21}
            Dim before = f.RichTextBox1.Text.Length
            c.PerformClick()
            WaitFor(Function() f.RichTextBox1.Text.Length > before)
            Assert.Matches("^\S.*\d\d  AT\+\S+ done\r?\n?$", f.RichTextBox1.Text.Substring(before))
        Next
        ' AT+LC=CLEAN zeroes bytes B7..BA of the block, so the next read shows 0 Km.
        f.Button18.PerformClick()
        WaitFor(Function() f.RichTextBox1.Text.Contains("Mileage cleared"))
        Read()
        Assert.Equal("0 Km", f.Label31.Text)
    End Sub
End Class
