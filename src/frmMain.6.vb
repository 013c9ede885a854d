' Event handlers and helpers for the main form. Timers poll change flags on the shared
' g_multi_packet object to rebuild the UUID and file lists and to start one pending file send, and
' other timers drain and discard bytes from XSerialPort. update_fw_via_bootloader runs a fixed
' sequence over CAN: it asks whether the target already answers the inquiry, sends "EX" if so,
' then calls write_go_boot. After that it repeatedly compares the reported firmware with the
' loaded file and, where they differ, erases, writes in 6-byte chunks and sends "EX". The
' a_param_win and a_test_win arrays hold per-index windows, which are counted by c_param_win and
' c_test_win and released by the close_* methods.
Imports System.IO.Ports

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub timer_update_uuid_list_Tick(sender As Object, e As EventArgs) Handles timer_update_uuid_list.Tick
        ' The flag is cleared before the refresh, so a change flagged during Update_UUID_LIst is
        ' seen on the next tick instead of being lost.
        If g_multi_packet.list_of_uid.f_uuid_list_changed Then
            g_multi_packet.list_of_uid.f_uuid_list_changed = False
            Update_UUID_LIst()
        End If
    End Sub

    ''' <summary>
    ''' Empty on purpose; selection alone does nothing, only a double-click opens the detail dialog.
    ''' </summary>
    Private Sub ListUUID_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListUUID.SelectedIndexChanged

    End Sub

    Private Sub ListUUID_DoubleClick(sender As Object, e As EventArgs) Handles ListUUID.DoubleClick
        Dim id As Integer

        ' Only the first selected row is used.
        id = ListUUID.SelectedIndices(0)
        Dim peer As New frmUUID()
        Dim protocol As modCANprotocol.xProtocol = modCANprotocol.xProtocol.xCAN20A
        Dim servo_id As Integer = 0
        Dim node_id As Int64 = 0
        Dim insert As Long = 0

        Dim f As Boolean = False
        Try
            ' Each id is read only when its flag is set, so a missing id stays 0. Val parses the
            ' leading number of the text, and the result is converted to the declared integer
            ' type.
            If g_multi_packet.list_of_uid.j(id).f_id1 Then servo_id = Val(g_multi_packet.list_of_uid.j(id).id1)
            If g_multi_packet.list_of_uid.j(id).f_id2 Then node_id = Val(g_multi_packet.list_of_uid.j(id).id2)
            f = True
        Catch ex As Exception
            ' Any failure while reading the list entry leaves f False, so no dialog is shown, but
            ' the form is still disposed below.
            MsgBox("List Error")
        End Try

        If f Then
            peer.Setup(g_multi_packet.list_of_uid.j(id).uuid, servo_id, node_id)
            peer.ShowDialog()
        End If
        ' Dispose runs whether or not the dialog was shown, because ShowDialog does not dispose
        ' the form itself.
        peer.Dispose()
        peer = Nothing
    End Sub

    Public Sub Load_File_And_Send_Reqeust(ByVal protocol As modCANprotocol.xProtocol,
                                         ByVal servo_id As Byte,
                                         ByVal node_id As Int64,
                                         ByVal s_file_name As String)
        Dim f As file_item
        ' Load_File returns Nothing when the file cannot be loaded, and in that case no request is
        ' sent.
        f = g_multi_packet.Load_File(s_file_name)
        If f Is Nothing Then
            MsgBox("ERROR: Load File: " & s_file_name)
        Else
            ' The argument order here is node_id before servo_id, which differs from this method's
            ' own parameter order.
            Send_Command_FW_Update_Reqeust(f, node_id, servo_id)
        End If
    End Sub

    Public Sub Update_File_LIst()
        With ListFile
            ' List View 클리어
            .Clear()
            .View = View.Details
            .Columns.Add("Idx", 30)
            .Columns.Add("File", 200)
            .Columns.Add("Path", 200)

            Dim C As Long
            Dim idx As Integer
            Dim item_idx As Integer
            C = g_multi_packet.count_file
            For idx = 0 To C - 1
                item_idx = .Items.Count
                ' The visible index is 1-based; the second argument is the image index, which is
                ' set to the 0-based row number.
                .Items.Add((item_idx + 1).ToString(), item_idx)
                .Items(item_idx).SubItems.Add(g_multi_packet.array_file(idx).s_file_name)
                .Items(item_idx).SubItems.Add(g_multi_packet.array_file(idx).s_file_full)
            Next

        End With

    End Sub
    Private Sub timer_update_file_list_Tick(sender As Object, e As EventArgs) Handles timer_update_file_list.Tick
        ' 추가할때만 오나?
        If g_multi_packet.f_file_list_changed Then
            g_multi_packet.f_file_list_changed = False
            Update_File_LIst()
        End If

        ' An index of zero or more marks a pending send request, and its position, length and ids
        ' are read from g_multi_packet at that moment.
        If g_multi_packet.index_send_file >= 0 Then
            Send_File(g_multi_packet.array_file(g_multi_packet.index_send_file), g_multi_packet.pos_send_file, g_multi_packet.len_send_file, g_multi_packet.node_id_send_file, g_multi_packet.servo_id_send_file)
            ' Resetting to -1 right after the call means each request is started only once, even
            ' though the timer keeps ticking.
            g_multi_packet.index_send_file = -1 ' 시작했음을 말해준다.
        End If
    End Sub

    Private Sub btn_test_scan_Click(sender As Object, e As EventArgs) Handles btn_test_scan.Click
        ' The list is reset first so that repeated clicks do not pile up entries.
        ListServo_Init()


        ' The fixed test entries include exact duplicates and the same pair under both xCAN20A and
        ' xCAN20B. They exercise how Calc handles repeats before it fills ListServo.
        s_list_all.Add_Servo_Info(2, 3, modCANprotocol.xProtocol.xCAN20A)
        s_list_all.Add_Servo_Info(0, 3, modCANprotocol.xProtocol.xCAN20A)

        s_list_all.Add_Servo_Info(5, 2, modCANprotocol.xProtocol.xCAN20A)
        s_list_all.Add_Servo_Info(5, 2, modCANprotocol.xProtocol.xCAN20B)
        s_list_all.Add_Servo_Info(5, 0, modCANprotocol.xProtocol.xCAN20A)
        s_list_all.Add_Servo_Info(10, 0, modCANprotocol.xProtocol.xCAN20A)

        s_list_all.Add_Servo_Info(0, 20, modCANprotocol.xProtocol.xCAN20A)
        s_list_all.Add_Servo_Info(1, 5, modCANprotocol.xProtocol.xCAN20A)

        s_list_all.Add_Servo_Info(1, 5, modCANprotocol.xProtocol.xCAN20A)

        s_list_all.Calc(ListServo)

    End Sub

    Private Sub btn_show_log_Click(sender As Object, e As EventArgs) Handles btn_show_log.Click
        frmLog.Show()
        frmLog.BringToFront()
    End Sub

    Public Sub close_param_win(ByVal index_of_servo As Integer)
        ' The bounds check makes an out-of-range or negative index a no-op. Clearing the slot
        ' keeps close_all_servo_win from closing that window a second time.
        If c_param_win > index_of_servo And index_of_servo >= 0 Then
            a_param_win(index_of_servo) = Nothing
        End If
    End Sub
    Public Sub close_test_win(ByVal index_of_servo As Integer)
        If c_test_win > index_of_servo And index_of_servo >= 0 Then
            a_test_win(index_of_servo) = Nothing
        End If
    End Sub
    Public Sub close_all_servo_win()
        Dim i As Integer
        Dim e As Exception
        ' Windows that were already released are skipped, and any exception from Close is caught
        ' and dropped so one bad window does not stop the rest.
        For i = 0 To c_param_win - 1
            If a_param_win(i) Is Nothing Then
                Continue For
            End If
            Try
                a_param_win(i).Close()
            Catch ex As Exception
                e = ex
            End Try
        Next i
        c_param_win = 0
        ' ReDim without Preserve leaves a fresh one-element array of Nothing, and the count is
        ' reset to 0, so callers must grow the array again before storing.
        ReDim a_param_win(0)
        For i = 0 To c_test_win - 1
            If a_test_win(i) Is Nothing Then
                Continue For
            End If
            Try
                a_test_win(i).Close()
            Catch ex As Exception
                e = ex
            End Try
        Next i
        c_test_win = 0
        ReDim a_test_win(0)
    End Sub
    Public Sub write_go_boot(ByVal can_id As Int64,
                                    ByVal prescaler As Integer,
                                    ByVal c1 As Byte,
                                    ByVal c2 As Byte,
                                    ByVal protocol As xProtocol,
                                    ByVal servo_id As Byte,
                                    ByVal node_id As UInt32)
        ' can_id is split across two commands: &HF0 receives SHR(can_id, 0) and &HF2 receives
        ' SHR(can_id, 16), each masked to 16 bits.
        Write_Command(&HF0, SHR(can_id, 0) And &HFFFFL, protocol, servo_id, node_id)
        Write_Command(&HF2, SHR(can_id, 16) And &HFFFFL, protocol, servo_id, node_id)
        Write_Command(&HF4, prescaler, protocol, servo_id, node_id)
        ' Both counts are reduced by one before packing. c2 is shifted by 4 with SHL, c1 is ORed
        ' in, and &H8000 is set; the result is sent with &HF6.
        c1 -= 1
        c2 -= 1
        Dim dt As Long
        dt = &H8000
        dt = dt Or SHL(c2, 4)
        dt = dt Or c1
        Write_Command(&HF6, dt, protocol, servo_id, node_id)
        ' The final &H72 command is sent only after the CAN id, prescaler and packed counts, so
        ' those three are already written when it arrives.
        Write_Command(&H72, &H7593, protocol, servo_id, node_id)
    End Sub

    Public Sub update_fw_via_bootloader(ByRef fw_file As fw_file_t,
                                        ByVal can_id As Int64,
                                        ByVal prescaler As Integer,
                                        ByVal c1 As Byte,
                                        ByVal c2 As Byte,
                                        ByVal protocol As xProtocol,
                                        ByVal servo_id As Byte,
                                        ByVal node_id As UInt32, ByVal delay_time_mux As Double, ByVal f_RR As Boolean)
        ' The log window is shown and DoEvents is pumped once, because the rest of this method
        ' blocks the UI thread with Sleep calls.
        frmLog.Show()
        frmLog.BringToFront()
        System.Windows.Forms.Application.DoEvents()


        With g_multi_packet
            .clear_log()

            Dim bOK As Boolean

            bOK = True


            .add_log_msg(node_id, servo_id, 7, "Check Servo aleady in Bootloader mode")

            .info.Clear()
            ' info slot 0 watches can_id. When f_RR is set, slot 1 watches can_id + 1; otherwise
            ' slot 1 gets -1 so that it matches no id.
            .info.info(0).CAN_ID = can_id
            If f_RR Then
                .info.info(1).CAN_ID = can_id + 1
            Else
                .info.info(1).CAN_ID = -1
            End If
            ' Replies are only parsed between parse_on and parse_off, so the inquiry must be sent
            ' after parse_on.
            .info.parse_on()

            Dim bInstr As Boolean

            bInstr = True

            Dim cmd(2) As Byte
            cmd(0) = Asc("I") ''' 인스트럭션 Inquery는 프로토콜과 무관하게 보냅니다.
            cmd(1) = Asc("F")
            cmd(2) = 0

            ' The inquiry frame is the three bytes "I", "F", 0, sent to each watched id.
            Send_Update_CAN_Message(can_id, cmd)
            If f_RR Then
                Send_Update_CAN_Message(can_id + 1, cmd)
            End If
            ' 100 scans 10 ms apart give roughly one second of polling the serial link for replies
            ' before parsing stops.
            For i As Integer = 0 To 99
                Threading.Thread.Sleep(10)
                g_dpc_can.Scan(XSerialPort, Nothing)
            Next

            .info.parse_off()

            ' A reply means the target is already in the bootloader, so "EX" (logged as quit) is
            ' sent to each id before the switch command is issued again.
            If .info.getOK Then
                .add_log_msg(node_id, servo_id, 7, "  Servo found aleady in bootloader")
                Dim bQuit As Boolean
                bQuit = True

                Dim cmd_quit(1) As Byte
                cmd_quit(0) = Asc("E")
                cmd_quit(1) = Asc("X")

                .add_log_msg(node_id, servo_id, 7, "  send quit command")
                Send_Update_CAN_Message(can_id, cmd_quit)
                If f_RR Then
                    Send_Update_CAN_Message(can_id + 1, cmd_quit)
                End If


            Else
                .add_log_msg(node_id, servo_id, 7, "  Servo not found in bootloader")

            End If

            .add_log_msg(node_id, servo_id, 7, "Switch to Bootloader")
            ' 부트로더로 스위칭 :
            write_go_boot(can_id, prescaler, c1, c2, protocol, servo_id, node_id)
            ' A fixed one-second wait follows the switch command before any inquiry is sent.
            Threading.Thread.Sleep(1000)

            Dim bFWOK As Boolean
            If fw_file.f_app_info Then
                Dim xInfo As String
                xInfo = ""
                Dim xInfoASCII As String
                xInfoASCII = ""
                ' Each app_info byte is formatted as hex and as printable ASCII, with bytes
                ' outside the range space to &H7E shown as ".".
                For idx As Integer = 0 To fw_file.app_info.Count - 1 Step 1
                    Dim a1 As Integer
                    a1 = fw_file.app_info(idx)
                    xInfo = xInfo & " " & a1.ToString("X2")
                    If a1 >= Asc(" ") And a1 < &H7F Then
                        xInfoASCII = xInfoASCII & Chr(a1)
                    Else
                        xInfoASCII = xInfoASCII & "."
                    End If

                Next


                bFWOK = False

            Else
                .add_log_msg(node_id, servo_id, 7, "NO FILE LOADED")
            End If
            ' 부트로드 소프웨어가 있나?
            ' F/W 버전 확인
            ' F/W 버전이 다를 경우 변경해 줍니다. - 플래시 먼저 지우고 (erase)
            ' W/W 버전후 시작 
            If fw_file.f_app_info Then
                .add_log_msg(node_id, servo_id, 7, "Update F/W:")
                Dim retry_count As Integer
                Dim retry_max As Integer
                retry_count = 0
                retry_max = 10
                ' Each pass repeats the inquiry and the version check. The loop ends when every
                ' checked MCU reports the same firmware, or on the 11th pass, which logs the
                ' failure, so at most 10 checks are made.
                Do
                    retry_count = retry_count + 1
                    If retry_count > retry_max Then
                        .add_log_msg(node_id, servo_id, 7, "Update F/W - Fail: You need PC UI : CAN UPDATE V2.exe")
                        Exit Do
                    End If
                    Dim bFWOK1 As Boolean
                    bFWOK1 = True
                    .info.Clear()
                    .info.info(0).CAN_ID = can_id
                    If f_RR Then
                        .info.info(1).CAN_ID = can_id + 1
                    Else
                        .info.info(1).CAN_ID = -1
                    End If
                    .info.parse_on()

                    Dim bInstr2 As Boolean

                    bInstr2 = True

                    Dim cmd2(2) As Byte
                    cmd2(0) = Asc("I") ''' 인스트럭션 Inquery는 프로토콜과 무관하게 보냅니다.
                    cmd2(1) = Asc("F")
                    cmd2(2) = 0
                    Send_Update_CAN_Message(can_id, cmd2)
                    If f_RR Then
                        Send_Update_CAN_Message(can_id + 1, cmd2)
                    End If
                    For i_scan As Integer = 0 To 99
                        Threading.Thread.Sleep(10)
                        g_dpc_can.Scan(XSerialPort, Nothing)
                    Next

                    .info.parse_off()


                    Dim bRR As Integer
                    ' 어느 F/W 건 하나 다르면 새로 업데이트 합니다.
                    Dim bUpdate_FW(1) As Boolean
                    Dim i As Integer

                    For i = 0 To bUpdate_FW.Count - 1
                        bUpdate_FW(i) = False
                    Next

                    Dim bFW_OK As Boolean
                    bFW_OK = False
                    .add_log_msg(node_id, servo_id, 7, "Check FW Status:")
                    Dim logging As Boolean
                    logging = True
                    Dim iCheck As Integer
                    iCheck = 0
                    Dim iCheckOK As Integer
                    iCheckOK = 0
                    ' bRR runs over 0 only, or over 0 and 1 with f_RR, and MCU index bRR is always
                    ' addressed as can_id + bRR.
                    For bRR = 0 To If(f_RR, 1, 0)
                        Dim xmsg As String

                        ' iCheck counts every MCU examined, including ones that gave no info, so a
                        ' silent MCU keeps the pass from succeeding and forces another retry.
                        iCheck = iCheck + 1

                        xmsg = ""
                        If f_RR Then
                            xmsg = xmsg & "** MCU" & (bRR + 1).ToString & ":"
                        Else
                            xmsg = xmsg & "Verify:"
                        End If

                        If .info.info(bRR).f_info Then
                            ' Only when the first info byte equals &HCC are info bytes 1 to 32
                            ' compared with app_info bytes 0 to 31. Any mismatch marks that MCU
                            ' for update.
                            If .info.info(bRR).a_info(0) = &HCC Then
                                xmsg = xmsg & " -> Valid F/W"
                                Dim same_F_W As Boolean
                                same_F_W = True ' 일단 같다고 가정한다.
                                For j As Integer = 0 To 31 Step 1
                                    If .info.info(bRR).a_info(1 + j) <> fw_file.app_info(j) Then
                                        same_F_W = False
                                        Exit For
                                    End If
                                Next
                                If same_F_W Then
                                    xmsg = xmsg & " -> Same FW"
                                    iCheckOK = iCheckOK + 1
                                    bUpdate_FW(bRR) = False
                                Else
                                    xmsg = xmsg & " -> Different FW"
                                    bUpdate_FW(bRR) = True
                                    bFW_OK = True
                                End If
                            Else
                                xmsg = xmsg & " -> Invalid F/W"
                                bUpdate_FW(bRR) = True
                                bFW_OK = True
                            End If
                        Else
                            ' With no info the MCU is neither counted OK nor marked for update, so
                            ' if no MCU is marked, nothing is erased or written on this pass.
                            xmsg = xmsg & " -> No Info"
                        End If
                        logging = False
                        .add_log_msg(node_id, servo_id, 7, xmsg)
                    Next

                    ' Success needs at least one check and every check OK. For example, with f_RR
                    ' and MCU1 Same but MCU2 No Info, iCheck is 2 and iCheckOK is 1, so the loop
                    ' retries.
                    If iCheck > 0 And iCheck = iCheckOK Then
                        .add_log_msg(node_id, servo_id, 7, " -> FW OK")
                        Exit Do
                    Else
                        ' Flash에 저징되어 있다면 지워줍니다. F/W가 다를 경우 배드 어플리케이션이 있을 경우 지워줍니다.
                        Dim max_sectors As Integer
                        Dim i_erase As Integer

                        If bFW_OK Then
                            .add_log_msg(node_id, servo_id, 7, "erase sectors")
                            ' The sector count is the image size divided by 1024, rounded up; a
                            ' 2500-byte image gives (2500 + 1023) \ 1024 = 3 sectors, numbered 0
                            ' to 2.
                            max_sectors = (fw_file.AppImage.Count + 1024 - 1) \ 1024
                            For i_erase = 0 To max_sectors - 1
                                Dim cmd_P(3) As Byte
                                cmd_P(0) = Asc("E")
                                cmd_P(1) = Asc("R")
                                cmd_P(2) = i_erase
                                cmd_P(3) = 1
                                ' Erase, begin and data frames go only to MCUs marked in
                                ' bUpdate_FW, so a matching MCU in a pair is left untouched.
                                For bRR = 0 To If(f_RR, 1, 0)
                                    If bUpdate_FW(bRR) Then
                                        Send_Update_CAN_Message(can_id + bRR, cmd_P)
                                    End If
                                Next
                                ' The pause after each sector is 100 ms with f_RR and 30 ms
                                ' without.
                                Threading.Thread.Sleep(If(f_RR, 100, 30))
                            Next
                            .add_log_msg(node_id, servo_id, 7, "erase done")
                            .add_log_msg(node_id, servo_id, 7, "Write Begin")

                            Dim bWrite_f_W As Boolean
                            bWrite_f_W = True
                            ' The "WB" frame with two zero bytes goes out once before any data,
                            ' followed by the same pause as after an erase.
                            Dim cmd_B(3) As Byte
                            cmd_B(0) = Asc("W")
                            cmd_B(1) = Asc("B")
                            cmd_B(2) = 0
                            cmd_B(3) = 0

                            For bRR = 0 To If(f_RR, 1, 0)
                                If bUpdate_FW(bRR) Then
                                    Send_Update_CAN_Message(can_id + bRR, cmd_B)
                                End If
                            Next
                            Threading.Thread.Sleep(If(f_RR, 100, 30))
                            Dim bwrite_image As Boolean
                            bwrite_image = True

                            Dim q_total As Integer = fw_file.AppImage.Count
                            Dim q As Integer = q_total
                            Dim pos As Integer
                            Dim pre_q As Integer
                            pre_q = 0
                            pos = 0
                            Do
                                Dim cb_max As Integer
                                ' Each data frame is "WD" plus up to 6 image bytes, at most 8
                                ' bytes in all. A 14-byte image goes out as 6, 6 and 2 bytes.
                                cb_max = q
                                If cb_max > 6 Then
                                    cb_max = 6
                                End If
                                ' With an empty image cb_max is 0, so a bare two-byte "WD" frame
                                ' is sent once and the loop then exits because q is already 0.
                                Dim cmd_dat(2 + cb_max - 1) As Byte
                                cmd_dat(0) = Asc("W")
                                cmd_dat(1) = Asc("D")
                                For i = 0 To cb_max - 1
                                    cmd_dat(2 + i) = fw_file.AppImage(pos + i)
                                Next
                                For bRR = 0 To If(f_RR, 1, 0)
                                    If bUpdate_FW(bRR) Then
                                        Send_Update_CAN_Message(can_id + bRR, cmd_dat)
                                    End If
                                Next
                                Dim bOK2 As Boolean

                                bOK2 = True


                                Dim delay_ms As Integer
                                delay_ms = g_delay_send_data_fw_update_via_bootloader_normal
                                If f_RR Then
                                    delay_ms = g_delay_send_data_fw_update_via_bootloader_RR
                                End If

                                ' The pause between data frames is the normal or RR delay setting,
                                ' multiplied by delay_time_mux and divided by 1000, and then
                                ' passed to delay_msec.
                                delay_msec(delay_ms * delay_time_mux / 1000)

                                ' A progress line is logged each time pos enters a new 4096-byte
                                ' block. Since pos rises in steps of 6, the first log shows 4098.
                                If (pos And &HFFFFF000) <> (pre_q And &HFFFFF000) Then
                                    ' 4K마다 로그
                                    pre_q = pos
                                    Dim xlog As String
                                    xlog = "Write " & pos.ToString & "/" & q_total.ToString
                                    .add_log_msg(node_id, servo_id, 7, xlog)

                                End If

                                q = q - cb_max
                                pos = pos + cb_max

                                If q <= 0 Then
                                    Exit Do
                                End If
                            Loop
                        End If
                        ' "Write Done" is logged even when nothing was marked for update. The loop
                        ' then goes back and checks the firmware again.
                        .add_log_msg(node_id, servo_id, 7, "Write Done")
                        ' 다 끝나면 리스타트 합니다.
                        ' 어플리케이션 코드 혹은 F/W 이미지가 틀립니다. - 다시 다운로드 해주어야 합니다.
                    End If

                Loop

                .add_log_msg(node_id, servo_id, 7, "Update FW: Done")

            End If

            Dim XXX As Boolean
            XXX = True

            .add_log_msg(node_id, servo_id, 7, "Restart Servo")

            Dim OKRestart As Boolean
            OKRestart = True

            ' "EX" is sent to each id at the end in every case: after success, after the retry
            ' limit, and when no file was loaded.
            Dim cmd_PX(1) As Byte
            cmd_PX(0) = Asc("E")
            cmd_PX(1) = Asc("X")
            Send_Update_CAN_Message(can_id, cmd_PX)
            If f_RR Then
                Send_Update_CAN_Message(can_id + 1, cmd_PX)
            End If

            .add_log_msg(node_id, servo_id, 7, "SCAN recommanded")

        End With

    End Sub

    Private Sub num_can_id_fw_update_via_bootloader_ValueChanged(sender As Object, e As EventArgs) Handles num_can_id_fw_update_via_bootloader.ValueChanged
        ' The spin box value is copied into the global g_update_firmware_can_id on every change.
        g_update_firmware_can_id = Convert.ToInt64(num_can_id_fw_update_via_bootloader.Value)
    End Sub

    Private Sub chk_view_log_CheckedChanged(sender As Object, e As EventArgs) Handles chk_view_log.CheckedChanged
        Update_Screen()
    End Sub

    Private Sub btn_dtr_enable_Click(sender As Object, e As EventArgs) Handles btn_dtr_enable.Click
        XSerialPort.DtrEnable = True
    End Sub

    Private Sub btn_dtr_disable_Click(sender As Object, e As EventArgs) Handles btn_dtr_disable.Click
        XSerialPort.DtrEnable = False
    End Sub

    Private Sub timer_read_test_Tick(sender As Object, e As EventArgs) Handles timer_read_test.Tick

        With XSerialPort
            ' Reads and discards bytes until none are waiting or the port is closed. The read
            ' happens on the UI thread, so a steady stream keeps this tick running.
            Do
                Dim b_data As Boolean
                b_data = False
                If .IsOpen Then
                    If .BytesToRead > 0 Then
                        Dim i_data As Integer
                        i_data = .ReadByte
                        b_data = True
                    End If
                End If
                If b_data = False Then Exit Do
            Loop
        End With
    End Sub

    Private Sub btn_test_read_start_Click(sender As Object, e As EventArgs) Handles btn_test_read_start.Click
        timer_read_test.Enabled = True
        txt_log.Visible = True
        txt_log.BringToFront()
    End Sub

    Private Sub btn_test_read_stop_Click(sender As Object, e As EventArgs) Handles btn_test_read_stop.Click
        timer_read_test.Enabled = False
    End Sub

    Private Sub btn_report_on_Click(sender As Object, e As EventArgs) Handles btn_report_on.Click
        Try
            ' Any exception from the report call is caught and discarded with no message.
            SET_DPC_CAN_REPORT(XSerialPort, True)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub btn_report_off_Click(sender As Object, e As EventArgs) Handles btn_report_off.Click
        Try
            ' As with the on button, failures are ignored silently.
            SET_DPC_CAN_REPORT(XSerialPort, False)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub timer_flush_serial_read_Tick(sender As Object, e As EventArgs) Handles timer_flush_serial_read.Tick
        With XSerialPort
            ' Same drain loop as the read test: every waiting byte is read and thrown away, and
            ' the loop stops when the buffer is empty or the port is not open.
            Do
                Dim b_data As Boolean
                b_data = False
                If .IsOpen Then
                    If .BytesToRead > 0 Then
                        Dim i_data As Integer
                        i_data = .ReadByte
                        b_data = True
                    End If
                End If
                If b_data = False Then Exit Do
            Loop
        End With

    End Sub

    Public Function ValHex1(ByVal ch As Integer) As Integer
        ' Returns 0 to 15 for the codes of 0-9, a-f and A-F, and -1 for anything else; Asc("b") =
        ' 98 gives 98 - 97 + 10 = 11.
        If ch >= Asc("0") And ch <= Asc("9") Then Return ch - Asc("0")
        If ch >= Asc("a") And ch <= Asc("f") Then Return ch - Asc("a") + 10
        If ch >= Asc("A") And ch <= Asc("F") Then Return ch - Asc("A") + 10
        Return -1
    End Function
End Class
