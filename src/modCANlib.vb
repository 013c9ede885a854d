''' <summary>
''' Builds servo register read and write requests and sends them as CAN frames, choosing the framing
''' from a protocol bit mask and the register addresses. Payload bytes come from get_* builder
''' functions. Each sender wraps them in a CanMsgC, sets the identifier and B flag, and passes the
''' frame to Send_CAN_Message. When any used address is at or above &amp;H100, the v2_2 framing on
''' fixed identifier 2046 with fLong is used. Lower addresses use the caller's node identifier, or
''' fixed extended identifier 258560 for mask position 2. A serial encoder for one frame, a packed
''' 10-bit address decoder and an address-list parser are also included.
''' </summary>
Module modCANlib


    'CC .1ms
    Public Sub send_write_v(ByVal n_data As Integer, ByVal addr1 As Integer, ByVal data1 As Integer, _
                            ByVal addr2 As Integer, ByVal data2 As Integer, _
                            ByVal servo_id As Integer, ByVal node_id As Integer, ByVal fB As Boolean, ByVal fXcommand As Boolean)
        ' Nothing is sent unless n_data is 1 or 2. fXcommand selects the writeread builders over
        ' the others. Either way, the payload goes out on node_id with the given B flag and is
        ' then logged.
        Dim M As modCAN.CanMsgC

        If (n_data = 1) Then
            Dim d_write() As Byte
            If (fXcommand) Then
                d_write = get_writeread1_msg(servo_id, addr1, data1)
            Else
                d_write = get_0x96_write_msg(servo_id, addr1, data1)
            End If
            M = New modCAN.CanMsgC
            M.CAN_DATA = d_write
            M.CAN_LEN = d_write.Length

            M.SetID(node_id)
            M.SetB(fB)
            Call Send_CAN_Message(M)
            Call add_log_write1(servo_id, addr1, data1)
        End If
        If (n_data = 2) Then
            Dim d_write() As Byte = Nothing
            If (fXcommand) Then
                d_write = get_writeread2_msg(servo_id, addr1, data1, addr2, data2)
            Else
                d_write = get_write2_msg(servo_id, addr1, data1, addr2, data2)
            End If

            M = New modCAN.CanMsgC
            M.CAN_DATA = d_write
            M.CAN_LEN = d_write.Length

            M.SetID(node_id)
            M.SetB(fB)
            Call Send_CAN_Message(M)
            Call add_log_write2(servo_id, addr1, data1, addr2, data2)
        End If
    End Sub

    ''' <summary>
    ''' Writes one register per frame on the fixed extended identifier 258560 (&amp;H3F200).
    ''' </summary>
    Public Sub send_uavcan_v(ByVal addr1 As Integer, ByVal data1 As Integer, _
                            ByVal servo_id As Integer)
        Dim d_write() As Byte = get_uavcan_write_msg(servo_id, addr1, data1)
        Dim M As New modCAN.CanMsgC
        M.CAN_DATA = d_write
        M.CAN_LEN = d_write.Length
        M.SetID(258560)
        M.SetB(True)
        Call Send_CAN_Message(M)
    End Sub

    ''' <summary>
    ''' a(0) and v(0) are UShort, so addr1 or data1 outside 0-65535 throws on assignment.
    ''' Can_Send_Write_Command folds negatives first, turning -1 into 65535. The frame uses standard
    ''' identifier 2046 (&amp;H7FE) with fLong, not a caller-supplied identifier.
    ''' </summary>
    Public Sub send_write1c_v2_2(ByVal addr1 As Integer, ByVal data1 As Integer, _
                            ByVal servo_id As Integer)
        Dim a(0) As UShort
        Dim v(0) As UShort
        a(0) = addr1
        v(0) = data1
        Dim d_out() As Byte = get_write2_msg_section_2_2(servo_id, a, v, False)
        Dim M As New modCAN.CanMsgC
        M.CAN_DATA = d_out
        M.CAN_LEN = d_out.Length
        M.SetID(2046)
        M.fLong = True
        Call Send_CAN_Message(M)
    End Sub

    Public Sub send_write_v2_2(ByVal n_data As Integer, ByVal addr1 As Integer, ByVal data1 As Integer, _
                           ByVal addr2 As Integer, ByVal data2 As Integer, _
                           ByVal servo_id As Integer)
        ' Any n_data other than 1 or 2 sends nothing.
        If (n_data = 1) Then
            send_write1c_v2_2(addr1, data1, servo_id)
        End If
        If (n_data = 2) Then
            send_write2c_v2_2(addr1, data1, addr2, data2, servo_id)
        End If
    End Sub

    Public Sub send_write2c_v2_2(ByVal addr1 As Integer, ByVal data1 As Integer, _
                            ByVal addr2 As Integer, ByVal data2 As Integer, _
                            ByVal servo_id As Integer)
        ' Both address/value pairs travel in one frame, with the same identifier and UShort
        ' narrowing as send_write1c_v2_2.
        Dim addr(1) As UShort
        Dim value(1) As UShort
        addr(0) = addr1
        value(0) = data1
        addr(1) = addr2
        value(1) = data2
        Dim d_out() As Byte = get_write2_msg_section_2_2(servo_id, addr, value, False)
        Dim M As New modCAN.CanMsgC
        M.CAN_DATA = d_out
        M.CAN_LEN = d_out.Length
        M.SetID(2046)
        M.fLong = True
        Call Send_CAN_Message(M)
    End Sub

    Public Sub send_write1_v1_2(ByVal addr1 As Integer, ByVal data1 As Integer, _
                         ByVal servo_id As Integer, ByVal node_id As Integer, ByVal fB As Boolean)

        Dim d_write() As Byte = get_write1_msg_section_1_2(servo_id, addr1, data1, False)
        Dim M As New modCAN.CanMsgC
        M.CAN_DATA = d_write
        M.CAN_LEN = d_write.Length

        M.SetID(node_id)
        M.SetB(fB)
        Call Send_CAN_Message(M)
    End Sub

    Public Sub send_write2_v1_2(ByVal addr1 As Integer, ByVal data1 As Integer, _
                                ByVal addr2 As Integer, ByVal data2 As Integer, _
                                ByVal servo_id As Integer, ByVal node_id As Integer, ByVal fB As Boolean)
        ' Two addresses 1 to 64 apart share one frame: the lower address goes first and the gap is
        ' sent minus one. For example, addr1 &H30 and addr2 &H20 swap to &H20/&H30, giving delta2
        ' = 15. Equal addresses or a gap above 64 fall back to two single-write frames, addr1
        ' first.
        Dim delta As Integer = addr1 - addr2
        If (delta < 0) Then delta = -delta
        If ((delta > 0) And (delta <= 64)) Then

            If (addr1 > addr2) Then
                Dim tmp_addr As Integer = addr1
                Dim tmp_data As Integer = data1
                addr1 = addr2
                data1 = data2
                addr2 = tmp_addr
                data2 = tmp_data
            End If

            Dim delta2 As Integer = addr2 - addr1
            delta2 = delta2 - 1
            Dim d_write() As Byte = get_write2_msg_section_1_2(servo_id, addr1, data1, delta2, data2, False)
            Dim M As New modCAN.CanMsgC
            M.CAN_DATA = d_write
            M.CAN_LEN = d_write.Length

            M.SetID(node_id)
            M.SetB(fB)
            Call Send_CAN_Message(M)
        Else
            Dim fAddress1 As Boolean = True

            Dim d_write() As Byte = get_write1_msg_section_1_2(servo_id, addr1, data1, False)
            Dim M1 As New modCAN.CanMsgC
            M1.CAN_DATA = d_write
            M1.CAN_LEN = d_write.Length

            M1.SetID(node_id)
            M1.SetB(fB)
            Call Send_CAN_Message(M1)

            Dim fAddress2 As Boolean = True

            Dim d_write2() As Byte = get_write1_msg_section_1_2(servo_id, addr2, data2, False)
            Dim M2 As New modCAN.CanMsgC
            M2.CAN_DATA = d_write2
            M2.CAN_LEN = d_write2.Length

            M2.SetID(node_id)
            M2.SetB(fB)
            Call Send_CAN_Message(M2)

        End If
    End Sub

    Public Sub Can_Send_Write_Command(ByVal mask_protocol As Integer, _
                                        ByVal n_data As Integer, ByVal addr1 As Integer, ByVal data1 As Integer, _
                                        ByVal addr2 As Integer, ByVal data2 As Integer, _
                                        ByVal servo_id As Byte, ByVal node_id As Long, Optional ByVal fXcommand As Boolean = False)

        ' Folds negative values into 0-65535 by adding 65536 until non-negative: -1 becomes 65535
        ' and -70000 becomes 61072. This keeps the later UShort narrowing in the v2_2 senders from
        ' throwing on negatives.
        While (data1 < 0)
            data1 += 65536
        End While
        While (data2 < 0)
            data2 += 65536
        End While

        ' Any used address at or above &H100 switches every selected position to v2_2. With n_data
        ' 2, addr1 &H10 and addr2 &H120 trigger it, while with n_data 1 addr2 is ignored.
        Dim fNewway As Boolean = False
        If ((n_data = 1) And (addr1 >= &H100)) Then fNewway = True
        If ((n_data = 2) And ((addr1 >= &H100) Or (addr2 >= &H100))) Then fNewway = True

        ' Position 0 sends the standard-ID frame and position 1 the extended-ID frame. Each further
        ' position that is set resends the v2_2 frame on the fNewway path.
        If (get_bit(mask_protocol, 0)) Then
            If (fNewway) Then
                send_write_v2_2(n_data, addr1, data1, addr2, data2, servo_id)
            Else
                ' Position 0 forces the standard identifier. Position 1 below passes
                ' get_bit(mask_protocol, 1), which is always True inside that branch.
                send_write_v(n_data, addr1, data1, addr2, data2, servo_id, node_id, _
                             False, fXcommand)
            End If
        End If
        If (get_bit(mask_protocol, 1)) Then
            If (fNewway) Then
                send_write_v2_2(n_data, addr1, data1, addr2, data2, servo_id)
            Else
                send_write_v(n_data, addr1, data1, addr2, data2, servo_id, node_id, _
                             get_bit(mask_protocol, 1), fXcommand)
            End If
        End If

        If (get_bit(mask_protocol, 2)) Then
            If (fNewway) Then
                send_write_v2_2(n_data, addr1, data1, addr2, data2, servo_id)
            Else
                ' Any n_data of 1 or more sends addr1, so counts above 2 still send one frame.
                If (n_data >= 1) Then
                    send_uavcan_v(addr1, data1, servo_id)
                End If
                If (n_data = 2) Then
                    send_uavcan_v(addr2, data2, servo_id)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies only the first CAN_LEN bytes, so the rest of a 64-byte buffer from Init is not sent.
    ''' The B bit picks the 29-bit or 11-bit header builder, with the identifier masked to match.
    ''' FD, BRS and fLong are not passed to the serial framing.
    ''' </summary>
    Public Sub Send_Packet_by_DPC(ByRef a_serialport As IO.Ports.SerialPort, ByRef M As modCAN.CanMsgC)
        Dim D_data(M.CAN_LEN - 1) As Byte
        For i As Integer = 0 To (M.CAN_LEN - 1)
            D_data(i) = M.CAN_DATA(i)
        Next
        If ((M.CAN_ID And &H80000000UL) <> 0) Then
            'B
            Dim can_id As ULong = M.CAN_ID And &H1FFFFFFFUL
            Dim d_can20b_data() As Byte = add_can20b_header_for_dpc_can(can_id, D_data)
            Dim d_stx_5000() As Byte = add_STXETX(d_can20b_data, 0)
            serial_write(a_serialport, d_stx_5000, 0, d_stx_5000.Count)
        Else
            'A
            Dim can_id As ULong = M.CAN_ID And &H7FFUL
            Dim d_can20a_data() As Byte = add_can20a_header_for_dpc_can(can_id, D_data)
            Dim d_stx_5000() As Byte = add_STXETX(d_can20a_data, 0)
            serial_write(a_serialport, d_stx_5000, 0, d_stx_5000.Count)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same identifier and UShort narrowing as the v2_2 writes; an address above 65535 or
    ''' below 0 throws.
    ''' </summary>
    Public Sub send_read1c_v2_2(ByVal addr1 As Integer, ByVal servo_id As Integer)
        Dim addr(0) As UShort
        addr(0) = addr1
        Dim d_out() As Byte = get_read2_msg_section_2_2(servo_id, addr)
        Dim M As New modCAN.CanMsgC
        M.CAN_DATA = d_out
        M.CAN_LEN = d_out.Length
        M.SetID(2046)
        M.fLong = True
        Call Send_CAN_Message(M)
    End Sub

    Public Sub send_read2c_v2_2(ByVal addr1 As Integer, ByVal addr2 As Integer, ByVal servo_id As Integer)
        Dim addr(1) As UShort
        addr(0) = addr1
        addr(1) = addr2
        Dim d_out() As Byte = get_read2_msg_section_2_2(servo_id, addr)
        Dim M As New modCAN.CanMsgC
        M.CAN_DATA = d_out
        M.CAN_LEN = d_out.Length
        M.SetID(2046)
        M.fLong = True
        Call Send_CAN_Message(M)
    End Sub

    Public Sub send_read_v2_2(ByVal n_data As Integer, ByVal addr1 As Integer, ByVal addr2 As Integer, ByVal servo_id As Integer)
        ' Other n_data values send nothing.
        If (n_data = 1) Then
            send_read1c_v2_2(addr1, servo_id)
        End If
        If (n_data = 2) Then
            send_read2c_v2_2(addr1, addr2, servo_id)
        End If
    End Sub

    Public Sub send_read1_v1_2(ByVal addr1 As Integer, ByVal servo_id As Integer, ByVal can_id As Integer, ByVal fB As Boolean)
        Dim d_read() As Byte = get_read1_msg_section_1_2(servo_id, addr1)
        Dim M As New modCAN.CanMsgC
        M.CAN_DATA = d_read
        M.CAN_LEN = d_read.Length

        M.SetID(can_id)
        M.SetB(fB)
        Call Send_CAN_Message(M)
    End Sub

    ''' <summary>
    ''' Single-address read using the 0x96 builder on the caller's identifier and B flag;
    ''' send_read_v uses it for n_data 1.
    ''' </summary>
    Public Sub send_read1_0x96(ByVal addr1 As Integer, ByVal servo_id As Integer, ByVal can_id As Integer, ByVal fB As Boolean)
        Dim d_read() As Byte = get_0x96_read1_msg(servo_id, addr1)
        Dim M As New modCAN.CanMsgC
        M.CAN_DATA = d_read
        M.CAN_LEN = d_read.Length

        M.SetID(can_id)
        M.SetB(fB)
        Call Send_CAN_Message(M)
    End Sub
    Public Sub send_read2_v(ByVal addr1 As Integer, ByVal addr2 As Integer, _
                            ByVal servo_id As Integer, ByVal can_id As Integer, ByVal fB As Boolean)

        Dim d_read() As Byte = get_read2_msg(servo_id, addr1, addr2)
        Dim M As New modCAN.CanMsgC
        M.CAN_DATA = d_read
        M.CAN_LEN = d_read.Length

        M.SetID(can_id)
        M.SetB(fB)
        Call Send_CAN_Message(M)
    End Sub
    Public Sub send_read_v(ByVal n_data As Integer, ByVal addr1 As Integer, ByVal addr2 As Integer, _
                        ByVal servo_id As Integer, ByVal can_id As Integer, ByVal fB As Boolean)

        ' One address uses the 0x96 read builder and two use get_read2_msg; other counts send
        ' nothing.
        If (n_data = 1) Then
            send_read1_0x96(addr1, servo_id, can_id, fB)
        End If
        If (n_data = 2) Then
            send_read2_v(addr1, addr2, servo_id, can_id, fB)
        End If
    End Sub

    ''' <summary>
    ''' Sends one frame per address on identifier 258560 with B set, matching send_uavcan_v.
    ''' </summary>
    Public Sub send_read1_u(ByVal addr1 As Integer, ByVal servo_id As Integer)
        Dim d_read() As Byte = get_uavcan_read_msg(servo_id, addr1)
        Dim M As New modCAN.CanMsgC
        M.CAN_DATA = d_read
        M.CAN_LEN = d_read.Length

        M.SetID(258560)
        M.SetB(True)
        Call Send_CAN_Message(M)
    End Sub
    Public Sub send_read_u(ByVal n_data As Integer, ByVal addr1 As Integer, ByVal addr2 As Integer, _
                        ByVal servo_id As Integer)

        If (n_data >= 1) Then
            send_read1_u(addr1, servo_id)
        End If
        If (n_data = 2) Then
            send_read1_u(addr2, servo_id)
        End If
    End Sub

    Public Sub Can_Send_Read_Command_V(ByVal mask_protocol As Integer, ByVal n_data As Integer, ByVal addr1 As Integer, _
                    ByVal addr2 As Integer, ByVal servo_id As Byte, ByVal can_id As Long)
        ' Unlike the write path, position 0 takes its B flag from bit 1. So mask 1 sends one
        ' standard-identifier read, while mask 3 with low addresses sends the same extended read
        ' twice. Addresses are not folded, so a negative address never selects v2_2.
        Dim fNewway As Boolean = False
        If ((n_data = 1) And (addr1 >= &H100)) Then fNewway = True
        If ((n_data = 2) And ((addr1 >= &H100) Or (addr2 >= &H100))) Then fNewway = True

        If (get_bit(mask_protocol, 0)) Then
            If (fNewway) Then
                send_read_v2_2(n_data, addr1, addr2, servo_id)
            Else
                send_read_v(n_data, addr1, addr2, servo_id, can_id, get_bit(mask_protocol, 1))
            End If
        End If
        If (get_bit(mask_protocol, 1)) Then
            If (fNewway) Then
                send_read_v2_2(n_data, addr1, addr2, servo_id)
            Else
                send_read_v(n_data, addr1, addr2, servo_id, can_id, get_bit(mask_protocol, 1))
            End If
        End If
        If (get_bit(mask_protocol, 2)) Then
            If (fNewway) Then
                send_read_v2_2(n_data, addr1, addr2, servo_id)
            Else
                send_read_u(n_data, addr1, addr2, servo_id)
            End If
        End If
    End Sub
    Public Sub Can_Send_Read_Command(ByVal mask_protocol As Integer, ByVal n_data As Integer, ByVal addr1 As Integer, _
                                   ByVal addr2 As Integer, Optional ByVal servo_id As Byte = 0, Optional ByVal can_id As Long = 0)
        ' Forwards unchanged; omitted servo_id and can_id arrive as 0.
        Can_Send_Read_Command_V(mask_protocol, n_data, addr1, addr2, servo_id, can_id)
    End Sub
    Public Sub Send_Update_CAN_Message(ByVal can_id As Long, ByVal d() As Byte)
        ' Goes straight to WriteCANpacket, skipping Send_CAN_Message. No B, FD or BRS bit is set,
        ' so getID and Send_Packet_by_DPC treat the frame as standard and keep only the low 11
        ' bits of can_id.
        Dim M As New modCAN.CanMsgC
        M.CAN_DATA = d
        M.CAN_LEN = d.Length

        M.SetID(can_id)
        Call WriteCANpacket(M)
    End Sub

    Public Sub get_2x10bit_addr_from_mixed(ByRef addr0 As UShort, ByRef addr1 As UShort, _
                                    ByVal addr12_packet_0 As Byte, ByVal addr12_packet_1 As Byte)
        ' The first address is 10 bits: byte 0 plus the low 2 bits of byte 1 times 256. The upper
        ' 6 bits of byte 1 hold the gap minus one, so the second address is 1 to 64 above the
        ' first; bytes &H34 and &H0D give &H134 and &H138.
        addr0 = addr12_packet_0 + ((addr12_packet_1 Mod 4) * 256)
        addr1 = addr0 + ((addr12_packet_1 \ 4) + 1)
    End Sub

    Public Function get_addr_and_values(ByVal s As String, _
                                ByRef addr() As Integer, ByRef value() As Integer, _
                                ByRef f_values() As Boolean, ByRef f_value As Boolean, _
                                ByVal f_need_value As Boolean) As Integer
        ' Parses comma-separated entries. With f_need_value, each entry is address=value and the
        ' return is the count stored, or -1 once an entry has an empty address. An empty value
        ' clears f_value and f_values at the current slot without advancing, so the next entry
        ' reuses that slot. An entry with no '=' is skipped when indexing a_values(1) throws. For
        ' "16=5, 17=" the result is 1, with addr(0) = 16, value(0) = 5 and f_value False.
        Dim inext As Integer = 0
        Dim iReturn As Integer = 0

        f_value = True
        Dim a_value(0) As String

        Try
            a_value = Split(s, ",")
        Catch ex As Exception

        End Try
        For i As Integer = 0 To (a_value.Length - 1)
            Dim s_value As String = ""
            Try
                s_value = Trim(LTrim(RTrim(a_value(i))))
            Catch ex As Exception

            End Try

            If (s_value <> "") Then
                If (f_need_value) Then
                    Dim a_values(0) As String
                    Try
                        a_values = Split(s_value, "=")
                    Catch ex As Exception

                    End Try
                    Try
                        Dim s_address As String = Trim(LTrim(RTrim(a_values(0))))
                        Dim s_item As String = Trim(LTrim(RTrim(a_values(1))))

                        If (s_address = "") Then
                            ' Discards any count already gathered.
                            inext = -1
                            Exit For
                        End If
                        If (s_item = "") Then
                            f_value = False
                            f_values(inext) = False
                        Else
                            f_values(inext) = True

                            Try
                                addr(inext) = Val(s_address)
                                value(inext) = Val(s_item)
                                inext = inext + 1
                            Catch ex As Exception

                            End Try
                        End If
                    Catch ex As Exception

                    End Try
                Else
                    ' Unlike the value branch, an index past the end of addr is not caught here,
                    ' so addr must have room for every non-empty entry.
                    addr(inext) = Val(s_value)
                    inext = inext + 1
                End If
            End If
        Next
        Return inext
    End Function
End Module
