' Drives repeated position tests on up to 100 servos over a CAN link through a serial adapter, and
' builds a per-servo status line and log entries from the results. test_proc is the periodic entry
' point: it resends the CAN id and bus settings taken from slot 0, then, for each active
' TestParams slot, asks for the servo position through test_check_status and advances the test
' sequence through test_one_proc, which commands positions with send_pos. Per-servo state lives in
' each TestParam element and carries over between calls, so each call continues where the previous
' one left off.
Option Explicit On

Module mod_Servos_Test

    ''' <summary>
    ''' count comes after the four modes, so it equals 4, the number of modes; test_type is compared
    ''' against these values.
    ''' </summary>
    Public Enum TEST_MODE As Integer
        i_extreme
        i_sweep
        i_step
        i_ditter
        count
    End Enum

    Public Structure TestParam
        Public can_speed As Integer
        Public can_sample_point As Integer
        Public can_id As Long
        Public can_id_is_hex As Boolean
        Public servo_id As Byte
        Public servo_id_is_hex As Boolean
        ''' <summary>
        ''' In mode 1 a 180 degree offset is added before sending and 8192 counts are subtracted on
        ''' readback, so 0 degrees means mid-range.
        ''' </summary>
        Public deg_mode As Integer '0=360 wrap, no center setting, 1=+/-180, center setting
        Public can_type As Integer
        Public test_type As Integer
        Public target_deg_diff As Double
        Public left_deg As Double
        Public left_turn As Integer
        Public center_deg As Double
        Public center_turn As Integer
        Public right_deg As Double
        Public right_turn As Integer
        Public step_deg As Double
        Public ditter_deg As Double
        ''' <summary>
        ''' time_check is derived from time_extreme and compared with elapsed seconds, so these
        ''' periods act as seconds and must use the same unit as the Time passed to test_proc.
        ''' </summary>
        Public time_extreme As Double
        Public time_sweep As Double
        Public time_step As Double
        Public time_ditter As Double
        Public s_doc As String
        Public test_counter As ULong
        Public f_log_counter As Boolean
        Public f_log_ok As Boolean
        Public s_file_name As String
        Public check_on As Boolean
        Public test_on As Boolean
        Public v_extreme_step As Integer
        Public time_run As Double
        Public v_pos As Long
        Public v_deg As Double
        Public f_deg As Boolean
        Public time_check As Double
        Public time_period As Double
        Public f_servo_exist As Boolean
        Public target_deg As Double
        Public target_ok As Boolean
        Public time_updated As Date
        Public test_ok As Boolean
    End Structure

    ''' <summary>
    ''' Holds the hex dump of the last turn-mode position frame plus the serial send count;
    ''' f_sent_status is set to True with it and nothing in this module clears it.
    ''' </summary>
    Public s_sent_status As String = ""
    Public f_sent_status As Boolean = False


    ''' <summary>
    ''' Cache of the last CAN settings sent; -1 differs from any real setting, so init_can_param
    ''' forces the next comparison to differ.
    ''' </summary>
    Private v_can_id As Long = -1
    Private v_can_type As Integer = -1
    Private v_can_speed As Integer = -1
    Private v_can_sample_point As Integer = -1

    Public Sub init_can_param()
        v_can_id = -1
        v_can_type = -1
        v_can_speed = -1
        v_can_sample_point = -1
    End Sub

    Public Sub update_can_id(ByRef ser As System.IO.Ports.SerialPort, ByRef test As TestParam)
        ' The trailing Or 1 makes this condition true on every call, so the id frame is resent
        ' each time and v_can_id only records the last id sent.
        If (v_can_id <> test.can_id) Or 1 Then
            Select Case (test.can_type)
                Case 0
                    'standard id
                    Dim L(2) As Byte
                    ' The frame is 0x54 followed by the id in little-endian order; for example id
                    ' 0x123 gives 54 23 01 before STX/ETX framing.
                    L(0) = &H54
                    L(1) = (test.can_id Mod 256)
                    L(2) = ((test.can_id \ 256) Mod 256)
                    L = add_STXETX(L, 0)
                    serial_write(ser, L, 0, L.Count)
                Case 1
                    'extended mode
                    Dim L(4) As Byte
                    L(0) = &H54
                    L(1) = ((test.can_id) Mod 256)
                    L(2) = ((test.can_id \ 256) Mod 256)
                    L(3) = ((test.can_id \ 256 \ 256) Mod 256)
                    L(4) = ((test.can_id \ 256 \ 256 \ 256) Mod 256)
                    L = add_STXETX(L, 0)
                    serial_write(ser, L, 0, L.Count)
                Case 2
                    'J1939
                Case Else
            End Select
            ' The pause runs even for can_type 2 or unknown types, where nothing is sent, and the
            ' id is recorded as sent anyway.
            Threading.Thread.Sleep(sleep_ms_after_change_can_id)
            v_can_id = test.can_id
        End If
    End Sub

    ''' <summary>
    ''' Pauses in milliseconds after each command, which hold the calling thread.
    ''' </summary>
    Public sleep_ms_after_send_pos As Integer = 5
    Public sleep_ms_after_get_recv As Integer = 10
    Public sleep_ms_after_change_can_id As Integer = 50
    Public sleep_ms_after_change_can_type As Integer = 50
    Public sleep_ms_after_change_can_speed As Integer = 50
    Public sleep_ms_after_change_can_sample_point As Integer = 50

    Public Sub update_can_param(ByRef ser As System.IO.Ports.SerialPort, ByRef test As TestParam)
        ' As in update_can_id, Or 1 makes the speed and sample point get resent on every call.
        If (v_can_speed <> test.can_speed) Or (v_can_sample_point <> test.can_sample_point) Or 1 Then
            SET_CAN_SPEED_SAMPLE_POINT(ser, test.can_speed, test.can_sample_point)
            Threading.Thread.Sleep(sleep_ms_after_change_can_speed)
            v_can_speed = test.can_speed
            v_can_sample_point = test.can_sample_point
        End If
    End Sub

    ''' <summary>
    ''' Returns one label line per setting, 21 lines in all, using each code value directly as an
    ''' index into its lookup table.
    ''' </summary>
    Public Function get_test_param_string(ByRef test As TestParam) As String()
        Dim index As Integer = 0
        Dim S(1000) As String
        S(index) = "can speed = " & CStr(test.can_speed) & " (" & can_speed_table(test.can_speed).ToString & ")"
        index += 1
        S(index) = "can sample point = " & CStr(test.can_sample_point) & " (" & can_sample_point_string_table(test.can_sample_point) & ")"
        index += 1
        If test.can_id_is_hex Then
            S(index) = "can id = 0x" & Hex(test.can_id)
            index += 1
        Else
            S(index) = "can id = " & CStr(test.can_id)
            index += 1
        End If
        If test.servo_id_is_hex Then
            S(index) = "servo id = 0x" & Hex(test.servo_id)
            index += 1
        Else
            S(index) = "servo id = " & CStr(test.servo_id)
            index += 1
        End If
        S(index) = "deg mode = " & CStr(test.deg_mode) & " (" & deg_mode_string_table(test.deg_mode) & ")"
        index += 1
        S(index) = "can type = " & CStr(test.can_type) & " (" & can_mode_string_table(test.can_type) & ")"
        index += 1
        S(index) = "test type = " & CStr(test.test_type) & " (" & test_mode_string_table(test.test_type) & ")"
        index += 1
        S(index) = "target_deg_diff = " & CStr(test.target_deg_diff)
        index += 1
        S(index) = "deg left = " & CStr(test.left_deg)
        index += 1
        S(index) = "turn left = " & CStr(test.left_turn)
        index += 1
        S(index) = "deg center = " & CStr(test.center_deg)
        index += 1
        S(index) = "turn center = " & CStr(test.center_turn)
        index += 1
        S(index) = "deg right = " & CStr(test.right_deg)
        index += 1
        S(index) = "turn right = " & CStr(test.right_turn)
        index += 1
        S(index) = "deg step = " & CStr(test.step_deg)
        index += 1
        S(index) = "deg ditter = " & CStr(test.ditter_deg)
        index += 1
        S(index) = "time extreme = " & CStr(test.time_extreme)
        index += 1
        S(index) = "time sweep = " & CStr(test.time_sweep)
        index += 1
        S(index) = "time step = " & CStr(test.time_step)
        index += 1
        S(index) = "time ditter = " & CStr(test.time_ditter)
        index += 1
        S(index) = "doc = " & (test.s_doc)
        index += 1
        ' Shrinks the 1001-slot buffer to the lines actually filled.
        ReDim Preserve S(index - 1)
        Return S
    End Function

    ''' <summary>
    ''' Resets run state for all 100 slots while leaving test_on as is, so tests already switched on
    ''' restart their timing from zero.
    ''' </summary>
    Public Sub init_startup_flags()
        For index As Integer = 0 To TestParams.Count - 1
            With TestParams(index)
                .f_servo_exist = False
                .check_on = False
                .time_run = 0
            End With
        Next
    End Sub

    ''' <summary>
    ''' Folds deg into the open range -360 to 360, moving whole turns into turn; for example 725
    ''' degrees with turn 0 becomes 5 degrees with turn 2.
    ''' </summary>
    Public Sub check_deg_turn(ByRef deg As Double, ByRef turn As Integer)
        Do While deg <= -360
            deg += 360
            turn -= 1
        Loop
        Do While deg >= 360
            deg -= 360
            turn += 1
        Loop
    End Sub

    Public Sub send_pos(ByRef ser As System.IO.Ports.SerialPort, ByRef test As TestParam,
                        servo_id As Byte, deg As Double, turn As Integer, f_turn As Boolean)

        check_deg_turn(deg, turn)
        ' The servo uses 4096 counts per 90 degrees (16384 per turn); negative counts are stored
        ' as 16-bit two's complement, so -45 degrees gives -2048 and then 63488.
        Dim pos As Int64 = CLng(deg * 4096 / 90)
        If pos < 0 Then
            pos += 65536
        End If
        If turn < 0 Then
            turn += 65536
        End If
        ' With f_turn the position and turn counter go out together in one write2 frame; without
        ' it only the position register is written.
        If f_turn Then
            Dim L() As Byte = get_write2_msg(servo_id, ADDR_POS_NEW, pos, ADDR_TURN_NEW, turn)
            Dim msg As New CanMsgC
            msg.CAN_DATA = L
            msg.CAN_LEN = L.Length
            msg.SetID(CULng(test.can_id))
            ' SetB receives True when can_type is 1 or above.
            msg.SetB(test.can_type >= 1)
            WriteCANpacket(msg)
            s_sent_status = get_array_string(L, 0, L.Count) & " C:" & CStr(g_count_serial_sent)

            f_sent_status = True
            Threading.Thread.Sleep(sleep_ms_after_send_pos)
        Else
            Dim L() As Byte = get_0x96_write_msg(servo_id, ADDR_POS_NEW, pos)
            Dim msg As New CanMsgC
            msg.CAN_DATA = L
            msg.CAN_LEN = L.Length
            msg.SetID(CULng(test.can_id))
            msg.SetB(test.can_type >= 1)
            WriteCANpacket(msg)
            Threading.Thread.Sleep(sleep_ms_after_send_pos)
        End If


    End Sub

    ''' <summary>
    ''' Scans D from offset for a 7-byte frame starting with 0x69 whose fourth byte is 2 and whose
    ''' last byte equals the low byte of the sum of bytes 1 to 5 (for example a sum of 300 needs
    ''' 44).
    ''' </summary>
    Public Function get_checked_packet(ByRef D() As Byte, ByRef offset As Integer) As Byte()
        Dim total As Integer = D.Count
        ' The loop stops at the last start position where a full 7-byte frame still fits inside D.
        For index As Integer = 0 To total - offset - 7
            If D(offset + index) = &H69 Then
                If D(offset + index + 3) = 2 Then
                    'valid ack message 0x96
                    If offset + index + 6 <= total Then
                        'possible message
                        Dim sum As Integer = 0
                        For add_index As Integer = 1 To 5
                            sum += CInt(D(offset + index + add_index))
                        Next
                        sum = sum Mod 256
                        If sum = CInt(D(offset + index + 6)) Then
                            'possible good message
                            Dim R(6) As Byte
                            For copy_index As Integer = 0 To 6
                                R(copy_index) = D(offset + index + copy_index)
                            Next
                            ' Moves offset past the returned frame so the next call continues
                            ' after it; when no frame matches, offset is left unchanged and
                            ' Nothing is returned.
                            offset += index + 7
                            Return R
                        End If

                    End If

                End If

            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Sends a one-register read request, wrapped first in the CAN header and then in STX/ETX
    ''' framing; value is set to -1 here and is not filled from any reply in this method.
    ''' </summary>
    Public Sub get_data(ByRef ser As System.IO.Ports.SerialPort, ByRef test As TestParam, servo_id As Byte, addr As Integer, ByRef value As Integer)
        value = -1
        Dim msg() As Byte
        msg = get_0x96_read1_msg(servo_id, CByte(addr))
        msg = add_can_header_for_dpc_can(msg, CULng(test.can_id), test.can_type >= 1, False)
        msg = add_STXETX(msg, 0)
        If msg Is Nothing Then
            Return
        End If
        serial_write(ser, msg, 0, msg.Length)
    End Sub

    ''' <summary>
    ''' Both halves of the 32-bit position must be non-negative before the servo counts as present;
    ''' otherwise presence and target_ok are cleared.
    ''' </summary>
    Public Sub test_check_status(ByRef ser As System.IO.Ports.SerialPort, ByRef test As TestParam)

        Dim pos_L As Integer = -1
        Dim pos_H As Integer = -1

        get_data(ser, test, test.servo_id, ADDR_POS32_L, pos_L)
        get_data(ser, test, test.servo_id, ADDR_POS32_H, pos_H)
        If (pos_L >= 0) And (pos_H >= 0) Then
            'data value available
            test.f_servo_exist = True
            ' Joins the two 16-bit halves into a 32-bit value and reads it as signed; for example
            ' 0xFFFF and 0xFFFF give 4294967295, which becomes -1.
            Dim pos As Int64 = pos_L + pos_H * 65536L
            If pos >= 65536L * 65536L / 2 Then
                pos -= 4294967296
            End If
            If test.deg_mode = 1 Then
                ' 8192 counts equal 180 degrees, undoing the offset send_pos is given in deg mode
                ' 1.
                pos -= 8192
            End If
            test.v_pos = pos
            ' For example pos 2048 gives 45 degrees; target_ok holds when the absolute gap to
            ' target_deg is at most target_deg_diff.
            test.v_deg = pos * 90 / 4096
            test.f_deg = True
            Dim deg_dist As Double = test.v_deg - test.target_deg
            If deg_dist < 0 Then
                deg_dist = -deg_dist
            End If
            If deg_dist <= test.target_deg_diff Then
                test.target_ok = True
            Else
                test.target_ok = False
            End If
        Else
            'no data
            test.f_servo_exist = False
            test.target_ok = False
        End If
    End Sub

    ''' <summary>
    ''' Adds the elapsed Time to time_run and, in extreme mode, resends the current step's target on
    ''' every call, advancing the step only after both the period has passed and the servo reports
    ''' being within tolerance.
    ''' </summary>
    Public Sub test_one_proc(ByRef ser As System.IO.Ports.SerialPort, ByRef test As TestParam, Time As Double)
        test.time_run += Time
        Select Case test.test_type
            Case TEST_MODE.i_extreme
                test.time_period = test.time_extreme
                ' time_check is three periods; test_proc reports a slot as stalled when no step
                ' change happened within that time.
                test.time_check = test.time_extreme * 3

                Dim f_cmd As Boolean = True
                Dim f_send As Boolean = False
                Dim test_deg As Double = test.left_deg
                Dim test_turn As Integer = test.left_turn
                ' Steps run left, center, right, center, then back to left.
                Select Case test.v_extreme_step
                    Case 0
                        f_send = True
                        test_deg = test.left_deg
                        test_turn = test.left_turn
                    Case 1
                        f_send = True
                        test_deg = test.center_deg
                        test_turn = test.center_turn
                    Case 2
                        f_send = True
                        test_deg = test.right_deg
                        test_turn = test.right_turn
                    Case 3
                        f_send = True
                        test_deg = test.center_deg
                        test_turn = test.center_turn
                End Select
                If f_send Then
                    ' target_deg keeps the requested angle without the 180 degree offset, since
                    ' test_check_status removes that offset from the readback.
                    test.target_deg = test_deg
                    If test.deg_mode > 0 Then
                        test_deg += 180
                    End If
                    ' Turn counts are sent only in deg mode 0.
                    send_pos(ser, test, test.servo_id, test_deg, test_turn, test.deg_mode = 0)
                End If
                If (test.time_run >= test.time_extreme) And (test.target_ok = True) Then
                    'test step shift
                    test.time_updated = Now
                    ' Carries over overshoot into the next period, but drops it when more than
                    ' half a period is left; with time_extreme 2, a time_run of 2.4 keeps 0.4
                    ' while 5.5 resets to 0.
                    test.time_run -= test.time_extreme
                    If test.time_run < 0 Then
                        test.time_run = 0
                    End If
                    If test.time_run > (test.time_extreme / 2) Then
                        test.time_run = 0
                    End If
                    Select Case test.v_extreme_step
                        Case 0
                            ' The counter counts completed cycles on leaving the left step, and
                            ' f_log_counter asks test_proc to log it.
                            test.test_counter += 1
                            test.f_log_counter = True
                            test.v_extreme_step = 1
                        Case 1
                            test.v_extreme_step = 2
                        Case 2
                            test.v_extreme_step = 3
                        Case Else
                            test.v_extreme_step = 0
                    End Select
                Else
                    'no step_shift
                End If

            Case TEST_MODE.i_sweep
            Case TEST_MODE.i_step
            Case TEST_MODE.i_ditter

        End Select
    End Sub

    Public g_display_packet As Boolean = False

    ''' <summary>
    ''' Takes the CAN id from slot 0 but the bus speed and sample point from Param.
    ''' </summary>
    Public Sub Init_CAN_ID(ByRef ser As System.IO.Ports.SerialPort, ByRef Param As TestParam)
        update_can_id(ser, TestParams(0))
        update_can_param(ser, Param)
    End Sub

    ''' <summary>
    ''' All slots share the CAN id and bus settings of slot 0.
    ''' </summary>
    Public Function test_proc(ByRef ser As System.IO.Ports.SerialPort, time As Double) As String
        Dim s As String = ""
        update_can_id(ser, TestParams(0))
        update_can_param(ser, TestParams(0))

        For test_index As Integer = 0 To TestParams.Length - 1
            With TestParams(test_index)
                ' Setting test_on also turns check_on on, so a running test keeps being checked
                ' even after it is switched off.
                If .test_on Or .check_on Then
                    .check_on = True
                    ' The array element is passed ByRef, so the updates land directly in
                    ' TestParams.
                    test_check_status(ser, TestParams(test_index))
                    If .test_on Then
                        test_one_proc(ser, TestParams(test_index), time)
                    End If
                    If .check_on Then
                        ' Each active slot adds text such as "1:90.00,89.95,12TG ": slot number,
                        ' target, measured angle, cycle count, T or x for a recent step change,
                        ' then G or g for within or outside tolerance, or ? when no position was
                        ' read.
                        s += CStr(test_index + 1) & ":" & .target_deg.ToString("0.00") & "," & .v_deg.ToString("0.00")
                        s += "," & .test_counter.ToString
                        Dim f_old As Boolean = False
                        Dim f_clear As Boolean = True
                        If (Now - .time_updated).TotalSeconds < .time_check Then
                            .test_ok = True
                            s += "T"
                        Else
                            .test_ok = False
                            s += "x"
                        End If

                        If .f_servo_exist Then
                            If .target_ok Then
                                s += "G"
                            Else
                                s += "g"
                            End If
                        Else
                            s += "?"
                        End If
                        s += " "
                    End If
                    If .f_log_counter Then
                        .f_log_counter = False
                        ' The log line is written once per counter increment because the flag is
                        ' cleared first.
                        log_file(test_index, "TEST = " & CStr(.test_counter))
                    End If
                End If
            End With
        Next
        Return s
    End Function

#Region "log"
    ''' <summary>
    ''' Log files go to a can_log folder under the user's Documents folder.
    ''' </summary>
    Public g_log_folder As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\can_log"

    ''' <summary>
    ''' Builds a name from the current local time, the slot's CAN and servo ids in the chosen
    ''' notation, and its doc text; it reads TestParams directly, so index must be within 0 to 99.
    ''' </summary>
    Public Function get_log_file_name(index As Integer) As String
        Dim s As String = ""
        With Now
            s += .Year.ToString("0000")
            s += "-"
            s += .Month.ToString("00")
            s += "-"
            s += .Day.ToString("00")
            s += ", "
            s += .Hour.ToString("00")
            s += "-"
            s += .Minute.ToString("00")
            s += "-"
            s += .Second.ToString("00")
            s += ", "
        End With
        With TestParams(index)
            s += "can id "
            If .can_id_is_hex Then
                s += "0x" & Hex(.can_id.ToString)
            Else
                s += .can_id.ToString
            End If
            s += ", "
            s += "servo id "
            If .servo_id_is_hex Then
                s += "0x" & Hex(.servo_id.ToString)
            Else
                s += .servo_id.ToString
            End If
            s += ", "
            s += "doc " & .s_doc
            s += ".txt"
        End With
        Return s
    End Function

    Public Sub log_file(index As Integer, s As String)
        ' Logging is skipped until a file name has been assigned to the slot.
        If TestParams(index).s_file_name = "" Then
            Return
        End If
        Dim output As String = ""

        With Now
            output += .Year.ToString("0000")
            output += "-"
            output += .Month.ToString("00")
            output += "-"
            output += .Day.ToString("00")
            output += ", "
            output += .Hour.ToString("00")
            output += "-"
            output += .Minute.ToString("00")
            output += "-"
            output += .Second.ToString("00")
            output += "."
            output += .Millisecond.ToString("000")
            output += ", "
        End With
        output += s
        output += vbCrLf

        ' A failure to create the folder is ignored here and then shows up as a failed append
        ' below.
        If Not IO.Directory.Exists(g_log_folder) Then
            Try
                IO.Directory.CreateDirectory(g_log_folder)
            Catch ex As Exception

            End Try
        End If
        Dim f_ok As Boolean = True
        Try
            ' Appends one timestamped line with millisecond resolution, and f_log_ok records
            ' whether the last append succeeded.
            My.Computer.FileSystem.WriteAllText(g_log_folder & "\" & TestParams(index).s_file_name, output, True)
        Catch ex As Exception
            f_ok = False
        End Try
        TestParams(index).f_log_ok = f_ok
    End Sub

#End Region

    ''' <summary>
    ''' 100 slots, indices 0 to 99; slot 0 also supplies the CAN id and bus settings shared by all
    ''' slots.
    ''' </summary>
    Public TestParams(99) As TestParam
    Public TestParamBuf As TestParam
    Public TestParamBuf_exist As Boolean = False

    Public s_com_port As String = ""

    ''' <summary>
    ''' Register addresses on the servo used in the read and write frames built above.
    ''' </summary>
    Const ADDR_TURN_NEW As Integer = 36
    Const ADDR_POS_NEW As Integer = 30

    Const ADDR_POSITION As Integer = 12
    Const ADDR_TURN_COUNT As Integer = 24

    ''' <summary>
    ''' Low and high 16-bit halves of the signed 32-bit position read by test_check_status.
    ''' </summary>
    Const ADDR_POS32_L As Integer = 26
    Const ADDR_POS32_H As Integer = 28


    ''' <summary>
    ''' Named values for the deg_mode field: 0 for turn counting, 1 for the 180 degree centred mode.
    ''' </summary>
    Public Const DEG_MODE_TURN As Integer = 0
    Public Const DEG_MODE_SERVO As Integer = 1

End Module
