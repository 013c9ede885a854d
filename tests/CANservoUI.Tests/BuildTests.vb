Public Class BuildTests
    <Fact>
    Public Sub MainForm_IsTheMyFormsInstance_AndItsLoadRuns()
        UI.Run(Sub()
                   Dim f As frmMain = UI.Main()
                   Assert.Same(Global.CANservo_UI.My.MyProject.Forms.frmMain, f)
                   Assert.True(f_screen)
                   Assert.True(f.timer_read_serial_fast.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub Crc16_OfTheCheckString_Is29B1()
        Dim d() As Byte = Text.Encoding.ASCII.GetBytes("123456789")
        Assert.Equal(&H29B1US, New Crc16().crc16_array(&HFFFFUS, d, 0, d.Length))
    End Sub

    <Theory>
    <InlineData(1.0F, &H3C00)>
    <InlineData(1.00048828F, &H3C00)>   ' 1 + 2^-11, a tie: to the even 1.0
    <InlineData(1.00146484F, &H3C02)>   ' 1 + 3 * 2^-11, a tie: to the even 1 + 2^-9
    <InlineData(-2.5F, &HC100)>
    <InlineData(65504.0F, &H7BFF)>
    <InlineData(65520.0F, &H7C00)>      ' rounds past the largest half: infinity
    <InlineData(1.0E+10F, &H7C00)>
    <InlineData(5.96046448E-08F, &H1)>  ' 2^-24, the smallest subnormal
    <InlineData(2.98023224E-08F, &H0)>  ' 2^-25, a tie: to zero
    <InlineData(8.94069672E-08F, &H2)>  ' 3 * 2^-25, a tie: to the even 2
    <InlineData(6.1E-05F, &H3FF)>       ' just below the smallest normal
    Public Sub SingleToHalf_RoundsToNearestEven(value As Single, bits As Integer)
        Assert.Equal(CUShort(bits), classFloat16.SingleToHalf(value))
    End Sub

    <Fact>
    Public Sub LcdRegisterFrame_IsLetterAddressValue_InTheCrc32cFrame()
        UI.Run(Sub()
                   Dim f As frmMain = UI.Main()
                   Dim latin1 As Text.Encoding = Text.Encoding.GetEncoding(28591)
                   Dim two As String = latin1.GetString(f.get_lcd_message(f.get_lcd_write_c_2reg(16, &H1234)))
                   Assert.Equal(":P" & ChrW(16) & ChrW(&H34) & ChrW(&H12) & ChrW(0) & ChrW(0) & "6CAECD4E*", two)
                   Dim one As String = latin1.GetString(f.get_lcd_message(f.get_lcd_write_c_reg(5, 1000)))
                   Assert.Equal(":p" & ChrW(5) & ChrW(&HE8) & ChrW(3) & "13046841*", one)
               End Sub)
    End Sub

    <Fact>
    Public Sub Peak_ConnectsThroughItsWindow_AndItsScanFindsTheServo()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "peak-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Environment.SetEnvironmentVariable("SERVO", Adapter.ServoSettings(dir, "50=3", "62=22"))
        UI.Run(Sub()
                   Dim f As frmMain = UI.Main()
                   f.btnPeakCAN.Visible = True   ' as [DEVICE] PEAK-CAN-FD shows it
                   f.btnPeakCAN.PerformClick()
                   Dim p As frmPeakCAN = Global.CANservo_UI.My.MyProject.Forms.frmPeakCAN
                   UI.OnDialog(Of frmPeakBaudrate)(Sub(d)
                                                       d.rb_60.Checked = True
                                                       d.rb_500.Checked = True
                                                       d.rb_2M.Checked = True
                                                       d.btn_ok.PerformClick()
                                                   End Sub)
                   p.btn_baudrate.PerformClick()
                   Assert.Equal("500, 2000", p.lbl_baudrate.Text)
                   p.btn_connect.PerformClick()
                   Try
                       Assert.True(g_ok_peak)
                       Assert.Null(frmPeakCAN.read_packet())
                       f.btn_Scan.PerformClick()
                       Assert.Equal(1, f.ListServo.Items.Count)
                       Dim row = f.ListServo.Items(0).SubItems
                       Assert.Equal("CAN 2.0A", row(s_list_all.index_of_protocol).Text)
                       Assert.Equal("3", row(s_list_all.index_of_servo_id).Text)
                       Assert.Equal("22", row(s_list_all.index_of_node_id).Text)
                   Finally
                       p.btn_disconnect.PerformClick()
                       p.Close()
                   End Try
                   Assert.False(g_ok_peak)
               End Sub)
    End Sub
End Class
