' Runs a screen that commands one servo over the selected CAN protocol and shows its live state.
' Values arriving through the shared x_frmParam form (flags in f_param, values in a_param,
' timestamps in a_time) are consumed by Process1 and timer_update_Tick, and each flag is cleared
' once read. Position pairs are decoded into degrees and kept in a circular buffer for the chart.
' While a run is wanted, they are fed to vShow1config.process, whose speed, ramp-time and target
' outputs are written back to the servo. Buttons send direct moves and start, stop and zero
' writes, after which Update_Screen recomputes which buttons are enabled; settings and run
' counters are stored per servo ID and node ID pair.
Imports System.Windows.Forms.DataVisualization.Charting
' This is reuse of old test screen
Public Class frmShow1
    Public index_of_servo As Long = -1
    Public index_of_baudrate As Integer = -1
    Public fromParam As Boolean = False
    Public x_frmParam As frmParam

    Public vShow1config As New Show1Config_t ' config for show1 form

    ''' <summary>
    ''' The rf_ flags are recomputed from v_echo on every Update_Screen call, so any value written
    ''' to them elsewhere is overwritten there.
    ''' </summary>
    Public rf_zero_ok As Boolean = False  ' status from servo
    Public rf_running As Boolean = False

    ''' <summary>
    ''' Set by Start, and cleared by Stop, an echo drop or the 5-second echo watchdog. It also
    ''' decides whether Process or the update timer drives Process1.
    ''' </summary>
    Public f_want_run As Boolean = False  ' user want to run

    ''' <summary>
    ''' Starts at -1, which counts as non-zero in the emergency test in Process1, so a first echo of
    ''' 0 while a run is wanted also stops the run.
    ''' </summary>
    Public v_last_echo As Integer = -1  'last monitor reg #198
    Public v_echo As Integer = 0  'last monitor reg #198, no bits set until the first echo
    Public c_echo As Long = 0 'how many echo
    Public f_echo As Boolean = False ' flag to show new echo
    Public f_Emergency_stop As Boolean = False ' system is stop because emergency (initial when start)
    Public v_speed As Double = 0 ' current speed

    Public c_write As Long = 0

    ''' <summary>
    ''' Baseline sizes are captured on the first graph tick; until then, resizing the form leaves
    ''' the chart alone.
    ''' </summary>
    Dim f_size_checked As Boolean = False
    Dim size_w0 As Double
    Dim size_h0 As Double
    Dim size_chart_w0 As Double
    Dim size_chart_h0 As Double

    Public v_pos_deg As Double = -1 ' position of servo

    ''' <summary>
    ''' TimeLast is the time of the last automatic step, reset on Start so the first step's elapsed
    ''' time counts from the click; T_echo feeds the 5-second watchdog that f_valid_echo arms.
    ''' </summary>
    Dim TimeLast As DateTime = Now
    Dim T_echo As DateTime = Now
    Dim f_valid_echo As Boolean = False

    ''' <summary>
    ''' Circular chart buffer: add_position writes arrival times into a_pos_x and angles into
    ''' a_pos_y at index_pos, while a_pos_x0 is scratch space for plotted X values and count_pos is
    ''' how many slots hold data.
    ''' </summary>
    Dim a_pos_x0(6002) As Double
    Dim a_pos_x(6002) As DateTime
    Dim a_pos_y(6002) As Single
    Dim index_pos As Integer = 0
    Dim count_pos As Integer = 0
    ''' <summary>
    ''' Reads (fSave False) or writes (fSave True) four run counters in files whose names start with
    ''' Show1_&lt;servo&gt;_&lt;node&gt;-, so each servo and node pair keeps its own counts and
    ''' times.
    ''' </summary>
    Sub Show1Counter(ByVal fSave As Boolean)
        Dim l_servo_ini As String
        l_servo_ini = "Show1_" & num_servo_id.Value.ToString & "_" & num_node_id.Value.ToString & "-"

        '// Count the current number of successful cycle
        FileCounter(fSave, l_servo_ini & "Counter.ini", vShow1config.v_count)
        '// Count the total number of successful cycle
        FileCounter(fSave, l_servo_ini & "Counter_Total.ini", vShow1config.n_total_count)
        '// Time run too
        FileCounter(fSave, l_servo_ini & "Time.ini", vShow1config.v_times)
        '// Total Time run too
        FileCounter(fSave, l_servo_ini & "Time_Total.ini", vShow1config.v_total_times)
    End Sub
    ''' <summary>
    ''' Called after each button action and on every update tick, so enablement always follows the
    ''' latest echo bits, f_want_run and f_Emergency_stop.
    ''' </summary>
    Sub Update_Screen()
        ' Bit 0 of the echo register means zero is set, and bit 1 means running. Because v_echo
        ' starts at 0, neither bit reads as set until the first echo arrives.
        rf_zero_ok = ((v_echo And &H1) <> 0)  ' status from servo
        rf_running = ((v_echo And &H2) <> 0)

        lbl_zero_ok.Visible = rf_zero_ok
        lbl_running.Visible = rf_running
        lbl_stop.Visible = f_Emergency_stop
        Dim f_user_sync As Boolean = False
        Dim f_move_distance As Boolean = False
        Dim f_move_time As Boolean = False

        f_user_sync = (cb_protocol.Text = "DroneCAN")

        ' Start needs no run in progress, the zero bit echoed and vShow1config.canStart approving
        ' the current angle, while Stop is always enabled.
        btn_start.Enabled = ((Not f_want_run) And rf_zero_ok) And vShow1config.canStart(v_pos_deg)
        btn_stop.Enabled = True
        btn_config.Enabled = Not f_want_run
        chk_enable_zero.Enabled = Not f_want_run
        btn_zero.Enabled = (Not f_want_run) And chk_enable_zero.Checked

        ' Jog works whenever nothing is running, even before zero is set or after an emergency;
        ' top and bottom also need the zero bit and no emergency stop.
        btn_jog_up.Enabled = (Not f_want_run And Not rf_running)
        btn_jog_down.Enabled = (Not f_want_run And Not rf_running)
        btn_top.Enabled = (Not f_want_run) And (Not f_Emergency_stop) And rf_zero_ok And Not rf_running
        btn_bottom.Enabled = (Not f_want_run) And (Not f_Emergency_stop) And rf_zero_ok And Not rf_running
        num_position_now.Value = v_pos_deg
        num_position_now.Refresh()
        num_echo.Value = v_echo
        '// list count and total
        txt_cycle.Text = vShow1config.v_count.ToString & ", " & vShow1config.n_total_count.ToString
        ' The flag is cleared after one save, so the counter files are written once per request
        ' rather than on every refresh.
        If vShow1config.r_save_counter Then
            Call Show1Counter(True)
            vShow1config.r_save_counter = False
        End If

        txt_running_time.Text = get_string_from_seconds(vShow1config.v_times) & "," & get_string_from_seconds(vShow1config.v_total_times)
    End Sub
    ''' <summary>
    ''' Formats seconds as h:mm:ss, with hours unbounded; for example, 3725.4 rounds to 3725, which
    ''' gives 1 hour, 2 minutes and 5 seconds, shown as "1:02:05".
    ''' </summary>
    Function get_string_from_seconds(ByVal t As Double) As String
        Dim sec As Long
        Dim hour, min, sec_sec As Long
        sec = CInt(t)
        hour = sec \ 3600
        min = (sec - hour * 3600) \ 60
        sec_sec = (sec - hour * 3600 - min * 60)
        Return hour.ToString & ":" & min.ToString("00") & ":" & sec_sec.ToString("00")
    End Function


    ''' <summary>
    ''' Loads the caller's protocol and IDs into the controls, which get_comm later reads back for
    ''' every command.
    ''' </summary>
    Sub Setup(ByVal protocol As modCANprotocol.xProtocol, ByVal servo_id As Long, ByVal node_id As Long)
        ' Only the three listed protocols change the combo text; any other value leaves it as it
        ' was.
        If (protocol = modCANprotocol.xProtocol.xCAN20A) Then cb_protocol.Text = "CAN 2.0A"
        If (protocol = modCANprotocol.xProtocol.xCAN20B) Then cb_protocol.Text = "CAN 2.0B"
        If (protocol = modCANprotocol.xProtocol.xDroneCAN) Then cb_protocol.Text = "DroneCAN"
        Try
            ' Any exception while setting the control is swallowed, so Setup itself does not fail
            ' on an unusable ID.
            num_node_id.Value = node_id
        Catch ex As Exception
        End Try
        Try
            ' Only the low 8 bits of the servo ID are kept; for example, 300 becomes 44.
            num_servo_id.Value = servo_id And 255
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The protocol is set only when the combo text matches one of the three names, otherwise the
    ''' caller's value stays, and every caller here starts it at xCAN20A.
    ''' </summary>
    Sub get_comm(ByRef protocol As modCANprotocol.xProtocol, ByRef servo_id As Integer, ByRef node_id As Long)
        node_id = num_node_id.Value

        servo_id = num_servo_id.Value
        If (cb_protocol.Text = "CAN 2.0A") Then protocol = modCANprotocol.xProtocol.xCAN20A
        If (cb_protocol.Text = "CAN 2.0B") Then protocol = modCANprotocol.xProtocol.xCAN20B
        If (cb_protocol.Text = "DroneCAN") Then protocol = modCANprotocol.xProtocol.xDroneCAN
    End Sub

    ''' <summary>
    ''' Saves (fSave True) or restores every Show1Config_t field under the section
    ''' Show1Config:ID1/ID2, so each servo and node pair has its own settings. One key list serves
    ''' both directions, so a key renamed here no longer finds values saved under the old name.
    ''' </summary>
    Public Sub SaveRestore_Show1Config(ByVal fSave As Boolean, ByVal ID1 As Integer, ByVal ID2 As Integer, ByRef V As Show1Config_t)
        Dim cConfig As String = "Show1Config:" & ID1.ToString & "/" & ID2.ToString
        WriteRead_Value(fSave, cConfig, "ReadyDeg", V.vReadyDeg, 0)
        WriteRead_Value(fSave, cConfig, "MovingDeg", V.vMovDeg, 0)
        WriteRead_Value(fSave, cConfig, "AccelDeg", V.vUpDeg, 0)
        WriteRead_Value(fSave, cConfig, "DecDeg", V.vDownDeg, 0)
        WriteRead_Value(fSave, cConfig, "AccelSpd", V.vAccelSpd, 0)
        WriteRead_Value(fSave, cConfig, "NormalSpd", V.vNormalSpd, 0)
        WriteRead_Value(fSave, cConfig, "DecSpd", V.vDecSpd, 0)
        WriteRead_Value(fSave, cConfig, "JogUpSpd", V.vJogUpSpd, 5)
        WriteRead_Value(fSave, cConfig, "JogDownSpd", V.vJogDownSpd, 5)
        WriteRead_Value(fSave, cConfig, "JogMovDeg", V.vJogMovDeg, 10)
        WriteRead_Value(fSave, cConfig, "SpeedMaxValue", V.vSpeedMaxValue, 0)
        WriteRead_Value(fSave, cConfig, "fReverse", V.fReverse, False)
        WriteRead_Value(fSave, cConfig, "MovingStepDeg", V.vMovingStepDeg, 0)
        WriteRead_Value(fSave, cConfig, "TimeSpeedUpAccel", V.vTimeAccelSpeedUp, 1000)
        WriteRead_Value(fSave, cConfig, "TimeSpeedDownAccel", V.vTimeAccelSpeedDown, 1000)
        WriteRead_Value(fSave, cConfig, "TimeSpeedUpMoving", V.vTimeMovingSpeedUp, 1000)
        WriteRead_Value(fSave, cConfig, "TimeSpeedDownMoving", V.vTimeMovingSpeedDown, 1000)
        WriteRead_Value(fSave, cConfig, "TimeSpeedUpDec", V.vTimeDecSpeedUp, 1000)
        WriteRead_Value(fSave, cConfig, "TimeSpeedDownDec", V.vTimeDecSpeedDown, 1000)
        WriteRead_Value(fSave, cConfig, "TimeSpeedUpJog", V.vTimeJogSpeedUp, 1000)
        WriteRead_Value(fSave, cConfig, "TimeSpeedDownJog", V.vTimeJogSpeedDown, 1000)
        WriteRead_Value(fSave, cConfig, "DelayReady", V.v_delay_ready, 3)
        WriteRead_Value(fSave, cConfig, "DelayTop", V.v_delay_top, 3)
        WriteRead_Value(fSave, cConfig, "DelaySleep", V.v_delay_sleep, 3)
        WriteRead_Value(fSave, cConfig, "CountMax", V.v_count_max, 100)
        WriteRead_Value(fSave, cConfig, "TimeMax", V.v_time_max, 600)
        WriteRead_Value(fSave, cConfig, "SpeedUpStepDeg", V.vSpeedUpStepDeg, 50)
        WriteRead_Value(fSave, cConfig, "SpeedDownStepDeg", V.vSpeedDownStepDeg, 50)
        WriteRead_Value(fSave, cConfig, "TopMarginDeg", V.vTopMarginDeg, 50)
        WriteRead_Value(fSave, cConfig, "Read1", V.f_read(0), False)
        WriteRead_Value(fSave, cConfig, "Read2", V.f_read(1), False)
        WriteRead_Value(fSave, cConfig, "Read3", V.f_read(2), False)
        WriteRead_Value(fSave, cConfig, "Read4", V.f_read(3), False)
        WriteRead_Value(fSave, cConfig, "Read5", V.f_read(4), False)
        WriteRead_Value(fSave, cConfig, "Read1A", V.n_read(0, 0), 0)
        WriteRead_Value(fSave, cConfig, "Read1B", V.n_read(0, 1), 0)
        WriteRead_Value(fSave, cConfig, "Read2A", V.n_read(1, 0), 0)
        WriteRead_Value(fSave, cConfig, "Read2B", V.n_read(1, 1), 0)
        WriteRead_Value(fSave, cConfig, "Read3A", V.n_read(2, 0), 0)
        WriteRead_Value(fSave, cConfig, "Read3B", V.n_read(2, 1), 0)
        WriteRead_Value(fSave, cConfig, "Read4A", V.n_read(3, 0), 0)
        WriteRead_Value(fSave, cConfig, "Read4B", V.n_read(3, 1), 0)
        WriteRead_Value(fSave, cConfig, "Read5A", V.n_read(4, 0), 0)
        WriteRead_Value(fSave, cConfig, "Read5B", V.n_read(4, 1), 0)
        WriteRead_Value(fSave, cConfig, "DisplaySec", V.v_display_sec, 0)
    End Sub

    ''' <summary>
    ''' Config and counters are read for whatever IDs the controls hold at this moment, so Setup
    ''' must already have set them. Command &amp;H20 with value 0 is sent before the three timers
    ''' start.
    ''' </summary>
    Private Sub frmShow1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '  get the comm info
        Call SaveRestore_Show1Config(False, num_servo_id.Value, num_node_id.Value, vShow1config)
        Call Show1Counter(False) '// Get the current number of successful cycle, total run

        Dim protocol As modCANprotocol.xProtocol = modCANprotocol.xProtocol.xCAN20A
        Dim servo_id As Integer = 0
        Dim node_id As Long = 0

        Call get_comm(protocol, servo_id, node_id)

        Call frmMain.Write_Command(&H20, 0, protocol, servo_id, node_id)  ' disable axis ?
        Call Update_Screen()
        timer_update.Enabled = True
        timer_graph.Enabled = True
        timer_read.Enabled = True
    End Sub

    ''' <summary>
    ''' The settings are written to storage only when the dialog reports f_ok; cancelling skips the
    ''' save.
    ''' </summary>
    Private Sub btn_config_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_config.Click
        ' Config Screen
        Dim x As New frmShow1config()
        x.f_ok = False
        x.ConfValue = vShow1config
        x.ShowDialog()
        If (x.f_ok) Then
            ' save config for the port parameter
            Call SaveRestore_Show1Config(True, num_servo_id.Value, num_node_id.Value, vShow1config)
        End If
        x.Dispose()
    End Sub

    Private Sub btn_start_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_start.Click
        Dim protocol As modCANprotocol.xProtocol = modCANprotocol.xProtocol.xCAN20A
        Dim servo_id As Integer = 0
        Dim node_id As Long = 0

        Call get_comm(protocol, servo_id, node_id)

        Call frmMain.Write_Command(&H46, 0, protocol, servo_id, node_id)  ' mode GSC (can set actually 0, not use)

        ' &HC6 is 198, the register whose echo Process1 reads; this sets bit 1 and sends the other
        ' echoed bits back unchanged.
        Call frmMain.Write_Command(&HC6, v_echo Or &H2, protocol, servo_id, node_id)  ' set running

        ' This restarts the automatic sequence, the run time and the echo watchdog from now.
        vShow1config.v_step = 0
        vShow1config.r_status_string = "?"
        TimeLast = Now
        T_echo = Now
        f_valid_echo = True
        f_want_run = True
        Call Update_Screen()
    End Sub

    Private Sub btn_stop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_stop.Click
        f_Emergency_stop = False
        Dim protocol As modCANprotocol.xProtocol = modCANprotocol.xProtocol.xCAN20A
        Dim servo_id As Integer = 0
        Dim node_id As Long = 0

        Call get_comm(protocol, servo_id, node_id)

        Call frmMain.Write_Command(&H46, &H600, protocol, servo_id, node_id)  ' mode SCALAR (can set actually 0, not use)

        ' &HFFFFFFFD has every bit but bit 1 set, so only the running bit is cleared.
        Call frmMain.Write_Command(&HC6, v_echo And &HFFFFFFFD, protocol, servo_id, node_id)  ' stop running

        ' The jog ramp times are restored first, then the last decoded angle is sent as the target
        ' position.
        Call frmMain.Write_Command2(&HDC, vShow1config.vTimeJogSpeedUp, &HDE, vShow1config.vTimeJogSpeedDown, protocol, servo_id, node_id)   ' set time accel up/down

        Call SendPos(v_pos_deg)
        num_cmd_target_position.Value = vShow1config.r_pos  ' at least it will stop, so save cur pos here

        vShow1config.r_status_string = "STOP!"

        f_want_run = False

        Call Update_Screen()
    End Sub

    Private Sub btn_zero_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_zero.Click
        Dim protocol As modCANprotocol.xProtocol = modCANprotocol.xProtocol.xCAN20A
        Dim servo_id As Integer = 0
        Dim node_id As Long = 0

        Call get_comm(protocol, servo_id, node_id)

        Call frmMain.Write_Command(&H46, 1, protocol, servo_id, node_id)  ' zero pos

        ' Bit 0 is written 100 ms after the &H46 write, with the other echoed bits kept.
        System.Threading.Thread.Sleep(100)
        Call frmMain.Write_Command(&HC6, v_echo Or &H1, protocol, servo_id, node_id)  ' set zero
    End Sub

    Private Sub chk_enable_zero_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_enable_zero.CheckedChanged
        Call Update_Screen()
    End Sub

    Private Sub btn_jog_up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_jog_up.Click
        vShow1config.r_status_string = "Jog"
        f_Emergency_stop = False
        ' The target is the current angle plus vJogMovDeg; v_pos_deg moves ahead now, and the next
        ' decoded position overwrites it.
        v_pos_deg += vShow1config.vJogMovDeg

        Dim protocol As modCANprotocol.xProtocol = modCANprotocol.xProtocol.xCAN20A
        Dim servo_id As Integer = 0
        Dim node_id As Long = 0

        Call get_comm(protocol, servo_id, node_id)

        Call frmMain.Write_Command(&H46, 0, protocol, servo_id, node_id)  ' mode GSC

        Call frmMain.Write_Command2(&HDC, vShow1config.vTimeJogSpeedUp, &HDE, vShow1config.vTimeJogSpeedDown, protocol, servo_id, node_id)   ' set time accel up/down

        ' Speed is vJogUpSpd percent of vSpeedMaxValue, rounded by CInt; for example, 20 percent
        ' of 3000 gives 600.
        Call frmMain.Write_Command(&H54, CInt(vShow1config.vSpeedMaxValue * vShow1config.vJogUpSpd / 100), protocol, servo_id, node_id)

        Call SendPos(v_pos_deg)
    End Sub

    Private Sub btn_jog_down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_jog_down.Click
        vShow1config.r_status_string = "Jog"
        f_Emergency_stop = False
        ' Same sequence as jog up, but lowering the target by vJogMovDeg and using vJogDownSpd as
        ' the speed percentage.
        v_pos_deg -= vShow1config.vJogMovDeg

        Dim protocol As modCANprotocol.xProtocol = modCANprotocol.xProtocol.xCAN20A
        Dim servo_id As Integer = 0
        Dim node_id As Long = 0

        Call get_comm(protocol, servo_id, node_id)

        Call frmMain.Write_Command(&H46, 0, protocol, servo_id, node_id)  ' mode GSC

        Call frmMain.Write_Command2(&HDC, vShow1config.vTimeJogSpeedUp, &HDE, vShow1config.vTimeJogSpeedDown, protocol, servo_id, node_id)   ' set time accel up/down

        Call frmMain.Write_Command(&H54, CInt(vShow1config.vSpeedMaxValue * vShow1config.vJogDownSpd / 100), protocol, servo_id, node_id)

        Call SendPos(v_pos_deg)
    End Sub
    ''' <summary>
    ''' Runs Process1 only while a run is wanted; timer_update_Tick covers the opposite case, so the
    ''' two never both drive Process1 in the same state.
    ''' </summary>
    Public Sub Process()
        If (f_want_run) Then
            Call Process1()
        End If
    End Sub
    ''' <summary>
    ''' Takes new echo and position values from x_frmParam only when their f_param flag is set, and
    ''' clears each flag so a value is not handled twice. While a run is wanted, it advances the
    ''' automatic sequence once for each new position that follows an echo.
    ''' </summary>
    Public Sub Process1()
        Dim protocol As modCANprotocol.xProtocol = modCANprotocol.xProtocol.xCAN20A
        Dim servo_id As Integer = 0
        Dim node_id As Long = 0

        Call get_comm(protocol, servo_id, node_id)

        Dim update_pos As Boolean = False
        With x_frmParam
            If (.f_param(198)) Then ' flag
                f_echo = True
                .f_param(198) = False
                c_echo += 1
                v_echo = .a_param(198)
                Me.Text = "Recv = " & c_echo.ToString & ", W=" & c_write.ToString & ", R=" & vShow1config.v_step.ToString
                ' A drop of the echo from non-zero to 0 while a run is wanted ends the run: the
                ' emergency flag is set and command &H46 with value 1 is sent, the same write the
                ' Zero button sends first.
                If (f_want_run And (v_last_echo <> 0) And (v_echo = 0)) Then
                    ' sudden stop - Emergency
                    f_Emergency_stop = True
                    f_want_run = False
                    Call frmMain.Write_Command(&H46, 1, protocol, servo_id, node_id)  ' zero pos
                    vShow1config.r_status_string = ""
                End If
                v_last_echo = v_echo
                T_echo = Now
                f_valid_echo = True
            End If
            ' Both halves must be flagged; if one is missing, nothing happens, and the present
            ' flag stays set until its partner arrives.
            If (.f_param(12) And .f_param(24)) Then
                ' position for &21 (7F0) and #22 (7F1)
                Dim ts As TimeSpan = Now - .a_time(12)
                Dim ts1 As TimeSpan = Now - .a_time(24)
                ' A pair is accepted only if both values are under 500 ms old and the age of 12
                ' exceeds the age of 24 by less than 0.1 s. Both flags are cleared below either
                ' way, so a rejected pair is dropped.
                If (ts.TotalMilliseconds < 500) And (ts1.TotalMilliseconds < 500) Then
                    Dim t As Double = ts.TotalSeconds - ts1.TotalSeconds
                    If (t < 0.1) Then
                        ' both values in time
                        ' ok, it is pair
                        Dim v1 As Integer = .a_param(12)
                        Dim v2 As Integer = .a_param(24)
                        ' The high word is signed 16-bit and the low word contributes 14 bits; for
                        ' example, 8192 with 1 gives 24576 counts (540 degrees), and 16284 with
                        ' 65535 gives -100 counts.
                        If (v2 >= 32768) Then v2 -= 65536
                        Dim v As Long = (v1 And &H3FFF) + v2 * 16384
                        If (vShow1config.fReverse) Then
                            v = -v
                        End If
                        update_pos = True
                        ' At 16384 counts per turn, 4096 counts gives 90 degrees.
                        v_pos_deg = v * 360 / 16384
                        add_position(v_pos_deg)

                        num_position_now.Value = v_pos_deg
                    End If
                End If
                .f_param(12) = False
                .f_param(24) = False
            End If
        End With

        If (f_want_run) Then
            If (update_pos) Then
                ' f_echo makes each step wait for an echo as well as a new position. The seconds
                ' since the previous step, or since Start, are passed along with the angle.
                If (f_echo) Then
                    f_echo = False
                    Dim t As DateTime = Now
                    Dim ts As TimeSpan
                    ts = t - TimeLast
                    TimeLast = t
                    vShow1config.process(ts.TotalSeconds, v_pos_deg)
                    If (vShow1config.r_valid) Then
                        ' r_speed is a percentage of vSpeedMaxValue; for example, 50 with a
                        ' maximum of 2000 gives 1000, and the Double result is rounded on
                        ' assignment to Integer.
                        Dim speed_hex As Integer = vShow1config.r_speed * vShow1config.vSpeedMaxValue / 100.0
                        Call frmMain.Write_Command(&H54, speed_hex, protocol, servo_id, node_id)   ' 84
                        num_cmd_target_speed.Value = vShow1config.r_speed
                    End If
                    If (vShow1config.r_valid_speed) Then
                        Call frmMain.Write_Command2(&HDC, vShow1config.r_time_speed_up, &HDE, vShow1config.r_time_speed_down, protocol, servo_id, node_id)   ' set time accel up/down
                        ' Cleared after sending, so ramp times are written only when vShow1config
                        ' produces new ones.
                        vShow1config.r_valid_speed = False
                    End If
                    If (vShow1config.r_valid) Then
                        ' must be updated position
                        ' should update the distance too
                        Call SendPos(vShow1config.r_pos)
                    End If
                End If
            End If
        End If
        lbl_run_status.Text = vShow1config.r_status_string
    End Sub

    Private Sub timer_update_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timer_update.Tick
        If Not (f_want_run) Then Call Process1()  ' already in read process
        Dim f_update_char As Boolean = True

        ' Once an echo is valid and the servo reports running, 5 s without a new echo stops the
        ' run and raises the emergency flag.
        If (f_want_run And f_valid_echo And rf_running) Then
            Dim t As DateTime = Now
            If ((t - T_echo).TotalSeconds >= 5) Then
                f_Emergency_stop = True
                f_want_run = False
            End If
        End If
        num_position_now.Value = v_pos_deg
        num_position_now.Refresh()

        With x_frmParam ' to testing message from main screen
            If (.f_param(&H14)) Then ' 20
                num_mcu_temper.Value = .a_param(&H14)
                .f_param(&H14) = False
            End If
            If (.f_param(&HD0)) Then  ' motor temperture NTC mode
                Dim n As Double = .a_param(&HD0)
                .f_param(&HD0) = False
                ' The reading is scaled to volts at 3.3 V over 4096 steps, then turned into a
                ' resistance and a temperature by the Beta equation with B 3380 and reference 10
                ' at 298.15 K. For example, 2048 gives 1.65 V, resistance 10, a zero log term and
                ' so 25 degrees.
                Dim dVoltageT As Double = 3.3 / 4096 * n
                Dim rt As Double = 10 * dVoltageT / (3.3 - dVoltageT)
                Const B As Double = 3380
                Const t25 As Double = 298.15
                Dim dR25 As Double = B * t25
                Dim v As Double = (dR25 / (Math.Log(rt) * t25 - Math.Log(10) * t25 + B)) - 273.15

                num_motor_temper.Value = v  ' update temperature
            End If
            If (.f_param(&HD1)) Then   ' motor temperature
                num_motor_temper.Value = .a_param(&HD1)
                .f_param(&HD1) = False
            End If
            If (.f_param(14)) Then  ' actual speed (Now)
                Dim n As Long = .a_param(14)
                ' Signed 16-bit decode: 65535 becomes -1.
                If (n >= &H8000) Then n -= &H10000
                num_speed.Value = n
                .f_param(14) = False
            End If
            If (.f_param(18)) Then
                ' For example, 1250 shows as 12.5.
                num_voltage.Value = .a_param(18) / 100
                .f_param(18) = False
            End If
            If (.f_param(22)) Then
                Dim c As Double = .a_param(22) / 1000
                ' Scaled readings of 10 or more are not shown, so the display keeps its last
                ' value; the flag is cleared either way.
                If (c < 10) Then
                    num_current.Value = c
                End If
                .f_param(22) = False
            End If
            If (.f_param(16)) Then
                ' Scales 0 to 4095 onto 0 to 100; for example, 2048 gives about 50.01.
                num_output_rate.Value = .a_param(16) * 100 / 4095
                .f_param(16) = False
            End If
        End With
        lbl_run_status.Text = vShow1config.r_status_string

        Call Update_Screen()

    End Sub

    Private Sub frmShow1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Drops the param form's reference to this form once it closes.
        x_frmParam.xShow1Form = Nothing
    End Sub

    Private Sub btn_bottom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_bottom.Click
        vShow1config.r_status_string = "Bottom"
        ' Bottom targets 0 degrees with the jog ramp times and the jog down speed.
        v_pos_deg = 0
        Dim protocol As modCANprotocol.xProtocol = modCANprotocol.xProtocol.xCAN20A
        Dim servo_id As Integer = 0
        Dim node_id As Long = 0

        Call get_comm(protocol, servo_id, node_id)

        Call frmMain.Write_Command(&H46, 0, protocol, servo_id, node_id)  ' mode GSC

        Call frmMain.Write_Command2(&HDC, vShow1config.vTimeJogSpeedUp, &HDE, vShow1config.vTimeJogSpeedDown, protocol, servo_id, node_id)   ' set time accel up/down

        Call frmMain.Write_Command(&H54, CInt(vShow1config.vSpeedMaxValue * vShow1config.vJogDownSpd / 100), protocol, servo_id, node_id)

        Call SendPos(v_pos_deg)
    End Sub
    ''' <summary>
    ''' Shows the target, applies fReverse, and splits the angle in counts into a low 14-bit part
    ''' for &amp;H1E and a high part for &amp;H24, the same split Process1 decodes.
    ''' </summary>
    Public Sub SendPos(ByVal pos_deg As Double)
        Dim protocol As modCANprotocol.xProtocol = modCANprotocol.xProtocol.xCAN20A
        Dim servo_id As Integer = 0
        Dim node_id As Long = 0

        Call get_comm(protocol, servo_id, node_id)
        num_cmd_target_position.Value = pos_deg

        If (vShow1config.fReverse) Then pos_deg = -pos_deg  ' reverse when came from config
        ' Degrees are turned into counts at 16384 per turn, and the Double-to-Long assignment
        ' rounds. For example, 540 degrees gives 24576 counts, which is split into low 8192 and
        ' high 1, and -100 counts into low 16284 and high -1.
        Dim v As Long = pos_deg * 16384 / 360

        Dim v_low As Long = v And &H3FFF
        Dim v_high As Long = (v - v_low) \ &H4000

        ' A negative high part goes out as 16-bit two's complement, so -1 becomes 65535, which
        ' Process1 turns back into -1.
        If (v_high < 0) Then v_high += &H10000

        Call frmMain.Write_Command2(&H1E, v_low, &H24, v_high, protocol, servo_id, node_id)  ' command position low/high
    End Sub

    Private Sub btn_top_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_top.Click
        vShow1config.r_status_string = "Top"
        Dim fTotal As Double = 0
        ' The top target is vReadyDeg plus vMovDeg; for example, 100 and 250 give 350 degrees.
        fTotal += vShow1config.vReadyDeg
        fTotal += vShow1config.vMovDeg
        v_pos_deg = fTotal
        Dim protocol As modCANprotocol.xProtocol = modCANprotocol.xProtocol.xCAN20A
        Dim servo_id As Integer = 0
        Dim node_id As Long = 0

        Call get_comm(protocol, servo_id, node_id)

        Call frmMain.Write_Command(&H46, 0, protocol, servo_id, node_id)  ' mode GSC

        Call frmMain.Write_Command2(&HDC, vShow1config.vTimeJogSpeedUp, &HDE, vShow1config.vTimeJogSpeedDown, protocol, servo_id, node_id)   ' set time accel up/down

        Call frmMain.Write_Command(&H54, CInt(vShow1config.vSpeedMaxValue * vShow1config.vJogUpSpd / 100), protocol, servo_id, node_id)

        Call SendPos(v_pos_deg)
    End Sub

    ''' <summary>
    ''' Rebuilds the chart from the circular buffer each tick, with X as seconds before the newest
    ''' sample. It also records baseline sizes on its first run for the resize handler.
    ''' </summary>
    Private Sub timer_graph_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timer_graph.Tick
        ' timer for the graph
        With chart_1
            If (count_pos > 0) Then
                Dim time_min As Double = 0
                ' should copy new value
                Dim x_vals As List(Of Double) = New List(Of Double)()
                Dim y_vals As List(Of Single) = New List(Of Single)()
                ' j, copied from this, is the newest sample's slot, one behind index_pos with
                ' wrap-around.
                Dim i As Integer = (index_pos - 1)
                While (i < 0)
                    i = i + a_pos_y.Count()
                End While
                Dim j As Integer = i

                Dim n_start As Integer = 1
                ' With a display window, n_start becomes one plus the number of samples within
                ' v_display_sec of the newest, counted by walking back over count_pos samples;
                ' without one, every stored sample is used.
                If vShow1config.v_display_sec > 0 Then
                    '// we should skip and fix time_min
                    time_min = -vShow1config.v_display_sec
                    For k = 1 To count_pos
                        Dim ts As TimeSpan = a_pos_x(j) - a_pos_x(i)
                        If ts.TotalSeconds <= vShow1config.v_display_sec Then n_start += 1  ' diisplay too
                        i -= 1
                        If (i < 0) Then i = a_pos_y.Count() - 1
                    Next

                Else
                    n_start = count_pos
                End If
                ' i now points at the oldest sample to draw, and the loop below walks forward
                ' toward the newest.
                i = (index_pos - n_start)  ' for the first in logic
                While (i < 0)
                    i = i + a_pos_y.Count()
                End While
                Dim tlast As Double = 0
                For k = (n_start - 1) To 0 Step -1
                    ' use 0 is time of a_pos_x(index_pos-1)
                    Dim ts As TimeSpan = (a_pos_x(j) - a_pos_x(i))
                    ' X is minus the sample's age in seconds, rounded to whole milliseconds, so
                    ' the newest sits at 0 and one 2.5 s older at -2.5; samples 1000 s or more old
                    ' are skipped.
                    Dim v As Double = ts.TotalMilliseconds
                    If (v < 1000000) Then  ' only if it is less than 1000 seconds
                        a_pos_x0(k) = -CInt(v) / 1000
                        If k = (n_start - 1) Then tlast = a_pos_x0(k)
                        x_vals.Add(a_pos_x0(k))
                        y_vals.Add(a_pos_y(i))
                    End If
                    i += 1  ' And the new time
                    If (i >= a_pos_y.Count()) Then i = 0
                Next
                ' Without a window, the axis starts at the oldest plotted sample; with one, it
                ' starts at minus the window length.
                If vShow1config.v_display_sec = 0 Then
                    time_min = tlast
                End If
                .ChartAreas(0).AxisX.Minimum = time_min
                .ChartAreas(0).AxisX.Maximum = 0

                '// data server too
                .Series(0).Points.DataBindXY(x_vals, y_vals)
            End If
        End With

        If (f_size_checked = False) Then
            size_w0 = Me.Width
            size_h0 = Me.Height
            size_chart_w0 = chart_1.Width
            size_chart_h0 = chart_1.Height
            f_size_checked = True
        End If

    End Sub

    Private Sub frmShow1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        If (f_size_checked) Then
            ' The chart changes by the same amount as the form; for example, widening the form by
            ' 200 widens the chart by 200.
            chart_1.Width = size_chart_w0 + (Me.Width - size_w0)
            chart_1.Height = size_chart_h0 + (Me.Height - size_h0)
        End If
    End Sub

    ''' <summary>
    ''' Stores the angle with the current time at index_pos, then advances it, wrapping to 0 after
    ''' the last slot. count_pos stops growing at Count minus 2, which is 6001 here.
    ''' </summary>
    Public Sub add_position(ByVal v As Single)
        a_pos_x(index_pos) = Now
        a_pos_y(index_pos) = v
        index_pos += 1
        If (index_pos >= a_pos_y.Count) Then index_pos = 0
        ' number of data
        If (count_pos < (a_pos_y.Count - 2)) Then count_pos += 1
    End Sub

    Dim index_read_command As Integer = 0
    ''' <summary>
    ''' Each tick checks one f_read slot in turn and, if it is enabled, requests the pair
    ''' n_read(slot, 0) and n_read(slot, 1). Disabled slots still use up a tick, so a full round
    ''' takes as many ticks as f_read has slots.
    ''' </summary>
    Private Sub timer_read_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timer_read.Tick
        If (vShow1config.f_read(index_read_command) = True) Then
            Dim protocol As modCANprotocol.xProtocol = modCANprotocol.xProtocol.xCAN20A
            Dim servo_id As Integer = 0
            Dim node_id As Long = 0

            Call get_comm(protocol, servo_id, node_id)
            frmMain.Read_Command2(vShow1config.n_read(index_read_command, 0), vShow1config.n_read(index_read_command, 1), protocol, servo_id, node_id)
        End If
        index_read_command += 1
        If (index_read_command >= vShow1config.f_read.Count()) Then
            index_read_command = 0
        End If
    End Sub
End Class
