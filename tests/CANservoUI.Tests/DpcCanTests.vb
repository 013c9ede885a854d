Imports System.Drawing
Imports System.Text.RegularExpressions

''' <summary>
''' frmMain's adapter tools: reset, stay connected and the serial console, against the
''' serial-adapter stand-in.
''' </summary>
Public Class DpcCanTests

    ''' <summary>
    ''' Counts literal occurrences. Regex.Escape keeps the hex text from being read as pattern
    ''' syntax, and matches don't overlap, so a log holding three frames that start "09 4B 50" gives
    ''' 3 for that text.
    ''' </summary>
    Private Shared Function Count(log As String, what As String) As Integer
        Return Regex.Matches(log, Regex.Escape(what)).Count
    End Function

    <Fact>
    Public Sub ResetDpcCan_RestartsTheAdapter_AndLeavesTheProgramConnected()
        Adapter.Connected(Sub(f, a)
                              ' PerformClick only raises Click on a control that can be selected,
                              ' which needs it visible, so each hidden control is shown before it
                              ' is clicked.
                              f.btn_reset_dpc_can.Visible = True
                              f.btn_reset_dpc_can.PerformClick()
                              ' The reset runs on a timer, and that timer switching itself off
                              ' marks its end; it must do so within 5000 ms.
                              Assert.True(UI.Pump(5000, Function() Not f.timer_reset_dpc_can.Enabled))
                              Assert.True(f.btnClose.Enabled)
                              ' Assert.Equal on the whole text means the log box holds only this
                              ' one line once the reset is over.
                              Assert.Equal(a.Port & ": 3.1 B1T0", f.text_log.Text)
                              Assert.Contains("restart", a.Log())
                              ' Exactly two version requests must be in the adapter's log; any
                              ' further request fails the test.
                              Assert.Equal(2, Count(a.Log(), "version asked"))
                          End Sub)
    End Sub

    <Fact>
    Public Sub StayConnected_ReopensThePortAfterItsInterval_AndTheServoStillAnswers()
        Adapter.Connected(Sub(f, a)
                              ' With an interval of 1 second, the reopen falls well inside the
                              ' 6000 ms wait. WriteRead_Params(False) loads the settings into the
                              ' form, and the port box is then set back to the adapter's port.
                              WriteRead_Value(True, "DPC-CAN", "Stay Interval sec", "1", "")
                              f.WriteRead_Params(False)
                              f.cb_SerialPort.Text = a.Port
                              f.chk_stay_connected.Visible = True
                              f.chk_stay_connected.Checked = True
                              Try
                                  ' A second version request marks the reopen. The Finally unticks
                                  ' the box and puts the interval back to 3600 even when the wait
                                  ' fails, so later tests don't see the port reopen every second.
                                  Assert.True(UI.Pump(6000, Function() Count(a.Log(), "version asked") >= 2))
                              Finally
                                  f.chk_stay_connected.Checked = False
                                  WriteRead_Value(True, "DPC-CAN", "Stay Interval sec", "3600", "")
                                  f.WriteRead_Params(False)
                              End Try
                              Assert.True(f.btnClose.Enabled)
                              ' Register 62 read over CAN 2.0A must give 16 after the speed is
                              ' set, which shows the servo still answers through the reopened
                              ' port.
                              f.btn_set_can_speed.PerformClick()
                              Assert.Equal(16, f.Read_Value(62, xProtocol.xCAN20A, 1, 16))
                          End Sub)
    End Sub

    <Fact>
    Public Sub SerialConsole_SendsFramedOrDirect_AndShowsWhatComesBack()
        Adapter.Connected(Sub(f, a)
                              ' With chk_read ticked, replies appear in txt_serial_result; the
                              ' Finally unticks it and direct mode whatever the checks do.
                              f.chk_read.Visible = True
                              f.chk_read.Checked = True
                              Try
                                  f.btn_send_serial.Visible = True
                                  f.txt_serial_send.Text = "4B 50 33 54 10 00 05"
                                  f.btn_send_serial.PerformClick()
                                  Assert.True(UI.Pump(2000, Function() f.txt_serial_result.Text.Contains("4B 50 33 54 20 4F 4B")))
                                  ' In framed mode the log shows 09 before the typed bytes, and
                                  ' the space after them requires the last typed byte to be logged
                                  ' whole.
                                  Assert.Contains("CRC-8 frame: 09 4B 50 33 54 10 00 05 ", a.Log())
                                  ' Direct mode sends the typed bytes as they stand, without the
                                  ' CRC-8 frame.
                                  f.chk_serial_direct.Checked = True
                                  f.txt_serial_send.Text = "02 56 53 00 00 00 00 03"
                                  f.btn_send_serial.PerformClick()
                                  Assert.True(UI.Pump(2000, Function() f.txt_serial_result.Text.Contains("04 10 1F")))
                                  ' Who-are-you goes out every second on its own: only other frames count.
                                  Dim others As Func(Of Integer) = Function() Count(a.Log(), "CRC-8 frame") - Count(a.Log(), "09 4B 57 41 55")
                                  ' The baseline is taken after both good sends, so only frames
                                  ' caused by the bad inputs can change the count.
                                  Dim before As Integer = others()
                                  ' An empty text, a non-hex text and a lone digit must each send
                                  ' nothing; the 300 ms pump gives any stray send time to reach
                                  ' the log.
                                  For Each bad As String In {"", "zz", "4"}
                                      f.txt_serial_send.Text = bad
                                      f.btn_send_serial.PerformClick()
                                  Next
                                  UI.Pump(300)
                                  Assert.Equal(before, others())
                              Finally
                                  f.chk_serial_direct.Checked = False
                                  f.chk_read.Checked = False
                              End Try
                              ' Once the console boxes are unticked, timer_read_serial_fast is
                              ' expected to be running.
                              Assert.True(f.timer_read_serial_fast.Enabled)
                          End Sub)
    End Sub

    <Fact>
    Public Sub AutoSend_RepeatsTheCommandUntilUnticked()
        Adapter.Connected(Sub(f, a)
                              ' Auto-send repeats whatever is in the send box, so this command
                              ' must show up at least three times within 3000 ms.
                              f.txt_serial_send.Text = "4B 50 33 54 10 00 05"
                              f.chk_send_repeat.Visible = True
                              f.chk_send_repeat.Checked = True
                              Assert.True(UI.Pump(3000, Function() Count(a.Log(), "09 4B 50 33 54") >= 3))
                              f.chk_send_repeat.Checked = False
                              ' The 200 ms pump lets a send already under way land before the
                              ' count is taken; no further copy may appear in the next 500 ms.
                              UI.Pump(200)
                              Dim sent As Integer = Count(a.Log(), "09 4B 50 33 54")
                              UI.Pump(500)
                              Assert.Equal(sent, Count(a.Log(), "09 4B 50 33 54"))
                          End Sub)
    End Sub

    <Fact>
    Public Sub Dpc20PinControls_SendTheirCommandOnce_WithACorrectCrc8()
        Adapter.Connected(Sub(f, a)
                              ' Each of the six ticks sends its command once with 01. Unticking
                              ' chk_3pin_tx_inv then sends the same command with 00, so that box
                              ' gives two different frames.
                              For Each c As CheckBox In {f.chk_3pin_tx_inv, f.chk_3pin_rx_inv, f.chk_3pin_break, f.chk_3pin_tx_on, f.chk_3pin_tx_off, f.chk_9xxx}
                                  c.Checked = True
                              Next
                              f.chk_3pin_tx_inv.Checked = False
                              ' The three buttons send one command each.
                              For Each b As Button In {f.btn_pin3_pwm_input, f.btn_pin4_pwm_input, f.btn_connect_9xxx}
                                  b.Visible = True
                                  b.PerformClick()
                              Next
                              UI.Pump(300)
                              Dim log As String = a.Log()
                              ' The stand-in logs a CRC-8 frame only when its CRC-8 is right.
                              For Each frame As String In {"4B 50 33 49 01", "4B 50 33 52 01", "4B 50 33 42 01", "4B 50 33 4F 01", "4B 50 33 46 01", "4B 50 33 39 01", "4B 50 33 49 00", "4B 50 33 50", "4B 50 34 50", "4B 50 33 43 09"}
                                  Assert.Equal(1, Count(log, "CRC-8 frame: 09 " & frame & " "))
                              Next
                          End Sub)
    End Sub

    <Fact>
    Public Sub AutoPwmTests_StepThePulseWidth_UntilUnticked()
        Adapter.Connected(Sub(f, a)
                              ' Each box runs alone. It stays ticked until at least four frames
                              ' for its own pin ("33" for the 3-pin box, "34" for the 4-pin one)
                              ' are logged, and is unticked before the next box starts.
                              For Each c As CheckBox In {f.chk_3pin_pwm_test, f.chk_4pin_pwm_test}
                                  c.Checked = True
                                  Assert.True(UI.Pump(5000, Function() Count(a.Log(), "09 4B 50 " & If(c Is f.chk_3pin_pwm_test, "33", "34") & " 54") >= 4))
                                  c.Checked = False
                              Next
                              Dim log As String = a.Log()
                              ' Each of the three widths must appear for both pins, so both tests
                              ' stepped through all of them.
                              For Each width As String In {"40 1F 14", "70 17 14", "A0 0F 14"}   ' 2000, 1500, 1000 us
                                  Assert.Contains("09 4B 50 33 54 " & width, log)
                                  Assert.Contains("09 4B 50 34 54 " & width, log)
                              Next
                              UI.Pump(200)
                              Dim sent As Integer = Count(a.Log(), "09 4B 50")
                              ' For 1200 ms no frame beginning "09 4B 50" may be added. That count
                              ' takes in every such frame, not only the PWM ones, so nothing of
                              ' that kind may be sent.
                              UI.Pump(1200)
                              Assert.Equal(sent, Count(a.Log(), "09 4B 50"))
                          End Sub)
    End Sub

    <Fact>
    Public Sub Connect57_TriesUntilTheServoAnswers_ThenShowsConnected()
        Adapter.Connected(Sub(f, a)
                              f.chk_connect_57.Checked = True
                              ' The connecting timer stops once the servo answers. "try 1" in the
                              ' log shows the first try succeeded, and the button turns blue.
                              Assert.True(UI.Pump(3000, Function() Not f.timer_57_connecting.Enabled))
                              Assert.Equal(Color.Blue, f.btn_connected.BackColor)
                              Assert.Contains("5/7xxx connected: try 1, 0 ms disconnected", UI.LogText())
                              Assert.Contains("CRC-8 frame: 09 4B 50 33 43 39 ", a.Log())
                              f.chk_connect_57.Checked = False
                          End Sub)
        ' Here the main window runs without Adapter.Connected. After 500 ms the timer must still
        ' be on and the button red; unticking at the end stops the tries.
        UI.Run(Sub()
                   ' With no adapter to answer, it keeps trying.
                   Dim f As frmMain = UI.Main()
                   f.chk_connect_57.Checked = True
                   UI.Pump(500)
                   Assert.True(f.timer_57_connecting.Enabled)
                   Assert.Equal(Color.Red, f.btn_connected.BackColor)
                   f.chk_connect_57.Checked = False
               End Sub)
    End Sub

    <Fact>
    Public Sub SendLcdParam_SendsTheGainsAndTheRegistersTicked_SixTimesEach()
        Adapter.Connected(Sub(f, a)
                              ' The DPC-20 switch is on only for this test; the Finally turns it
                              ' off even when a check fails.
                              IniSwitch(f, "TEST", "DPC-20", "Yes")
                              Try
                                  ' Gains go out as four bytes, low byte first: p gain 120 gives
                                  ' 78 00 00 00 at 10, and c gain 300 = 0x012C gives 2C 01 00 00
                                  ' at 16.
                                  f.num_p_gain.Value = 120
                                  f.num_i_gain.Value = 7
                                  f.num_d_gain.Value = 0
                                  f.num_c_gain.Value = 300
                                  ' Row 1 is unticked, so it is a one-register "p" frame: address
                                  ' 5 and value 1000 = 0x03E8 give "70 05 E8 03". Row 2 is ticked,
                                  ' so it is a two-register "P" frame: address 40 = 0x28 and value
                                  ' 2 give "50 28 02 00 00 00".
                                  f.num_dpc20_a1.Value = 5
                                  f.num_dpc20_v1.Value = 1000
                                  f.chk_dpc20_r1.Checked = False
                                  f.num_dpc20_a2.Value = 40
                                  f.num_dpc20_v2.Value = 2
                                  f.chk_dpc20_r2.Checked = True
                                  f.btn_send_lcd_param.PerformClick()
                                  UI.Pump(300)
                                  ' ":", "P" (two registers) or "p" (one), the address, the value low byte first.
                                  For Each frame As String In {"50 10 78 00 00 00", "50 12 07 00 00 00", "50 14 00 00 00 00", "50 16 2C 01 00 00", "70 05 E8 03", "50 28 02 00 00 00"}
                                      ' Every frame must be logged exactly six times. The vbLf
                                      ' ending each logged frame keeps a frame that is the start
                                      ' of a longer one from being counted.
                                      Assert.Equal(6, Count(a.Log(), "LCD frame: " & frame & vbLf))
                                  Next
                              Finally
                                  IniSwitch(f, "TEST", "DPC-20", "No")
                              End Try
                          End Sub)
    End Sub
End Class
