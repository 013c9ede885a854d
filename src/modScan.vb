''' <summary>
''' Collects CAN replies from a serial link and keeps a tally of the servos found during a scan.
''' c_read_dpc_can keeps bytes from add_data in a ring buffer. get_packet matches framed packets
''' backwards from recv_get_index; each one either becomes a CAN message in Msg with fMsg set, or
''' becomes a text return. c_scan_paring runs scan_begin, then scan_loop repeatedly, then scan_end,
''' around one shared buffer. On each pass it hands the message to parse_packet and checks replies
''' against the requested register addresses. Read_Scan records each detected servo in c_list_id,
''' which holds one row per distinct (id1, id2, protocol) across parallel arrays; Calc then fills a
''' ListView with those rows.
''' </summary>
Public Class c_list_id

    Public count As Integer
    ''' <summary>
    ''' The data_* arrays are parallel and indexed together. Only slots 0 to count-1 are valid, even
    ''' though Init leaves one unused slot when count is 0.
    ''' </summary>
    Public data_id1() As Long = {0}
    Public data_id2() As Long = {0}
    Public data_protocol() As modCANprotocol.xProtocol = {0}
    Public data_uid() As String
    Public data_type() As Integer = {0}
    Public data_count() As Long = {0}
    ''' <summary>
    ''' Calc fills these index_of_* fields with the ListView subitem column of each value. Column 0
    ''' is the row number, so the values run from 1 (protocol) to 6 (UID).
    ''' </summary>
    Public index_of_protocol As Integer = 0
    Public index_of_servo_id As Integer = 0
    Public index_of_node_id As Integer = 0
    Public index_of_count As Integer = 0
    Public index_of_dis As Integer = 0
    Public index_of_uid As Integer = 0

    Public Sub New()
        Call Init()
    End Sub

    ''' <summary>
    ''' Resets the list to empty. Every array is resized to one element, so data_uid also exists
    ''' before the first Add.
    ''' </summary>
    Sub Init()
        count = 0
        ReDim data_id1(0)
        ReDim data_id2(0)
        ReDim data_type(0)
        ReDim data_protocol(0)
        ReDim data_uid(0)
        ReDim data_count(0)
    End Sub

    ''' <summary>
    ''' Searches linearly for a row with the same id1, id2 and protocol. A repeat only raises that
    ''' row's hit count and returns -1. A new triple grows every array by one and returns its index,
    ''' which Set_Servo_UID then takes.
    ''' </summary>
    Function Add_Servo_Info(ByVal i1 As Integer, ByVal i2 As Long, ByVal protocol As modCANprotocol.xProtocol) As Long
        Dim found_idx As Integer = -1

        For i = 0 To count - 1
            If data_id1(i) = i1 And data_id2(i) = i2 And data_protocol(i) = protocol Then
                found_idx = i
                Exit For
            End If
        Next
        If found_idx >= 0 Then
            data_count(found_idx) += 1
        Else
            count += 1
            ' All six arrays have to grow together, otherwise the parallel indexing breaks.
            ' Preserve keeps the rows already stored.
            ReDim Preserve data_id1(count - 1)
            ReDim Preserve data_id2(count - 1)
            ReDim Preserve data_type(count - 1)
            ReDim Preserve data_protocol(count - 1)
            ReDim Preserve data_uid(count - 1)
            ReDim Preserve data_count(count - 1)
            data_id1(count - 1) = i1
            data_id2(count - 1) = i2
            ' data_type stays 0 until Calc sets it, so Print shows T=0 for rows that Calc has not
            ' processed.
            data_type(count - 1) = 0
            data_protocol(count - 1) = protocol
            data_uid(count - 1) = ""
            data_count(count - 1) = 1
            Return count - 1
        End If
        Return -1
    End Function

    Sub Set_Servo_UID(index As Long, s_uid As String)
        data_uid(index) = s_uid
    End Sub

    ''' <summary>
    ''' Adds one ListView row per entry after any rows already there, so calling it twice lists
    ''' every entry twice.
    ''' </summary>
    Sub Calc(ByRef List As ListView)
        Dim id1 As Long
        Dim id2 As Long
        Dim [type] As Integer

        For i = 0 To count - 1
            id1 = 0
            id2 = 0
            [type] = 0
            ' The type is a bit mask: 1 when id1 is non-negative and 2 when id2 is non-negative.
            ' For example, id1=5 and id2=-1 gives type 1, with id2 displayed as 0.
            If data_id1(i) >= 0 Then
                id1 = data_id1(i)
                [type] += 1
            End If
            If data_id2(i) >= 0 Then
                id2 = data_id2(i)
                [type] += 2
            End If
            data_type(i) = [type]
            ' Any protocol other than CAN 2.0B or DroneCAN is labelled CAN 2.0A.
            Dim s_type As String = "CAN 2.0A"
            If data_protocol(i) = modCANprotocol.xProtocol.xCAN20B Then
                s_type = "CAN 2.0B"
            End If
            If data_protocol(i) = modCANprotocol.xProtocol.xDroneCAN Then
                s_type = "DroneCAN"
            End If
            Dim n As Integer = List.Items.Count
            Dim idx As Integer = 1
            ' The item text is a 1-based row number, so with 3 existing rows the new one shows
            ' "4". The same n is passed as the image index.
            List.Items.Add((n + 1).ToString, n)
            List.Items(n).SubItems.Add(s_type)
            index_of_protocol = idx
            idx = idx + 1
            List.Items(n).SubItems.Add(id1.ToString)
            index_of_servo_id = idx
            idx = idx + 1
            List.Items(n).SubItems.Add(id2.ToString)
            index_of_node_id = idx
            idx = idx + 1
            List.Items(n).SubItems.Add(data_count(i).ToString)
            index_of_count = idx
            idx = idx + 1
            ' The column after the count is left blank. Its position is stored in index_of_dis.
            List.Items(n).SubItems.Add("")
            index_of_dis = idx
            idx = idx + 1
            List.Items(n).SubItems.Add(data_uid(i))
            index_of_uid = idx
            idx = idx + 1
        Next i
    End Sub

    Sub Print(ByRef txt As TextBox)
        For i = 0 To count - 1
            ' Appends one line per entry, printing ID2 before ID1.
            txt.Text &= "  A(" & (i + 1).ToString & ") ID2=" & data_id2(i).ToString & ",ID1=" & data_id1(i).ToString & " T=" & data_type(i).ToString & " U=" & data_uid(i) & " -> " & data_count(i).ToString & vbNewLine
        Next i
    End Sub
End Class

Public Class c_read_dpc_can
    Public Msg As modCAN.CanMsgC
    Public fMsg As Boolean = False
    Public ReturnMsg As String
    Public fReturnMsg As Boolean = False
    Public DPCReturnMsg As String
    Public fDPCReturnMsg As Boolean = False
    ''' <summary>
    ''' add_data advances recv_put_index, and getch/clearch read at offsets behind recv_get_index.
    ''' Both indices wrap around recv_buff.
    ''' </summary>
    Public recv_put_index As Integer
    Public recv_get_index As Integer
    ''' <summary>
    ''' The upper bound of 100000 gives 100001 bytes, and all wrap arithmetic uses recv_buff.Length.
    ''' </summary>
    Public recv_buff(100000) As Byte
    Public count_can_rx As UInt64

    ''' <summary>
    ''' Advances a ring index by one and wraps past the last byte back to 0.
    ''' </summary>
    Sub next_index(ByRef idx As Integer)
        Dim n As Integer = idx

        n += 1
        If n >= recv_buff.Length Then n = 0
        idx = n
    End Sub

    ''' <summary>
    ''' Returns the byte i positions before recv_get_index, with wrap-around. For example, with
    ''' recv_get_index=2 and i=5 the raw position is -3, which becomes 99998.
    ''' </summary>
    Public Function getch(ByVal i As Integer) As Integer
        Dim id As Integer = recv_get_index - i

        While id < 0
            id += recv_buff.Length
        End While
        While id >= recv_buff.Length
            id -= recv_buff.Length
        End While
        Return recv_buff(id)
    End Function

    ''' <summary>
    ''' Zeroes the byte at the same wrapped position that getch(i) reads. Once a frame is cleared,
    ''' its closing marker at offset 0 no longer matches a second time.
    ''' </summary>
    Public Sub clearch(ByVal i As Integer)
        Dim id As Integer = recv_get_index - i

        While id < 0
            id += recv_buff.Length
        End While
        While id >= recv_buff.Length
            id -= recv_buff.Length
        End While
        recv_buff(id) = 0
    End Sub

    ''' <summary>
    ''' Tries four frame formats in turn on the bytes behind recv_get_index, with offset 0 as the
    ''' newest. Offset 0 holds the closing marker, offset 1 the length c, offset 2 the check byte,
    ''' offsets 3 to 2+c the data (the oldest data byte at 2+c), and the opening marker at 2+c+1.
    ''' Only CAN frames return a message; every other case returns Nothing.
    ''' </summary>
    Function get_packet() As modCAN.CanMsgC
        Dim n_sum As UInt64

        ' fMsg is cleared on every call, so a message from an earlier call is not reported again.
        fMsg = False
        If getch(0) = 5 Then
            Dim c As Integer
            c = getch(1)
            ' The length must be at least 5: four CAN ID bytes plus at least one payload byte. It
            ' must also be below 32.
            If CInt(4) < c And c < CInt(32) Then
                Dim crc_b As Integer
                crc_b = getch(2)

                If getch(2 + c + 1) = 4 Then
                    Dim data(c - 1) As Object
                    n_sum = 0
                    For i = 0 To c - 1
                        ' data(0) is the oldest data byte because it is read from the highest
                        ' offset.
                        data(i) = getch(2 + c - i)
                        n_sum += data(i)
                    Next

                    ' The check is the low 8 bits of the byte sum. For example, data 1, 2, 3, 4,
                    ' 250 sums to 260, which leaves 4.
                    n_sum = n_sum And 255
                    If n_sum = crc_b Then
                        count_can_rx += 1
                        Msg = New modCAN.CanMsgC
                        Msg.Init()
                        Dim s_packet As String = ""

                        Dim s_data As String = ""
                        Dim s_ascii As String = ""
                        Dim can_id As UInt32 = 0
                        ' Builds the CAN ID little-endian from data(0..3), so bytes 78 56 34 12
                        ' give &H12345678.
                        For i = 3 To 0 Step -1
                            Dim b8 As Byte = CByte(data(i))
                            can_id = can_id * 256 + b8
                        Next
                        Msg.CAN_ID = can_id
                        ' Bit 31 of the ID follows the top bit of data(3).
                        If data(3) And 128 Then
                            Msg.CAN_ID = Msg.CAN_ID Or &H80000000UL
                        End If
                        For i = 4 To c - 1
                            Dim b8 As Byte = CByte(data(i))
                            Msg.Add(b8)
                        Next i

                        fMsg = True
                        ' Clears all 2+c+2 bytes of the frame, for example 10 bytes when c=6.
                        For i = 0 To 2 + c + 1
                            clearch(i)
                        Next
                        Return Msg
                    End If
                End If
            End If
        End If

        ' This frame, marked 7 to 6, is a text reply. It is logged and flagged through
        ' ReturnMsg/fReturnMsg, and fMsg stays False.
        If getch(0) = 7 Then
            Dim c As Integer
            c = getch(1)
            If CInt(0) < c And c < CInt(32) Then
                Dim crc_b As Integer
                crc_b = getch(2)

                If getch(2 + c + 1) = 6 Then
                    Dim data(c - 1) As Object
                    n_sum = 0
                    For i = 0 To c - 1
                        data(i) = getch(2 + c - i)
                        n_sum += data(i)
                    Next
                    n_sum = n_sum Mod 256
                    If n_sum = crc_b Then
                        count_can_rx += 1
                        Dim s_data As String = "(RET)"
                        Dim s_ascii As String = ""
                        For i = 0 To c - 1
                            Dim b8 As Byte = CByte(data(i))
                            s_data &= " " & mod_DPC_CAN.Hex2(b8)
                            ' Printable ASCII is shown as-is, and every other byte appears as '.'
                            ' in the bracketed text.
                            If b8 >= 32 And b8 < 127 Then s_ascii &= Chr(b8) Else s_ascii &= "."
                        Next
                        ReturnMsg = s_data & " [" & s_ascii & "]"
                        add_sys_log(ReturnMsg)
                        fReturnMsg = True

                        For i = 0 To 2 + c + 1
                            clearch(i)
                        Next
                    End If
                End If
            End If
        End If
        ' This frame, marked 20 to 3, is checked with crc_8 seeded with 255 over all c data bytes.
        ' Its three oldest data bytes must be "C", "A", "N".
        If getch(0) = 20 Then
            Dim c As Integer
            c = getch(1)
            If CInt(4) < c And c < CInt(32) Then
                Dim crc_b As Integer
                crc_b = getch(2)

                If getch(2 + c + 1) = 3 Then
                    ' The array holds c-3 bytes because the three-byte tag is not copied. data(0)
                    ' is the first byte after the tag.
                    Dim data(c - 1 - 3) As Object
                    n_sum = 255
                    For i = 0 To c - 1
                        Dim nx As Integer
                        nx = getch(2 + c - i)
                        n_sum = crc_8(CByte(n_sum), CByte(nx))
                    Next
                    For i = 0 To c - 3 - 1
                        Dim nx As Integer
                        nx = getch(2 + c - 3 - i)
                        data(i) = nx
                    Next

                    If n_sum = crc_b Then
                        Dim bTAG As Boolean = False
                        ' Offsets 2+c, 2+c-1 and 2+c-2 are the three oldest data bytes, so the tag
                        ' is checked in stream order "C", "A", "N".
                        If getch(2 + c + 1 - 1) = AscW("C") Then
                            If getch(2 + c + 1 - 2) = AscW("A") Then
                                If getch(2 + c + 1 - 3) = AscW("N") Then
                                    bTAG = True
                                End If
                            End If
                        End If
                        If bTAG Then
                            Dim n_len_of_data As Integer
                            ' After the tag come four ID bytes, then the payload. For example,
                            ' c=12 leaves a 5-byte payload, data(4) to data(8).
                            n_len_of_data = c - 3
                            count_can_rx += 1
                            Msg = New modCAN.CanMsgC
                            Msg.Init()
                            Dim s_packet As String = ""

                            Dim s_data As String = ""
                            Dim s_ascii As String = ""
                            Dim can_id As UInt32 = 0
                            ' Builds the ID little-endian as in the first format, but the top bit
                            ' is not handled separately here.
                            For i = 3 To 0 Step -1
                                Dim b8 As Byte = CByte(data(i))
                                can_id = can_id * 256 + b8
                            Next
                            Msg.CAN_ID = can_id
                            For i = 4 To n_len_of_data - 1
                                Dim b8 As Byte = CByte(data(i))
                                Msg.Add(b8)
                            Next i

                            fMsg = True
                            For i = 0 To 2 + c + 1
                                clearch(i)
                            Next
                            Return Msg

                        End If
                    End If
                End If
            End If
        End If

        ' This frame, marked 12 to 11, is a DPC reply checked with crc_8 seeded with 255. It is
        ' stored as text in DPCReturnMsg and written to the log only when
        ' modCANprotocol2.LogDPCRecv is set.
        If getch(0) = 12 Then
            Dim c As Integer
            c = getch(1)
            If CInt(0) < c And c < CInt(32) Then
                Dim crc_b As Integer
                crc_b = getch(2)

                If getch(2 + c + 1) = 11 Then
                    Dim data(c - 1) As Object

                    For i = 0 To c - 1
                        data(i) = getch(2 + c - i)
                    Next

                    Dim n_crc As UInt64 = 255
                    Dim nx As Integer
                    For i = 0 To c - 1
                        nx = getch(2 + c - i)
                        n_crc = crc_8(CByte(n_crc), CByte(nx))
                    Next

                    If n_crc = crc_b Then
                        count_can_rx += 1
                        Dim s_data As String = "(DPC RETURN)"
                        Dim s_ascii As String = ""

                        For i = 0 To c - 1
                            Dim by8 As Byte = CByte(data(i))
                            s_data &= " " & mod_DPC_CAN.Hex2(by8)
                            If by8 >= 32 And by8 < 127 Then s_ascii &= Chr(by8) Else s_ascii &= "."
                        Next
                        DPCReturnMsg = s_data & "[" & s_ascii & "]"
                        fDPCReturnMsg = True

                        For i = 0 To 2 + c + 1
                            clearch(i)
                        Next

                        If modCANprotocol2.LogDPCRecv Then
                            add_sys_log(DPCReturnMsg)
                        End If
                    End If
                End If
            End If
        End If

        Return Nothing
    End Function
    ''' <summary>
    ''' Passes the pending message to g_multi_packet.proc_packet. fMsg is cleared only when that
    ''' call returns True, so the caller still sees messages that proc_packet did not accept.
    ''' </summary>
    Public Sub parse_packet(ByRef list As modCANprotocol.uuid_list)
        If fMsg Then
            If modCANprotocol.g_multi_packet.proc_packet(Msg, list) Then
                fMsg = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies each byte in at recv_put_index and wraps at the end of the buffer.
    ''' </summary>
    Public Sub add_data(ByRef D() As Byte)
        For i = 0 To D.Count - 1
            Dim b As Byte = D(i)
            recv_buff(recv_put_index) = b
            next_index(recv_put_index)
        Next
    End Sub

