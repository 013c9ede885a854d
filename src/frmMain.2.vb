' Saves and restores the form's settings, starts the form, and tracks serial ports.
' WriteRead_Params sends each setting through WriteRead_Value or WriteRead_UInt64 as a section and
' key pair; fWrite False is treated as a load, and the code then pushes the values back into
' controls. frmMain_Load sizes the parameter arrays and loads the settings, then sets load_param
' so that the first timer_update_screen tick runs StartUp once. Task_No_1 runs in a background
' loop every 100 ms. It registers newly appeared ports that open, unregisters ports that vanished,
' and publishes a status text in g_task_1_status.
Option Explicit On
Imports System
Imports System.Threading
Imports System.IO.Ports


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The whole body sits in one Try with an empty Catch, so an exception from any call or control
    ''' assignment ends the method quietly and every later key is skipped.
    ''' </summary>
    Public Sub WriteRead_Params(ByVal fWrite As Boolean)

        Try


            ' These keys are only read here and never written back by this method, so their values
            ' are kept as they are in the store across saves.
            If fWrite = False Then

                Call WriteRead_Value(fWrite, "FACTORY", "ENABLED", f_factory_mode, False)
                ' A loaded True shows the factory checkbox, but a False never hides it here.
                If f_factory_mode Then chk_factory_mode.Visible = True

                'CUSTOM
                Call WriteRead_Value(fWrite, "SPECIAL", "PARAM", g_enable_param_function, False)
                Call WriteRead_Value(fWrite, "SPECIAL", "VALUES", g_enable_special_values, False)

                Call WriteRead_Value(fWrite, "DEBUG", "LOAD_PARAM", g_debug_load_param, False)
                Call WriteRead_Value(fWrite, "TEST", "DPC-20", g_enable_dpc_20_test, False)
                Call WriteRead_Value(fWrite, "DEBUG", "POT_DATA", f_pot_data_enable, False)
                Call WriteRead_Value(fWrite, "DEBUG", "POT_CALI", f_pot_cali_enable, False)

                Call WriteRead_Value(fWrite, "CUSTOM", "GETSET", f_custom_getset_enable, False)

                Call WriteRead_Value(fWrite, "DEBUG", "PROTOCOL_TEST", f_debug_protocol_test_enable, False)

                Call WriteRead_Value(fWrite, "DEBUG", "CAN_FD", f_debug_can_fd_enable, False)

                Call WriteRead_Value(fWrite, "TIME", "INTERVAL_SEND_DATA_VIA_BOOTLOADER_NORMAL", g_delay_send_data_fw_update_via_bootloader_normal, 500)
                Call WriteRead_Value(fWrite, "TIME", "INTERVAL_SEND_DATA_VIA_BOOTLOADER_RR", g_delay_send_data_fw_update_via_bootloader_RR, 1500)
                Call WriteRead_Value(fWrite, "DEVICE", "PEAK-CAN-FD", btnPeakCAN.Visible, False)
                Call WriteRead_Value(fWrite, "LOG", "PACKET", g_display_packet, False)
                Call WriteRead_Value(fWrite, "DPC-CAN", "Display Stay", chk_stay_connected.Visible, False)

            End If

            ' From here on, each key runs in both directions, depending on fWrite.
            Call WriteRead_Value(fWrite, "FACTORY", "CHECKED", chk_factory_mode.Checked, False)
            Call WriteRead_Value(fWrite, "TIME", "DELAY_AFTER_SAVE_2", g_delay_after_save, 500)
            Call WriteRead_Value(fWrite, "TIME", "READ_REG_TRY_LIMIT", g_max_read_limit, LCD_C_Kd)

            'GUI Setup
            Call WriteRead_Value(fWrite, "SERIAL", "PORT", cb_SerialPort.Text, "")
            Call WriteRead_Value(fWrite, "SERIAL", "BAUDRATE", cb_SerialBaudRate.Text, "115200")

            Dim var_protocol As Integer

            ' The radio group is turned into 0, 1 or 2 before the call so a save stores the
            ' checked button. On load the stored number picks the button; for example, a stored 1
            ' checks rb_protocol_CAN_20B. A number outside 0 to 2 leaves the radios as they were.
            var_protocol = 0 'CAN 2.0A
            If rb_protocol_CAN_20A.Checked Then var_protocol = 0 '2.0A
            If rb_protocol_CAN_20B.Checked Then var_protocol = 1 '2.0B
            If rb_protocol_DroneCAN.Checked Then var_protocol = 2 'DroneCAN
            Call WriteRead_Value(fWrite, "CAN", "PROTOCOL", var_protocol, 0)
            If var_protocol = 0 Then rb_protocol_CAN_20A.Checked = True
            If var_protocol = 1 Then rb_protocol_CAN_20B.Checked = True
            If var_protocol = 2 Then rb_protocol_DroneCAN.Checked = True

            Dim var_CAN_speed As Integer
            ' SelectedIndex is -1 when nothing is selected, and the range check below also accepts
            ' -1, so a stored -1 clears the selection on load.
            var_CAN_speed = cb_can_speed.SelectedIndex
            Call WriteRead_Value(fWrite, "CAN", "SPEED", var_CAN_speed, 0)
            ' On load, an index from the file that is outside the combo's item range is ignored,
            ' so the combo keeps its current selection and later settings still load.
            If var_CAN_speed >= -1 AndAlso var_CAN_speed < cb_can_speed.Items.Count Then cb_can_speed.SelectedIndex = var_CAN_speed

            Dim var_default_protocol As Integer

            ' Same mapping as the protocol group above, applied to the default-protocol radios and
            ' the DEFAULT_PROTOCOL key.
            var_default_protocol = 0 'CAN 2.0A
            If rb_default_can_20a.Checked Then var_default_protocol = 0 '2.0A
            If rb_default_can_20b.Checked Then var_default_protocol = 1 '2.0B
            If rb_default_dronecan.Checked Then var_default_protocol = 2 'DroneCAN
            Call WriteRead_Value(fWrite, "CAN", "DEFAULT_PROTOCOL", var_default_protocol, 0)
            If var_default_protocol = 0 Then rb_default_can_20a.Checked = True
            If var_default_protocol = 1 Then rb_default_can_20b.Checked = True
            If var_default_protocol = 2 Then rb_default_dronecan.Checked = True

            Dim var_default_speed As Integer
            var_default_speed = cb_default_speed.SelectedIndex
            Call WriteRead_Value(fWrite, "CAN", "DEFAULT_SPEED", var_default_speed, 0)
            ' Same range guard as for the CAN speed combo, so a bad stored index keeps the current
            ' default speed.
            If var_default_speed >= -1 AndAlso var_default_speed < cb_default_speed.Items.Count Then cb_default_speed.SelectedIndex = var_default_speed


            Call WriteRead_Value(fWrite, "WRITE", "LOCK_LEVEL_2", chk_lock_level_2.Checked, True)
            Call WriteRead_Value(fWrite, "WRITE", "VERIFY_FACTORY", chk_verify_factory.Checked, True)
            Dim f_enable_zero_now As Boolean

            ' On save, the checkbox's Enabled state decides whether ZERO_NOW is written.
            ' ENABLE_ZERO_NOW itself is only loaded, never saved.
            f_enable_zero_now = chk_write_with_zero_now.Enabled
            If fWrite = False Then
                Call WriteRead_Value(fWrite, "WRITE", "ENABLE_ZERO_NOW", f_enable_zero_now, False)
            End If
            ' On load, a stored ENABLE_ZERO_NOW of False skips ZERO_NOW and then disables and
            ' unchecks the box below. A stored True loads the checked state and leaves Enabled as
            ' it was.
            If f_enable_zero_now Then
                Call WriteRead_Value(fWrite, "WRITE", "ZERO_NOW", chk_write_with_zero_now.Checked, False)
            End If
            If fWrite = False Then
                If f_enable_zero_now = False Then
                    chk_write_with_zero_now.Enabled = False
                    chk_write_with_zero_now.Checked = False
                End If
            End If

            Call WriteRead_Value(fWrite, "WRITE", "HLS12", chk_HLS12.Checked, False)

            Dim fSaved As Boolean
            Dim var_read_max_wait_msec As UInt64

            fSaved = True
            ' The control's Decimal value is copied into the UInt64 first, so a save stores what
            ' is shown and a load overwrites the copy before it goes back to the control.
            var_read_max_wait_msec = num_read_max_wait_msec.Value
            Call WriteRead_UInt64(fWrite, "TIME", "READ_MAX_WAIT(msec)", var_read_max_wait_msec, 10)
            ' NumericUpDown rejects a value outside its Minimum and Maximum with an exception, so
            ' a stored wait is limited to the control's range.
            num_read_max_wait_msec.Value = Math.Min(Math.Max(CDec(var_read_max_wait_msec), num_read_max_wait_msec.Minimum), num_read_max_wait_msec.Maximum)

            fSaved = True
            Dim var_scan_wait_msec As UInt64

            var_scan_wait_msec = num_scan_wait_msec.Value
            ' Same round trip and clamping as the read wait, with 50 passed as the final argument
            ' instead of 10.
            Call WriteRead_UInt64(fWrite, "TIME", "SCAN_WAIT(msec)", var_scan_wait_msec, 50)
            num_scan_wait_msec.Value = Math.Min(Math.Max(CDec(var_scan_wait_msec), num_scan_wait_msec.Minimum), num_scan_wait_msec.Maximum)

            ' Only loaded, so this visibility flag can be changed in the store but never by this
            ' method.
            If fWrite = False Then Call WriteRead_Value(fWrite, "VISIBLE", "SAVE_FACTORY", f_save_factory_visible, False)

            ' The CAN ID lives in a global that mirrors the control, so direction is handled by
            ' hand: the control is copied into the global before a save and the global back into
            ' the control after a load. Unlike the waits, it is not clamped, so an out-of-range
            ' stored ID raises an exception that ends the method.
            If fWrite = True Then g_update_firmware_can_id = num_can_id_fw_update_via_bootloader.Value
            Call WriteRead_UInt64(fWrite, "CAN", "CAN_ID_TO_UPDATE", g_update_firmware_can_id, 2032)
            If fWrite = False Then num_can_id_fw_update_via_bootloader.Value = g_update_firmware_can_id

            Call WriteRead_Value(fWrite, "Scan", "UID SEARCH", chk_uid_search.Checked, False)
            Call WriteRead_Value(fWrite, "Scan", "UID", chk_all_uid.Checked, False)

            Call WriteRead_Value(fWrite, "DPC-CAN", "Stay", chk_stay_connected.Checked, False)
            Call WriteRead_Value(fWrite, "DPC-CAN", "Stay Interval sec", g_time_stay_connected_sec, 3600)


            ' Trim steps are stored as signed integers; the final arguments pair up symmetrically
            ' as -16, -4, +4 and +16.
            Call WriteRead_Value(fWrite, "TrimZero", "P-2", g_trim_value_m2, -16)
            Call WriteRead_Value(fWrite, "TrimZero", "P-1", g_trim_value_m1, -4)
            Call WriteRead_Value(fWrite, "TrimZero", "P+1", g_trim_value_p1, 4)
            Call WriteRead_Value(fWrite, "TrimZero", "P+2", g_trim_value_p2, 16)
            If fWrite = False Then
                ' The format "+0;-0;0" adds an explicit sign to the button captions: 4 shows as
                ' "+4", -16 as "-16", and 0 as "0".
                btn_trim_m2.Text = g_trim_value_m2.ToString("+0;-0;0")
                btn_trim_m1.Text = g_trim_value_m1.ToString("+0;-0;0")
                btn_trim_p1.Text = g_trim_value_p1.ToString("+0;-0;0")
                btn_trim_p2.Text = g_trim_value_p2.ToString("+0;-0;0")
            End If

            Call WriteRead_Value(fWrite, "Scan", "RESUME_STREAM", chk_resume_after_scan.Checked, False)

            ' These gains go straight through the NumericUpDown Value property. A stored value
            ' outside a control's Minimum and Maximum throws and skips the remaining DPC-20 keys.
            Call WriteRead_Value(fWrite, "DPC-20-Test", "P-gain", num_p_gain.Value, 0D)
            Call WriteRead_Value(fWrite, "DPC-20-Test", "I-gain", num_i_gain.Value, 0D)
            Call WriteRead_Value(fWrite, "DPC-20-Test", "D-gain", num_d_gain.Value, 0D)
            Call WriteRead_Value(fWrite, "DPC-20-Test", "C-gain", num_c_gain.Value, 0D)

            Call WriteRead_Value(fWrite, "DPC-20-Test", "R-1", chk_dpc20_r1.Checked, False)
            Call WriteRead_Value(fWrite, "DPC-20-Test", "R-2", chk_dpc20_r2.Checked, False)
            Call WriteRead_Value(fWrite, "DPC-20-Test", "R-3", chk_dpc20_r3.Checked, False)
            Call WriteRead_Value(fWrite, "DPC-20-Test", "R-4", chk_dpc20_r4.Checked, False)
            Call WriteRead_Value(fWrite, "DPC-20-Test", "R-5", chk_dpc20_r5.Checked, False)

            ' The A-1 to A-5 controls get -1D as their final argument, where the gains and V
            ' values get 0D.
            Call WriteRead_Value(fWrite, "DPC-20-Test", "A-1", num_dpc20_a1.Value, -1D)
            Call WriteRead_Value(fWrite, "DPC-20-Test", "A-2", num_dpc20_a2.Value, -1D)
            Call WriteRead_Value(fWrite, "DPC-20-Test", "A-3", num_dpc20_a3.Value, -1D)
            Call WriteRead_Value(fWrite, "DPC-20-Test", "A-4", num_dpc20_a4.Value, -1D)
            Call WriteRead_Value(fWrite, "DPC-20-Test", "A-5", num_dpc20_a5.Value, -1D)


            Call WriteRead_Value(fWrite, "DPC-20-Test", "V-1", num_dpc20_v1.Value, 0D)
            Call WriteRead_Value(fWrite, "DPC-20-Test", "V-2", num_dpc20_v2.Value, 0D)
            Call WriteRead_Value(fWrite, "DPC-20-Test", "V-3", num_dpc20_v3.Value, 0D)
            Call WriteRead_Value(fWrite, "DPC-20-Test", "V-4", num_dpc20_v4.Value, 0D)
            Call WriteRead_Value(fWrite, "DPC-20-Test", "V-5", num_dpc20_v5.Value, 0D)


        Catch ex As Exception

        End Try

    End Sub
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles Me.Load


        ' The order matters: init_program runs first, then the arrays are sized, then the CAN
        ' tables and interfaces are set up, and only then are the settings loaded into the
        ' controls.
        Call init_program()
        Dim n As Integer = Param_Address_Range - 1
        ' All eight parameter arrays get Param_Address_Range elements with indices 0 to n. For
        ' example, a range of 256 gives indices 0 to 255 in each array.
        ReDim Param(n), fParam(n), ParamType(n), Param_User(n), fParam_User(n), Param_Factory(n), fParam_Factory(n), OptionData(n)
        Call init_can_tables()
        Call init_interfaces()

        ' Form timers tick on the UI thread, so none of these ticks can run before this handler
        ' returns, even though they are started before the settings are loaded.
        timer_update_screen.Enabled = True
        timer_Update_SerialPorts.Enabled = True
        timer_update_uuid_list.Enabled = True
        timer_update_file_list.Enabled = True

        Call WriteRead_Params(False)
        ' This flag is used by timer_update_screen_Tick to run StartUp once, after Load has
        ' finished.
        load_param = True

        Call Update_Screen()


        timer_read_serial_fast.Enabled = True


        timer_Hz.Enabled = True

        timer_check_dpc_20.Enabled = True


        ' Copies the global send count into its control after the settings load.
        num_uid_search_send_count.Value = g_uid_search_send_count

        f_screen = True

    End Sub
    Sub start_task_no_1()

        ' The thread is marked background so it does not keep the process alive at exit, because
        ' Task_No_1 never leaves its loop.
        thread_no_1 = New Thread(AddressOf Task_No_1)
        thread_no_1.IsBackground = True
        thread_no_1.Start()

    End Sub

    Sub Task_No_1()
        Dim m_serial_ports As String
        Dim s_pre_serial_list As String
        Dim s_warning As String
        Dim f_pass As Boolean
        Dim a_ports() As String
        Dim i As Integer
        Dim f_com_opened As Boolean
        Dim sx As String
        Dim n_run As UInt64


        n_run = 0

        s_pre_serial_list = ""
        Do
            ' The port list comes back as one comma-separated string. If it matches the previous
            ' pass, all register and unregister work is skipped.
            m_serial_ports = get_serial_ports()

            If s_pre_serial_list = m_serial_ports Then


            Else
                'register added
                f_pass = True
                a_ports = Split(m_serial_ports, ",")

                For i = 0 To a_ports.Count - 1
                    f_com_opened = False
                    ' Only ports that have no slot yet are test-opened at 115200 baud. A port that
                    ' fails to open is not registered, and because the previous list is still
                    ' updated below, it is not tried again until the port list changes.
                    If get_slot_index(a_ports(i)) < 0 Then

                        'test open and close
                        Try
                            SerialPort_Test.PortName = a_ports(i)
                            SerialPort_Test.BaudRate = 115200
                            SerialPort_Test.Open()
                            If SerialPort_Test.IsOpen Then
                                f_com_opened = True

                            End If
                        Catch ex As Exception

                        End Try
                        ' Close runs in its own Try so that it is attempted even when Open threw.
                        Try
                            SerialPort_Test.Close()
                        Catch ex As Exception

                        End Try
                        If f_com_opened Then
                            Call Register_New_Interface(a_ports(i))
                        Else

                        End If
                    Else
                        'exist

                    End If
                Next

                f_pass = True
                ' The second pass unregisters ports from the previous list that are gone now. For
                ' example, a previous list of "COM3,COM5" and a current one of "COM3" unregisters
                ' COM5. Empty entries, as produced by splitting an empty list, are skipped.
                a_ports = Split(s_pre_serial_list, ",")
                For i = 0 To a_ports.Count - 1
                    If a_ports(i) <> "" Then
                        Dim i_exist As Boolean


                        i_exist = False

                        Dim n1() As String
                        n1 = Split(m_serial_ports, ",")
                        Dim i_1 As Integer

                        For i_1 = 0 To n1.Count - 1
                            If n1(i_1) = a_ports(i) Then
                                i_exist = True
                                Exit For
                            End If
                        Next

                        If i_exist = False Then
                            'remove since disconnected
                            Call Unregister_Interface(a_ports(i))
                        End If
                    End If
                Next

                ' The list is only remembered after both passes, so the next pass compares against
                ' it.
                s_pre_serial_list = m_serial_ports
            End If

            ' Clear_Interface runs on every pass, whether or not the port list changed.
            Call Clear_Interface()
            Dim f_show_tx As Boolean

            f_show_tx = True

            sx = ""
            n_run += 1
            sx = sx & "List:" & s_pre_serial_list & vbCrLf
            sx = sx & "RUN:" & n_run.ToString & vbCrLf
            ' Each slot adds one line with its level, count, port, status, send, receive and error
            ' counters, speed, last message and wait time.
            For i = 0 To all_interface.Count - 1
                With all_interface(i)
                    Dim s1 As String
                    s1 = ""
                    s1 = s1 & "SLOT(" & i.ToString & "):"
                    s1 = s1 & "L=" & .level.ToString & ":"
                    s1 = s1 & "C=" & .count.ToString & ":"
                    s1 = s1 & .s_com & ":"
                    s1 = s1 & "S=" & .s_status & ":"
                    s1 = s1 & "TC=" & .n_send_1.ToString & ":"
                    s1 = s1 & "RC=" & .n_recv_1.ToString & ":"
                    s1 = s1 & "RE=" & .n_read_serial_err.ToString & ":"
                    s1 = s1 & "B=" & .can_speed.ToString & ":"

                    s1 = s1 & "R[" & .s_recv_message & "]:"

                    s1 = s1 & ", W=" & .wait_ms.ToString & " ms"

                    If s1 = "" Then
                    Else
                        sx = sx & s1 & vbCrLf
                    End If
                    ' Only slots with a level above 0 list their received IDs. That listing has
                    ' its own Try, so an error there drops those lines but keeps the rest of the
                    ' status text.
                    If .level > 0 Then
                        Try
                            If .a_recv_id_list_display.n > 0 Then

                                For i01 As Integer = 0 To .a_recv_id_list_display.n - 1
                                    With .a_recv_id_list_display.a_data(i01)
                                        s1 = " "
                                        s1 = s1 & get_can_speed_string(.speed) & " kbps"
                                        s1 = s1 & " T=" & .type
                                        s1 = s1 & " ID1=" & getVstr(.id1, 0)
                                        s1 = s1 & " ID2=" & "0x"


                                        ' IDs above 0x7FF are shown as 8 hex digits with bit 31
                                        ' masked off; smaller ones as 3 digits. For example, 0x123
                                        ' shows as "123" and 0x18FF1234 as "18FF1234".
                                        If CUInt(.id2) > &H7FF Then
                                            s1 = s1 & (.id2 And &H7FFFFFFFL).ToString("X8")
                                        Else
                                            s1 = s1 & (.id2).ToString("X3")
                                        End If
                                        s1 = s1 & " [" & .msg & "]"

                                    End With

                                    sx = sx & s1 & vbCrLf

                                Next

                            End If
                        Catch ex As Exception

                        End Try


                    End If

                End With
            Next

            ' The status is replaced as a whole string once per pass, rather than built up in the
            ' shared variable.
            g_task_1_status = sx

            Call Thread.Sleep(100)

        Loop

    End Sub


    Private Sub timer_update_screen_Tick(sender As Object, e As EventArgs) Handles timer_update_screen.Tick

        ' The flag is cleared before StartUp runs, so later ticks do nothing and StartUp runs only
        ' once after Load.
        If load_param = True Then
            load_param = False
            Call StartUp()

            text_setup.Text = get_ID_range_string()

        End If

    End Sub

    Private Sub btn_reset_Click(sender As Object, e As EventArgs) Handles btn_reset.Click

        Call Reset_Interface()

    End Sub

    Private Sub btn_setup1_Click(sender As Object, e As EventArgs) Handles btn_setup1.Click

        ' ShowDialog blocks until the setup dialog closes, so the ID range text is refreshed after
        ' any changes made in it.
        frmSetup1.ShowDialog()
        text_setup.Text = get_ID_range_string()




    End Sub


    Private Sub timer_Update_SerialPorts_Tick(sender As Object, e As EventArgs) Handles timer_Update_SerialPorts.Tick
        Dim m_serial_ports As String
        Dim i As Integer
        Dim a_m() As String
        Dim j As Integer

        m_serial_ports = get_serial_ports()
        Dim s_new As String

        s_new = ""
        ' Builds a list ordered by COM number from COM1 to COM1000. Only names of the form COMn in
        ' that range are counted, so a change in enumeration order alone does not trigger a
        ' refresh. For example, "COM10,COM3" becomes "COM3,COM10".
        For i = 1 To 1000
            a_m = Split(m_serial_ports, ",")
            For j = 0 To a_m.Count - 1
                If a_m(j) = "COM" & i.ToString Then
                    If s_new <> "" Then s_new = s_new & ","
                    s_new = s_new & "COM" & i.ToString
                End If
            Next
        Next

        ' The combo is rebuilt only when that ordered list changes, and it is filled from the raw
        ' list in its original order.
        If s_list_serialports <> s_new Then
            s_list_serialports = s_new
            Dim b() As String
            b = Split(m_serial_ports, ",")

            Call cb_SerialPort.Items.Clear()
            Dim i_found_in_list As Boolean
            i_found_in_list = False

            For i = 0 To b.Count - 1

                Call cb_SerialPort.Items.Add(b(i))

                If cb_SerialPort.Text = b(i) Then i_found_in_list = True
            Next

            If i_found_in_list = False Then


            End If

            ' Split always returns at least one element, so when no ports exist this assigns an
            ' empty string rather than skipping.
            If cb_SerialPort.Text = "" Then
                If b.Count > 0 Then cb_SerialPort.Text = b(0)
            End If

        Else


        End If

    End Sub

End Class
