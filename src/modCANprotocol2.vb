''' <summary>
''' Builds byte payloads for a servo command protocol and sends them over classic CAN or CAN FD,
''' splitting long payloads into several frames. The builders lay out fixed command bytes and then
''' little-endian IDs or a 16-byte UID, addresses and values. Results returned as byte arrays must
''' be placed in a CanMsgC before sending, as Send_Get_Reg does. A send runs through
''' Send_CAN_Message_2 (an optional 24-case test), then Send_CAN_Message_1 (global overrides and
''' format checks), then Send_CAN_Message_0 (CRC and framing); Send_CAN_Message enters at the middle
''' step. Module state shared across sends is a 5-bit message sequence number, LogLevel and
''' g_count_send_fail, which the test loop resets and reads.
''' </summary>
Module modCANprotocol2
    ''' <summary>
    ''' Control-byte flags on each frame of a long-format message: first frame, last frame, and a
    ''' toggle that alternates from frame to frame. M_SEQ masks the 5-bit message sequence in the
    ''' low bits.
    ''' </summary>
    Public Const C_FIRST As Integer = &H80
    Public Const C_LAST As Integer = &H40
    Public Const C_TOGGLE As Integer = &H20
    Public Const M_SEQ As Integer = &H1F

    ''' <summary>
    ''' When above zero, each transmitted frame's log line also includes its data in hex.
    ''' </summary>
    Public LogLevel As Integer = 0
    Public LogSendRecv As Boolean = False
    Public LogDPCRecv As Boolean = False

    ''' <summary>
    ''' Stamped into the low 5 bits of every frame's control byte, so all frames of one message
    ''' share it. It wraps from 31 to 0 once per message sent by Send_CAN_Message_0.
    ''' </summary>
    Private g_multi_frame_seq As Byte
    ''' <summary>
    ''' Counts messages rejected by Send_CAN_Message_1. The auto test zeroes it before each case and
    ''' treats a nonzero value as a failed send.
    ''' </summary>
    Public g_count_send_fail As ULong = 0

    ''' <summary>
    ''' Decoders for a received control byte. For example, 0xE3 reads as first, last and toggle all
    ''' set with sequence 3, which is a single-frame message.
    ''' </summary>
    Public Function is_first(ByVal T As Byte) As Boolean
        If (T And C_FIRST) = C_FIRST Then Return True
        Return False
    End Function

    Public Function is_last(ByVal T As Byte) As Boolean
        If (T And C_LAST) = C_LAST Then Return True
        Return False
    End Function

    Public Function is_toggle(ByVal T As Byte) As Boolean
        If (T And C_TOGGLE) = C_TOGGLE Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Result is always 0..31.
    ''' </summary>
    Public Function get_seq(ByVal T As Byte) As Integer
        Return (T And M_SEQ)
    End Function

    ''' <summary>
    ''' Raises LogLevel around one send so the frame logs include data bytes, then lowers it again;
    ''' incrementing rather than setting lets nested callers stack.
    ''' </summary>
    Public Sub SendMultipacket1(ByRef zMsg As CanMsgC)
        LogLevel += 1
        Send_CAN_Message_2(zMsg, False)
        LogLevel -= 1
    End Sub

    ''' <summary>
    ''' Takes the auto-test path when f_auto_test is True; otherwise it behaves the same as
    ''' Send_CAN_Message.
    ''' </summary>
    Public Sub Test_CAN_Message(ByRef zMsg As CanMsgC, ByVal f_auto_test As Boolean)
        Send_CAN_Message_2(zMsg, f_auto_test)
    End Sub

    ''' <summary>
    ''' Plain send entry that skips the test option and goes straight to the format checks.
    ''' </summary>
    Public Sub Send_CAN_Message(ByRef zMsg As CanMsgC)
        Send_CAN_Message_1(zMsg)
    End Sub

    ''' <summary>
    ''' Applies each enabled global override and writes the overridden ID, B flag, short/long format
    ''' and FD/BRS flags back into M, so both the lower layer and the caller see them. It then
    ''' validates the format before framing. A rejected message is logged through g_multi_packet
    ''' with a failure prefix and counted instead of being sent.
    ''' </summary>
    Public Sub Send_CAN_Message_1(ByRef M As CanMsgC)
        Dim fB As Boolean = M.getB()
        ' Length is captured before the overrides, and none of them change it.
        Dim c_len As Integer = M.CAN_LEN
        Dim fLong As Boolean = M.fLong
        Dim id As UInt32 = CUInt(M.getID())
        Dim fFD As Boolean = M.getFD()
        Dim fBRS As Boolean = M.getBRS()

        If g_CAN_ID_override Then
            id = CUInt(v_CAN_ID_over)
            M.SetID(id)
        End If
        If g_B_override Then
            fB = f_B_over
            M.SetB(fB)
        End If
        If g_Short_Long_override Then
            ' Only the value 1 selects the long format; any other value selects short.
            If v_Short_Long_over = 1 Then
                fLong = True
            Else
                fLong = False
            End If
            M.fLong = fLong
        End If
        If g_FDBRS_overide Then
            fFD = f_FD_over
            fBRS = f_BRS_over
            M.SetFD(fFD)
            M.SetBRS(fBRS)
        End If

        Dim f_ok As Boolean = True

        Dim p_SEND As Boolean = True

        Dim f_CMD_or_RSP As Boolean = False
        ' Because And binds tighter than Or, this is true for a B-clear message with ID 2046, or
        ' for any message whose ID equals the selected node ID plus 4 regardless of B.
        If M.getB() = False And id = 2046 Or id = g_selected_node_id + 4 Then
            f_CMD_or_RSP = True
        End If

        ' Command and response IDs must use the long format, and every other ID must use the short
        ' one; a mismatch in either direction rejects the message.
        If f_CMD_or_RSP <> fLong Then
            f_ok = False
        End If

        ' Short messages go out as a single frame, so their data must fit: at most 63 bytes with
        ' FD, leaving one of the 64 for the FD length prefix, and 8 on classic CAN. Long messages
        ' are not length-checked here because Send_CAN_Message_0 splits them.
        If Not f_CMD_or_RSP Then
            If fFD Then
                If c_len > 63 Then
                    f_ok = False
                End If
            Else
                If c_len > 8 Then
                    f_ok = False
                End If
            End If
        End If

        If Not f_ok Then
            g_multi_packet.add_can_data(M, "SEND FAIL: ")
            g_count_send_fail += 1UL
            Return
        End If

        Send_CAN_Message_0(M)
    End Sub

    ''' <summary>
    ''' Splits the message into frames, each carrying a slice of data plus, in the long format, a
    ''' trailing control byte. FD frames longer than 8 bytes also get a leading length byte. FD and
    ''' BRS are read from bits 30 and 29 of CAN_ID rather than through getFD/getBRS.
    ''' </summary>
    Public Sub Send_CAN_Message_0(ByRef zMsg As CanMsgC)
        Dim c_len = zMsg.CAN_LEN
        Dim fB As Boolean = zMsg.getB()
        Dim fLong = zMsg.fLong
        Dim fFD As Boolean = ((zMsg.CAN_ID And &H40000000UL) <> 0UL)
        Dim fBRS As Boolean = ((zMsg.CAN_ID And &H20000000UL) <> 0UL)

        Dim id As UInt32 = CUInt(zMsg.getID())
        '
        ' 기본 포맷 확인
        '
        Dim f_use_crc16 As Boolean = True
        If fFD Then
            If c_len + If(fLong, 1, 0) <= 8 Then
                ' 한 frame에 들어가면 CRC 없음
                f_use_crc16 = False
            Else
                If c_len + 1 + If(fLong, 1, 0) <= 64 Then
                    f_use_crc16 = False
                End If
            End If
        Else
            ' CAN에서는 최대 8 byte이고 7이하라면 일반 CAN 포멧 사용
            If c_len + If(fLong, 1, 0) <= 8 Then
                f_use_crc16 = False
            End If
            ' BRS는 FD only
        End If

        ' Sized for the data plus two CRC bytes, then shrunk back below when no CRC is used.
        Dim v_data(c_len + 2 - 1) As Byte   ' c_len + crc 2 byte

        Dim crc_calc As New Crc16
        ' CRC16 over the original data with seed 0xFFFF; it is computed even when not appended.
        Dim v_ucrc16 As UShort = crc_calc.crc16_array(&HFFFF, zMsg.CAN_DATA, 0, c_len)

        '
        ' copy전송 data
        '
        Dim i As Integer
        For i = 0 To c_len - 1
            v_data(i) = zMsg.CAN_DATA(i)
        Next

        ' add crc16
        If f_use_crc16 Then
            ' CRC is appended low byte first.
            v_data(c_len) = CByte(v_ucrc16 Mod 256)
            c_len += 1
            v_data(c_len) = CByte(v_ucrc16 \ 256)
            c_len += 1
        Else
            ' crc 없는 array로 resize
            ReDim Preserve v_data(c_len - 1)
        End If

        ' toggle starts True, so the first frame carries the toggle bit. q_l counts frames sent
        ' and q_idx is the read position in v_data.
        Dim toggle As Boolean = True
        Dim q_l As Integer = 0
        Dim q_idx As Integer = 0

        While (0 < c_len)
            ' With g_ok_can set, waits 1 ms before every frame, including the first.
            If g_ok_can Then delay_usec(1000)

            Dim c_SRC As Integer = c_len
            Dim c_TGT As Integer = 0
            ' Per-frame data capacity is 64 for FD or 8 for classic, minus 1 for the control byte
            ' when long, minus 1 more for the length prefix while still above 8. For example,
            ' classic long carries 7 per frame, so 10 data bytes plus CRC make 12, sent as frames
            ' of 7 and 5; FD long carries 62.
            If fFD Then
                c_TGT = 64
            Else
                c_TGT = 8
            End If
            If fLong Then c_TGT -= 1
            If c_TGT > 8 Then c_TGT -= 1

            If c_SRC > c_TGT Then c_SRC = c_TGT

            Dim c_r As Integer = c_len - c_SRC

            ' Sequence in the low 5 bits, toggle on alternate frames, first flag on frame 0, last
            ' flag when no data remains. A single-frame message therefore gets 0xE0 plus the
            ' sequence.
            Dim ctrl_1 As Byte = CByte(g_multi_frame_seq And M_SEQ)
            If toggle Then ctrl_1 = CByte(ctrl_1 Or C_TOGGLE)
            If q_l = 0 Then ctrl_1 = CByte(ctrl_1 Or C_FIRST)
            If c_r = 0 Then ctrl_1 = CByte(ctrl_1 Or C_LAST)

            Dim v_data2(c_SRC + 1 - 1) As Byte   ' c_SRC + toggle 1 byte

            Dim i_len As Integer
            For i_len = 0 To c_SRC - 1
                v_data2(i_len) = v_data(q_idx)
                q_idx += 1
            Next

            Const c_offset As Integer = 0
            i_len = c_SRC
            ' Short messages get no control byte, so their frames carry data only.
            If fLong Then
                v_data2(c_offset + i_len) = ctrl_1
                i_len += 1
            End If

            Dim s_ As String = "MULTI: "

            Dim p_ok As Boolean = True
            Dim multiMsg As New CanMsgC
            ' An FD frame over 8 bytes is prefixed with its own length (data plus control byte),
            ' which the capacity calculation above left room for.
            If fFD And i_len > 8 Then
                multiMsg.Add(CByte(i_len))
            End If
            For i = 0 To i_len - 1
                multiMsg.Add(v_data2(c_offset + i))
            Next
            multiMsg.SetID(id)
            multiMsg.SetB(fB)
            multiMsg.SetFD(fFD)
            multiMsg.SetBRS(fBRS)
            ' For B messages the log shows the ID masked to 29 bits as 8 hex digits; otherwise it
            ' is masked to 11 bits as 3 hex digits.
            If fB Then
                s_ &= Hex8(CUInt(multiMsg.CAN_ID And &H1FFFFFFFUL))
            Else
                s_ &= Hex3(CUShort(multiMsg.CAN_ID And &H7FFUL))
            End If

            WriteCANpacket(multiMsg)
            If LogLevel > 0 Then s_ &= ": " & ArrayToHexString(multiMsg.CAN_DATA, 0, multiMsg.CAN_LEN)
            add_sys_log(s_)

            ' The loop ends once every byte, CRC included, is sent. A zero-length message sends no
            ' frame but still advances the sequence below.
            c_len -= c_SRC
            q_l += 1

            toggle = Not toggle
        End While

        ' Advanced once per message, not per frame.
        g_multi_frame_seq = CByte((g_multi_frame_seq + 1) And M_SEQ)
    End Sub

    ''' <summary>
    ''' With f_auto_test, sends the message 24 times instead of once: each of 8 ID/B/format cases
    ''' crossed with classic CAN, FD and FD with BRS. Replies counted afterwards are summarized in
    ''' the log. All global overrides are saved first and restored at the end, but zMsg keeps the
    ''' ID, flags and fLong of the last case.
    ''' </summary>
    Public Sub Send_CAN_Message_2(ByRef zMsg As CanMsgC, ByVal f_auto_test As Boolean)
        If f_auto_test Then
            ' Without a selected servo the test shows a message box and sends nothing.
            If g_servo_selected = False Then
                MsgBox("Servo List에서 Servo를 선택하시기 바랍니다")
                Return
            End If

            add_sys_log("Node ID = " & g_selected_node_id.ToString)

            ' Save original settings
            Dim fFDBR As Boolean = g_FDBRS_overide
            Dim fFD As Boolean = f_FD_over
            Dim fBRS As Boolean = f_BRS_over

            Dim fCID As Boolean = g_CAN_ID_override
            Dim vCID As Long = v_CAN_ID_over
            Dim fB As Boolean = g_B_override
            Dim fixB As Boolean = f_B_over
            Dim fSL As Boolean = g_Short_Long_override
            Dim fiSL As Boolean = (v_Short_Long_over <> 0)

            ' ID and Short/Long control by test itself
            g_CAN_ID_override = True
            g_Short_Long_override = False

            Dim n As Integer = 0
            Dim v1 As Integer = 0
            Dim v2 As Integer = 0
            For i3 As Integer = 0 To 7
                Dim ns_id = ""
                Dim ns_can_type As String = ""

                Dim f_short_long As Boolean = zMsg.fLong
                ' Cases 0-3 clear B and cases 4-7 set it, each using ID 0 and the node ID in short
                ' format, and node ID+4 and 2046 in long format. Given the check in
                ' Send_CAN_Message_1, case 7 (B set, 2046, long) is rejected unless node ID plus 4
                ' equals 2046. Short cases are rejected when the data exceeds one frame; rejected
                ' cases are not counted in n.
                Select Case i3
                    Case 0   ' Test Short
                        ns_id = "CAN ID = A:0"
                        f_short_long = False
                        v_CAN_ID_over = 0
                        g_B_override = True
                        f_B_over = False
                    Case 1
                        ns_id = "CAN ID = A:ID2"
                        f_short_long = False
                        v_CAN_ID_over = g_selected_node_id
                        g_B_override = True
                        f_B_over = False
                    Case 2
                        ns_id = "CAN ID = A:ID2+4"
                        f_short_long = True
                        v_CAN_ID_over = g_selected_node_id + 4
                        g_B_override = True
                        f_B_over = False
                    Case 3
                        ns_id = "CAN ID = A:0x7FE"
                        f_short_long = True
                        v_CAN_ID_over = 2046
                        g_B_override = True
                        f_B_over = False

                    Case 4
                        ns_id = "CAN ID = B:0"
                        f_short_long = False
                        v_CAN_ID_over = 0
                        g_B_override = True
                        f_B_over = True
                    Case 5
                        ns_id = "CAN ID = B:ID2"
                        f_short_long = False
                        v_CAN_ID_over = g_selected_node_id
                        g_B_override = True
                        f_B_over = True
                    Case 6
                        ns_id = "CAN ID = B:ID2+4"
                        f_short_long = True
                        v_CAN_ID_over = g_selected_node_id + 4
                        g_B_override = True
                        f_B_over = True
                    Case 7
                        ns_id = "CAN ID = B:0x7FE"
                        f_short_long = True
                        v_CAN_ID_over = 2046
                        g_B_override = True
                        f_B_over = True
                End Select

                For i1 As Integer = 0 To 2
                    Select Case i1
                        Case 0
                            ns_can_type = "CAN"
                            g_FDBRS_overide = True
                            f_FD_over = False
                            f_BRS_over = False
                        Case 1
                            ns_can_type = "FD"
                            g_FDBRS_overide = True
                            f_FD_over = True
                            f_BRS_over = False
                        Case 2
                            ns_can_type = "FD/BRS"
                            g_FDBRS_overide = True
                            f_FD_over = True
                            f_BRS_over = True
                    End Select

                    add_sys_log("+++")
                    add_sys_log("+++ TEST: " & i3.ToString & "," & i1.ToString & ": " & ns_id & ", " & ns_can_type)
                    ' Counters are zeroed before each send. g_count_command_0 and
                    ' g_count_command_1 are read after a 1 s wait, so replies must update them
                    ' within that time.
                    g_count_command_0 = 0
                    g_count_command_1 = 0
                    g_count_send_fail = 0
                    zMsg.fLong = f_short_long
                    Send_CAN_Message_1(zMsg)

                    ' send가 success인 경우에만 count
                    If g_count_send_fail = 0 Then
                        delay_msec1(1000)
                        n += 1
                        If g_count_command_0 = 1 Then
                            If g_count_command_1 = 1 Then
                                v1 += 1
                                add_sys_log("--- OK")
                            Else
                                v2 += 1
                                add_sys_log("--- RECV only")
                            End If
                        Else
                            add_sys_log("--- NONE")
                        End If
                    End If
                Next
            Next
            add_sys_log(" ===>")
            add_sys_log(" ===> RECV Only (Parse Error ?) = " & v2.ToString & ", OK = " & v1.ToString & ", Send = " & n.ToString)
            add_sys_log(" ===>")

            ' Restore original setting

            g_CAN_ID_override = fCID
            v_CAN_ID_over = vCID
            g_FDBRS_overide = fFDBR
            f_FD_over = fFD
            f_BRS_over = fBRS
            f_B_over = fixB
            g_B_override = fB
            g_Short_Long_override = fSL
            ' The short/long value is restored as 1 or 0 rather than its saved raw value.
            v_Short_Long_over = If(fiSL, 1, 0)
            Return
        End If

        Send_CAN_Message_1(zMsg)
    End Sub


    ' Fuu   : Get UUID
    Public Function Get_Command_IDs_By_UUID(ByVal UUID() As Byte, ByVal v_node_id As Long, ByVal v_servo_id As Long, ByVal can_mode As Long) As Byte()
        ' Layout is four fixed header bytes, the 16-byte UUID and the node ID as 4 little-endian
        ' bytes. An optional servo ID byte follows, and an optional mode byte follows only when
        ' the servo ID is present; a negative value omits its field. The result is 24, 25 or 26
        ' bytes, and UUID must hold at least 16.
        Dim zBytes(128) As Byte

        Dim zStatus As Integer = 0

        zBytes(zStatus) = 90
        zStatus += 1
        zBytes(zStatus) = 73
        zStatus += 1
        zBytes(zStatus) = 68
        zStatus += 1
        zBytes(zStatus) = 83
        zStatus += 1

        ' 16 byte UUID
        For i As Integer = 0 To 16 - 1
            zBytes(zStatus) = UUID(i)
            zStatus += 1
        Next

        ' A node ID of 0x01020304 is written as 04 03 02 01.
        zBytes(zStatus) = CByte(v_node_id And &HFF)
        zStatus += 1
        v_node_id \= 256
        zBytes(zStatus) = CByte(v_node_id And &HFF)
        zStatus += 1
        v_node_id \= 256
        zBytes(zStatus) = CByte(v_node_id And &HFF)
        zStatus += 1
        v_node_id \= 256
        zBytes(zStatus) = CByte(v_node_id And &HFF)
        zStatus += 1

        If v_servo_id >= 0 Then
            zBytes(zStatus) = CByte(v_servo_id And &HFF)
            zStatus += 1

            If can_mode >= 0 Then
                zBytes(zStatus) = CByte(can_mode And &HFF)
                zStatus += 1
            End If
        End If

        ReDim Preserve zBytes(zStatus - 1)
        Return zBytes
    End Function

    ''' <summary>
    ''' Builds an 11-byte request (four header bytes, node ID as 4 little-endian bytes, servo ID,
    ''' register address and a zero byte) and sends it at once in long format on ID 2046. The whole
    ''' 129-byte buffer becomes CAN_DATA, while CAN_LEN limits the send to the 11 filled bytes. addr
    ''' must be 0..255, or CByte raises an OverflowException.
    ''' </summary>
    Public Sub Send_Get_Reg(ByVal v_node_id As Long, ByVal v_servo_id As Long, ByVal addr As Integer)
        Dim zBytes(128) As Byte

        Dim zStatus As Integer = 0

        zBytes(zStatus) = 90
        zStatus += 1
        zBytes(zStatus) = Asc("G")  ' 5A(Z) 47(G)
        zStatus += 1
        zBytes(zStatus) = Asc("i")
        zStatus += 1
        zBytes(zStatus) = Asc("d")
        zStatus += 1

        zBytes(zStatus) = CByte(v_node_id And &HFF)
        zStatus += 1
        v_node_id \= 256
        zBytes(zStatus) = CByte(v_node_id And &HFF)
        zStatus += 1
        v_node_id \= 256
        zBytes(zStatus) = CByte(v_node_id And &HFF)
        zStatus += 1
        v_node_id \= 256
        zBytes(zStatus) = CByte(v_node_id And &HFF)
        zStatus += 1
        zBytes(zStatus) = CByte(v_servo_id And &HFF)
        zStatus += 1
        zBytes(zStatus) = CByte(addr)
        zStatus += 1
        zBytes(zStatus) = 0
        zStatus += 1

        Dim zTarget As New CanMsgC

        zTarget.CAN_DATA = zBytes
        zTarget.CAN_LEN = zStatus

        zTarget.fLong = True

        zTarget.SetID(2046)

        Send_CAN_Message(zTarget)
    End Sub

    ''' <summary>
    ''' Layout is 'Z', then 'X' (write then read) or 'S', two 'u' bytes, 16 UID bytes, an address
    ''' byte, a bit/width byte and the value as 16-bit little-endian: 24 bytes.
    ''' </summary>
    Public Function Get_ZSXuu_V1_1(ByRef a() As Byte, ByVal addr As Long, ByVal bit As Long, ByVal bits As Long, ByVal value As Long, ByVal f_writer_and_read As Boolean) As Byte()
        Dim M(128) As Byte

        Dim i As Integer = 0
        M(i) = Asc("Z")
        i += 1
        If f_writer_and_read Then
            M(i) = Asc("X")
        Else
            M(i) = Asc("S")
        End If
        i += 1
        M(i) = Asc("u")
        i += 1
        M(i) = Asc("u")
        i += 1

        For idx = 0 To 15
            M(i) = a(idx)
            i += 1
        Next

        M(i) = CByte(addr And &HFF)
        i += 1
        ' The width has a 4-bit field, so 16 is sent as 0. Bit goes in the low nibble and width in
        ' the high one, so bit 3 with width 8 gives 0x83; sums above 255 make CByte overflow.
        If bits = 16 Then bits = 0
        M(i) = CByte(bit + bits * 16)
        i += 1

        M(i) = CByte(value And &HFF)
        i += 1
        M(i) = CByte((value \ 256) And &HFF)
        i += 1

        ReDim Preserve M(i - 1) '  subscript from 0

        Return M
    End Function

    ''' <summary>
    ''' Same header and UID as the write form, but with 'G' and no value: 22 bytes, exactly filling
    ''' Msg.
    ''' </summary>
    Public Function Get_ZGuu_V1_1(ByRef a() As Byte, ByVal id2 As Long, ByVal id1 As Long, ByVal addr As Long, ByVal bit As Long, ByVal bits As Long) As Byte()
        Dim Msg(21) As Byte

        Dim i As Integer = 0
        Msg(i) = Asc("Z")
        i += 1
        Msg(i) = Asc("G")
        i += 1
        Msg(i) = Asc("u")
        i += 1
        Msg(i) = Asc("u")
        i += 1

        For idx = 0 To 15
            Msg(i) = a(idx)
            i += 1
        Next

        Msg(i) = CByte(addr And &HFF)
        i += 1
        If bits = 16 Then bits = 0
        Msg(i) = CByte(bit + bits * 16)
        i += 1

        ReDim Preserve Msg(i - 1) '  subscript from 0

        Return Msg
    End Function

    ''' <summary>
    ''' ID-addressed counterpart: 'Z', 'X' or 'S', 'i', 'd', ID2 as 4 little-endian bytes, ID1 as
    ''' one byte, address, bit/width byte and 16-bit value, 15 bytes in all.
    ''' </summary>
    Public Function Get_ZSid_V1_1(ByVal id2 As Long, ByVal id1 As Long, ByVal addr As Long, ByVal bit As Long, ByVal bits As Long, ByVal value As Long, ByVal f_write_and_read As Boolean) As Byte()
        Dim zBytes(26) As Byte

        Dim zStatus As Integer = 0

        zBytes(zStatus) = Asc("Z")
        zStatus += 1
        If f_write_and_read Then
            zBytes(zStatus) = Asc("X")
        Else
            zBytes(zStatus) = Asc("S")
        End If
        zStatus += 1
        zBytes(zStatus) = Asc("i")
        zStatus += 1
        zBytes(zStatus) = Asc("d")
        zStatus += 1

        zBytes(zStatus) = CByte(id2 And &HFF)
        zStatus += 1
        zBytes(zStatus) = CByte((id2 \ 256) And &HFF)
        zStatus += 1
        zBytes(zStatus) = CByte((id2 \ 256 \ 256) And &HFF)
        zStatus += 1
        zBytes(zStatus) = CByte((id2 \ 256 \ 256 \ 256) And &HFF)
        zStatus += 1
        zBytes(zStatus) = CByte(id1 And &HFF)
        zStatus += 1

        zBytes(zStatus) = CByte(addr And &HFF)
        zStatus += 1
        If bits = 16 Then bits = 0
        zBytes(zStatus) = CByte(bit + bits * 16)
        zStatus += 1

        zBytes(zStatus) = CByte(value And &HFF)
        zStatus += 1
        zBytes(zStatus) = CByte((value \ 256) And &HFF)
        zStatus += 1

        ReDim Preserve zBytes(zStatus - 1)    'subscript from 0

        Return zBytes
    End Function

    ''' <summary>
    ''' Read form of the ID-addressed access, with 'G' and no value: 13 bytes.
    ''' </summary>
    Public Function Get_ZGid_V1_1(ByVal id2 As Long, ByVal id1 As Long, ByVal addr As Long, ByVal bit As Long, ByVal bits As Long) As Byte()
        Dim zBytes(26) As Byte

        Dim zStatus As Integer = 0

        zBytes(zStatus) = Asc("Z")
        zStatus += 1
        zBytes(zStatus) = Asc("G")
        zStatus += 1
        zBytes(zStatus) = Asc("i")
        zStatus += 1
        zBytes(zStatus) = Asc("d")
        zStatus += 1

        zBytes(zStatus) = CByte(id2 And &HFF)
        zStatus += 1
        zBytes(zStatus) = CByte((id2 \ 256) And &HFF)
        zStatus += 1
        zBytes(zStatus) = CByte((id2 \ 256 \ 256) And &HFF)
        zStatus += 1
        zBytes(zStatus) = CByte((id2 \ 256 \ 256 \ 256) And &HFF)
        zStatus += 1
        zBytes(zStatus) = CByte(id1 And &HFF)
        zStatus += 1

        zBytes(zStatus) = CByte(addr And &HFF)
        zStatus += 1
        If bits = 16 Then bits = 0
        zBytes(zStatus) = CByte(bit + bits * 16)
        zStatus += 1

        ReDim Preserve zBytes(zStatus - 1)    'subscript from 0

        Return zBytes
    End Function

    ''' <summary>
    ''' Returns a CanMsgC holding a command letter chosen by fX, then ID1, a 16-bit address and
    ''' 16-bit data, both little-endian. No CAN ID or format is set on it.
    ''' </summary>
    Public Function Get_V1_2_Write_1_Data(ByVal id1 As Long, ByVal addr As Long, ByVal data As Long, ByVal fX As Boolean) As CanMsgC
        Dim zTarget As New CanMsgC

        If fX Then
            zTarget.Add("o")
        Else
            zTarget.Add("p")
        End If

        zTarget.Add(CByte(id1 And &HFF))

        zTarget.Add(CByte(addr And &HFF))
        addr = addr \ 256
        zTarget.Add(CByte(addr And &HFF))

        zTarget.Add(CByte(data And &HFF))
        data = data \ 256
        zTarget.Add(CByte(data And &HFF))

        Return zTarget
    End Function


    ''' <summary>
    ''' Two-register write. After the letter and ID1, the address takes a low byte plus 2 bits,
    ''' which share the next byte with the 6-bit addr_add. For addr 0x2A5 and addr_add 3 the bytes
    ''' are A5 and 2 + 3*4 = 0x0E, so address bits above the tenth are dropped. Two 16-bit
    ''' little-endian data words follow.
    ''' </summary>
    Public Function Get_V1_2_Write_2_Data(ByVal id1 As Long, ByVal addr As Long, ByVal addr_add As Long, ByVal data1 As Long, ByVal data2 As Long, ByVal fX As Boolean) As CanMsgC
        Dim zTarget As New CanMsgC

        If fX Then
            zTarget.Add("O")
        Else
            zTarget.Add("P")
        End If

        zTarget.Add(CByte(id1 And &HFF))

        zTarget.Add(CByte(addr And &HFF))
        addr = addr \ 256

        addr = addr And &H3
        addr_add = addr_add And &H3F
        zTarget.Add(CByte(addr + (addr_add * 4)))

        zTarget.Add(CByte(data1 And &HFF))
        data1 = data1 \ 256
        zTarget.Add(CByte(data1 And &HFF))

        zTarget.Add(CByte(data2 And &HFF))
        data2 = data2 \ 256
        zTarget.Add(CByte(data2 And &HFF))

        Return zTarget
    End Function

    ''' <summary>
    ''' Read request: letter, ID1 and a 16-bit little-endian address.
    ''' </summary>
    Public Function Get_V1_2_Read_1_Data(ByVal id1 As Long, ByVal addr As Long) As CanMsgC
        Dim zTarget As New CanMsgC

        zTarget.Add("g")

        zTarget.Add(CByte(id1 And &HFF))

        zTarget.Add(CByte(addr And &HFF))
        addr = addr \ 256
        zTarget.Add(CByte(addr And &HFF))

        Return zTarget
    End Function
    ''' <summary>
    ''' Two-register read: letter, ID1, the low address byte, and the byte packing address bits 8-9
    ''' with addr_add, as in Get_V1_2_Write_2_Data.
    ''' </summary>
    Public Function Get_V1_2_Read_2_Data(ByVal id1 As Long, ByVal addr As Long, ByVal addr_add As Long) As CanMsgC
        Dim zTarget As New CanMsgC

        zTarget.Add("G")

        zTarget.Add(CByte(id1 And &HFF))

        zTarget.Add(CByte(addr And &HFF))
        addr = addr \ 256

        addr = addr And &H3
        addr_add = addr_add And &H3F
        zTarget.Add(CByte(addr + (addr_add * 4)))

        Return zTarget
    End Function

    ''' <summary>
    ''' Batch write with 1-byte addresses: 'Z', 'K', 'X' or 'W', '1', ID1 and count c, then c
    ''' entries of an address byte and a 16-bit little-endian value, 6 + 3c bytes. addr and value
    ''' need at least c elements; c = 0 gives only the 6 header bytes.
    ''' </summary>
    Public Function Get_ZKWX1(ByVal id2 As Long, ByVal id1 As Long, ByVal addr() As Integer, ByVal value() As Integer, ByVal c As Byte, ByVal f_write_and_read As Boolean) As Byte()

        Dim zBytes(1024) As Byte

        Dim zStatus As Integer = 0

        zBytes(zStatus) = Asc("Z")
        zStatus += 1
        zBytes(zStatus) = Asc("K")
        zStatus += 1
        If f_write_and_read Then
            zBytes(zStatus) = Asc("X")
        Else
            zBytes(zStatus) = Asc("W")
        End If
        zStatus += 1
        zBytes(zStatus) = Asc("1")
        zStatus += 1
        zBytes(zStatus) = CByte(id1 And &HFF)
        zStatus += 1
        zBytes(zStatus) = c
        zStatus += 1
        For i As Integer = 0 To c - 1
            zBytes(zStatus) = CByte(addr(i) And &HFF)
            zStatus += 1

            zBytes(zStatus) = CByte(value(i) And &HFF)
            zStatus += 1
            zBytes(zStatus) = CByte(value(i) \ 256 And &HFF)
            zStatus += 1
        Next

        ReDim Preserve zBytes(zStatus - 1)

        Return zBytes
    End Function


    ''' <summary>
    ''' As Get_ZKWX1, but with '2' and 2-byte little-endian addresses: 6 + 4c bytes.
    ''' </summary>
    Public Function Get_ZKWX2(ByVal id2 As Long, ByVal id1 As Long, ByVal addr() As Integer, ByVal value() As Integer, ByVal c As Byte, ByVal f_write_and_read As Boolean) As Byte()
        Dim zBytes(1024) As Byte

        Dim zStatus As Integer = 0

        zBytes(zStatus) = Asc("Z")
        zStatus += 1
        zBytes(zStatus) = Asc("K")
        zStatus += 1
        If f_write_and_read Then
            zBytes(zStatus) = Asc("X")
        Else
            zBytes(zStatus) = Asc("W")
        End If
        zStatus += 1
        zBytes(zStatus) = Asc("2")
        zStatus += 1
        zBytes(zStatus) = CByte(id1 And &HFF)
        zStatus += 1
        zBytes(zStatus) = c
        zStatus += 1
        For i As Integer = 0 To c - 1
            zBytes(zStatus) = CByte(addr(i) And &HFF)
            zStatus += 1
            zBytes(zStatus) = CByte(addr(i) \ 256 And &HFF)
            zStatus += 1
            zBytes(zStatus) = CByte(value(i) And &HFF)
            zStatus += 1
            zBytes(zStatus) = CByte(value(i) \ 256 And &HFF)
            zStatus += 1
        Next

        ReDim Preserve zBytes(zStatus - 1)

        Return zBytes
    End Function


    ''' <summary>
    ''' Batch read with 1-byte addresses: 'Z', 'K', 'R', '1', ID1, c, then c address bytes, 6 + c
    ''' bytes.
    ''' </summary>
    Public Function Get_ZKR1(ByVal id2 As Long, ByVal id1 As Long, ByVal addr() As Integer, ByVal c As Byte) As Byte()
        Dim zBytes(1024) As Byte

        Dim zStatus As Integer = 0

        zBytes(zStatus) = Asc("Z")
        zStatus += 1
        zBytes(zStatus) = Asc("K")
        zStatus += 1
        zBytes(zStatus) = Asc("R")
        zStatus += 1
        zBytes(zStatus) = Asc("1")
        zStatus += 1
        zBytes(zStatus) = CByte(id1 And &HFF)
        zStatus += 1
        zBytes(zStatus) = c
        zStatus += 1
        For i As Integer = 0 To c - 1
            zBytes(zStatus) = CByte(addr(i) And &HFF)
            zStatus += 1
        Next

        ReDim Preserve zBytes(zStatus - 1)

        Return zBytes
    End Function

    ''' <summary>
    ''' Batch read with 2-byte little-endian addresses: 6 + 2c bytes.
    ''' </summary>
    Public Function Get_ZKR2(ByVal id2 As Long, ByVal id1 As Long, ByVal addr() As Integer, ByVal c As Byte) As Byte()
        Dim zBytes(1024) As Byte

        Dim zStatus As Integer = 0

        zBytes(zStatus) = Asc("Z")
        zStatus += 1
        zBytes(zStatus) = Asc("K")
        zStatus += 1
        zBytes(zStatus) = Asc("R")
        zStatus += 1
        zBytes(zStatus) = Asc("2")
        zStatus += 1
        zBytes(zStatus) = CByte(id1 And &HFF)
        zStatus += 1
        zBytes(zStatus) = c
        zStatus += 1
        For i As Integer = 0 To c - 1
            zBytes(zStatus) = CByte(addr(i) And &HFF)
            zStatus += 1
            zBytes(zStatus) = CByte(addr(i) \ 256 And &HFF)
            zStatus += 1
        Next

        ReDim Preserve zBytes(zStatus - 1)

        Return zBytes
    End Function

    ''' <summary>
    ''' UID-addressed single write: 'Z', 'U', 'x' or 'w', '1', 16 UID bytes, then 16-bit address and
    ''' value, both little-endian: 24 bytes.
    ''' </summary>
    Public Function Get_Write_1_data_by_UID_V1_3(ByRef a() As Byte, ByVal addr As Long, ByVal value As Long, ByVal f_writer_and_read As Boolean) As Byte()
        Dim M(128) As Byte

        Dim i As Integer = 0   ' start index

        M(i) = Asc("Z")   ' 5A Z
        i += 1
        M(i) = Asc("U")   ' 55 U
        i += 1
        If f_writer_and_read Then
            M(i) = Asc("x")
        Else
            M(i) = Asc("w")
        End If
        i += 1
        M(i) = Asc("1")
        i += 1

        For idx = 0 To 15
            M(i) = a(idx)
            i += 1
        Next

        M(i) = CByte(addr And &HFF)

        i += 1
        M(i) = CByte((addr \ 256) And &HFF)
        i += 1

        M(i) = CByte(value And &HFF)
        i += 1
        M(i) = CByte((value \ 256) And &HFF)
        i += 1

        ReDim Preserve M(i - 1)   '  subscript from 0

        Return M
    End Function

    ''' <summary>
    ''' Two writes to one UID: the single-write layout with '2' and two address/value pairs, 28
    ''' bytes.
    ''' </summary>
    Public Function Get_Write_2_data_by_UID_V1_3(ByRef a() As Byte, ByVal addr1 As Long, ByVal value1 As Long, ByVal addr2 As Long, ByVal value2 As Long, ByVal f_writer_and_read As Boolean) As Byte()
        Dim M(128) As Byte

        Dim i As Integer = 0   ' start index

        M(i) = Asc("Z")   ' 5A Z
        i += 1
        M(i) = Asc("U")   ' 55 U
        i += 1
        If f_writer_and_read Then
            M(i) = Asc("x")
        Else
            M(i) = Asc("w")
        End If
        i += 1
        M(i) = Asc("2")
        i += 1

        For idx = 0 To 15
            M(i) = a(idx)
            i += 1
        Next

        M(i) = CByte(addr1 And &HFF)
        i += 1
        M(i) = CByte((addr1 \ 256) And &HFF)
        i += 1
        M(i) = CByte(value1 And &HFF)
        i += 1
        M(i) = CByte((value1 \ 256) And &HFF)
        i += 1

        M(i) = CByte(addr2 And &HFF)
        i += 1
        M(i) = CByte((addr2 \ 256) And &HFF)
        i += 1
        M(i) = CByte(value2 And &HFF)
        i += 1
        M(i) = CByte((value2 \ 256) And &HFF)
        i += 1

        ReDim Preserve M(i - 1)   '  subscript from 0

        Return M
    End Function


    ''' <summary>
    ''' UID-addressed single read: 'r', '1', 16 UID bytes and a 16-bit address, 22 bytes.
    ''' </summary>
    Public Function Get_Read_1_data_by_UID_V1_3(ByRef a() As Byte, ByVal addr As Long) As Byte()
        Dim M(128) As Byte

        Dim i As Integer = 0   ' start index

        M(i) = Asc("Z")   ' 5A Z
        i += 1
        M(i) = Asc("U")   ' 55 U
        i += 1
        M(i) = Asc("r")
        i += 1
        M(i) = Asc("1")
        i += 1

        For idx = 0 To 15
            M(i) = a(idx)
            i += 1
        Next

        M(i) = CByte(addr And &HFF)

        i += 1
        M(i) = CByte((addr \ 256) And &HFF)
        i += 1

        ReDim Preserve M(i - 1)   '  subscript from 0

        Return M
    End Function


    ''' <summary>
    ''' Two-address read by UID, 24 bytes.
    ''' </summary>
    Public Function Get_Read_2_data_by_UID_V1_3(ByRef a() As Byte, ByVal addr1 As Long, ByVal addr2 As Long) As Byte()
        Dim M(128) As Byte

        Dim i As Integer = 0   ' start index

        M(i) = Asc("Z")   ' 5A Z
        i += 1
        M(i) = Asc("U")   ' 55 U
        i += 1
        M(i) = Asc("r")
        i += 1
        M(i) = Asc("2")
        i += 1

        For idx = 0 To 15
            M(i) = a(idx)
            i += 1
        Next

        M(i) = CByte(addr1 And &HFF)
        i += 1
        M(i) = CByte((addr1 \ 256) And &HFF)
        i += 1
        M(i) = CByte(addr2 And &HFF)
        i += 1
        M(i) = CByte((addr2 \ 256) And &HFF)
        i += 1

        ReDim Preserve M(i - 1)   '  subscript from 0

        Return M
    End Function


    ''' <summary>
    ''' Fixed 4-byte command with no parameters; M is sized exactly, so the resize keeps all four.
    ''' </summary>
    Public Function Get_ZUAL_V1_3() As Byte()
        Dim M(3) As Byte

        Dim i As Integer = 0   ' start index

        M(i) = Asc("Z")   ' 5A Z
        i += 1
        M(i) = Asc("U")   ' 55 U
        i += 1

        M(i) = Asc("A")   ' 41 A
        i += 1
        M(i) = Asc("L")   ' 4C L
        i += 1

        ReDim Preserve M(i - 1)   '  subscript from 0

        Return M
    End Function


    ''' <summary>
    ''' 'Z', 'U', 'G', 'D', then ID2 as 4 little-endian bytes and ID1 as one byte, 9 bytes.
    ''' </summary>
    Public Function Get_ZUGD_V1_3(ByVal id2 As Long, ByVal id1 As Long) As Byte()
        Dim M(128) As Byte

        Dim i As Integer = 0   ' start index

        M(i) = Asc("Z")   ' 5A Z
        i += 1
        M(i) = Asc("U")   ' 55 U
        i += 1

        M(i) = Asc("G")   ' 47 G
        i += 1
        M(i) = Asc("D")   ' 44 D
        i += 1

        M(i) = CByte(id2 And &HFF)
        i += 1
        M(i) = CByte((id2 \ 256) And &HFF)
        i += 1
        M(i) = CByte((id2 \ 256 \ 256) And &HFF)
        i += 1
        M(i) = CByte((id2 \ 256 \ 256 \ 256) And &HFF)
        i += 1
        M(i) = CByte(id1 And &HFF)
        i += 1

        ReDim Preserve M(i - 1)   '  subscript from 0

        Return M
    End Function

    ''' <summary>
    ''' Same 9-byte shape as Get_ZUGD_V1_3 with a different header; M(8) holds exactly 9 bytes.
    ''' </summary>
    Public Function Get_ZGUu_V1_1_GetUID(ByVal id2 As Long, ByVal id1 As Long) As Byte()
        Dim M(8) As Byte

        Dim i As Integer = 0
        M(i) = Asc("Z")
        i += 1
        M(i) = Asc("G") '  0x47
        i += 1
        M(i) = Asc("U")
        i += 1
        M(i) = Asc("u")  '  0x75
        i += 1

        M(i) = CByte(id2 And &HFF)
        i += 1
        M(i) = CByte((id2 \ 256) And &HFF)
        i += 1
        M(i) = CByte((id2 \ 256 \ 256) And &HFF)
        i += 1
        M(i) = CByte((id2 \ 256 \ 256 \ 256) And &HFF)
        i += 1
        M(i) = CByte(id1 And &HFF)
        i += 1

        ReDim Preserve M(i - 1)   '  subscript from 0

        Return M
    End Function

    ''' <summary>
    ''' Builds a ready-to-send message: four header bytes, the key byte, then every byte of A in
    ''' order. When A is Nothing the message is 5 bytes.
    ''' </summary>
    Public Function Get_Seek_Command_Msg(ByVal Key As Byte, ByVal A As List(Of Byte)) As CanMsgC
        Dim l As Integer = 0
        If A Is Nothing Then
        Else
            l = A.Count
        End If

        ' Sized exactly, so CAN_DATA needs no trimming.
        Dim M(5 + l - 1) As Byte

        Dim i As Integer = 0   ' start index

        M(i) = Asc("Z")   ' 5A Z
        i += 1
        M(i) = Asc("U")   ' 55 U
        i += 1
        M(i) = Asc("g")   ' 67 g
        i += 1
        M(i) = Asc("K")   ' 4B K
        i += 1
        M(i) = Key
        i += 1

        For idx = 0 To l - 1
            M(i) = A.Item(idx)
            i += 1
        Next

        Dim Msg As New CanMsgC

        Msg.CAN_DATA = M
        Msg.CAN_LEN = i

        ' long ID2 only type
        Msg.fLong = True

        ' Long format on ID 2046, as Send_Get_Reg also uses.
        Msg.SetID(2046)

        Return Msg
    End Function

    ''' <summary>
    ''' Places the 2-bit mode in bits 6-7 of the N1 byte, so mode 2 gives 128. get_Mode_from_N1
    ''' reverses it: 200 gives 3.
    ''' </summary>
    Public Function get_N1_from_Mode(ByVal Mode As Integer) As Integer
        Return (Mode And 3) * 64
    End Function

    Public Function get_Mode_from_N1(ByVal N1 As Integer) As Integer
        Return (N1 \ 64) And 3
    End Function

    ''' <summary>
    ''' Table read by ID: 'Z', 'Z', 'T', 'r', ID2 as 4 bytes and ID1 as 1, then N1 Or c, then c
    ''' 16-bit little-endian addresses, 10 + 2c bytes. c must stay below 64 so it does not overlap
    ''' the mode bits from get_N1_from_Mode; mode 2 with c = 3 gives 0x83.
    ''' </summary>
    Public Function Get_ZZTr_V1_9(ByVal id2 As Long, ByVal id1 As Long, ByVal addr() As Integer, ByVal c As Integer, ByVal N1 As Byte) As Byte()
        Dim zBytes(1024) As Byte

        Dim zStatus As Integer = 0

        zBytes(zStatus) = Asc("Z")
        zStatus += 1
        zBytes(zStatus) = Asc("Z")
        zStatus += 1
        zBytes(zStatus) = Asc("T")
        zStatus += 1
        zBytes(zStatus) = Asc("r")
        zStatus += 1
        zBytes(zStatus) = CByte(id2 And &HFF)
        zStatus += 1
        zBytes(zStatus) = CByte((id2 \ 256) And &HFF)
        zStatus += 1
        zBytes(zStatus) = CByte((id2 \ 256 \ 256) And &HFF)
        zStatus += 1
        zBytes(zStatus) = CByte((id2 \ 256 \ 256 \ 256) And &HFF)
        zStatus += 1
        zBytes(zStatus) = CByte(id1 And &HFF)
        zStatus += 1
        zBytes(zStatus) = CByte(N1 Or c)
        zStatus += 1
        For i As Integer = 0 To c - 1
            zBytes(zStatus) = CByte(addr(i) And &HFF)
            zStatus += 1
            zBytes(zStatus) = CByte((addr(i) \ 256) And &HFF)
            zStatus += 1
        Next

        ReDim Preserve zBytes(zStatus - 1)

        Return zBytes
    End Function

    ''' <summary>
    ''' UID overload: the fourth byte is 'R' instead of 'r', and 16 UID bytes replace the IDs,
    ''' giving 21 + 2c bytes.
    ''' </summary>
    Public Function Get_ZZTr_V1_9(ByRef a() As Byte, ByVal addr() As Integer, ByVal c As Integer, ByVal N1 As Byte) As Byte()
        Dim zBytes(1024) As Byte

        Dim zStatus As Integer = 0

        zBytes(zStatus) = Asc("Z")
        zStatus += 1
        zBytes(zStatus) = Asc("Z")
        zStatus += 1
        zBytes(zStatus) = Asc("T")
        zStatus += 1
        zBytes(zStatus) = Asc("R")
        zStatus += 1

        For i As Integer = 0 To 16 - 1
            zBytes(zStatus) = a(i)
            zStatus += 1
        Next

        zBytes(zStatus) = CByte(N1 Or c)
        zStatus += 1
        For i As Integer = 0 To c - 1
            zBytes(zStatus) = CByte(addr(i) And &HFF)
            zStatus += 1
            zBytes(zStatus) = CByte((addr(i) \ 256) And &HFF)
            zStatus += 1
        Next

        ReDim Preserve zBytes(zStatus - 1)

        Return zBytes
    End Function

    ''' <summary>
    ''' General register command: 'Z', 'b', then 'X' or 'W' for writes (by fX) or 'R' for reads.
    ''' Then comes 'u' with 16 UID bytes, or 'i' with ID2 (4 bytes) and ID1, followed by N1 Or c and
    ''' c entries. Each entry is a 16-bit address, a bit/width byte and, for writes only, 16-bit
    ''' data. An ID read of 2 entries is 4 + 5 + 1 + 6 = 16 bytes.
    ''' </summary>
    Public Function Get_ZbXX_V2_1(ByRef a() As Byte, ByVal ID2 As Long, ByVal ID1 As Long, ByVal fUID As Boolean, ByVal c As Integer, ByVal N1 As Byte, ByVal fWrite As Boolean, ByVal fX As Boolean, ByVal addr() As Integer, ByVal data() As Integer, ByVal bit() As Integer, ByVal bits() As Integer) As Byte()
        Dim zBytes(1024) As Byte

        Dim zStatus As Integer = 0

        zBytes(zStatus) = Asc("Z")
        zStatus += 1
        zBytes(zStatus) = Asc("b")
        zStatus += 1
        If fWrite Then
            If fX Then
                zBytes(zStatus) = Asc("X")
            Else
                zBytes(zStatus) = Asc("W")
            End If
            zStatus += 1
        Else
            zBytes(zStatus) = Asc("R")
            zStatus += 1
        End If
        If fUID Then
            zBytes(zStatus) = Asc("u")
            zStatus += 1
        Else
            zBytes(zStatus) = Asc("i")
            zStatus += 1
        End If
        If fUID Then
            For i As Integer = 0 To 15
                zBytes(zStatus) = a(i)
                zStatus += 1
            Next
        Else
            zBytes(zStatus) = CByte(ID2 And &HFF)
            zStatus += 1
            zBytes(zStatus) = CByte((ID2 \ 256) And &HFF)
            zStatus += 1
            zBytes(zStatus) = CByte((ID2 \ 256 \ 256) And &HFF)
            zStatus += 1
            zBytes(zStatus) = CByte((ID2 \ 256 \ 256 \ 256) And &HFF)
            zStatus += 1
            zBytes(zStatus) = CByte(ID1 And &HFF)
            zStatus += 1
        End If
        zBytes(zStatus) = CByte(N1 Or c)
        zStatus += 1
        For i As Integer = 0 To c - 1
            zBytes(zStatus) = CByte(addr(i) And &HFF)
            zStatus += 1
            zBytes(zStatus) = CByte((addr(i) \ 256) And &HFF)
            zStatus += 1
            ' Bit and width are each masked to 4 bits, which already turns a width of 16 into 0;
            ' bit 3 with width 8 packs to 0x83.
            Dim V1 As Integer = bit(i) And &HF
            Dim V2 As Integer = bits(i) And &HF
            If V2 = 16 Then V2 = 0
            zBytes(zStatus) = CByte((V1 + (V2 * 16)) And &HFF)
            zStatus += 1

            If fWrite Then
                zBytes(zStatus) = CByte(data(i) And &HFF)
                zStatus += 1
                zBytes(zStatus) = CByte((data(i) \ 256) And &HFF)
                zStatus += 1
            End If
        Next

        ReDim Preserve zBytes(zStatus - 1)

        Return zBytes
    End Function

    ''' <summary>
    ''' Short-ID register command: 'Z', 'k', then 'X', 'W' or 'R' as in Get_ZbXX_V2_1, then '1' for
    ''' 1-byte or '2' for 2-byte addresses. ID1 and N1 Or c follow, then per entry the address and,
    ''' for writes, 16-bit data. A write of 2 entries with 2-byte addresses is 6 + 2*4 = 14 bytes.
    ''' </summary>
    Public Function Get_ZkXX_V2_2(ByVal ID1 As Long, ByVal f1 As Boolean, ByVal c As Integer, ByVal N1 As Byte, ByVal fWrite As Boolean, ByVal fX As Boolean, ByVal addr() As Integer, ByVal data() As Integer) As Byte()
        Dim zBytes(1024) As Byte

        Dim zStatus As Integer = 0

        zBytes(zStatus) = Asc("Z")
        zStatus += 1
        zBytes(zStatus) = Asc("k")
        zStatus += 1
        If fWrite Then
            If fX Then
                zBytes(zStatus) = Asc("X")
            Else
                zBytes(zStatus) = Asc("W")
            End If
            zStatus += 1
        Else
            zBytes(zStatus) = Asc("R")
            zStatus += 1
        End If
        If f1 Then
            zBytes(zStatus) = Asc("1")
            zStatus += 1
        Else
            zBytes(zStatus) = Asc("2")
            zStatus += 1
        End If
        zBytes(zStatus) = CByte(ID1 And &HFF)
        zStatus += 1

        zBytes(zStatus) = CByte(N1 Or c)
        zStatus += 1
        For i As Integer = 0 To c - 1
            zBytes(zStatus) = CByte(addr(i) And &HFF)
            zStatus += 1
            If Not f1 Then
                zBytes(zStatus) = CByte((addr(i) \ 256) And &HFF)
                zStatus += 1
            End If

            If fWrite Then
                zBytes(zStatus) = CByte(data(i) And &HFF)
                zStatus += 1
                zBytes(zStatus) = CByte(data(i) \ 256 And &HFF)
                zStatus += 1
            End If
        Next

        ReDim Preserve zBytes(zStatus - 1)

        Return zBytes
    End Function
End Module
