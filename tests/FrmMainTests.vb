<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The main window's own jobs, with no device attached.</summary>
Public Class FrmMainTests

    ''' <summary>
    ''' Shows a new FrmMain and pumps pending messages once, so work done while it loads has run
    ''' before a test reads its controls. TncTests opens its form the same way.
    ''' </summary>
    Friend Shared Function Open() As FrmMain
        Dim f As New FrmMain()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Expects English captions at start, an empty call sign and Button5 disabled, since nothing
    ''' has been read yet.
    ''' </summary>
    <Fact>
    Sub Opens_in_English_with_empty_fields_and_write_disabled()
        Using f = Open()
            Assert.Equal("Site", f.Label9.Text)
            Assert.Equal("Pressure", f.CheckBox8.Text)
            Assert.Equal("X1C5 Custom function", f.GroupBox14.Text)
            Assert.Equal("", f.TextBox1.Text)
            Assert.Equal("---", f.Label31.Text)
            Assert.False(f.Button5.Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' Checking a radio button switches the captions at once. RadioButton1 gives Chinese and
    ''' RadioButton2 gives English again.
    ''' </summary>
    <Fact>
    Sub Language_buttons_switch_the_captions()
        Using f = Open()
            f.RadioButton1.Checked = True
            Assert.Equal("站点", f.Label9.Text)
            Assert.Equal("WIFI 初始化", f.Button2.Text)
            f.RadioButton2.Checked = True
            Assert.Equal("Site", f.Label9.Text)
        End Using
    End Sub

    <Fact>
    Sub Clear_button_empties_the_text_box()
        Using f = Open()
            f.RichTextBox1.Text = "AT+TX=ON"
            f.Button4.PerformClick()
            Assert.Equal("", f.RichTextBox1.Text)
        End Using
    End Sub

    <Fact>
    Sub Form_buttons_open_Form1_and_Form2()
        Using f = Open()
            f.Button7.PerformClick()
            f.Button1.PerformClick()
            Dim opened = Application.OpenForms.Cast(Of Form)().ToList()
            Assert.Contains(opened, Function(x) TypeOf x Is Form1)
            Assert.Contains(opened, Function(x) TypeOf x Is Form2)
            For Each x In opened
                If x IsNot f Then x.Close()
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Traces code: "A" is one byte, and 中 (20013) adds three bytes, so four in all.
    ''' </summary>
    <Fact>
    Sub Code_counts_one_byte_below_128_and_three_above()
        Using f = Open()
            Assert.Equal(1, f.code("A"))
            Assert.Equal(4, f.code("A中"))
        End Using
    End Sub

    ''' <summary>
    ''' Empty text leaves the stored field as it was, while shorter text replaces all of it, so
    ''' afterwards only XY is read back.
    ''' </summary>
    <Fact>
    Sub Text_fields_keep_old_text_for_empty_and_drop_it_for_shorter()
        Using f = Open()
            f.write_txt(8, "ABCDEF", 6)
            Assert.Equal("ABCDEF", f.read_txt(8, 5))
            f.write_txt(8, "", 6)
            Assert.Equal("ABCDEF", f.read_txt(8, 5))
            f.write_txt(8, "XY", 6)
            Assert.Equal("XY", f.read_txt(8, 5))
        End Using
    End Sub
End Class
