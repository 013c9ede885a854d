''' <summary>
''' frmMain's UID search and seek, its test tools and the windows it opens, against the
''' serial-adapter stand-in.
''' </summary>
Public Class ToolTests
    ''' <summary>
    ''' Matches the UID the simulated servo reports. The scan with UID search below finds exactly
    ''' this string.
    ''' </summary>
    Private Const UID As String = "3A 10 5C 22 9E 01 47 B3 00 24 61 7F C8 0D 35 E2"


    <Fact>
    Public Sub ScanWithUidSearch_FindsTheUid_AndFrmUUIDSetsNewIDs_ThatANewScanLists()
        Adapter.Connected(Sub(f, a)
                              ' The search switches are cleared in the Finally right after the
                              ' scan. This keeps the rescan at the end of the test a plain scan,
                              ' even if the first scan throws.
                              f.chk_uid_search.Checked = True
                              f.chk_all_uid.Checked = True
                              Try
                                  f.btn_Scan.PerformClick()
                              Finally
                                  f.chk_uid_search.Checked = False
                                  f.chk_all_uid.Checked = False
                              End Try
                              Dim row = f.ListServo.Items(0).SubItems
                              Assert.Equal("1", row(s_list_all.index_of_servo_id).Text)
                              Assert.Equal("16", row(s_list_all.index_of_node_id).Text)
                              ' The UID list can fill after the scan returns, so the test waits
                              ' for its one row.
                              Assert.True(UI.Pump(2000, Function() f.ListUUID.Items.Count = 1))
                              Assert.Equal(UID, f.ListUUID.Items(0).SubItems(1).Text)
                              Dim shown As String = Nothing
                              ' The dialog handler runs when the double-click opens frmUUID. It
                              ' records what the dialog showed before it changes anything, then
                              ' sets servo ID 5 and node ID 40 by UID.
                              UI.OnDialog(Of frmUUID)(Sub(d)
                                                          shown = d.txt_uuid.Text & " / " & d.txt_servo_id.Text & " / " & d.txt_node_id.Text
                                                          d.txt_servo_id.Text = "5"
                                                          d.txt_node_id.Text = "40"
                                                          d.btn_set_id_by_uuid.PerformClick()
                                                          d.Close()
                                                      End Sub)
                              f.ListUUID.Items(0).Selected = True
                              UI.DoubleClick(f.ListUUID)
                              ' The captured text proves the dialog opened with the scanned UID
                              ' and the old IDs 1 and 16.
                              Assert.Equal(UID & " / 1 / 16", shown)
                              ' Lets the ID change complete before the rescan, which must then
                              ' list the new IDs 5 and 40.
                              UI.Pump(300)
                              f.btn_Scan.PerformClick()
                              row = f.ListServo.Items(0).SubItems
                              Assert.Equal("5", row(s_list_all.index_of_servo_id).Text)
                              Assert.Equal("40", row(s_list_all.index_of_node_id).Text)
                          End Sub)
    End Sub

    <Fact>
    Public Sub SeekWithAPrefix_GetsTheServosNextUidBytes()
        Adapter.Connected(Sub(f, a)
                              UI.LogText()
                              UI.PacketLog(True)
                              Try
                                  ' The prefix is the first four bytes of the UID. The expected
                                  ' reply carries 0x81 (the magic 129) followed by 9E 01 47 B3,
                                  ' the UID's next four bytes.
                                  f.text_uid.Text = "3A 10 5C 22"
                                  f.num_seek_uid_len.Value = 4
                                  f.num_magic_v1_3.Value = 129
                                  f.btn_send_seek_uid.Visible = True
                                  f.btn_send_seek_uid.PerformClick()
                                  Assert.True(UI.Pump(2000, Function() UI.LogText().Contains("A:7FF 4B 81 9E 01 47 B3")))
                                  ' Auto Send Seek sends it again and again, a burst a tick.
                                  Dim replies As Func(Of Integer) = Function() Text.RegularExpressions.Regex.Matches(UI.LogText(), "A:7FF 4B 81 9E").Count
                                  f.chk_auto_uid_seek_test.Checked = True
                                  ' More than two bursts' worth of replies can arrive only if the
                                  ' automatic seek has repeated the send at least three times.
                                  Assert.True(UI.Pump(3000, Function() replies() > 2 * g_uid_search_send_count))
                                  f.chk_auto_uid_seek_test.Checked = False
                              Finally
                                  UI.PacketLog(False)
                              End Try
                          End Sub)
    End Sub

    <Fact>
    Public Sub Crc8Test_LogsTheCrcOfTheTypedBytes_DroppingWhatIsNotAByteInHex()
        UI.Run(Sub()
                   Dim f As frmMain = UI.Main()
                   f.btn_test_crc8.Visible = True
                   f.txt_crc8.Text = "01 02 03"
                   f.btn_test_crc8.PerformClick()
                   ' The log echoes the typed text as entered, not the bytes parsed from it. So
                   ' the second case shows "0x1 zz" followed by its own CRC.
                   Assert.Contains("CRC8 [01 02 03] = 0A", UI.LogText())
                   f.txt_crc8.Text = "0x1 zz"
                   f.btn_test_crc8.PerformClick()
                   Assert.Contains("CRC8 [0x1 zz] = 35", UI.LogText())
               End Sub)
    End Sub

    <Fact>
    Public Sub TestLong_ReadsTwoRegistersByUid_BothWaysInSeveralFrames()
        Adapter.Connected(Sub(f, a)
                              f.text_uid.Text = UID
                              f.btn_test_long_msg.Visible = True
                              f.btn_test_long_msg.PerformClick()
                              Assert.True(UI.Pump(2000, Function() UI.LogText().Contains("ZUv2: UID[" & UID & "]A1=0x32(50) V1=0x1(1)A2=0x3E(62) V2=0x10(16)")))
                          End Sub)
    End Sub

    <Fact>
    Public Sub Hls12_ShowsItsPanelsInsteadOfZeroNow()
        UI.Run(Sub()
                   Dim f As frmMain = UI.Main()
                   ' The SPECIAL PARAM switch is what makes the zero-now box visible to begin
                   ' with. The Finally unchecks HLS12 before turning the switch off.
                   IniSwitch(f, "SPECIAL", "PARAM", "Yes")
                   Try
                       Assert.True(f.chk_write_with_zero_now.Visible)
                       f.chk_HLS12.Checked = True
                       Assert.False(f.chk_write_with_zero_now.Visible)
                       Assert.True(f.gb_HLS12_mm.Visible)
                   Finally
                       f.chk_HLS12.Checked = False
                       IniSwitch(f, "SPECIAL", "PARAM", "No")
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub Extreme_StepsTheServosTargetThroughNextPos()
        Adapter.Connected(Sub(f, a)
                              f.num_extreme_test_interval_msec.Value = 50
                              f.chk_auto_test.Visible = True
                              Dim start As Integer = v_pos
                              f.chk_auto_test.Checked = True
                              Try
                                  ' v_pos steps through 0 to 3 and wraps: a start of 3 must reach
                                  ' (3 + 1) And 3 = 0.
                                  Assert.True(UI.Pump(2000, Function() v_pos = ((start + 1) And 3)))
                              Finally
                                  f.chk_auto_test.Checked = False
                              End Try
                              ' After the test stops, the servo's register 30 must hold
                              ' v_position, read over CAN 2.0A with ID1 1 and node ID 16.
                              Assert.Equal(v_position, f.Read_Value(30, xProtocol.xCAN20A, 1, 16))
                              Assert.NotEqual(0, v_position)
                          End Sub)
    End Sub

    <Fact>
    Public Sub UidSearch_StartThenNext_OrAuto_FindsTheUid()
        Adapter.Connected(Sub(f, a)
                              For Each b As Button In {f.btn_uid_search_start, f.btn_uid_search_next, f.btn_uid_search_auto}
                                  b.Visible = True
                              Next
                              UI.LogText()
                              Global.CANservo_UI.My.MyProject.Forms.frmLog.txt_log.Clear()
                              f.btn_uid_search_start.PerformClick()
                              ' Start alone must not run the search timer. Each later step is
                              ' driven by pressing Next.
                              Assert.False(f.timer_search_uid.Enabled)
                              ' Twenty Next presses, each after a 50 ms pump for the reply, are
                              ' enough for the search to reach FOUND.
                              For i As Integer = 1 To 20
                                  UI.Pump(50)
                                  f.btn_uid_search_next.PerformClick()
                              Next
                              Assert.Contains("UID: " & UID & " -> FOUND", UI.LogText())
                              ' The log window is cleared so that the FOUND line checked next must
                              ' come from the automatic search.
                              Global.CANservo_UI.My.MyProject.Forms.frmLog.txt_log.Clear()
                              f.btn_uid_search_auto.PerformClick()
                              ' The automatic search stops its own timer when it finishes, and the
                              ' test waits up to 5 seconds for that.
                              Assert.True(UI.Pump(5000, Function() Not f.timer_search_uid.Enabled))
                              Assert.Contains("UID: " & UID & " -> FOUND", UI.LogText())
                          End Sub)
    End Sub

    <Fact>
    Public Sub LogWindow_PacketSwitches_LogFramesAndBytes_AndCountPacketsPerSecond()
        Adapter.Connected(Sub(f, a)
                              ' The log window shows the switches the ini asks for when it opens.
                              Global.CANservo_UI.My.MyProject.Forms.frmLog.Close()
                              IniSwitch(f, "LOG", "PACKET", "Yes")
                              f.btn_show_log.PerformClick()
                              Dim l As frmLog = Global.CANservo_UI.My.MyProject.Forms.frmLog
                              Try
                                  Assert.True(l.chk_log_packet.Visible)
                                  l.chk_log_packet.Checked = True
                                  l.chk_dpc_recv.Checked = True
                                  ' The predicate sends a register read on every poll, so packets
                                  ' keep arriving until the packets-per-second label leaves "0
                                  ' pps".
                                  Assert.True(UI.Pump(3000, Function()
                                                                f.Read_Value(62)
                                                                Return l.lbl_Hz_recv_packet.Text <> "0 pps"
                                                            End Function))
                                  Dim log As String = UI.LogText()
                                  Assert.Contains("SEND: (CAN) A:000 96 00 3E 00 3E", log)
                                  Assert.Contains("RECV: (CAN) A:010 69 01 3E 02 10 00 51", log)
                                  Assert.Contains("DPC [r]: 04 ", log)
                                  l.chk_log_packet.Checked = False
                                  l.chk_dpc_recv.Checked = False
                                  l.btn_clear.PerformClick()
                                  ' One more read is sent with both switches off. Its frames must
                                  ' not appear in the log, and the rate must fall back to "0 pps".
                                  f.Read_Value(62)
                                  Assert.True(UI.Pump(3000, Function() l.lbl_Hz_recv_packet.Text = "0 pps"))
                                  Assert.DoesNotContain("RECV:", UI.LogText())
                                  Assert.DoesNotContain("DPC [r]", UI.LogText())
                              Finally
                                  ' The Finally turns the switch back off and closes the log
                                  ' window, so later tests reopen it under the default ini
                                  ' settings.
                                  IniSwitch(f, "LOG", "PACKET", "No")
                                  l.Close()
                              End Try
                          End Sub)
    End Sub
End Class
