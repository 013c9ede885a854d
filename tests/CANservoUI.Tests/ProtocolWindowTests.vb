''' <summary>
''' The protocol windows ([DEBUG] PROTOCOL_TEST) and the CAN-FD window ([DEBUG] CAN_FD), against
''' the simulated servo: each request gets its reply in the log, or in the window.
''' </summary>
Public Class ProtocolWindowTests
    ''' <summary>
    ''' The log assertions below compare this text verbatim with what the simulated servo reports.
    ''' ToolTests holds the same string and finds it by UID search.
    ''' </summary>
    Private Const UID As String = "3A 10 5C 22 9E 01 47 B3 00 24 61 7F C8 0D 35 E2"

    ''' <summary>
    ''' The main window with the servo scanned and selected, and the window the switch shows opened
    ''' by its button.
    ''' </summary>
    Private Shared Sub Opened(Of T As Form)(key As String, button As Func(Of frmMain, Button), body As Action(Of frmMain, T), ParamArray servo() As String)
        ' The switch is set before the scan, so the button that opens the window is shown. The
        ' Finally blocks are nested so the window is closed before the switch goes back to No.
        ' Both steps run even when the body fails.
        Adapter.Connected(Sub(f, a)
                              IniSwitch(f, "DEBUG", key, "Yes")
                              Try
                                  f.btn_Scan.PerformClick()
                                  f.ListServo.Items(0).Selected = True
                                  button(f).PerformClick()
                                  ' The button press must already have shown the window, because
                                  ' First() throws if no open form of type T exists.
                                  Dim w As T = Application.OpenForms.OfType(Of T)().First()
                                  ' The returned text is dropped. The call is made only for its
                                  ' effect on what later UI.LogText() calls return.
                                  UI.LogText()
                                  Try
                                      body(f, w)
                                  Finally
                                      w.Close()
                                  End Try
                              Finally
                                  IniSwitch(f, "DEBUG", key, "No")
                              End Try
                          End Sub, servo)
    End Sub

    ''' <summary>
    ''' Pumps messages for up to 3 seconds until the log contains the text. It returns False on
    ''' timeout, so Assert.True fails instead of the test hanging.
    ''' </summary>
    Private Shared Function Logged(text As String) As Boolean
        Return UI.Pump(3000, Function() UI.LogText().Contains(text))
    End Function

    ''' <summary>
    ''' On a servo whose node ID takes all four bytes (16777300 on CAN 2.0B).
    ''' </summary>
    <Fact>
    Public Sub CanFd_GetShowsTheServosSettings_AndSetThenGetTheNewOnes()
        ' The register settings 60=256 and 62=84 match the ID entered below, since 256 * 65536 +
        ' 84 = 16777300. In hex that is 0x1000054, which the ZrRP log line shows.
        Opened(Of frmCANFD)("CAN_FD", Function(f) f.btn_can_fd,
                            Sub(f, c)
                                c.num_id1.Value = 1
                                c.num_id2.Value = 16777300
                                c.btn_get_custom_can_param.PerformClick()
                                ' The reply comes back asynchronously, so the test waits for the
                                ' clock box to fill rather than reading it right after the click.
                                Assert.True(UI.Pump(3000, Function() c.textbox_CLK.Text = "80"))
                                Assert.True(Logged("ZrRP: ID1=0x1(1) ID2=0x1000054(16777300) "))
                                ' These are the values the simulated servo starts with. Later
                                ' steps change NQ1 and NQ2 and expect them back.
                                Assert.Equal({"2", "31", "8", "1", "15", "4", "1000"}, {c.textbox_Npre.Text, c.textbox_NQ1.Text, c.textbox_NQ2.Text, c.textbox_Dpre.Text, c.textbox_DQ1.Text, c.textbox_DQ2.Text, c.textbox_waittime.Text})
                                c.textbox_NQ1.Text = "63"
                                c.textbox_NQ2.Text = "16"
                                c.chk_fReturn.Checked = True
                                c.btn_set_custom_can_param.PerformClick()
                                ' Gives the set request time to complete before the get, so the
                                ' get reads the new values.
                                UI.Pump(300)
                                c.btn_get_custom_can_param.PerformClick()
                                ' The get empties the boxes at once. So the "63" awaited next must
                                ' come from the new reply, not from text left over from the
                                ' earlier get.
                                Assert.Equal("", c.textbox_NQ1.Text)
                                Assert.True(UI.Pump(3000, Function() c.textbox_NQ1.Text = "63"))
                                Assert.Equal("16", c.textbox_NQ2.Text)
                                Assert.True(c.chk_fReturn.Checked)
                                ' fEnable stays False because it was never checked before the set.
                                ' Only fReturn was set.
                                Assert.False(c.chk_fEnable.Checked)
                                c.btn_get_clock_list.PerformClick()
                                Assert.True(Logged("C=0x3(3) CLK0=80 CLK1=40 CLK2=20"))
                            End Sub, "106=1", "60=256", "62=84")
    End Sub

    ''' <summary>
    ''' Auto Confirm sets the settings, resets the servo and confirms them in FD+BRS; it ends on the
    ''' button that the servo's confirm reply calls for (fReturn 0: OK).
    ''' </summary>
    <Theory>
    <InlineData("confirm_fail=0", True)>
    <InlineData("confirm_fail=1", False)>
    Public Sub CanFd_AutoConfirm_EndsOnTheButtonOfTheServosConfirm(servo As String, confirmed As Boolean)
        Opened(Of frmCANFD)("CAN_FD", Function(f) f.btn_can_fd,
                            Sub(f, c)
                                c.num_id1.Value = 1
                                c.num_id2.Value = 16
                                c.btn_get_custom_can_param.PerformClick()
                                Assert.True(UI.Pump(3000, Function() c.textbox_CLK.Text = "80"))
                                c.chk_fEnable.Checked = True
                                c.chk_fReturn.Checked = True
                                c.chk_CANFD_auto_confirm.Checked = True
                                c.btn_set_custom_can_param.PerformClick()
                                ' Up to 12 seconds are allowed because the auto confirm sets the
                                ' values, resets the servo and then confirms. The wait ends when
                                ' either result button appears.
                                Assert.True(UI.Pump(12000, Function() c.btn_CANFD_AutoConfirm_Ok.Visible OrElse c.btn_CANFD_AutoConfirm_Fail.Visible))
                                ' With confirm_fail=1, the Fail button is the one expected to be
                                ' visible, so Ok must stay hidden.
                                Assert.Equal(confirmed, c.btn_CANFD_AutoConfirm_Ok.Visible)
                            End Sub, servo)
    End Sub

    <Fact>
    Public Sub BaudRateList_ListsTheRatesTheClockGives_AndTheOnePickedFillsTheBoxes()
        Opened(Of frmCANFD)("CAN_FD", Function(f) f.btn_can_fd,
                            Sub(f, c)
                                c.textbox_CLK.Text = "40"
                                Dim rows As List(Of String()) = Nothing
                                ' The handler is registered before the button press, because the
                                ' press is what opens the baud-rate dialog. It copies every row's
                                ' cell texts, then picks the 500 kbps, 87.5 % row and presses OK.
                                UI.OnDialog(Of frmBaudRateList)(Sub(d)
                                                                    rows = d.ListBaudRate.Items.Cast(Of ListViewItem)().Select(Function(r) r.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(x) x.Text).ToArray()).ToList()
                                                                    d.ListBaudRate.Items.Cast(Of ListViewItem)().First(Function(r) r.SubItems(1).Text = "500" AndAlso r.SubItems(2).Text = "87.5 %").Selected = True
                                                                    d.btn_ok.PerformClick()
                                                                End Sub)
                                c.btn_sel_norminal_baudrate.PerformClick()
                                ' 40 MHz / (pre * (1 + Q1 + Q2)) in kbps, sample point (1 + Q1) / (1 + Q1 + Q2),
                                ' tq = pre / 40 MHz.
                                For Each r As String() In rows
                                    ' Columns are 1 = rate in kbps, 2 = sample point, 3 to 5 =
                                    ' pre, Q1, Q2, and 6 = tq in ns. At 40 MHz one clock is 25 ns,
                                    ' hence pre * 25. Worked example: pre 2, Q1 34, Q2 5 gives
                                    ' 40000 / (2 * 40) = 500 kbps, a sample point of 35 / 40 =
                                    ' 87.5 %, and tq 50.0.
                                    Dim pre As Integer = CInt(r(3)), q1 As Integer = CInt(r(4)), q2 As Integer = CInt(r(5))
                                    Assert.Equal(CInt(40000 / (pre * (1 + q1 + q2))), CInt(r(1)))
                                    ' Every listed rate must come from this fixed set, and the two
                                    ' checks after the loop require both its lowest and highest
                                    ' entries.
                                    Assert.Contains(CInt(r(1)), {125, 150, 200, 250, 400, 500, 750, 800, 1000})
                                    Assert.Equal(((1 + q1) / (1 + q1 + q2) * 100).ToString("0.0") & " %", r(2))
                                    Assert.Equal((pre * 25).ToString("0.0"), r(6))
                                Next
                                Assert.Contains(rows, Function(r) r(1) = "125")
                                Assert.Contains(rows, Function(r) r(1) = "1000")
                                Dim picked As String() = rows.First(Function(r) r(1) = "500" AndAlso r(2) = "87.5 %")
                                ' The first row matching the pick supplies the pre, Q1 and Q2
                                ' values that OK must copy into the window's nominal boxes.
                                Assert.Equal({picked(3), picked(4), picked(5)}, {c.textbox_Npre.Text, c.textbox_NQ1.Text, c.textbox_NQ2.Text})
                                Assert.True(UI.Pump(2000, Function() c.text_baudrate.Text.StartsWith("N=500, 87.50%")))
                            End Sub)
    End Sub

    ''' <summary>
    ''' Picks a request in the protocol test window and presses its button once the window shows it.
    ''' </summary>
    Private Shared Sub Press(choice As RadioButton, button As Button)
        ' Checking the radio button is what makes the window show the matching send button. The
        ' wait allows for that change not being immediate.
        choice.Checked = True
        Assert.True(UI.Pump(2000, Function() button.Visible AndAlso button.Enabled))
        button.PerformClick()
    End Sub

    <Fact>
    Public Sub ProtocolTest_EachRequestGetsItsReply()
        Opened(Of frmProtocolTest)("PROTOCOL_TEST", Function(f) f.btn_protocol_test,
                                   Sub(f, p)
                                       p.text_uid.Text = UID
                                       p.num_addr1.Value = 62
                                       p.num_addr2.Value = 50
                                       p.num_bit.Value = 0
                                       p.num_bits.Value = 16
                                       Press(p.rb_ZGUu_get_uid_by_id, p.btn_ZGUu_get_UID_by_id)
                                       ' The simulated servo answers as ID2 16 and ID1 1, the same
                                       ' IDs the other logs in this test echo.
                                       Assert.True(Logged("ZUID: UID[" & UID & "]ID2=0x10(16) ID1=0x1(1) mode=0"))
                                       Press(p.rb_ZGid, p.btn_ZGid)
                                       Assert.True(Logged("ZRID: ID2=0x10(16) ID1=0x1(1) Addr=62 Bit=0 Bits=16 Value=0x10(16)"))
                                       Press(p.rb_ZGuu_get_reg_by_uid, p.btn_ZGuu_get_reg_by_uid)
                                       Assert.True(Logged("ZRuu: UID[" & UID & "]Addr=62 Bit=0 Bits=16 Value=0x10(16)"))
                                       Press(p.rb_V1_3_read_2_data_by_uid, p.btn_V1_3_read_2_data_by_uid)
                                       ' Register 62 holds 16 and register 50 holds 1, as the ZRID
                                       ' and ZRuu lines above and the ZKV1 line below also show.
                                       Assert.True(Logged("A1=0x3E(62) V1=0x10(16)A2=0x32(50) V2=0x1(1)"))
                                       Press(p.rb_V1_3_get_uid_by_id, p.btn_V1_3_get_uid_by_id)
                                       Assert.True(Logged("ZUVD: UID[" & UID & "]ID2=0x10(16) ID1=0x1(1)"))
                                       p.text_many_data.Text = "50,62"
                                       Press(p.rb_V1_5_ZKR1, p.btn_V1_5_ZKR1)
                                       ' The list "50,62" gives C=2, and the values come back in
                                       ' the order they were asked for.
                                       Assert.True(Logged("ZKV1: ID1=0x1(1) C=2 V[50]=1 V[62]=16"))
                                       ' A field written and read back: 4 bits from bit 4 of register 204.
                                       p.num_addr1.Value = 204
                                       ' Worked example: writing 9 into 4 bits starting at bit 4
                                       ' puts 9 << 4 = 0x90 into register 204. That matches the
                                       ' register read that follows.
                                       p.num_bit.Value = 4
                                       p.num_bits.Value = 4
                                       p.num_data1.Value = 9
                                       ' With write-and-read checked, the single button both
                                       ' writes the field and logs its read-back value.
                                       p.cb_write_and_read.Checked = True
                                       Press(p.rb_ZSXid, p.btn_ZSXid)
                                       Assert.True(Logged("Addr=204 Bit=4 Bits=4 Value=0x9(9)"))
                                       Assert.Equal(&H90, f.Read_Value(204))
                                       ' The UID seek shows the CRC16 of what it sends.
                                       p.num_send_len.Value = 4
                                       p.num_magic.Value = 130
                                       p.text_uid.Text = UID
                                       p.btn_send_seek_uid.Visible = True
                                       p.btn_send_seek_uid.PerformClick()
                                       ' The CRC appears in the window as soon as the button is
                                       ' pressed, with no wait, and it covers the bytes this send
                                       ' builds from the length, magic and UID set above.
                                       Assert.Equal("CRC16 = 557B", p.txt_crc.Text)
                                       ' V1.2 goes on the node ID and is answered there, "y" with the value.
                                       UI.PacketLog(True)
                                       Try
                                           ' 300 does not fit in one byte (0x12C), which is what
                                           ' this 10-bit-address request is for. num_data1 is
                                           ' still 9 from the field write above.
                                           p.num_addr1.Value = 300
                                           Press(p.rb_V1_2_write_10_bit_addr_1_data, p.btn_V1_2_write_10_bit_addr_1_data)
                                           Assert.True(Logged("RECV: (CAN) A:010 79 01 2C 01 09 00"))
                                       Finally
                                           UI.PacketLog(False)
                                       End Try
                                   End Sub)
    End Sub

    ''' <summary>
    ''' A protocol window opened from the protocol test window.
    ''' </summary>
    Private Shared Sub Version(Of T As Form)(button As Func(Of frmProtocolTest, Button), body As Action(Of frmMain, T))
        ' Reuses Opened with the protocol test switch, then presses the given button inside that
        ' window and looks up the form of type T it opened. The sub-window is closed in its own
        ' Finally, inside the cleanup Opened already does.
        Opened(Of frmProtocolTest)("PROTOCOL_TEST", Function(f) f.btn_protocol_test,
                                   Sub(f, p)
                                       button(p).PerformClick()
                                       Dim w As T = Application.OpenForms.OfType(Of T)().First()
                                       ' Gives the sub-window a short time to finish loading
                                       ' before the body sets its controls.
                                       UI.Pump(200)
                                       Try
                                           body(f, w)
                                       Finally
                                           w.Close()
                                       End Try
                                   End Sub)
    End Sub

    <Fact>
    Public Sub V1_9_ReadsTheRegistersAskedFor_ByIDsAndByUid()
        Version(Of frmProtocolV1_9)(Function(p) p.btn_V1_9,
                                    Sub(f, w)
                                        w.num_id2.Value = 16
                                        w.num_id1.Value = 1
                                        w.text_many_data.Text = "50,62"
                                        w.btn_send.PerformClick()
                                        ' Asked by ID2 and ID1, the servo returns registers 50 and
                                        ' 62 in the requested order.
                                        Assert.True(Logged("ZZTv: ID2=0x10(16), ID1=0x1(1) Reg[0x32(50)]=0x1(1), Reg[0x3E(62)]=0x10(16),, Len=OK"))
                                        w.rb_UID.Checked = True
                                        w.text_uid.Text = UID
                                        ' For the second request, UID addressing and read mode 1
                                        ' replace the IDs. Both log lines end with Len=OK.
                                        w.rb_R_mode_1.Checked = True
                                        w.btn_send.PerformClick()
                                        Assert.True(Logged("ZZTV: UID[" & UID & "], Mode=1 Reg[0x32(50)]=0x1(1), Reg[0x3E(62)]=0x10(16),, Len=OK"))
                                    End Sub)
    End Sub

    <Fact>
    Public Sub V2_1_WritesAFieldAndReadsItBack()
        Version(Of frmProtocolV2_1)(Function(p) p.btn_V2_1,
                                    Sub(f, w)
                                        w.num_id2.Value = 16
                                        w.num_id1.Value = 1
                                        w.chk_data_1.Checked = True
                                        w.num_addr1.Value = 204
                                        w.num_bit1.Value = 8
                                        w.num_bits1.Value = 8
                                        w.num_data1.Value = 18
                                        w.chk_x_mode.Checked = True
                                        w.btn_write.PerformClick()
                                        ' Worked example: 18 (0x12) written into 8 bits from bit 8
                                        ' gives 18 << 8 = 0x1200 in register 204, as the next
                                        ' assertion reads.
                                        Assert.True(Logged("ZbVi: ID2=0x10(16), ID1=0x1(1), Mode=0 Reg[0xCC(204):8:8]=0x12(18),, Len=OK"))
                                        Assert.Equal(&H1200, f.Read_Value(204))
                                        w.rb_UID.Checked = True
                                        w.text_uid.Text = UID
                                        w.num_bits1.Value = 4
                                        w.btn_read.PerformClick()
                                        ' Reading back only 4 bits from bit 8 keeps the low nibble
                                        ' of 0x12, so the value logged is 2.
                                        Assert.True(Logged("ZbVu: UID[" & UID & "], Mode=0 Reg[0xCC(204):8:4]=0x2(2),, Len=OK"))
                                    End Sub)
    End Sub

    <Fact>
    Public Sub V2_2_WritesARegisterAbove255AndReadsItBack()
        Version(Of frmProtocolV2_2)(Function(p) p.btn_V2_2,
                                    Sub(f, w)
                                        w.num_id1.Value = 1
                                        w.rb_2.Checked = True
                                        w.chk_data_1.Checked = True
                                        w.num_addr1.Value = 300
                                        w.num_data1.Value = 4321
                                        ' 4321 is 0x10E1, above one byte, so it is written into
                                        ' register 300, which itself needs more than 8 address
                                        ' bits.
                                        w.btn_write.PerformClick()
                                        ' Gives the write time to complete before the read request
                                        ' is sent.
                                        UI.Pump(300)
                                        w.btn_read.PerformClick()
                                        Assert.True(Logged("ZkV2: , ID1=0x1(1), Mode=0 Reg[0x12C(300)]=0x10E1(4321),, Len=OK"))
                                    End Sub)
    End Sub
End Class
