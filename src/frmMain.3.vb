' Runs the connection, scan and command side of the main window for a CAN servo tool that talks
' through a DPC-CAN adapter on XSerialPort. btnOpen_Click opens and checks the port, and
' btn_Scan_Click sweeps CAN speeds and protocols to fill s_list_all. The Write_/Read_ helpers map
' the selected protocol to a packet code and send register commands. Globals such as
' g_selected_protocol, g_ok_can and s_list_all are shared between these handlers. Most handlers
' end by calling Update_Screen so that control visibility and enablement follow the new state, and
' Update_DPC_CAN_Config pushes the protocol and speed choice to the adapter.
Imports System.IO.Ports
Imports System.Threading
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes the visibility and enabled state of every tool control from global flags and
    ''' checkbox states, so callers may invoke it after any state change. It writes only UI
    ''' properties, except that it clears checkboxes whose enabling condition has gone away.
    ''' </summary>
    Public Sub Update_Screen()
        Dim b_f_servo_id_node_id As Boolean
        ' The set-zero, save, free and start buttons need a selected servo that either has both
        ' IDs above zero or is the only entry in the scan list. For example, a selected servo with
        ' servo ID 0 in a one-entry list still qualifies, but the same servo in a two-entry list
        ' does not.
        b_f_servo_id_node_id = g_servo_selected And ((g_selected_servo_id > 0 And g_selected_node_id > 0) Or s_list_all.count = 1)
        Dim f_servo_type_can As Boolean
        f_servo_type_can = g_servo_selected
        Dim f_can_mode As Boolean
        ' Parameter read and write need a selected servo and exactly one scanned entry, so a
        ' multi-servo bus never gets a bulk parameter write.
        f_can_mode = g_servo_selected And (s_list_all.count = 1)
        Dim fParam_Enable As Boolean
        fParam_Enable = g_enable_param_function
        btn_Load_Param_File.Visible = fParam_Enable
        chk_Enable_Write_Factory.Visible = fParam_Enable
        btn_Write_Param.Visible = fParam_Enable
        chk_write_with_zero_now.Visible = fParam_Enable And (Not chk_HLS12.Checked)
        chk_lock_level_2.Visible = fParam_Enable
        chk_verify_factory.Visible = fParam_Enable And f_factory_mode
        chk_factory_mode.Visible = fParam_Enable And f_factory_mode
        chk_HLS12.Visible = fParam_Enable
        ' This reads chk_HLS12.Visible, which was set just above, so these lines must stay below
        ' that assignment.
        chk_Len_Gear.Visible = chk_HLS12.Visible And chk_HLS12.Checked
        gb_HLS12_mm.Visible = chk_Len_Gear.Visible
        gb_HLS12_gear.Visible = chk_Len_Gear.Visible

        cb_default_speed.Visible = fParam_Enable
        group_default_protocol.Visible = fParam_Enable

        btn_read_param.Visible = fParam_Enable
        btn_save_param_to_file.Visible = fParam_Enable

        panel_motor_control.Visible = fParam_Enable
        text_load_param.Visible = fParam_Enable

        panel_trim_and_zero.Visible = fParam_Enable

        ' The trim steps and the end button also need a stored trim position, so only the start
        ' button works until g_trim_position_exist is set.
        btn_trim_zero_start.Enabled = chk_trim_and_zero.Checked
        btn_trim_m2.Enabled = chk_trim_and_zero.Checked And g_trim_position_exist
        btn_trim_m1.Enabled = chk_trim_and_zero.Checked And g_trim_position_exist
        btn_trim_p1.Enabled = chk_trim_and_zero.Checked And g_trim_position_exist
        btn_trim_p2.Enabled = chk_trim_and_zero.Checked And g_trim_position_exist
        btn_trim_zero_end.Enabled = chk_trim_and_zero.Checked And g_trim_position_exist

        btn_Left.Enabled = f_servo_type_can
        btn_Center.Enabled = f_servo_type_can
        btn_Right.Enabled = f_servo_type_can

        ' Port and baud can only be changed while Open is available, so they lock once a
        ' connection succeeds and btnOpen stays disabled.
        cb_SerialPort.Enabled = btnOpen.Enabled
        cb_SerialBaudRate.Enabled = btnOpen.Enabled

        ' When the enabling condition fails, the check is cleared as well. Otherwise a stale tick
        ' could re-enable Write Param, and it would also keep the log view forced on below.
        chk_Enable_Write_Factory.Enabled = fParamLoaded And f_can_mode
        If chk_Enable_Write_Factory.Enabled = False Then
            chk_Enable_Write_Factory.Checked = False
        End If
        ' Writing parameters also needs an open connection, which btnClose.Enabled reflects.
        btn_Write_Param.Enabled = chk_Enable_Write_Factory.Checked And btnClose.Enabled And fParamLoaded And f_can_mode
        btn_read_param.Enabled = fParamLoaded And f_can_mode
        btn_save_param_to_file.Enabled = fParam_Read_OK

        ' The checkbox is cleared whenever the ID condition fails, so the dependent buttons below
        ' cannot stay armed after the selection changes.
        chk_enable_set_zero.Enabled = b_f_servo_id_node_id
        If b_f_servo_id_node_id = False Then
            chk_enable_set_zero.Checked = False
        End If
        btn_set_zero.Enabled = chk_enable_set_zero.Checked And b_f_servo_id_node_id
        btn_save_factory.Enabled = chk_enable_set_zero.Checked And b_f_servo_id_node_id
        btn_save_user.Enabled = chk_enable_set_zero.Checked And b_f_servo_id_node_id
        btn_motor_free.Enabled = b_f_servo_id_node_id
        btn_start_motor.Enabled = b_f_servo_id_node_id

        btn_save_factory.Visible = f_save_factory_visible

        btn_clear_info.Enabled = chk_enable_clear_info.Checked

        Dim f_show_log As Boolean
        ' The log is shown while factory write is armed or the user asks for it, and the servo,
        ' UUID and file lists take the same area only when the log is hidden.
        f_show_log = chk_Enable_Write_Factory.Checked Or chk_view_log.Checked
        txt_log.Visible = f_show_log

        'show list is hide log
        Dim fShowList As Boolean
        fShowList = Not txt_log.Visible
        ListServo.Visible = fShowList
        ListUUID.Visible = fShowList
        ListFile.Visible = fShowList
        lbl_servo_list.Visible = fShowList
        lbl_uid_list.Visible = fShowList
        lbl_file_list.Visible = fShowList

        panel_pot_data.Visible = f_pot_data_enable
        panel_pot_calibration.Visible = f_pot_cali_enable
        btn_read_pot_data.Enabled = f_servo_type_can
        btn_pot_calibration_clear.Visible = f_pot_cali_enable
        btn_pot_calibration.Visible = f_pot_cali_enable

        btn_read_info.Visible = f_info_enable
        chk_enable_clear_info.Visible = f_info_enable And f_info_clear
        btn_clear_info.Visible = f_info_enable And f_info_clear

        ' The whole DPC-20 test group, including the serial, PWM, inversion and sweep controls, is
        ' shown or hidden together by the single flag g_enable_dpc_20_test.
        chk_read.Visible = g_enable_dpc_20_test
        btn_connected.Visible = g_enable_dpc_20_test
        btn_connect_9xxx.Visible = g_enable_dpc_20_test
        chk_9xxx.Visible = g_enable_dpc_20_test
        chk_connect_57.Visible = g_enable_dpc_20_test

        lbl_test_read_max_wait_msec.Visible = g_enable_dpc_20_test
        num_serial_read_timeout_msec.Visible = g_enable_dpc_20_test
        chk_auto_test.Visible = g_enable_dpc_20_test
        num_extreme_test_interval_msec.Visible = g_enable_dpc_20_test
        num_test_step.Visible = g_enable_dpc_20_test

        btn_send_serial.Visible = g_enable_dpc_20_test
        chk_send_repeat.Visible = g_enable_dpc_20_test
        chk_serial_direct.Visible = g_enable_dpc_20_test
        chk_485.Visible = g_enable_dpc_20_test
        txt_serial_send.Visible = g_enable_dpc_20_test
        txt_serial_result.Visible = g_enable_dpc_20_test
        chk_3pin_pwm_test.Visible = g_enable_dpc_20_test
        chk_4pin_pwm_test.Visible = g_enable_dpc_20_test

        chk_3pin_tx_inv.Visible = g_enable_dpc_20_test
        chk_3pin_rx_inv.Visible = g_enable_dpc_20_test
        chk_3pin_break.Visible = g_enable_dpc_20_test
        chk_3pin_tx_on.Visible = g_enable_dpc_20_test
        chk_3pin_tx_off.Visible = g_enable_dpc_20_test

        panel_lcd_param.Visible = g_enable_dpc_20_test
        panel_dpc20_sweep_test.Visible = g_enable_dpc_20_test
        btn_load_p.Visible = g_enable_dpc_20_test
        btn_protocol_test.Visible = f_debug_protocol_test_enable
        btn_can_fd.Visible = f_debug_can_fd_enable
    End Sub

    ''' <summary>
    ''' Tries up to three times to open the selected port and confirm that a DPC-CAN adapter
    ''' answers. On success it records the port, adapter info and version in globals and enables
    ''' Close.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        btn_run.Visible = False
        btn_ok.Visible = False
        btn_ng.Visible = False

        text_log.Text = "Connecting"
        For i As Integer = 1 To 3
            Try
                ' Open stays disabled during each attempt and is re-enabled only on a failure
                ' path, so after a successful attempt it remains disabled until Close is pressed.
                btnOpen.Enabled = False
                ' The port is closed first so that BaudRate and PortName can be changed even if an
                ' earlier attempt left it open.
                XSerialPort.Close()
                ' CInt throws on non-numeric baud text, which the Catch reports as "Connect Fail"
                ' before the next attempt.
                XSerialPort.BaudRate = CInt(cb_SerialBaudRate.Text)
                text_log.Text = cb_SerialPort.Text + ": Connecting"
                XSerialPort.PortName = cb_SerialPort.Text
                XSerialPort.Open()

                If XSerialPort.IsOpen Then
                    Dim dpc_can_version As Integer = 0
                    Dim dpc_can_info As String = modCANsearch.Detect_DPC_CAN(dpc_can, XSerialPort, dpc_can_version, 0)
                    ' An empty info string means no DPC-CAN reply. The port is closed and the code
                    ' waits 500 ms before the next attempt.
                    If dpc_can_info = "" Then
                        text_log.Text = cb_SerialPort.Text + ": Not DPC-CAN"
                        XSerialPort.Close()
                        btnOpen.Enabled = True
                        Thread.Sleep(500)  'depend on reset time. PortChange event
                    Else
                        g_dpc_can_port = cb_SerialPort.Text
                        g_dpc_can_info = dpc_can_info
                        btnClose.Enabled = True
                        ' DTR is raised only after detection succeeds and is dropped again in
                        ' btnClose_Click.
                        XSerialPort.DtrEnable = True
                        g_time_open_dpc_device = Now
                        g_dpc_version = dpc_can_version
                        Exit For
                    End If
                End If
            Catch ex As Exception
                text_log.Text = "Connect Fail"
                btnOpen.Enabled = True
            End Try
        Next
        ' The combined status line is shown only when both the port and the info globals are
        ' non-empty. Otherwise the last failure text stays visible.
        If g_dpc_can_port <> "" And g_dpc_can_info <> "" Then
            text_log.Text = g_dpc_can_port + ": " + g_dpc_can_info
        End If
        ' g_ok_can mirrors whether Close became available, which happens only on the success path.
        g_ok_can = btnClose.Enabled
        Update_Screen()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Resets the connection state before touching the port, so the UI shows the disconnected
        ' state even if closing throws. Any exception from DTR or Close is ignored.
        g_dpc_version = 0
        g_ok_can = False
        btn_run.Visible = False
        btn_ok.Visible = False
        btn_ng.Visible = False
        btnOpen.Enabled = True
        btnClose.Enabled = False
        Try
            g_dpc_can_port = ""
            XSerialPort.DtrEnable = False
            XSerialPort.Close()
        Catch ex As Exception
        End Try

        text_log.Text = "Disconnected"
        Update_Screen()
    End Sub
    ''' <summary>
    ''' Builds a register 30 write for one servo with get_0x96_write_msg and sends it with the given
    ''' CAN ID. Unlike Write_Command, it uses neither the selected protocol nor the selected IDs.
    ''' </summary>
    Public Sub Send_Test_Pos(ByVal servo_id As Byte, ByVal can_id As UInt32, ByVal v As UInt16, ByVal fB As Boolean)
        Dim can_data() As Byte
        can_data = get_0x96_write_msg(servo_id, 30, v)
        Dim M As New CanMsgC
        M.CAN_DATA = can_data
        M.CAN_LEN = can_data.Length
        M.SetID(can_id)
        M.SetB(fB)
        WriteCANpacket(M)
    End Sub

    ''' <summary>
    ''' Sends an already built message straight to the adapter, with no protocol mapping and no
    ''' delay.
    ''' </summary>
    Public Sub Send_Raw_Message(ByRef M As CanMsgC)
        Send_Packet_by_DPC(XSerialPort, M)
    End Sub

    ''' <summary>
    ''' Writes one register on the currently selected servo. The protocol maps CAN 2.0A to 1, 2.0B
    ''' to 2 and DroneCAN to 4, and any other value leaves 0. The 10 ms sleep keeps back-to-back
    ''' writes at least that far apart.
    ''' </summary>
    Public Sub Write_Command(ByVal ADDR As Integer, ByVal D As Integer) 'write
        Dim protocol As Integer = 0
        If g_selected_protocol = xProtocol.xCAN20A Then protocol = 1
        If g_selected_protocol = xProtocol.xCAN20B Then protocol = 2
        If g_selected_protocol = xProtocol.xDroneCAN Then protocol = 4
        ' The second argument is 1 here and 2 in Write_Command2, matching the number of address
        ' and data pairs that follow.
        Can_Send_Write_Command(protocol, 1, ADDR, D, 0, 0, g_selected_servo_id, g_selected_node_id, False)
        Thread.Sleep(10)
    End Sub

    ''' <summary>
    ''' Same as the single-pair Write_Command, but the protocol, servo ID and node ID come from the
    ''' caller instead of the selection globals, so it can target any scanned servo.
    ''' </summary>
    Public Sub Write_Command(ByVal ADDR As Integer, ByVal D As Long, ByVal protocol As xProtocol, ByVal servo_id As Byte, ByVal node_id As Int64) 'write
        Dim packet_protocol As Integer = 0
        If protocol = xProtocol.xCAN20A Then packet_protocol = 1
        If protocol = xProtocol.xCAN20B Then packet_protocol = 2
        If protocol = xProtocol.xDroneCAN Then packet_protocol = 4
        Can_Send_Write_Command(packet_protocol, 1, ADDR, D, 0, 0, servo_id, node_id, False)
        Thread.Sleep(10)
    End Sub

    ''' <summary>
    ''' Sends two address and data pairs in one command, with the same protocol mapping and 10 ms
    ''' spacing as Write_Command.
    ''' </summary>
    Public Sub Write_Command2(ByVal ADDR As Integer, ByVal D As Long, ByVal ADDR2 As Integer, ByVal D2 As Long, _
                              ByVal protocol As xProtocol, ByVal servo_id As Byte, ByVal node_id As Int64) 'write
        Dim packet_protocol As Integer = 0
        If protocol = xProtocol.xCAN20A Then packet_protocol = 1
        If protocol = xProtocol.xCAN20B Then packet_protocol = 2
        If protocol = xProtocol.xDroneCAN Then packet_protocol = 4
        Can_Send_Write_Command(packet_protocol, 2, ADDR, D, ADDR2, D2, servo_id, node_id, False)
        Thread.Sleep(10)
    End Sub

    ''' <summary>
    ''' Requests two registers in one command. It only sends the request and waits 10 ms; the reply
    ''' has to be collected elsewhere.
    ''' </summary>
    Public Sub Read_Command2(ByVal ADDR As Integer, ByVal ADDR2 As Integer, ByVal protocol As xProtocol, ByVal servo_id As Byte, ByVal node_id As Int64) 'Read
        Dim packet_protocol As Integer = 0
        If protocol = xProtocol.xCAN20A Then packet_protocol = 1
        If protocol = xProtocol.xCAN20B Then packet_protocol = 2
        If protocol = xProtocol.xDroneCAN Then packet_protocol = 4
        Can_Send_Read_Command(packet_protocol, 2, ADDR, ADDR2, servo_id, node_id)
        Thread.Sleep(10)
    End Sub

    ''' <summary>
    ''' Converts D to half-precision bits with classFloat16.SingleToHalf and packs them with index 0
    ''' into a DroneCAN-style write for the given servo. The fixed ID 258560 is applied, and a 1 ms
    ''' sleep follows the send.
    ''' </summary>
    Public Sub Write_DroneCAN_ArrayCommand_Unitless(ByVal prio As Byte, ByVal D As Single, ByVal servo_id As Byte)
        Dim d_int16 As UShort
        d_int16 = classFloat16.SingleToHalf(D)
        Dim can_data() As Byte = get_uavcan_write_msg(servo_id, 0, d_int16)
        Dim M As New CanMsgC
        M.CAN_DATA = can_data
        M.CAN_LEN = can_data.Length
        M.SetID(258560)
        M.SetB(True)
        WriteCANpacket(M)
        Thread.Sleep(1)
    End Sub

    Private Sub btn_Left_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Left.Click
        ' The three presets are symmetric around &H2000 (8192). &H1AAB is 6827 and &H2555 is 9557,
        ' each 1365 from center. track_pos.Value is set directly, so these values must lie within
        ' the track bar's Minimum and Maximum, or WinForms throws.
        Write_Command(30, &H1AAB)
        track_pos.Value = &H1AAB
    End Sub
    Private Sub btn_Center_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Center.Click
        Write_Command(30, &H2000)
        track_pos.Value = &H2000
    End Sub
    Private Sub btn_Right_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Right.Click
        Write_Command(30, &H2555)
        track_pos.Value = &H2555
    End Sub

    ''' <summary>
    ''' Reads a 16-bit value in two byte-sized steps. For each step it writes a selector address to
    ''' register 248, reads register 248 back, and decodes the result with the selector's low byte.
    ''' Both bytes must decode to a non-negative value, or the function returns -1.
    ''' </summary>
    Public Function get_factory_pz(ByVal reg As Integer) As Integer
        Dim a As Long
        ' For reg = 3 the selectors are &H6006 for the low byte and &H6007 for the high byte,
        ' decoded with keys 6 and 7. If those give d0 = &H34 and d1 = &H12, the result is &H1234,
        ' which is 4660.
        a = &H6000 + reg * 2
        a = a + 0
        Write_Command(248, CInt(a))
        Dim d0 As Integer
        d0 = Read_Value(248)
        d0 = dec_pz_value(d0, a And &HFF, 0)
        a = &H6000 + reg * 2
        a = a + 1
        Write_Command(248, CInt(a))
        Dim d1 As Integer
        d1 = Read_Value(248)
        d1 = dec_pz_value(d1, a And &HFF, 0)
        If d0 >= 0 And d1 >= 0 Then
            get_factory_pz = d1 * 256 + d0
        Else
            get_factory_pz = -1
        End If
    End Function

    ''' <summary>
    ''' Searches for servos over two passes. Each pass tries up to nine CAN speeds, and at each
    ''' speed it runs an optional UID search followed by CAN 2.0A, 2.0B and DroneCAN ID probes. It
    ''' stops at the first speed that finds anything and selects that speed in cb_can_speed. Results
    ''' accumulate in a fresh s_list_all, and UIDs that need attention go into
    ''' g_multi_packet.list_of_uid.
    ''' </summary>
    Private Sub btn_Scan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Scan.Click
        close_all_servo_win()
        ListServo.Clear()
        ListServo.Refresh()
        ListUUID.Clear()
        ListUUID.Refresh()
        g_multi_packet.list_of_uid.Clear_UUID_List()
        btn_ok.Visible = False
        btn_ng.Visible = False
        btn_run.Visible = True
        btn_Scan.Enabled = False
        txt_log.Text = ""
        Dim f_can_detected As Boolean = False
        Dim fListDetected As Boolean = True
        Dim fChkAllDetected As Boolean = chk_all_uid.Checked
        ' The scan always starts from an empty list, so entries from an earlier scan never remain.
        s_list_all = New c_list_id 'clear list_all

        Dim id_can_20a As New c_num
        Dim id_can_20b As New c_num
        Dim id_can_fd As New c_num
        Dim id_kbus As New c_num
        Dim id_dc As New c_num
        Dim id_dng As New c_num

        For ScanLoopIndex As Integer = 1 To 2
            add_log(txt_log, "Step " + ScanLoopIndex.ToString + "/2")
            For i As Integer = 0 To 8
                ' The speed names come from cb_can_speed items 0 to 8, so that combo must hold at
                ' least nine items.
                btn_Scan.Text = Me.cb_can_speed.Items.Item(i)
                btn_Scan.Refresh()
                Dim ret As Boolean
                ' If the adapter refuses a speed index, that speed is skipped without any probing.
                ret = Setup_Can_Speed(i)
                If ret Then
                Else
                    Continue For
                End If

                add_sys_log("SCAN: " & Me.cb_can_speed.Items.Item(i) & " kbps")
                delay_msec(10)

                add_sys_log("  Pause Stream:")
                ' Before probing, write commands with packet code 7 pause the stream, outside the
                ' 1/2/4 protocol mapping used elsewhere. This one sets address 32 to 3, and the
                ' optional second write sets &H30 to 0.
                Can_Send_Write_Command(7, 1, 32, 3, 0, 0, 0, 0, False)
                If chk_use_stream_off.Checked Then
                    Can_Send_Write_Command(7, 1, &H30, 0, 0, 0, 0, 0, False)
                End If
                delay_msec(10)

                Dim fCAN_ID As Boolean = True
                ' When the UID search runs and returns at least one fully read UID, fCAN_ID is
                ' cleared, so the three ID probes below are skipped at this speed.
                If chk_uid_search.Checked Then

                    add_sys_log("SCAN: ZUgK")
                    Clear_Comm()
                    delay_msec(10)
                    Clear_Comm()
                    Start_Search_UID()
                    Dim timeout_msec As Int64
                    timeout_msec = num_scan_wait_msec.Value
                    If fChkAllDetected Then
                        timeout_msec = 1000
                    End If

                    Dim t_start As DateTime
                    t_start = Now
                    Dim uuid_list As New uuid_list
                    ' DoEvents keeps the window responsive while the search runs elsewhere. The
                    ' loop ends when f_search_uid drops or after a fixed 5000 ms.
                    Do
                        Application.DoEvents()
                        If f_search_uid = False Then Exit Do
                        Dim t_end As DateTime
                        t_end = Now
                        Dim delta_ms As Double
                        delta_ms = (t_end - t_start).TotalMilliseconds
                        If delta_ms > 5000 Then Exit Do
                    Loop
                    Dim result As List(Of String)
                    result = g_uid_search.aSearchedResult
                    If result.Count > 0 Then
                        For i3 As Integer = 0 To result.Count - 1
                            Dim result_UUID As String = result.ElementAt(i3)
                            add_sys_log("Read ID from [" + result_UUID + "]")
                            Dim list As List(Of Byte)
                            ' The decoded UID must have at least 16 bytes, because SetUID and the
                            ' copy below both read indexes 0 to 15.
                            list = decodeUID(result_UUID)
                            Dim uid() As Byte
                            ReDim uid(list.Count - 1)
                            For k As Integer = 0 To uid.Count - 1
                                uid(k) = list.Item(k)
                            Next

                            Dim q As New c_read_ids_by_uuid
                            q.aa = g_multi_packet
                            Dim uuid_data As New c_UUID
                            uuid_data.SetUID(uid, 0, 16)
                            q.aa.UUID_reg_by_UUID = uuid_data

                            Dim f_failed As Boolean
                            f_failed = True

                            Dim f_uid_reg_exist As Boolean
                            f_uid_reg_exist = True
                            q.aa = g_multi_packet
                            ' The level(1) and level(-1) calls bracket each query, so they must
                            ' stay paired even when the read fails.
                            g_multi_packet.level(1)
                            If q.read(1000, False, False) Then
                                f_failed = False
                            End If
                            ' A UID is kept only when ID1, ID2 and the CAN mode all came back
                            ' non-negative. A partly answered query is dropped.
                            If q.id1 >= 0 And q.id2 >= 0 And q.can_mode >= 0 Then
                                Dim NewUID As New uuid_item
                                For k As Integer = 0 To 15
                                    NewUID.uuid(k) = uid(k)
                                Next
                                NewUID.id1 = q.id1
                                NewUID.id2 = q.id2
                                NewUID.mode = q.can_mode
                                NewUID.f_id1 = True
                                NewUID.f_id2 = True
                                NewUID.f_mode = True
                                uuid_list.Add_UID(NewUID)
                            End If
                            g_multi_packet.level(-1)
                        Next
                    End If
                    result = Nothing

                    If uuid_list.c_uuid_list > 0 Then

                        Dim fHasCAN As Boolean
                        fHasCAN = False

                        ' Entries are added to s_list_all grouped by mode 0, 1 and 2 in that
                        ' order, so list order follows protocol rather than discovery order. UIDs
                        ' with another mode are not added to s_list_all.
                        For i_GUI As Integer = 0 To 2
                            For i2 As Integer = 0 To uuid_list.c_uuid_list - 1
                                Dim j As uuid_item
                                j = uuid_list.j(i2)
                                If j.f_id1 And j.f_id2 And j.f_mode Then
                                    Dim f_UID_list As Boolean = False

                                    If j.mode = i_GUI Then
                                        Dim indexID1_ID2 As Int64
                                        indexID1_ID2 = s_list_all.Add_Servo_Info(CInt(j.id1), j.id2, CType(j.mode, xProtocol))
                                        s_list_all.Set_Servo_UID(indexID1_ID2, encodeUID(j.uuid))
                                        ' A UID is flagged for the UID list when its IDs look
                                        ' unassigned. Mode 2 flags an ID2 of 0 or above 127, for
                                        ' example ID2 = 200. Modes 0 and 1 flag a zero ID1 or ID2.
                                        ' With chk_all_uid every UID is listed.
                                        If i_GUI = 2 Then
                                            If j.id2 > 127 Then f_UID_list = True
                                            If j.id2 = 0 Then f_UID_list = True

                                        Else
                                            If j.id2 = 0 Or j.id1 = 0 Then f_UID_list = True
                                        End If

                                        fHasCAN = True
                                    End If

                                    If f_UID_list Or _
                                       fChkAllDetected Then
                                        g_multi_packet.list_of_uid.Add_UID(uuid_list.j(i2))
                                    End If

                                End If
                                j = Nothing
                            Next
                        Next

                        fCAN_ID = False
                        f_can_detected = True
                        ' Clearing fListDetected skips the DroneCAN ID1 lookup after the scan,
                        ' because UID results already carry ID1.
                        fListDetected = False
                        cb_can_speed.SelectedIndex = i

                    End If
                End If

                '--CAN 2.0A
                If fCAN_ID Then

                    add_sys_log("SCAN: CAN 2.0A")
                    Clear_Comm()
                    delay_msec(10)
                    Clear_Comm()
                    ' Asks for addresses 62 and 50 from every servo, then polls Read_Scan every 10
                    ' ms until it reports a find or num_scan_wait_msec has passed.
                    Can_Send_Read_Command(1, 2, 62, 50, 0, 0)
                    Dim q20A As New c_scan_paring
                    Dim t_start As DateTime
                    t_start = Now
                    While (1)
                        Thread.Sleep(10)
                        Dim f_found As Boolean
                        f_found = q20A.Read_Scan( _
                                            XSerialPort, s_list_all, _
                                            2, 62, 50, 0, 0, xProtocol.xCAN20A)
                        If f_found Then
                            ' Checking the radio button fires its CheckedChanged handler, which
                            ' applies the protocol and speed through Update_DPC_CAN_Config.
                            rb_protocol_CAN_20A.Checked = True
                            f_can_detected = True
                            Exit While
                        End If
                        Dim t_now As DateTime
                        t_now = Now

                        Dim t_diff As TimeSpan
                        t_diff = t_now - t_start
                        Dim d As Double
                        d = t_diff.TotalMilliseconds
                        If d > Convert.ToDouble(num_scan_wait_msec.Value) Then
                            Exit While
                        End If
                    End While
                    txt_log.Text = txt_log.Text + q20A.s_log
                End If

                '--CAN 2.0B
                If fCAN_ID Then

                    add_sys_log("SCAN: CAN 2.0B")
                    Clear_Comm()
                    delay_msec(10)
                    Clear_Comm()
                    Can_Send_Read_Command(2, 2, 62, 50, 0, 0)
                    Dim q20B As New c_scan_paring
                    Dim t_start As DateTime
                    t_start = Now
                    While (1)
                        Thread.Sleep(10)
                        Dim f_found As Boolean
                        f_found = q20B.Read_Scan( _
                                            XSerialPort, s_list_all, _
                                            2, 62, 50, 0, 0, xProtocol.xCAN20B)
                        If f_found Then
                            rb_protocol_CAN_20B.Checked = True
                            f_can_detected = True
                            Exit While
                        End If

                        Dim t_now As DateTime
                        t_now = Now

                        Dim t_diff As TimeSpan
                        t_diff = t_now - t_start
                        Dim d As Double
                        d = t_diff.TotalMilliseconds
                        If d > Convert.ToDouble(num_scan_wait_msec.Value) Then
                            Exit While
                        End If
                    End While
                    txt_log.Text = txt_log.Text + q20B.s_log
                End If

                If fCAN_ID Then

                    add_sys_log("SCAN: DroneCAN")
                    Clear_Comm()
                    delay_msec(10)
                    Clear_Comm()
                    ' DroneCAN is probed for address 62 alone, and Read_Scan is told to expect one
                    ' value per reply.
                    Can_Send_Read_Command(4, 1, 62, 0, 0, 0)
                    Dim q_DC As New c_scan_paring
                    Dim t_start As DateTime
                    t_start = Now
                    While (1)
                        Thread.Sleep(10)
                        Dim f_found As Boolean
                        f_found = q_DC.Read_Scan( _
                                            XSerialPort, s_list_all, _
                                            1, 62, 0, 0, 0, xProtocol.xDroneCAN)
                        ' Unlike the 2.0A and 2.0B probes, this loop keeps polling after a find
                        ' until the full wait has passed, so replies from several nodes can all
                        ' reach s_list_all.
                        If f_found Then
                            rb_protocol_DroneCAN.Checked = True
                            f_can_detected = True
                        End If

                        Dim t_now As DateTime
                        t_now = Now

                        Dim t_diff As TimeSpan
                        t_diff = t_now - t_start
                        Dim d As Double
                        d = t_diff.TotalMilliseconds
                        If d > Convert.ToDouble(num_scan_wait_msec.Value) Then
                            Exit While
                        End If
                    End While
                    txt_log.AppendText(q_DC.s_log)
                End If

                ' After each speed the stream is resumed with address 32 set to 0, or set to 1
                ' when resume is not checked.
                If chk_resume_after_scan.Checked Then
                    add_sys_log("  Resume Stream:")
                    Can_Send_Write_Command(7, 1, 32, 0, 0, 0, 0, 0, False)
                Else
                    add_sys_log("  Resume Return of Inactive:")
                    Can_Send_Write_Command(7, 1, 32, 1, 0, 0, 0, 0, False) 'continuous return of high priority or sensor missing
                End If

                ' A find at this speed ends both loops, so the second pass runs only if the whole
                ' first pass found nothing.
                If f_can_detected Then
                    cb_can_speed.SelectedIndex = i
                    Exit For
                End If
            Next
            If f_can_detected Then
                Exit For
            End If
        Next
        If f_can_detected = False Then
            add_log(txt_log, "SERVO NOT DETECTED")
            add_log(txt_log, "SERVO NOT DETECTED")
            add_log(txt_log, "SERVO NOT DETECTED")
        End If
        ' Columns are rebuilt whether or not anything was found, so the list never keeps stale
        ' columns.
        ListServo_Init()
        If f_can_detected Then

            For i As Integer = 0 To s_list_all.count - 1
                ' DroneCAN entries found by the ID probe alone can have an unknown ID1, shown as a
                ' negative value. For single-count entries, address 50 is read from node ID2 to
                ' fill it in, and the result is logged as found or not found.
                If fListDetected And s_list_all.data_protocol(i) = xProtocol.xDroneCAN Then
                    If s_list_all.data_count(i) = 1 Then
                        If s_list_all.data_id1(i) < 0 Then
                            Dim msg As String
                            msg = "Check ID2=" + s_list_all.data_id2(i).ToString + " ID1="
                            Dim d As Long
                            d = Read_Value(50, xProtocol.xDroneCAN, 0, s_list_all.data_id2(i))
                            If d >= 0 Then
                                msg = msg + " -> Found ID1 = " + d.ToString
                                s_list_all.data_id1(i) = d
                            Else
                                msg = msg + " -> Not found"
                            End If
                            add_log(txt_log, msg)
                        End If
                    End If
                End If
            Next

            s_list_all.Calc(ListServo)
            txt_log.Text = txt_log.Text + "List:" + vbCrLf
            s_list_all.Print(txt_log)

        End If

        ' Applies the final radio and speed choice to the adapter even when nothing was detected.
        Update_DPC_CAN_Config()

        btn_Scan.Text = "Scan"
        btn_Scan.Enabled = True
        btn_run.Visible = False
        Update_Screen()
    End Sub

    ''' <summary>
    ''' ListView.Clear removes the columns as well as the items, so the seven columns are re-added
    ''' each time without duplicates.
    ''' </summary>
    Public Sub ListServo_Init()
        ListServo.Clear()
        ListServo.View = View.Details
        ListServo.Columns.Add("Idx", 30)
        ListServo.Columns.Add("Protocol", 80)
        ListServo.Columns.Add("SID", 40)
        ListServo.Columns.Add("NID", 80)
        ListServo.Columns.Add("Count", 50)
        ListServo.Columns.Add("Connect", 100)
        ListServo.Columns.Add("UID", 640)
    End Sub

    ''' <summary>
    ''' Copies the checked protocol radio button into g_selected_protocol, leaving it unchanged if
    ''' none is checked. It then sends the selected speed index to the adapter and ignores any
    ''' exception, for example when the port is closed.
    ''' </summary>
    Public Sub Update_DPC_CAN_Config()
        If rb_protocol_CAN_20A.Checked Then
            g_selected_protocol = xProtocol.xCAN20A
        End If
        If rb_protocol_CAN_20B.Checked Then
            g_selected_protocol = xProtocol.xCAN20B
        End If
        If rb_protocol_DroneCAN.Checked Then
            g_selected_protocol = xProtocol.xDroneCAN
        End If
        Try
            SET_CAN_SPEED_SAMPLE_POINT(XSerialPort, cb_can_speed.SelectedIndex, 0)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' WinForms raises CheckedChanged on both the radio being cleared and the one being checked, so
    ''' one protocol switch applies the configuration twice.
    ''' </summary>
    Private Sub rb_protocol_CAN_20A_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_protocol_CAN_20A.CheckedChanged
        Update_DPC_CAN_Config()
    End Sub
    Private Sub rb_protocol_CAN_20B_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_protocol_CAN_20B.CheckedChanged
        Update_DPC_CAN_Config()
    End Sub
    Private Sub rb_protocol_DroneCAN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_protocol_DroneCAN.CheckedChanged
        Update_DPC_CAN_Config()
    End Sub

    Private Sub cb_can_speed_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_can_speed.SelectedIndexChanged
        Update_DPC_CAN_Config()

    End Sub

    ''' <summary>
    ''' Parses a decimal or a "0x" hex value and returns 0 with getValError set on bad input. Since
    ''' 0 is also a valid result, callers must check getValError, which is cleared on entry.
    ''' </summary>
    Public Function getVal(ByVal s As String) As Integer
        getValError = ""
        s = Trim(s)
        Dim b_0x As Boolean = False
        ' The "0x" form is recognized only when at least one character follows the prefix.
        If s.Length > 2 Then
            If s(0) = "0" And (s(1) = "x" Or s(1) = "X") Then
                b_0x = True
            End If
        End If
        If b_0x Then
            Dim b_chk As Boolean
            b_chk = True
            Dim s2 As String
            Dim v As Integer
            Dim v_chk As String
            s2 = Mid(s, 3)
            Try
                ' On a parse failure v stays 0, and b_chk is already false, so the input ends up
                ' as a format error.
                v = Convert.ToInt32(s2, 16)
            Catch ex As Exception
                b_chk = False
            End Try
            v_chk = Hex(v)
            ' Hex input must have exactly four digits after "0x". For "0x00FF", v = 255, Hex gives
            ' "FF", the two leading zeros are checked, and "FF" matches, so 255 is returned.
            ' "0x1FF" and "0x00100" are rejected.
            If s2.Length >= v_chk.Length And s2.Length = 4 Then
                Dim zero As Integer
                zero = s2.Length - v_chk.Length
                If zero > 0 Then
                    For i As Integer = 0 To zero - 1
                        If s2(i) <> "0" Then
                            b_chk = False
                            Exit For
                        End If
                    Next
                End If
                If b_chk Then
                    Dim s_str As String
                    s_str = Mid(s2, zero + 1)
                    If s_str.ToUpper = v_chk.ToUpper Then

                        Return v
                    End If
                End If
            End If

        Else

            Dim v As Integer
            Try
                ' Val returns a Double. An out-of-range value overflows on conversion to Integer
                ' and is caught, which leaves v at 0.
                v = Val(s)
            Catch ex As OverflowException
            End Try
            Dim v_chk As String
            v_chk = v.ToString
            ' The decimal text must round-trip exactly. "-5" returns -5, but "007", "+5" and
            ' "12abc" fail because v.ToString differs from the input.
            If v_chk = s Then
                Return v
            End If
        End If
        getValError = "(Value) Format Error: " + s
        Return 0
    End Function

End Class