End Class
Public Class c_scan_paring


    Dim s_recv_message As String = ""
    ''' <summary>
    ''' Shared, so every instance of this class reads through the same receive buffer.
    ''' </summary>
    Private Shared cbuf As New c_read_dpc_can
    ''' <summary>
    ''' s_log collects one line per detection or rejection, and is never cleared by these methods.
    ''' </summary>
    Public s_log As String = ""
    Dim n_recv_1 As Integer = 0

    ''' <summary>
    ''' Each message that parse_packet leaves pending is passed to frmMain.recv_two_registers.
    ''' </summary>
    Sub Scan(ByRef a_serialport As IO.Ports.SerialPort, ByRef list As modCANprotocol.uuid_list)
        scan_begin(cbuf, a_serialport)
        While scan_loop(cbuf)
            cbuf.parse_packet(list)
            If cbuf.fMsg Then frmMain.recv_two_registers(cbuf.Msg)
        End While
        scan_end(cbuf)

    End Sub

    ''' <summary>
    ''' Returns the value of register addr1 from the first reply that matches. It returns -1 when a
    ''' reply for addr1 fails the ID or node filter, or when the scan ends without a match.
    ''' </summary>
    Function Read_Value_Scan(ByRef a_serialport As IO.Ports.SerialPort, addr1 As Integer, servo_id As Byte, can_id As UInt32, protocol As modCANprotocol.xProtocol) As Integer
        Dim b_return_message As Boolean = False

        If protocol = modCANprotocol.xProtocol.xDroneCAN Then
            b_return_message = True
        End If

        scan_begin(cbuf, a_serialport)
        While scan_loop(cbuf)
            cbuf.parse_packet(Nothing)

            ' First path: a result already decoded by g_multi_packet is accepted for addr1. That
            ' needs either bit and bits both flagged and both 0, or neither flagged. A negative
            ' value is treated as no result.
            If g_multi_packet.x_data.f_exist Then
                g_multi_packet.x_data.f_exist = False
                Dim v As Integer = -1
                With g_multi_packet.x_data
                    If .f_addr And .f_value And .f_bit And .f_bits And .bit = 0 And .bits = 0 Then
                        If .addr = addr1 Then
                            v = .value
                        End If
                    End If
                    If .f_addr And .f_value And .f_bit = False And .f_bits = False Then
                        If .addr = addr1 Then
                            v = .value
                        End If
                    End If

                End With
                If v >= 0 Then
                    Return v
                End If
            End If

            ' Second path: a raw CAN message that proc_packet left pending is decoded for the
            ' single address addr1.
            If cbuf.fMsg Then
                cbuf.fMsg = False

                Dim c_msg As New modCANprotocol.c_return_message

                ' For DroneCAN, b_return_message is True.
                c_msg.get_data_from_return_message(cbuf.Msg, b_return_message, 1, addr1, 0)

                If c_msg.a_addr(0) = addr1 Then
                    s_recv_message = cbuf.Msg.get_string

                    Dim f_20B As Boolean = cbuf.Msg.getB()

                    If f_20B Then
                        s_recv_message &= "(20B)"
                    Else
                        s_recv_message &= "(20A)"
                    End If

                    Dim value As UInt32 = 0
                    value = c_msg.a_data(0)
                    Dim s_type As String = ""

                    ' Under DroneCAN, the node ID is the low 7 bits of the CAN ID. For example,
                    ' CAN_ID &H1234567F gives 127.
                    If protocol = modCANprotocol.xProtocol.xDroneCAN And f_20B = True Then
                        Dim f_id As Boolean = False
                        Dim f_node As Boolean = False
                        Dim can_msg_id As Long = cbuf.Msg.CAN_ID And CLng(127)

                        ' A can_id of 0 accepts any sender. The same holds for servo_id 0 and the
                        ' reply's a_id.
                        If can_id = 0 Then
                            f_id = True
                        ElseIf can_id = can_msg_id Then
                            f_id = True
                        End If

                        If servo_id = 0 Then
                            f_node = True
                        ElseIf servo_id = c_msg.a_id Then
                            f_node = True
                        End If

                        If f_id And f_node Then
                            s_type = "DroneCAN"
                            s_log &= s_type & ": " & "NID=" & getVstr(can_msg_id, 0) & " V=" & getVstr(value, 0) & " -> Detected" & vbNewLine
                            Return value
                        Else
                            Return -1
                        End If
                    End If

                    If protocol = modCANprotocol.xProtocol.xCAN20B And f_20B = True Then
                        Dim f_id As Boolean = False
                        Dim f_node As Boolean = False


                        If can_id = 0 Then
                            f_id = True
                        Else
                            ' Under CAN 2.0, the reply may come from can_id or from can_id+1.
                            If can_id = cbuf.Msg.getID Then
                                f_id = True
                            End If
                            If can_id + 1 = cbuf.Msg.getID Then
                                f_id = True
                            End If
                        End If

                        If servo_id = 0 Then
                            f_node = True
                        ElseIf servo_id = c_msg.a_id Then
                            f_node = True
                        End If

                        If f_id And f_node Then
                            s_type = "CAN 2.0B"
                            s_log &= s_type & ": " & "NID=" & getVstr(cbuf.Msg.getID, 0) & " V=" & getVstr(value, 0) & " -> Detected" & vbNewLine
                            Return value
                        Else
                            Return -1
                        End If
                    End If

                    If protocol = modCANprotocol.xProtocol.xCAN20A And f_20B = False Then
                        Dim f_id As Boolean = False
                        Dim f_node As Boolean = False


                        If can_id = 0 Then
                            f_id = True
                        Else
                            If can_id = cbuf.Msg.getID Then
                                f_id = True
                            End If
                            If can_id + 1 = cbuf.Msg.getID Then
                                f_id = True
                            End If
                        End If

                        If servo_id = 0 Then
                            f_node = True
                        ElseIf servo_id = c_msg.a_id Then
                            f_node = True
                        End If

                        If f_id And f_node Then
                            s_type = "CAN 2.0A"
                            s_log &= s_type & ": " & "NID=" & getVstr(cbuf.Msg.getID, 0) & " V=" & getVstr(value, 0) & " -> Detected" & vbNewLine
                            Return value
                        Else
                            Return -1
                        End If
                    End If
                    If c_msg.count > 0 Then
                        n_recv_1 += 1
                    End If

                End If
            End If
        End While
        scan_end(cbuf)
        Return -1
    End Function


    ''' <summary>
    ''' Collects every servo that answers during one scan into s_list and returns True if at least
    ''' one was recorded. n_addr, addr1 and addr2 select the registers to decode.
    ''' </summary>
    Function Read_Scan(ByRef a_serialport As IO.Ports.SerialPort, ByRef s_list As c_list_id, ByVal n_addr As Byte, ByVal addr1 As Integer, ByVal addr2 As Integer, servo_id As Byte, can_id As UInt32, protocol As modCANprotocol.xProtocol) As Boolean
        Dim recv_id_1 As Long = -1
        Dim recv_id_2 As Long = -1
        Dim recv_id_3 As Long = -1
        Dim found As Boolean = False
        Dim b_return_message As Boolean = False

        If protocol = modCANprotocol.xProtocol.xDroneCAN Then
            b_return_message = True
        End If

        scan_begin(cbuf, a_serialport)
        While scan_loop(cbuf)
            cbuf.parse_packet(Nothing)

            If cbuf.fMsg Then
                cbuf.fMsg = False

                s_recv_message = cbuf.Msg.get_string

                Dim f_20B As Boolean = cbuf.Msg.getB()

                If f_20B Then
                    s_recv_message &= "(20B)"
                Else
                    s_recv_message &= "(20A)"
                End If


                Dim c_msg As New modCANprotocol.c_return_message

                c_msg.get_data_from_return_message(cbuf.Msg, b_return_message, n_addr, addr1, addr2)

                Dim they_id1 As Integer = -1
                Dim they_id2 As Integer = -1

                If c_msg.count >= 1 Then
                    they_id1 = c_msg.a_data(0)
                End If
                If c_msg.count >= 2 Then
                    they_id2 = c_msg.a_data(1)
                End If

                ' DroneCAN replies must carry exactly one value, for addr1.
                If protocol = modCANprotocol.xProtocol.xDroneCAN And c_msg.count = 1 And c_msg.a_addr(0) = addr1 Then
                    Dim s_type As String = ""


                    If protocol = modCANprotocol.xProtocol.xDroneCAN And f_20B = True Then

                        they_id1 = (they_id1 And CInt(127))
                        Dim d1 As Integer = CInt(c_msg.a_id) And CInt(127)
                        ' recv_id_1 is the sender's node ID, the low 7 bits of the CAN ID. d1 is
                        ' the low 7 bits of the reply's a_id.
                        recv_id_1 = cbuf.Msg.CAN_ID And CLng(127)

                        Dim d0 As Integer = c_msg.a_data(0)

                        ' Detected when the returned value equals the sender's node ID. For
                        ' example, node 5 replying 5 is added as (d1, 5, DroneCAN).
                        If d0 = recv_id_1 Then

                            recv_id_2 = they_id1
                            s_list.Add_Servo_Info(d1, they_id1, modCANprotocol.xProtocol.xDroneCAN)
                            s_type = "DroneCAN"
                            s_log &= s_type & ": " & "CID=" & recv_id_1.ToString & " ID2L=" & they_id1.ToString & " SID=" & d1.ToString & " -> Detected" & vbNewLine
                            found = True
                        ElseIf d0 = 0 And recv_id_1 = 1 Then
                            s_list.Add_Servo_Info(d1, 0, modCANprotocol.xProtocol.xDroneCAN)
                            ' s_type is still empty on this path and the next, so these log lines
                            ' start with ": ".
                            s_log &= s_type & ": " & "CID=" & recv_id_1.ToString & " ID2L=" & they_id1.ToString & " SID=" & d1.ToString & " -> NID=1 Forced" & vbNewLine
                            found = True
                        Else
                            s_log &= s_type & ": " & "CID=" & recv_id_1.ToString & " ID2L=" & they_id1.ToString & " SID=" & d1.ToString & " -> Error" & vbNewLine
                        End If


                    End If

                    If c_msg.count > 0 Then
                        n_recv_1 += 1
                    End If
                End If

                ' CAN 2.0 replies must carry exactly two values, for addr1 and then addr2.
                If c_msg.count = 2 And c_msg.a_addr(0) = addr1 And c_msg.a_addr(1) = addr2 Then
                    Dim s_type As String = ""

                    recv_id_1 = cbuf.Msg.getID

                    If protocol = modCANprotocol.xProtocol.xCAN20B And f_20B = True Then
                        recv_id_2 = they_id1
                        recv_id_3 = they_id2
                        ' The stored id2 keeps bits 16 and up of the received ID and ORs in the
                        ' first returned value. For example, getID &H12340005 with they_id1=7
                        ' gives &H12340007.
                        Dim new_id As ULong = (recv_id_1 And &HFFFF0000)
                        new_id = new_id Or they_id1

                        ' The second returned value becomes id1.
                        s_list.Add_Servo_Info(they_id2, CLng(new_id), modCANprotocol.xProtocol.xCAN20B)
                        s_type = "CAN 2.0B"
                        s_log &= s_type & ": " & "CID=" & recv_id_1.ToString & " ID2L=" & they_id1.ToString & " ID1=" & they_id2.ToString & " -> Detected" & vbNewLine
                        found = True
                    End If

                    If protocol = modCANprotocol.xProtocol.xCAN20A And f_20B = False Then
                        recv_id_2 = they_id1
                        recv_id_3 = they_id2
                        Dim new_id As ULong = (recv_id_1 And &HFFFF0000)
                        new_id = new_id Or they_id1

                        s_list.Add_Servo_Info(they_id2, CLng(new_id), modCANprotocol.xProtocol.xCAN20A)
                        s_type = "CAN 2.0A"
                        s_log &= s_type & ": " & "CID=" & recv_id_1.ToString & " ID2L=" & they_id1.ToString & " ID1=" & they_id2.ToString & " -> Detected" & vbNewLine
                        found = True
                    End If
                    If c_msg.count > 0 Then
                        n_recv_1 += 1
                    End If
                End If
            End If
        End While
        scan_end(cbuf)
        ' The loop runs until scan_loop stops, so several servos can be collected in one call.
        Return found
    End Function
End Class
