''' <summary>
''' The parameter window's jobs and the windows it opens, against the simulated servo.
''' </summary>
Public Class ParamWindowTests
    ''' <summary>
    ''' Sets a register through the window's custom set, as a user does with [CUSTOM] GETSET.
    ''' </summary>
    Private Shared Sub CustomSet(p As frmParam, addr As Integer, value As Integer)
        ' Set sends whatever the address and data boxes hold, so both are filled before the click.
        p.num_cus_addr.Value = addr
        p.num_cus_data.Value = value
        p.btn_cus_set.PerformClick()
    End Sub

    ''' <summary>
    ''' The parameter window with its custom get and set shown.
    ''' </summary>
    Private Shared Sub WithCustomGetSet(body As Action(Of frmMain, frmParam))
        Adapter.ParamWindow(Sub(f, p, a)
                                ' Update_Screen after the switch makes the custom controls appear;
                                ' the Finally hides them again even when the body fails.
                                IniSwitch(f, "CUSTOM", "GETSET", "Yes")
                                p.Update_Screen()
                                Try
                                    body(f, p)
                                Finally
                                    IniSwitch(f, "CUSTOM", "GETSET", "No")
                                End Try
                            End Sub)
    End Sub

    ''' <summary>
    ''' Opens Show1 from the parameter window and gives it a valid config through its dialog.
    ''' </summary>
    Private Shared Function Show1(p As frmParam, reverse As Boolean) As frmShow1
        ' The handler is registered before btn_config opens the config dialog. It fills every
        ' field so the config is valid, then presses OK.
        p.btn_show1.PerformClick()
        UI.OnDialog(Of frmShow1config)(Sub(d)
                                           d.chk_reverse.Checked = reverse
                                           d.num_ready_deg.Value = 30 : d.num_moving_deg.Value = 90
                                           d.num_accel_spd.Value = 10 : d.num_mov_spd.Value = 20
                                           d.num_max_speed_value.Value = 1000 : d.num_moving_step_deg.Value = 10
                                           d.num_delay_ready.Value = 0 : d.num_delay_top.Value = 0
                                           d.btn_ok.PerformClick()
                                       End Sub)
        ' xShow1Form is the window opened by btn_show1; it is returned after its config is set.
        p.xShow1Form.btn_config.PerformClick()
        Return p.xShow1Form
    End Function

    ''' <summary>
    ''' With no echo from the servo yet, zero is not known to be set, so Start stays disabled.
    ''' </summary>
    <Fact>
    Public Sub Show1_BeforeAnyEcho_StartStaysDisabled()
        Adapter.ParamWindow(Sub(f, p, a)
                                Dim s As frmShow1 = Show1(p, False)
                                UI.Pump(500)
                                ' Even after 500 ms, Start stays disabled.
                                Assert.False(s.btn_start.Enabled)
                                s.Close()
                            End Sub)
    End Sub

    ''' <summary>
    ''' Show1 on the servo's stream (12/24, then the echo 198 and the motor temperature 208, every
    ''' 100 ms), which Show1 resumes when it opens (32 = 0) after the scan has paused it. With
    ''' Reverse, the positions go out negated and read back as they were sent. The run time counts
    ''' from Start.
    ''' </summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub Show1_ZeroStartCountsACycleOnTheServosStream_AndStopEndsIt(reverse As Boolean)
        Adapter.ParamWindow(Sub(f, p, a)
                                Dim s As frmShow1 = Show1(p, reverse)
                                ' Waits for echo 0 and a motor temperature of 25, rounded to one
                                ' decimal, from the servo's stream.
                                Assert.True(UI.Pump(3000, Function() s.num_echo.Value = 0 AndAlso Math.Round(s.num_motor_temper.Value, 1) = 25))
                                ' Zero only works once it is enabled. After it, echo 1 and an
                                ' enabled Start must follow.
                                s.chk_enable_zero.Checked = True
                                s.btn_zero.PerformClick()
                                Assert.True(UI.Pump(3000, Function() s.num_echo.Value = 1 AndAlso s.btn_start.Enabled))
                                ' The cycle text and v_times are noted before Start, so a change
                                ' after Start proves a cycle ran.
                                Dim cycles As String = s.txt_cycle.Text
                                Dim times As Double = s.vShow1config.v_times, started As Date = Now
                                s.btn_start.PerformClick()
                                Assert.True(UI.Pump(10000, Function() s.txt_cycle.Text <> cycles))
                                ' v_times may grow by no more than the seconds since Start, which
                                ' shows it counts from Start.
                                Assert.InRange(s.vShow1config.v_times - times, 0, (Now - started).TotalSeconds)
                                s.btn_stop.PerformClick()
                                ' Stop must bring "STOP!" and echo 1 again.
                                Assert.True(UI.Pump(3000, Function() s.num_echo.Value = 1 AndAlso s.lbl_run_status.Text = "STOP!"))
                                s.btn_top.PerformClick()
                                UI.Pump(500)
                                ' 120 is the ready angle of 30 plus the moving angle of 90 given
                                ' in the config; with Reverse it reads back the same.
                                Assert.Equal(120D, Math.Round(s.num_position_now.Value, 1))
                                s.Close()
                            End Sub, "48=1", "46=100", "226=6156", "228=53446")
    End Sub

    <Fact>
    Public Sub CustomGetAndSet_OfARegisterAbove255_RoundTrip()
        WithCustomGetSet(Sub(f, p)
                             ' Address 300 does not fit in one byte. The data box is cleared so
                             ' that only Get can put 4321 back.
                             CustomSet(p, 300, 4321)
                             p.num_cus_data.Value = 0
                             p.btn_cus_get.PerformClick()
                             Assert.Equal(4321D, p.num_cus_data.Value)
                         End Sub)
    End Sub

    ''' <summary>
    ''' The value the window lists for the register of this name.
    ''' </summary>
    Private Shared Function Listed(p As frmParam, name As String) As String
        ' Column 2 holds the name and column 3 the value. First throws if no row has that name.
        Return p.ListParam.Items.Cast(Of ListViewItem)().First(Function(r) r.SubItems(2).Text = name).SubItems(3).Text
    End Function

    <Fact>
    Public Sub ReadListsTheServosValues_AndAValueWrittenInItsDialogReachesTheServo()
        Adapter.ParamWindow(Sub(f, p, a)
                                Assert.Equal("1", Listed(p, "SERVO_ID"))
                                Assert.Equal("16", Listed(p, "NODE_ID"))
                                ' After 204 is written directly and Read runs, USER/1 shows 321,
                                ' so that row holds register 204.
                                f.Write_Command(204, 321)
                                p.btn_read.PerformClick()
                                Assert.Equal("321", Listed(p, "USER/1"))
                                ' The handler is registered before the double-click opens
                                ' frmValue; it sends 4321 and closes the dialog.
                                UI.OnDialog(Of frmValue)(Sub(d)
                                                             d.num_value.Value = 4321
                                                             d.btn_send.PerformClick()
                                                             d.Close()
                                                         End Sub)
                                ' Clearing the selection leaves USER/1 as the only selected row
                                ' for the double-click.
                                p.ListParam.SelectedIndices.Clear()
                                p.ListParam.Items.Cast(Of ListViewItem)().First(Function(r) r.SubItems(2).Text = "USER/1").Selected = True
                                UI.DoubleClick(p.ListParam)
                                ' The servo holds 4321 as soon as the dialog is done; the list
                                ' must show it within 2000 ms.
                                Assert.Equal(4321, f.Read_Value(204))
                                Assert.True(UI.Pump(2000, Function() Listed(p, "USER/1") = "4321"))
                            End Sub)
    End Sub

    <Fact>
    Public Sub SaveResetAndDefaults_AskFirst_ThenActOnTheServo()
        Adapter.ParamWindow(Sub(f, p, a)
                                Dim asked As String = Nothing
                                f.Write_Command(204, 1234)
                                ' Each OnMessageBox call records the question and gives the answer
                                ' passed to it.
                                UI.OnMessageBox(Sub(t) asked = t, "Yes")
                                p.btn_save.PerformClick()
                                Assert.Equal("Do you want save parameter ?", asked)
                                f.Write_Command(204, 99)
                                UI.OnMessageBox(Sub(t) asked = t, "No")
                                ' With "No", the reset does nothing and 204 stays 99.
                                p.btn_reset.PerformClick()
                                Assert.Equal(99, f.Read_Value(204))
                                UI.OnMessageBox(Sub(t) asked = t, "Yes")
                                ' With "Yes", the reset brings back the 1234 saved earlier.
                                p.btn_reset.PerformClick()
                                Assert.Equal("Do you want reset this servo ?", asked)
                                Assert.Equal(1234, f.Read_Value(204))
                                UI.OnMessageBox(Sub(t) asked = t, "Yes")
                                ' Defaults set 204 to 0.
                                p.btn_default.PerformClick()
                                Assert.Equal("Do you want change all values to default value ?", asked)
                                Assert.Equal(0, f.Read_Value(204))
                            End Sub)
    End Sub

    <Fact>
    Public Sub SaveParamToFile_WritesTheListShown()
        Adapter.ParamWindow(Sub(f, p, a)
                                Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "list-" & Guid.NewGuid().ToString("N") & ".cpa")
                                Dim shown As String = Nothing
                                UI.OnFileDialog(p.dialog_save_param_to_file, file)
                                UI.OnMessageBox(Sub(t) shown = t)
                                Assert.True(p.btn_save_param_to_file.Enabled)
                                p.btn_save_param_to_file.PerformClick()
                                Assert.Equal("Save OK: " & file, shown)
                                Dim text As String = IO.File.ReadAllText(file)
                                ' Each saved row starts with the name and value shown in the list.
                                Assert.Contains("NODE_ID,16,", text)
                                Assert.Contains("SERVO_ID,1,", text)
                            End Sub)
    End Sub

    <Fact>
    Public Sub TestWindow_MovesTurnsSetsZero_AndCycles()
        Adapter.ParamWindow(Sub(f, p, a)
                                p.btn_test.PerformClick()
                                Dim t As frmTest = p.xTestForm
                                Try
                                    ' One press of the right button puts 10922 in register 30.
                                    t.btn_a_Right.PerformClick()
                                    Assert.Equal(10922, f.Read_Value(30))
                                    t.rb_turn_mode.Checked = True
                                    t.num_turn.Value = 3
                                    ' In turn mode, setting 3 turns writes 3 to register 36.
                                    t.btn_set_turn.PerformClick()
                                    Assert.Equal(3, f.Read_Value(36))
                                    t.btn_t_left.PerformClick()
                                    ' 65536 - 2730 = 62806 is -2730 held as an unsigned 16-bit
                                    ' value.
                                    Assert.Equal(65536 - 2730, f.Read_Value(30))
                                    Dim shown As String = Nothing
                                    UI.OnMessageBox(Sub(m) shown = m)
                                    t.chk_enable_zero.Checked = True
                                    ' Set zero needs enabling; it shows a reminder to save and
                                    ' writes 1 to register 174.
                                    t.btn_set_zero.PerformClick()
                                    Assert.Equal("You need save after Set Zero.", shown)
                                    Assert.Equal(1, f.Read_Value(174))
                                    t.rb_servo_mode.Checked = True
                                    ' With a 50 ms interval, the run counter reaches 2 within 3000
                                    ' ms.
                                    t.num_simple_test_interval_msec.Value = 50
                                    t.chk_simple_test.Checked = True
                                    Assert.True(UI.Pump(3000, Function() t.txt_run_counter.Text = "2"))
                                    t.chk_simple_test.Checked = False
                                    ' After the test stops, the position is one of the three
                                    ' values the cycle uses.
                                    Assert.Contains(f.Read_Value(30), {8192, 10922, 5462})
                                Finally
                                    ' The Finally closes the test window even when a check fails.
                                    t.Close()
                                End Try
                            End Sub)
    End Sub
End Class
