Public Class AdapterTests

    <Fact>
    Public Sub Open_ShowsTheAdapterVersion_AndCloseReleasesThePort()
        Adapter.Connected(Sub(f, a)
                              Assert.True(g_ok_can)
                              Assert.Equal(a.Port & ": 3.1 B1T0", f.text_log.Text)
                          End Sub)
        ' Connected has already clicked Close in its Finally, so a new look at the main window
        ' must find the port shut and Open usable again.
        UI.Run(Sub()
                   Dim f As frmMain = UI.Main()
                   Assert.False(f.XSerialPort.IsOpen)
                   Assert.True(f.btnOpen.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub Open_OnAPortThatDoesNotExist_ShowsConnectFail()
        UI.Run(Sub()
                   Dim f As frmMain = UI.Main()
                   ' A path under the temp folder that nothing creates, so opening it has to fail.
                   f.cb_SerialPort.Text = IO.Path.Combine(IO.Path.GetTempPath(), "no-such-port")
                   f.btnOpen.PerformClick()
                   Assert.Equal("Connect Fail", f.text_log.Text)
                   Assert.False(g_ok_can)
               End Sub)
    End Sub

    ''' <summary>
    ''' The servo settings lines passed at the end put the protocol under 106, the node under 62 and
    ''' the servo ID under 50; each case checks that all three come back through the scan.
    ''' </summary>
    <Theory>
    <InlineData("0", "16", "CAN 2.0A")>
    <InlineData("1", "4660", "CAN 2.0B")>
    <InlineData("2", "16", "DroneCAN")>
    Public Sub Scan_ListsTheServo_WithItsIdNodeAndProtocol(protocol As String, node As String, shown As String)
        Adapter.Connected(Sub(f, a)
                              f.btn_Scan.PerformClick()
                              Assert.Equal(1, f.ListServo.Items.Count)
                              Dim row = f.ListServo.Items(0).SubItems
                              Assert.Equal(shown, row(s_list_all.index_of_protocol).Text)
                              Assert.Equal("7", row(s_list_all.index_of_servo_id).Text)
                              Assert.Equal(node, row(s_list_all.index_of_node_id).Text)
                              ' After the scan the speed box must read 500 kbps.
                              Assert.Equal("500", f.cb_can_speed.Text)
                          End Sub, "106=" & protocol, "62=" & node, "50=7")
    End Sub

    <Theory>
    <InlineData(60)>
    <InlineData(80)>
    Public Sub Peak_ConnectsThroughItsWindow_AndItsScanFindsTheServo(clock_mhz As Integer)
        ' ServoSettings only writes servo.ini into this folder; no adapter is started here, and
        ' the file reaches the PEAK path through the SERVO variable.
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "peak-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Environment.SetEnvironmentVariable("SERVO", Adapter.ServoSettings(dir, "50=3", "62=22"))
        UI.Run(Sub()
                   Dim f As frmMain = UI.Main()
                   f.btnPeakCAN.Visible = True   ' as [DEVICE] PEAK-CAN-FD shows it
                   f.btnPeakCAN.PerformClick()
                   Dim p As frmPeakCAN = Global.CANservo_UI.My.MyProject.Forms.frmPeakCAN
                   ' The handler is set before the click that shows frmPeakBaudrate, so it can
                   ' fill in and confirm the dialog. 500 kbps nominal and 2 Mbps data give the
                   ' label "500, 2000".
                   UI.OnDialog(Of frmPeakBaudrate)(Sub(d)
                                                       If clock_mhz = 80 Then d.rb_80.Checked = True Else d.rb_60.Checked = True
                                                       d.rb_500.Checked = True
                                                       d.rb_2M.Checked = True
                                                       d.btn_ok.PerformClick()
                                                   End Sub)
                   p.btn_baudrate.PerformClick()
                   Assert.Equal("500, 2000", p.lbl_baudrate.Text)
                   p.btn_connect.PerformClick()
                   Try
                       Assert.True(g_ok_peak)
                       ' Right after connecting, no packet may be waiting.
                       Assert.Null(frmPeakCAN.read_packet())
                       f.btn_Scan.PerformClick()
                       Assert.Equal(1, f.ListServo.Items.Count)
                       Dim row = f.ListServo.Items(0).SubItems
                       Assert.Equal("CAN 2.0A", row(s_list_all.index_of_protocol).Text)
                       Assert.Equal("3", row(s_list_all.index_of_servo_id).Text)
                       Assert.Equal("22", row(s_list_all.index_of_node_id).Text)
                   Finally
                       ' Disconnecting and closing in Finally keeps a failed assertion from
                       ' leaving the PEAK link open; g_ok_peak must be false afterwards.
                       p.btn_disconnect.PerformClick()
                       p.Close()
                   End Try
                   Assert.False(g_ok_peak)
               End Sub)
    End Sub

    <Fact>
    Public Sub LeftCenterRight_AndTheMotorPanel_WriteTheirRegisters()
        Adapter.Connected(Sub(f, a)
                              ' The switch is turned back to No in Finally, so other tests don't
                              ' inherit it.
                              IniSwitch(f, "SPECIAL", "PARAM", "Yes")
                              Try
                                  f.btn_Scan.PerformClick()
                                  f.ListServo.Items(0).Selected = True
                                  ' Register 30 gets 1AABh (6827), 2000h (8192) and 2555h (9557):
                                  ' left and right each lie 1365 from center. The track bar must
                                  ' follow each value.
                                  For Each move In {Tuple.Create(f.btn_Left, &H1AAB), Tuple.Create(f.btn_Center, &H2000), Tuple.Create(f.btn_Right, &H2555)}
                                      move.Item1.PerformClick()
                                      Assert.Equal(move.Item2, f.Read_Value(30))
                                      Assert.Equal(move.Item2, f.track_pos.Value)
                                  Next
                                  f.btn_motor_free.PerformClick()
                                  Assert.Equal(512, f.Read_Value(70))
                                  f.btn_start_motor.PerformClick()
                                  Assert.Equal(0, f.Read_Value(70))
                                  ' Set-zero stays disabled until its checkbox is ticked. Saving
                                  ' writes FFFFh to register 112 and clears the checkbox again.
                                  Assert.False(f.btn_set_zero.Enabled)
                                  f.chk_enable_set_zero.Checked = True
                                  f.btn_set_zero.PerformClick()
                                  Assert.Equal(1, f.Read_Value(174))
                                  Assert.Equal(0, f.Read_Value(114))
                                  f.btn_save_user.PerformClick()
                                  Assert.Equal(&HFFFF, f.Read_Value(112))
                                  Assert.False(f.chk_enable_set_zero.Checked)
                              Finally
                                  IniSwitch(f, "SPECIAL", "PARAM", "No")
                              End Try
                          End Sub)
    End Sub
End Class
