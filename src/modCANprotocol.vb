' Implements the host side of a servo CAN protocol. It builds the version-dependent list of
' configurable registers, reassembles received frames into a command buffer, and decodes the reply
' commands into log lines, shared state and a device list. Frames enter through
' multi_packet.proc_packet, which takes one of three routes: ID-2047 frames go through the
' g_T_Message queue, other accepted IDs are reassembled by add_packet_to_dronecan_buffer with a
' CRC check, and anything else is copied as a single frame; the bytes in DD then go to
' Proc_Command. init_program must run before replies arrive so that list_of_uid points at
' g_uuid_list. fw_file_t separately extracts and verifies application images from update files.
Imports System.IO
Imports System.Security.Cryptography

Public Module modCANprotocol
    Public Const USE_PROTOCOL_A_for_MULTI_PACKET As Boolean = True
    ''' <summary>
    ''' Distinct UID strings gathered by UID_Seek_Add. Only indexes 0 to UID_Seek_Count - 1 hold
    ''' entries; the rest is spare capacity left by growth in blocks of 1000.
    ''' </summary>
    Public UID_Seek_Tree() As String
    Public UID_Seek_Tree_Magic() As Integer
    Public g_FD_Update_in_App As Boolean = False
    Public g_BRS_Update_in_App As Boolean = False
    ''' <summary>
    ''' Frames counted during the last proc_Hz interval. proc_Hz copies g_count_recv_packet here and
    ''' restarts that counter.
    ''' </summary>
    Public g_Hz_recv_packet As Long = 0
    ''' <summary>
    ''' proc_packet increments this only while LogSendRecv is True, so the measured rate reads zero
    ''' when receive logging is off.
    ''' </summary>
    Public g_count_recv_packet As Long = 0
    ''' <summary>
    ''' Text form of the UID from the most recent 25-byte ZUVD reply, built by get_uid_string.
    ''' </summary>
    Public g_ZUVD_uid As String = ""
    ''' <summary>
    ''' Proc_Command bumps this whenever a buffer's prefix matches a known command.
    ''' g_count_command_1 goes up only when that command's length check also passes, so the
    ''' difference between the two counts replies rejected for length.
    ''' </summary>
    Public g_count_command_0 As ULong = 0
    Public g_count_command_1 As ULong = 0
    ''' <summary>
    ''' is_valid_send compares the low 11 bits of CAN_ID with this value.
    ''' </summary>
    Public Const CAN_ID_MULTI_PACKET_MESSAGE As Decimal = 2046

    Public g_servo_selected As Boolean = False
    ''' <summary>
    ''' proc_packet accepts reply frames whose ID equals g_selected_node_id + 5. The trim capture in
    ''' get_data_from_return_message needs both this node and g_selected_servo_id to match.
    ''' </summary>
    Public g_selected_servo_id As Long = 0
    Public g_selected_node_id As Long = 0
    Public g_selected_protocol As xProtocol = xProtocol.xCAN20A
    ''' <summary>
    ''' Number of valid entries in UID_Seek_Tree, which is not the array length.
    ''' </summary>
    Public UID_Seek_Count As Integer = 0
    Public UID_Seek_Running As Boolean = False
    Public UID_Seek_Step As Integer = 0
    Public UID_Seek_Magic As Integer = 0
    ''' <summary>
    ''' Start time of the current search, reset by Start_UID_Seek.
    ''' </summary>
    Public UID_Seek_Time As Date = Now

    ''' <summary>
    ''' Adds s to UID_Seek_Tree unless it is Nothing, empty or already stored; duplicates are found
    ''' by a linear scan of the first UID_Seek_Count entries. UID_Seek_Tree must already be
    ''' allocated, because its Count is read before any write. Example: with 1000 slots all used,
    ''' the next new string raises UID_Seek_Count to 1001, ReDim Preserve extends the array to 2000
    ''' slots keeping the old entries, and the string is written at index 1000.
    ''' </summary>
    Public Sub UID_Seek_Add(ByVal s As String)
        Dim f As Boolean
        Dim i As Integer

        If s Is Nothing Then Exit Sub
        If s = "" Then Exit Sub
        f = False
        For i = 0 To UID_Seek_Count - 1
            If UID_Seek_Tree(i) = s Then
                f = True
                Exit For
            End If
        Next i
        If f = False Then
            UID_Seek_Count += 1
            If UID_Seek_Count > UID_Seek_Tree.Count Then
                ReDim Preserve UID_Seek_Tree(UID_Seek_Tree.Count + 1000 - 1)
            End If
            UID_Seek_Tree(UID_Seek_Count - 1) = s
        End If
    End Sub

    ''' <summary>
    ''' Begins a new search: it sets UID_Seek_Running and zeroes the step and magic counters with a
    ''' fresh start time. UID_Seek_Tree and UID_Seek_Count are not reset here, so strings collected
    ''' earlier stay in the list.
    ''' </summary>
    Public Sub Start_UID_Seek()
        UID_Seek_Running = True
        UID_Seek_Step = 0
        UID_Seek_Time = Now()
        UID_Seek_Magic = 0
    End Sub

    ''' <summary>
    ''' Register address count of 512. multi_packet.v_reg_by_UUID uses the same size, with indexes 0
    ''' to 511.
    ''' </summary>
    Public Param_Address_Range As Integer = 512

    Public g_enable_special_values As Boolean = False
    Public g_enable_param_function As Boolean = False
    ''' <summary>
    ''' Target position set by next_pos; v_pos is its step index, 0 to 3.
    ''' </summary>
    Public v_position As Integer = 8192
    Public v_pos As Integer = 0
    ''' <summary>
    ''' Steps v_pos through 0, 1, 2, 3 and back to 0 (the And 3 wraps 4 to 0) and loads the matching
    ''' target. From the initial v_pos 0, successive calls set v_position to 13192, 8192, 3192, 8192
    ''' and then repeat. The target therefore alternates between 8192 and 5000 above or below it.
    ''' </summary>
    Public Sub next_pos()
        v_pos = (v_pos + 1) And 3
        Select Case v_pos
            Case 0
                v_position = 8192
            Case 1
                v_position = 8192 + 5000
            Case 2
                v_position = 8192
            Case 3
                v_position = 8192 - 5000
        End Select
    End Sub

    ''' <summary>
    ''' Returns negative values unchanged; for any other value each branch returns the low byte of
    ''' v. From VersionValue 1090 the second byte is complemented and compared with the low byte.
    ''' Example: v = &amp;HBE41 gives b0 = &amp;H41 and Not &amp;HBE = &amp;H41, so the bytes agree
    ''' and &amp;H41 comes back.
    ''' </summary>
    Public Function dec_pz_value(v As Long, addr_low_byte As Byte, VersionValue As Integer) As Long
        If v < 0 Then Return v
        ' Masking with 255 before CByte keeps each value in 0 to 255, so the conversion cannot
        ' raise an overflow.
        Dim b0 As Byte = CByte(v And 255)
        Dim b1 As Byte = CByte(SHR(v, 8) And 255)
        If VersionValue >= 1090 Then
            b1 = CByte(Not b1)
            If b1 = b0 Then
                Return b0
            End If
        End If

        If b0 = addr_low_byte Then
            Return b0
        End If

        Return b0
    End Function

    ''' <summary>
    ''' Describes one configurable register entry: its address (plus a high-word address for 32-bit
    ''' values), the first bit and width inside the register, the allowed range, an optional default
    ''' and optional text labels for enumerated values. Each constructor forwards to the set_value
    ''' overload with the same parameters, so every way of building an entry follows the same field
    ''' rules.
    ''' </summary>
    Public Class ParamDef
        Public v_type As ParamDefType = ParamDefType.e_normal
        Public f_Sign As Boolean = False
        ''' <summary>
        ''' v_addr is the register, or the low part of a two-register value. Only set_2value sets
        ''' v_addr_H and f_addr_H.
        ''' </summary>
        Public v_addr As Integer = 0
        Public v_addr_H As Integer = 0
        Public f_addr_H As Boolean = False
        ''' <summary>
        ''' v_bit is the first bit and v_bits the width inside the register. Overloads without bit
        ''' arguments use bit 0 and width 16.
        ''' </summary>
        Public v_bit As Byte = 0
        Public v_bits As Byte = 0
        Public f_bit As Boolean = False
        ''' <summary>
        ''' Inclusive value range. The overloads derive v_max from the bit width or label count
        ''' unless it is given explicitly; v_min stays 0 except in the signed overload.
        ''' </summary>
        Public v_min As Long = 0
        Public v_max As Long = 0
        Public v_default As Long = 0
        Public f_default As Boolean = False
        Public v_value As Long = 0
        Public s_name As String = ""
        Public f_read_only As Boolean = False
        ''' <summary>
        ''' Labels for enumerated values, indexed by raw value. c_array is the number stored, and
        ''' add_item keeps the array length equal to it.
        ''' </summary>
        Public s_array() As String
        Public c_array As Integer = 0
        ''' <summary>
        ''' Set only on the STREAM_CAN_ID/TYPE entry in Load_Param_List. The next entry's width and
        ''' range there depend on fStreamCANID_20B.
        ''' </summary>
        Public f_need_fresh_list As Boolean = False

        ''' <summary>
        ''' Leaves address 0, width 0 and v_max 0. Load_Param_List uses it and then calls set_value
        ''' or set_2value on the new entry.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal addr As Integer)
            set_value(name, addr)
        End Sub

        Public Sub New(ByVal name As String, ByVal addr As Integer, ByVal max As Long)
            set_value(name, addr, max)
        End Sub

        Public Sub New(ByVal name As String, ByVal addr As Integer, ByVal fSign As Boolean, ByVal min As Long, ByVal max As Long)
            set_value(name, addr, fSign, min, max)
        End Sub

        Public Sub New(ByVal name As String, ByVal addr As Integer, ByVal bit As Byte, ByVal bits As Byte)
            set_value(name, addr, bit, bits)
        End Sub

        Public Sub New(ByVal name As String, ByVal addr As Integer, ByVal s() As String)
            set_value(name, addr, s)
        End Sub
        Public Sub New(ByVal name As String, ByVal addr As Integer, ByVal s() As String, ByVal bit As Byte, ByVal bits As Byte)
            set_value(name, addr, s, bit, bits)
        End Sub

        Public Sub New(ByVal type As ParamDefType, ByVal name As String, ByVal addr As Integer)
            set_value(type, name, addr)
        End Sub

        ''' <summary>
        ''' Plain 16-bit register: v_max = SHL(1, 16) - 1 = 65535, v_min stays 0, and there are no
        ''' labels.
        ''' </summary>
        Public Sub set_value(ByVal name As String, ByVal addr As Integer)
            s_name = name
            v_addr = addr
            v_max = (SHL(1, 16) - 1)
            v_bits = 16
        End Sub

        ''' <summary>
        ''' Same as the two-argument overload but also records a type; Load_Param_List uses it for
        ''' the STREAMb address entries.
        ''' </summary>
        Public Sub set_value(ByVal type As ParamDefType, ByVal name As String, ByVal addr As Integer)
            s_name = name
            v_addr = addr
            v_max = (SHL(1, 16) - 1)
            v_bits = 16
            v_type = type
        End Sub
        ''' <summary>
        ''' 16-bit register with a caller-chosen upper bound, e.g. INERTIA at address 100 capped at
        ''' 4095.
        ''' </summary>
        Public Sub set_value(ByVal name As String, ByVal addr As Integer, ByVal max As Long)
            s_name = name
            v_addr = addr
            v_max = max
            v_bits = 16
        End Sub
        ''' <summary>
        ''' Signed overload: v_min and v_max come from the caller, e.g. -16384 to 16384 for
        ''' POSITION/MID, while the width stays 16 bits.
        ''' </summary>
        Public Sub set_value(ByVal name As String, ByVal addr As Integer, ByVal fSign As Boolean, ByVal min As Long, ByVal max As Long)
            s_name = name
            v_addr = addr
            v_min = min
            v_max = max
            v_bits = 16
            f_Sign = fSign
        End Sub

        ''' <summary>
        ''' Bit field of bits bits starting at bit; the maximum is the largest unsigned value of
        ''' that width. Bit 8 with bits 8 gives v_max 255, and bits 1 gives 1. f_bit stays False
        ''' here; only set_bits sets it.
        ''' </summary>
        Public Sub set_value(ByVal name As String, ByVal addr As Integer, ByVal bit As Byte, ByVal bits As Byte)
            s_name = name
            v_addr = addr
            v_bit = bit
            v_bits = bits
            v_max = (SHL(1, bits) - 1)
        End Sub
        ''' <summary>
        ''' Enumerated value that uses the whole 16-bit register, with labels taken from s.
        ''' </summary>
        Public Sub set_value(ByVal name As String, ByVal addr As Integer, ByVal s() As String)
            set_value(name, addr, s, 0, 16)
        End Sub
        ''' <summary>
        ''' Enumerated bit field. Labels are appended through add_item, then v_max is set to the
        ''' last index of s, so four labels give 3. Because add_item appends, calling this on an
        ''' entry that already has labels extends its list.
        ''' </summary>
        Public Sub set_value(ByVal name As String, ByVal addr As Integer, ByVal s() As String, ByVal bit As Byte, ByVal bits As Byte)
            s_name = name
            v_addr = addr
            v_bit = bit
            v_bits = bits
            add_item(s)
            v_max = s.Count - 1
        End Sub

        ''' <summary>
        ''' 32-bit value split over two registers: v_addr receives addr and v_addr_H receives addrH,
        ''' and f_addr_H marks the pair. v_max starts at SHL(1, 32) - 1; Load_Param_List overrides
        ''' it per protocol for NODE_ID.
        ''' </summary>
        Public Sub set_2value(ByVal name As String, ByVal addr As Integer, ByVal addrH As Integer)
            s_name = name
            v_addr = addr
            v_addr_H = addrH
            f_addr_H = True
            v_max = (SHL(1, 32) - 1)
            v_bits = 32
        End Sub
        ''' <summary>
        ''' Two-register value limited to bits bits from bit. Bits 29 gives v_max 536870911, and
        ''' bits 11 gives 2047.
        ''' </summary>
        Public Sub set_2value(ByVal name As String, ByVal addr As Integer, ByVal addrH As Integer, _
                              ByVal bit As Byte, ByVal bits As Byte)
            s_name = name
            v_addr = addr
            v_addr_H = addrH
            f_addr_H = True
            v_bit = bit
            v_bits = bits
            v_max = (SHL(1, bits) - 1)
        End Sub

        ''' <summary>
        ''' Turns an existing entry into a bit field of width n at position i and sets f_bit. i and
        ''' n must fit in a byte, because CByte throws for larger values.
        ''' </summary>
        Public Sub set_bits(ByVal i As Integer, ByVal n As Integer)
            v_bit = CByte(i)
            v_max = (SHL(1, n) - 1)
            v_bits = CByte(n)
            f_bit = True
        End Sub
        ''' <summary>
        ''' Appends one label. v_max is set to the index the new label takes, so afterwards it
        ''' equals c_array - 1. ReDim Preserve reallocates the array on every call.
        ''' </summary>
        Public Sub add_item(ByVal s As String)
            v_max = c_array
            c_array += 1
            ReDim Preserve s_array(c_array - 1)
            s_array(c_array - 1) = s
        End Sub
        Public Sub add_item(ByVal s() As String)
            For Each item As String In s
                add_item(item)
            Next
        End Sub

        ''' <summary>
        ''' f_default lets callers tell an explicit default of 0 apart from no default.
        ''' </summary>
        Public Sub set_default(ByVal v_def As Long)
            v_default = v_def
            f_default = True
        End Sub
    End Class

    ''' <summary>
    ''' Rebuilds List with the entries supported by the device's firmware version, firmware type,
    ''' protocol and fRR flag. Entry order is the order of the Add calls. Many entries share one
    ''' register and differ only by bit position. Register 162 carries one-bit flags at bits 1, 2,
    ''' 3, 6, 7, 10, 11, 14 and 15, and register 65 at bits 1, 2, 8, 9, 10, 11, 12, 13 and 14. form
    ''' is only read, for max_power and max_current.
    ''' </summary>
    Public Sub Load_Param_List(ByRef List As ParamList, fRR As Boolean, VersionValue As Integer, v_SETUP_1 As Integer, _
                               Protocol As xProtocol, TypeFW As xTypeFW, fStreamCANID_20B As Boolean, ByRef form As frmParam)
        With List
            ' Init discards earlier entries, so calling this again does not duplicate them.
            List.Init()

            ' fUnique1 covers versions 2500 to 2999. In the next two lines And binds tighter than
            ' Or, so they read (3000 <= VersionValue < 5000) Or fRR; fRR alone enables both.
            Dim fUnique1 As Boolean = VersionValue >= 2500 And VersionValue < 3000
            Dim fOLPconfig As Boolean = VersionValue >= 3000 And VersionValue < 5000 Or fRR
            Dim fStreamMode2 As Boolean = VersionValue >= 3000 And VersionValue < 5000 Or fRR
            ' RUN/MODE labels by version: four modes from 1100 and two from 1061. Older firmware
            ' gets two modes for type C, two for type A except on DroneCAN, and no entry for other
            ' types.
            If VersionValue >= 1100 Then
                List.Add(New ParamDef("RUN/MODE", 68, New String() {"TURN", "SERVO", "CR", "SPEED"}))
            ElseIf VersionValue >= 1061 Then
                List.Add(New ParamDef("RUN/MODE", 68, New String() {"TURN", "SERVO"}))
            Else
                If TypeFW = xTypeFW.xFW_C Then
                    List.Add(New ParamDef("RUN/MODE", 68, New String() {"TURN", "SERVO"}))
                End If
                If TypeFW = xTypeFW.xFW_A Then
                    If Protocol = xProtocol.xDroneCAN Then
                        'No set MODE
                    Else
                        List.Add(New ParamDef("RUN/MODE", 68, New String() {"TURN", "SERVO"}))
                    End If
                End If
            End If

            Dim fUN As Boolean = False

            ' The stored value is the label index: value 0 selects the first label and value 8 the
            ' last, so the nine labels give v_max 8.
            List.Add(New ParamDef("CAN/BAUDRATE", 56, New String() {"1000", "800", "750", "500", "400", "250", "200", "150", "125"}))
            If TypeFW = xTypeFW.xFW_A Then
                List.Add(New ParamDef("CAN/PROTOCOL", 106, New String() {"CAN 2.0A", "CAN 2.0B", "DroneCAN"}))
            End If
            If TypeFW = xTypeFW.xFW_C Then
                List.Add(New ParamDef("CAN/PROTOCOL", 106, New String() {"CAN 2.0A", "CAN 2.0B"}))
            End If
            If TypeFW = xTypeFW.xFW_U And False Then
                List.Add(New ParamDef("CAN/PROTOCOL", 106, New String() {"CAN 2.0A", "CAN 2.0B", "DroneCAN"}))
            End If

            Dim fitem_servo_id As Boolean = True
            List.Add(New ParamDef("SERVO_ID", 50))
            ' List.Data(List.count - 1) is the entry just added, because Add places it at index
            ' count - 1. The range is narrowed after the constructor has set 65535.
            With List.Data(List.count - 1)
                If Protocol = xProtocol.xDroneCAN Then
                    .v_max = 127
                Else
                    .v_max = 255
                End If
            End With

            Dim fitem_node_id As Boolean = True
            List.Add(New ParamDef)
            With List.Data(List.count - 1)
                ' Low address 62 and high address 60. The range follows the protocol's ID space:
                ' 127 for DroneCAN, SHL(1, 29) - 1 = 536870911 for CAN 2.0B, and 2047 otherwise.
                .set_2value("NODE_ID", 62, 60)
                Select Case Protocol
                    Case xProtocol.xDroneCAN
                        .v_max = 127
                    Case xProtocol.xCAN20B
                        .v_max = (SHL(1, 29) - 1)
                    Case Else
                        .v_max = 2047
                End Select
            End With

            If VersionValue >= 2010 Then
                List.Add(New ParamDef("Enable SETUP_EX Regs", 160, New String() {"OFF", "ON"}, 15, 1))
                List.Add(New ParamDef("SETUP_EX/Enable TURN_MULTIPLIER", 65, New String() {"OFF", "ON"}, 1, 1))
            End If

            ' Parsed as DroneCAN And ((1063 <= VersionValue < 1070) Or VersionValue >= 2010). On
            ' DroneCAN, version 1065 or 2015 adds the entry and 1075 does not.
            If Protocol = xProtocol.xDroneCAN And (VersionValue >= 1063 And VersionValue < 1070 Or VersionValue >= 2010) Then
                List.Add(New ParamDef("TURN_MULTIPLIER", 172, True, -32760, 32760))
            End If

            List.Add(New ParamDef("STREAM/MODE", 48, New String() {"OFF", "ON"}))
            List.Add(New ParamDef("STREAM/TIME", 46))
            ' The separate stream time entries exist only for CAN 2.0A and 2.0B, never for
            ' DroneCAN.
            If fOLPconfig Then
                If Protocol = xProtocol.xCAN20A Or Protocol = xProtocol.xCAN20B Then
                    List.Add(New ParamDef("STREAM/SEPRATE_TIME/ENABLE", 162, New String() {"OFF", "ON"}, 14, 1))
                    List.Add(New ParamDef("STREAM/TIME/3/4", 47))
                    List.Add(New ParamDef("STREAM/TIME/5/6", 49))
                    List.Add(New ParamDef("STREAM/TIME/7/8", 51))
                End If
            End If
            If fStreamMode2 Then
                If Protocol = xProtocol.xCAN20A Or Protocol = xProtocol.xCAN20B Then
                    List.Add(New ParamDef("SETUP_EX/STREAMb/ENABLE", 65, New String() {"OFF", "ON"}, 14, 1))
                    ' Entries at even addresses 482 to 488, each named for two stream slots and
                    ' marked with e_2addr_y_type.
                    List.Add(New ParamDef(ParamDefType.e_2addr_y_type, "STREAMb/ADDR/1/2", 482))
                    List.Add(New ParamDef(ParamDefType.e_2addr_y_type, "STREAMb/ADDR/3/4", 484))
                    List.Add(New ParamDef(ParamDefType.e_2addr_y_type, "STREAMb/ADDR/5/6", 486))
                    List.Add(New ParamDef(ParamDefType.e_2addr_y_type, "STREAMb/ADDR/7/8", 488))
                End If
            End If
            ' Version 1030 and above, or fRR at any version, adds the per-slot stream addresses,
            ' but only for CAN 2.0A and 2.0B.
            If VersionValue >= 1030 Or fRR Then
                If Protocol = xProtocol.xCAN20A Or Protocol = xProtocol.xCAN20B Then
                    ' Each register at 226, 228, 230 and 232 holds two stream address bytes: the
                    ' low 8 bits (bit 0) and the high 8 bits (bit 8).
                    List.Add(New ParamDef("STREAM/ADDR/1", 226, 0, 8))
                    List.Add(New ParamDef("STREAM/ADDR/2", 226, 8, 8))
                    List.Add(New ParamDef("STREAM/ADDR/3", 228, 0, 8))
                    List.Add(New ParamDef("STREAM/ADDR/4", 228, 8, 8))
                    List.Add(New ParamDef("STREAM/ADDR/5", 230, 0, 8))
                    List.Add(New ParamDef("STREAM/ADDR/6", 230, 8, 8))
                    List.Add(New ParamDef("STREAM/ADDR/7", 232, 0, 8))
                    List.Add(New ParamDef("STREAM/ADDR/8", 232, 8, 8))
                End If
            End If
            If VersionValue >= 1030 Or fRR Then
                List.Add(New ParamDef("ECHO", 198))
                List.Add(New ParamDef("USER/1", 204))
                List.Add(New ParamDef("USER/2", 206))
            End If
            List.Add(New ParamDef("INERTIA", 100, 4095))
            ' Register 102 is split into a 4-bit field at bit 0 (0 to 15) and an 8-bit field at
            ' bit 8 (0 to 255).
            List.Add(New ParamDef("INERTIA_CONF_1", 102, 0, 4))
            List.Add(New ParamDef("INERTIA_CONF_2", 102, 8, 8))
            List.Add(New ParamDef("MCU/TEMPER/MIN('C)", 108))
            List.Add(New ParamDef("MCU/TEMPER/MAX('C)", 92))
            If VersionValue >= 1100 Or fRR Then
                ' Register 93 holds a one-bit type flag at bit 15 and a 15-bit value in bits 0 to
                ' 14, so the value's v_max is 32767.
                List.Add(New ParamDef("MOTOR/TEMPER/TYPE", 93, New String() {"Deg", "Raw"}, 15, 1))
                List.Add(New ParamDef("MOTOR/TEMPER/MAX", 93, 0, 15))
                List.Add(New ParamDef("MOTOR/TEMPER/HYST", 109))
            End If
            List.Add(New ParamDef("VOLTAGE/MIN(10mV)", 90))
            List.Add(New ParamDef("VOLTAGE/MAX(10mV)", 88))
            List.Add(New ParamDef("VELOCITY/MAX", 84, 32767))
            ' fTargetVelocity is set for versions 1064 to 1069 and from 2033 upward;
            ' fSetupEx_Velocity is set only from 2033. Versions 1064 to 1069 therefore get
            ' VELOCITY/TARGET without the SETUP_EX enable bit.
            Dim fTargetVelocity As Boolean = False
            Dim fSetupEx_Velocity As Boolean = False
            If VersionValue >= 1064 And VersionValue < 1070 Then
                fTargetVelocity = True
            End If
            If VersionValue >= 2033 And VersionValue < 3000 Then
                fTargetVelocity = True
                fSetupEx_Velocity = True
            End If
            If VersionValue >= 3000 Then
                fTargetVelocity = True
                fSetupEx_Velocity = True
            End If
            If fSetupEx_Velocity = True Then
                List.Add(New ParamDef("SETUP_EX/ENABLE/VELOCITY/TARGET", 65, 2, 1))
            End If
            If fTargetVelocity = True Then
                List.Add(New ParamDef("VELOCITY/TARGET", 96))
            End If
            If VersionValue >= 1030 Or fRR Then
                List.Add(New ParamDef("SPEED_VOLTAGE(0.1V)", 218))
            End If
            List.Add(New ParamDef("TORQUE/MAX", 86, 4095))
            List.Add(New ParamDef("OLP/TORQUE(%)", 156, 100))
            List.Add(New ParamDef("OLP/TIME(sec)", 154))
            If VersionValue >= 1030 Or fRR Then
                List.Add(New ParamDef("TIME/SPEED/UP(msec)", 220))
                List.Add(New ParamDef("TIME/SPEED/DOWN(msec)", 222))
                List.Add(New ParamDef("TIME/SPEED/EMG(msec)", 224))
            End If
            If Protocol = xProtocol.xDroneCAN Then
                List.Add(New ParamDef("STREAM/POSITION/UNIT", 44, New String() {"UNITLESS", "RADIAN"}))
            End If
            ' For versions 2500 to 2999 (fUnique1) the three signed POSITION entries are left out.
            ' Every other version gets them with range -16384 to 16384.
            If fUnique1 Then
            Else
                List.Add(New ParamDef("POSITION/MID", 194, True, -16384, 16384))
                List.Add(New ParamDef("POSITION/MIN", 178, True, -16384, 16384))
                List.Add(New ParamDef("POSITION/MAX", 176, True, -16384, 16384))
            End If
            List.Add(New ParamDef("EMG/POSITION/MIN", 82, 16383))
            List.Add(New ParamDef("EMG/POSITION/MAX", 80, 16383))
            If VersionValue >= 1040 Or fRR Then
                List.Add(New ParamDef("START_POSITION/ENABLE", 162, New String() {"OFF", "ON"}, 1, 1))
                List.Add(New ParamDef("START_POSITION/POS", 122, 16383))
            End If
            If VersionValue >= 1052 Or fRR Then
                List.Add(New ParamDef("FAIL_SAFE/ENABLE", 162, New String() {"OFF", "ON"}, 10, 1))
                List.Add(New ParamDef("FAIL_SAFE/POS", 148, 16383))
                List.Add(New ParamDef("FAIL_SAFE/TIME(msec)", 180))
            End If
            ' And Not fRR: the BLDC brake entries appear only without fRR, whereas most other
            ' blocks here are added for fRR regardless of version.
            If VersionValue >= 1041 And Not fRR Then
                List.Add(New ParamDef("BLDC/BRAKE_INSTEAD_OF_FREE", 162, New String() {"OFF", "ON"}, 2, 1))
            End If
            If VersionValue >= 1100 And Not fRR Then
                List.Add(New ParamDef("BLDC/BRAKE_TYPE", 162, New String() {"FULL", "HALF"}, 11, 1))
            End If
            If VersionValue >= 1040 Or fRR Then
                List.Add(New ParamDef("OVER_VOLT_BRAKE/ENABLE", 162, New String() {"OFF", "ON"}, 3, 1))
                List.Add(New ParamDef("OVER_VOLT_BRAKE/VOLT(10mV)", 128))
            End If
            ' Stream CAN ID entries need version 1051 or fRR, and a protocol other than DroneCAN.
            If VersionValue >= 1051 Or fRR Then
                If Protocol = xProtocol.xDroneCAN Then
                    'No StreamCANId
                Else
                    List.Add(New ParamDef("STREAM_CAN_ID/ENABLE", 162, New String() {"OFF", "ON"}, 7, 1))
                    Dim fitem67 As Boolean = True
                    List.Add(New ParamDef)
                    With List.Data(List.count - 1)
                        ' The frame-type flag sits in bit 15 of register 58. Register 58 is also
                        ' passed as the high address of the CAN_ID entry below, whose low part is
                        ' register 66.
                        .set_value("STREAM_CAN_ID/TYPE", 58, New String() {"CAN 2.0A", "CAN 2.0B"}, 15, 1)
                        .f_need_fresh_list = True
                    End With

                    Dim fitem68 As Boolean = True
                    List.Add(New ParamDef)
                    With List.Data(List.count - 1)
                        ' With fStreamCANID_20B the ID is 29 bits wide with the full range up to
                        ' 536870911. Otherwise it is 11 bits but capped at 2045, below 2046
                        ' (CAN_ID_MULTI_PACKET_MESSAGE) and 2047 (the ID routed through
                        ' g_T_Message in proc_packet).
                        If fStreamCANID_20B Then
                            Dim xb As Byte = 29
                            .set_2value("STREAM_CAN_ID/CAN_ID", 66, 58, 0, xb)
                            .v_max = (SHL(1, xb) - 1)
                        Else
                            Dim xb As Byte = 11
                            .set_2value("STREAM_CAN_ID/CAN_ID", 66, 58, 0, xb)
                            .v_max = 2045
                        End If
                    End With
                End If
            End If

            If VersionValue >= 2010 Or fRR Then
                List.Add(New ParamDef("MOTOR_DIRECTION", 162, New String() {"NORMAL", "REVERSE"}, 15, 1))
            End If

            ' MAX/POWER and MAX/CURRENT appear only when the form reports a positive limit, and
            ' that limit becomes the entry's v_max.
            If form.max_power > 0 Then
                List.Add(New ParamDef("MAX/POWER(10mW)", 38, form.max_power))
            End If

            If form.max_current > 0 Then
                List.Add(New ParamDef("MAX/CURRENT(mA)", 216, form.max_current))
            End If

            ' Gain registers are listed only when g_enable_special_values is set. The speed gains
            ' additionally need version 1100 or above, no fRR and no fUnique1.
            If g_enable_special_values Then
                List.Add(New ParamDef("P gain", 138))
                List.Add(New ParamDef("D gain", 140))
                List.Add(New ParamDef("I gain", 142))
                List.Add(New ParamDef("C gain", 144))
                If VersionValue >= 1100 And Not fRR And Not fUnique1 Then
                    List.Add(New ParamDef("SPD P gain", 139))
                    List.Add(New ParamDef("SPD D gain", 141))
                    List.Add(New ParamDef("SPD I gain", 143))
                    List.Add(New ParamDef("SPD C gain", 145))
                End If

                List.Add(New ParamDef("HW CONF 1", 188))
                List.Add(New ParamDef("HW CONF 2", 186))
            End If

            If fRR Then
                List.Add(New ParamDef("RR: VOLTAGE/MID(10mV)", 89))
                List.Add(New ParamDef("RR: Inactive UNIT's Stream", 59, New String() {"OFF", "ON"}, 0, 1))
                If g_enable_special_values Then
                    List.Add(New ParamDef("RR: BLDC/POT SYNC", 61, New String() {"OFF", "ON"}, 0, 1))
                    ' 3-bit field at bit 0 of register 195. Its eight labels cover raw values 0 to
                    ' 7, and several values share a label.
                    List.Add(New ParamDef("RR: Active CMD", 195, New String() {"Auto", "Auto", "Auto", "Auto", "All Off", "Force UNIT1", "Force UNIT2", "Auto"}, 0, 3))
                End If
            End If

            ' From version 2030 outside the fUnique1 band. Register 117 is split into a high byte
            ' (bit 8) and a low byte (bit 0), and register 113 uses bits 0 to 3.
            If VersionValue >= 2030 And Not fUnique1 Then
                List.Add(New ParamDef("SETUP_EX/Use custom CR and Speed mode parameters", 65, 8, 1))
                List.Add(New ParamDef("> Speed For Gain Reduce (100 recommanded)", 115))
                List.Add(New ParamDef("> Speed Gain Adj P-gain (255=100%,1 recommanded)", 117, 8, 8))
                List.Add(New ParamDef("> Speed Gain Adj I-gain (255=100%,1 recommanded)", 117, 0, 8))
                List.Add(New ParamDef("> Speed Meas Interval (1 recommand)", 113, 0, 4))
                List.Add(New ParamDef("> Speed Meas High Resolution", 65, New String() {"LOW", "HIGH"}, 9, 1))
                List.Add(New ParamDef("> Hold at Speed Zero", 65, New String() {"OFF", "ON"}, 10, 1))
                List.Add(New ParamDef("> Use Deadband", 65, New String() {"OFF", "ON"}, 11, 1))
                List.Add(New ParamDef("> Use Low Current CR Mode", 65, New String() {"OFF", "ON"}, 12, 1))
            End If

            ' POWER_RATE is a 12-bit field (0 to 4095) in register 41. It is added from version
            ' 2031 or inside the fUnique1 band.
            If VersionValue >= 2031 Or fUnique1 Then
                List.Add(New ParamDef("POWER_RATE (4095=100%)", 41, 0, 12))
                List.Add(New ParamDef("SETUP_EX/ENABLE POWER_RATE", 65, 13, 1))
            End If
            If VersionValue >= 1100 Then
                ' Capped at 2000 through the max overload. The enable flag on the next line is a
                ' bare one-bit field without labels, so v_max is 1.
                List.Add(New ParamDef("PEAK_POWER_RATE (max 2000%%)", 104, 2000))
                List.Add(New ParamDef("ENABLE PEAK_POWER_RATE", 162, 6, 1))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Formats len bytes of S, starting at index x, with Hex2 and joins them with single spaces;
    ''' len 0 returns an empty string. S must hold at least x + len bytes, otherwise indexing fails.
    ''' </summary>
    Public Function get_uid_string(ByRef S() As Byte, ByVal x As Integer, len As Integer) As String
        get_uid_string = ""
        For i As Integer = 0 To len - 1
            If i > 0 Then
                get_uid_string = get_uid_string & " "
            End If
            get_uid_string = get_uid_string & Hex2(S(x + i))
        Next i
    End Function

    ''' <summary>
    ''' Reads c bytes from S at pos as a little-endian number and advances the caller's pos by c. p1
    ''' walks down from the last byte while the total is shifted up one byte per step, so bytes
    ''' &amp;H34, &amp;H12 at pos give &amp;H1234. Indexes past the end of S read as 0 instead of
    ''' failing. Values needing more than 8 bytes do not fit the UInt64 result.
    ''' </summary>
    Public Function get_Value(ByRef S() As Byte, ByRef pos As Integer, c As Integer) As ULong
        Dim v As UInt64 = 0
        Dim p1 As Integer = pos + c
        For i As Integer = 0 To c - 1
            v = CULng(v * 256)
            p1 -= 1
            Dim t1 As UInt16 = 0
            Try
                t1 = S(p1)
            Catch ex As Exception
                t1 = 0
            End Try
            pos += 1
            v = v Or t1
        Next i
        Return v
    End Function

    ''' <summary>
    ''' Start-up step: calls make_baudrate_list with g_peak_clock_MHz and
    ''' make_peak_baudrate_conf_string, then attaches g_uuid_list to g_multi_packet. Proc_Command
    ''' adds devices to that list when it is called with Nothing.
    ''' </summary>
    Public Sub init_program()
        make_baudrate_list(g_peak_clock_MHz)
        make_peak_baudrate_conf_string()
        g_multi_packet.list_of_uid = g_uuid_list
    End Sub
    ''' <summary>
    ''' Moves the running receive count into g_Hz_recv_packet and restarts it. g_Hz_recv_packet then
    ''' holds the frames counted between the last two calls; if called once a second, that is frames
    ''' per second.
    ''' </summary>
    Public Sub proc_Hz()
        g_Hz_recv_packet = g_count_recv_packet
        g_count_recv_packet = 0
    End Sub
    ''' <summary>
    ''' Accepts exactly one reply form. The frame must not be flagged by getB, the low 11 bits of
    ''' CAN_ID must all be set, and the length must be exactly 7. Bytes 0 to 3 must equal a fixed
    ''' signature, and bytes 4 and 5 must be one of two fixed pairs. Byte 6 must have its top three
    ''' bits set (And &amp;HE0 = &amp;HE0), with its low five bits free. Every other frame gives
    ''' False.
    ''' </summary>
    Public Function is_valid_recv(ByRef M As CanMsgC) As Boolean
        If M.getB = True Then
            Return False
        End If
        ' Only the low 11 bits are compared, so an ID with higher bits set still passes if its low
        ' part is all ones.
        If (M.CAN_ID And &H7FF) = &H7FF Then
            If M.CAN_LEN = 7 Then
                If M.CAN_DATA(0) = 75 Then
                    If M.CAN_DATA(1) = 128 Then
                        If M.CAN_DATA(2) = 72 Then
                            If M.CAN_DATA(3) = 67 Then
                                If M.CAN_DATA(4) = 65 Then
                                    If M.CAN_DATA(5) = 84 Then
                                        If (M.CAN_DATA(6) And &HE0) = &HE0 Then
                                            Return True
                                        End If
                                    End If
                                End If
                                If M.CAN_DATA(4) = 57 Then
                                    If M.CAN_DATA(5) = 78 Then
                                        If (M.CAN_DATA(6) And &HE0) = &HE0 Then
                                            Return True
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Accepts one outgoing form. The frame must not be flagged by getB, and the low 11 bits must
    ''' equal CAN_ID_MULTI_PACKET_MESSAGE (2046). It needs exactly 6 bytes, with bytes 0 to 4 equal
    ''' to fixed values and byte 5 having its top three bits set. For example, byte 5 = &amp;HE3
    ''' passes and &amp;HC3 fails.
    ''' </summary>
    Public Function is_valid_send(ByRef M As CanMsgC) As Boolean
        If M.getB = True Then
            Return False
        End If
        If (M.CAN_ID And &H7FF) = CAN_ID_MULTI_PACKET_MESSAGE Then
            If M.CAN_LEN = 6 Then
                If M.CAN_DATA(0) = 90 Then
                    If M.CAN_DATA(1) = 85 Then
                        If M.CAN_DATA(2) = 103 Then
                            If M.CAN_DATA(3) = 75 Then
                                If M.CAN_DATA(4) = 128 Then
                                    If (M.CAN_DATA(5) And &HE0) = &HE0 Then
                                        Return True
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Result of decoding one reply frame: servo id, up to two address/value pairs, and count, the
    ''' number of valid pairs.
    ''' </summary>
    Public Class c_return_message
        Public a_id As Integer
        Public a_addr(1) As Integer
        Public a_data(1) As Integer
        Public index As Integer
        Public count As Integer
        Public f_uavcan As Boolean
        ''' <summary>
        ''' Decodes one reply frame into a_id, a_addr and a_data, and sets count to 0, 1 or 2.
        ''' n_addr is how many addresses the caller requested and addr1/addr2 which ones. count is
        ''' reset first but the arrays keep older values, so callers rely on count to know whether
        ''' this frame matched. f_uavcan_can_id selects the 4-byte layout; otherwise byte 0 picks
        ''' among the y, Y, V, v and 105-prefixed layouts.
        ''' </summary>
        Public Sub get_data_from_return_message(ByRef M As CanMsgC, f_uavcan_can_id As Boolean, n_addr As Byte, _
                addr1 As Integer, addr2 As Integer)
            Dim S() As Byte
            S = M.CAN_DATA
            count = 0
            f_uavcan = False
            If f_uavcan_can_id Then
                ' Four-byte layout: servo id, 8-bit address, then a little-endian 16-bit value.
                If M.CAN_LEN = 4 Then
                    'Assume len 4= one addr
                    If n_addr = 1 And S(1) = addr1 Or n_addr = 0 Then
                        f_uavcan = True
                        count = 1
                        a_id = S(0)
                        a_addr(0) = S(1)
                        a_data(0) = S(2) + S(3) * 256
                    End If
                End If
            Else
                ' y frames carry a 16-bit address. They are decoded only when a single address of
                ' 256 or more was requested, and the address in the frame is not compared with
                ' addr1.
                If n_addr = 1 Then
                    If addr1 >= 256 Then
                        If Chr(S(0)) = "y" And M.CAN_LEN = 6 Then
                            a_id = S(1)
                            a_addr(0) = S(2) + S(3) * 256
                            a_data(0) = S(4) + S(5) * 256
                            count = 1
                        End If
                    End If
                End If

                ' Y frames pack two addresses. The first is 10 bits, from byte 2 plus the low two
                ' bits of byte 3; the second lies (byte 3 \ 4) + 1 above the first. Example: byte
                ' 2 = &H2C and byte 3 = &H09 give 44 + 1 * 256 = 300 and 300 + 2 + 1 = 303.
                If n_addr = 2 Then
                    If addr1 >= 256 Or addr2 >= 256 Then
                        If Chr(S(0)) = "Y" And M.CAN_LEN = 8 Then
                            a_id = S(1)
                            a_addr(0) = S(2) + (S(3) Mod 4) * 256
                            a_addr(1) = a_addr(0) + ((S(3) \ 4) + 1)
                            a_data(0) = S(4) + S(5) * 256
                            a_data(1) = S(6) + S(7) * 256
                            count = 2
                        End If
                    End If
                End If

                ' V frames hold two 8-bit addresses with a 16-bit value each. count becomes 2 only
                ' when they equal addr1 and addr2 in that order, but the fields are filled
                ' regardless, so the trim capture below can use them.
                If Chr(S(0)) = "V" And M.CAN_LEN = 8 Then
                    a_id = S(1)
                    a_addr(0) = S(2)
                    a_data(0) = S(3) + S(4) * 256
                    a_addr(1) = S(5)
                    a_data(1) = S(6) + S(7) * 256
                    If n_addr = 2 Then
                        If a_addr(0) = addr1 And a_addr(1) = addr2 Then
                            count = 2
                        End If
                    End If
                    ' While a trim search is pending, the first V reply from the selected node and
                    ' servo with addresses 12 and 24 sets g_trim_position. It also ends the search
                    ' by clearing g_trim_and_zero_searching.
                    If g_trim_and_zero_searching = True Then
                        If M.getID = g_selected_node_id And a_id = g_selected_servo_id Then
                            If a_addr(0) = 12 And a_addr(1) = 24 Then
                                Dim ADData As Long = a_data(1)
                                ' Reinterprets the 16-bit value from address 24 as signed: 65535
                                ' becomes -1, 32768 becomes -32768, and values up to 32767 are
                                ' unchanged.
                                Do While ADData >= 32768
                                    ADData = ADData - 65536
                                Loop
                                ' Combines a 14-bit position with a signed count of 16384-step
                                ' blocks. a_data(0) = &H4005 and a_data(1) = 65535 give 5 + (-1) *
                                ' 16384 = -16379; the mask drops bits 14 and 15 of a_data(0).
                                g_trim_position = (a_data(0) And &H3FFF) + ADData * 16384
                                g_trim_position_exist = True
                                g_trim_and_zero_searching = False
                            End If
                        End If
                    End If
                End If

                ' v frames: the four-byte layout shifted by one, with id in byte 1, the 8-bit
                ' address in byte 2 and the value in bytes 3 and 4. The n_addr 0 wildcard applies
                ' here too.
                If Chr(S(0)) = "v" And M.CAN_LEN = 5 Then
                    If n_addr = 1 And S(2) = addr1 Or n_addr = 0 Then
                        count = 1
                        a_id = S(1)
                        a_addr(0) = S(2)
                        a_data(0) = S(3) + S(4) * 256
                    End If
                End If

                ' Seven-byte frames whose first byte is 105 and fourth byte is 2 carry an 8-bit
                ' address in byte 2 and the value in bytes 4 and 5.
                If S(0) = 105 And S(3) = 2 Then
                    If M.CAN_LEN = 7 Then
                        If n_addr = 1 And S(2) = addr1 Or n_addr = 0 Then
                            count = 1
                            a_id = S(1)
                            a_addr(0) = S(2)
                            a_data(0) = S(4) + S(5) * 256
                        End If
                    End If
                End If
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Growable list of ParamDef entries filled by Load_Param_List. Add resizes Data to exactly
    ''' count + 1 slots each time, so after any Add, Data.Length equals count. After Init the array
    ''' has one empty slot and count is 0, so loops must use count rather than Data.Length.
    ''' </summary>
    Public Class ParamList
        Public count As Integer = 0
        Public Data(0) As ParamDef
        Public f_need_refresh_list As Boolean = False
        Public Sub New()
            Init()
        End Sub

        Public Sub Init()
            count = 0
            ReDim Data(0)
        End Sub
        Public Sub Add(ByVal D As ParamDef)
            ReDim Preserve Data(count)
            Data(count) = D
            count += 1
        End Sub
    End Class

    ''' <summary>
    ''' One Long per register address, 0 to 1023.
    ''' </summary>
    Public Class ServoRegSet
        Public Data(1023) As Long
    End Class

    ''' <summary>
    ''' The values match the label order of the CAN/PROTOCOL entry in Load_Param_List: 0 is CAN
    ''' 2.0A, 1 is CAN 2.0B and 2 is DroneCAN.
    ''' </summary>
    Public Enum xProtocol
        xCAN20A = 0
        xCAN20B = 1
        xDroneCAN = 2
    End Enum

    Public Enum xTypeFW
        xFW_A = 0
        xFW_C = 1
        xFW_U = 2
    End Enum

    ''' <summary>
    ''' e_2addr_y_type marks the STREAMb/ADDR entries; e_normal is the default for every other
    ''' ParamDef.
    ''' </summary>
    Public Enum ParamDefType
        e_normal = 0
        e_2addr_y_type = 1
    End Enum

    ''' <summary>
    ''' Single shared receiver and parser; init_program attaches g_uuid_list to it.
    ''' </summary>
    Public g_multi_packet As New multi_packet


    ''' <summary>
    ''' One device seen on the bus: a 16-byte UUID, the key from a K reply, and optional id2, id1
    ''' and mode values. A value of -1 with its f_ flag False means the reply did not carry that
    ''' field.
    ''' </summary>
    Public Class uuid_item
        Public uuid(15) As Byte
        Public uuid_magickey As Byte = 0
        Public id2 As Long = -1
        Public id1 As Long = -1
        Public mode As Long = -1
        Public f_id2 As Boolean = False
        Public f_id1 As Boolean = False
        Public f_mode As Boolean = False
    End Class

    ''' <summary>
    ''' A file offered for transfer: its full path, the bare name used by ZGFL lookups, its bytes
    ''' and size, and the slot index given by multi_packet.Load_File (-1 until then).
    ''' </summary>
    Public Class file_item
        Public index As Integer = -1
        Public s_file_name As String = ""
        Public s_file_full As String = ""
        Public a_file_data() As Byte
        Public c_file_size As Long
        ''' <summary>
        ''' Reads the whole file into memory and returns True. An empty path returns False without
        ''' touching any field. A read error clears the name, data and size but leaves s_file_full
        ''' and index as they were.
        ''' </summary>
        Public Function load_file(s_file As String) As Boolean
            Dim file_data() As Byte
            If s_file <> "" Then
                Try
                    file_data = My.Computer.FileSystem.ReadAllBytes(s_file)
                    a_file_data = file_data
                    c_file_size = a_file_data.Count
                    s_file_full = s_file
                    s_file_name = IO.Path.GetFileName(s_file)
                    Return True
                Catch ex As Exception
                    s_file_name = ""
                    a_file_data = Nothing
                    c_file_size = 0
                End Try
            End If
            Return False
        End Function
    End Class

    ''' <summary>
    ''' Last decoded register reply (id2, id1, address, bit range, value). Each f_ flag records
    ''' whether that field was present, and f_exist whether the reply was complete.
    ''' </summary>
    Public Class item_data
        Public id2 As Integer = 0
        Public id1 As Integer = 0
        Public addr As Integer = 0
        Public value As Integer = 0
        Public bit As Integer = 0
        Public bits As Integer = 0
        Public f_id2 As Boolean = False
        Public f_id1 As Boolean = False
        Public f_addr As Boolean = False
        Public f_value As Boolean = False
        Public f_bit As Boolean = False
        Public f_bits As Boolean = False
        Public f_exist As Boolean = False
    End Class

    ''' <summary>
    ''' Fixed table of up to 1025 devices, j(0) to j(1024). c_uuid_list counts the used slots, and
    ''' f_uuid_list_changed is raised on each clear or new entry for readers to poll.
    ''' </summary>
    Public Class uuid_list
        Public c_uuid_list As Integer = 0
        Public j(1024) As uuid_item
        Public f_uuid_list_changed As Boolean = False
        ''' <summary>
        ''' Only the count is reset; old uuid_item references stay in the array until later adds
        ''' overwrite them.
        ''' </summary>
        Public Sub Clear_UUID_List()
            c_uuid_list = 0
            f_uuid_list_changed = True
        End Sub
        ''' <summary>
        ''' Adds u unless an entry with the same 16 UUID bytes already exists; other fields are not
        ''' compared. A second reply from the same UUID with new id2, id1 or mode therefore leaves
        ''' the stored item unchanged. Each call scans every stored entry.
        ''' </summary>
        Public Sub Add_UID(ByRef u As uuid_item)
            Dim i As Integer
            Dim fmatch As Boolean
            fmatch = False
            For i = 0 To c_uuid_list - 1
                Dim fx As Boolean
                fx = True
                For j As Integer = 0 To 15
                    If fx = True Then
                        If Me.j(i).uuid(j) <> u.uuid(j) Then
                            fx = False
                        End If
                    End If
                Next j
                If fx = True Then
                    fmatch = True
                    Exit For
                End If
            Next i
            If fmatch = False Then
                ' Stores the caller's object itself rather than a copy, so later changes to u show
                ' in the list.
                Me.j(Me.c_uuid_list) = u
                Me.c_uuid_list += 1
                f_uuid_list_changed = True
            End If
        End Sub
    End Class
    Public g_uuid_list As New uuid_list

    ''' <summary>
    ''' Sixteen-byte UUID holder, used to compare replies with UUID_reg_by_UUID.
    ''' </summary>
    Public Class c_UUID
        Public S(15) As Byte
        Public Sub New()
            Clear()
        End Sub
        Public Sub Clear()
            For i As Integer = 0 To S.Count - 1
                S(i) = 0
            Next
        End Sub
        ''' <summary>
        ''' Copies len bytes from A, starting at index x, into S(0) onward. len must not exceed 16,
        ''' and bytes past len keep their previous values.
        ''' </summary>
        Public Sub SetUID(ByRef A() As Byte, ByVal x As Integer, ByVal len As Integer)
            For i As Integer = 0 To len - 1
                S(i) = A(x + i)
            Next
        End Sub
        ''' <summary>
        ''' True only for an array of exactly 16 bytes that equals S byte for byte. Any other length
        ''' gives False without comparing.
        ''' </summary>
        Public Function Matched(ByRef A() As Byte) As Boolean
            Dim f As Boolean = False
            If A.Count = 16 Then
                f = True
                For i As Integer = 0 To 15
                    If f = True Then
                        If A(i) <> S(i) Then
                            f = False
                        End If
                    End If
                Next
            End If
            Return f
        End Function
        ''' <summary>
        ''' Compares all 16 bytes; both arrays are fixed at 16, so no length check is needed.
        ''' </summary>
        Public Function Matched(ByRef A As c_UUID) As Boolean
            Dim f As Boolean = True
            For i As Integer = 0 To 15
                If f = True Then
                    If A.S(i) <> S(i) Then
                        f = False
                    End If
                End If
            Next
            Return f
        End Function
    End Class
    ''' <summary>
    ''' Owns the receive state. DD is the assembly buffer, c_data the number of bytes in it, and
    ''' c_packet the frames that formed it. add_packet_to_dronecan_buffer and proc_packet write this
    ''' state; CMD and Proc_Command read it. The class also keeps the per-UUID register cache, the
    ''' newest register reply in x_data, the files offered to ZGFL requests, and the message log.
    ''' </summary>
    Public Class multi_packet
        Public log_level As Integer = 0
        ''' <summary>
        ''' 10241-byte buffer. add_packet_to_dronecan_buffer returns -1 rather than write past its
        ''' end.
        ''' </summary>
        Private DD(10240) As Byte
        Private c_data As Integer
        Private c_packet As Integer
        Public UUID_reg_by_UUID As New c_UUID
        ''' <summary>
        ''' Register values reported for the single UUID held in UUID_reg_by_UUID, indexed by
        ''' address. UUID_Reg_Clear sets every slot to -1, meaning not yet reported.
        ''' </summary>
        Public v_reg_by_UUID(511) As Integer
        ''' <summary>
        ''' Proc_Command also uses this as the byte radix 256 for little-endian fields, e.g. b0 + b1
        ''' * 256 + b2 * 256 * 256.
        ''' </summary>
        Public Const LEN_SEND_MAX As Integer = 256
        ''' <summary>
        ''' Replaced by each ZRid reply, and by a ZkV1 or ZkV2 reply whose length checks out, so
        ''' readers see only the newest one.
        ''' </summary>
        Public x_data As New item_data
        ''' <summary>
        ''' Device list used when Proc_Command is called with Nothing. It is Nothing until
        ''' init_program assigns g_uuid_list.
        ''' </summary>
        Public list_of_uid As uuid_list
        Public f_log_all As UInt32 = 0
        Public info As New mod_info.c_parse_info()
        Public count_file As Long = 0
        ''' <summary>
        ''' Up to 1025 offered files. count_file is the number of used slots, and each file's index
        ''' equals its slot.
        ''' </summary>
        Public array_file(1024) As file_item
        Public f_file_list_changed As Boolean = False

        Public index_send_file As Integer = -1
        Public pos_send_file As Long = 0
        Public len_send_file As Long = 0
        Public node_id_send_file As Long = 0
        Public servo_id_send_file As Long = 0

        ''' <summary>
        ''' Shifts log_level by x. add_msg puts log_level asterisks in front of each message, so
        ''' level(1) before and level(-1) after a block marks the messages logged inside it with one
        ''' extra asterisk.
        ''' </summary>
        Public Sub level(ByVal x As Integer)
            log_level += x
        End Sub
        Public Sub set_level(ByVal x As Integer)
            log_level = x
        End Sub
        ' P0: "10 v v v v" v=0~127
        ' P1: "00 v v v v"
        ' P0 ~ P1 ~ P0 ~ P1
        '
        ' EX1:
        ' A0: "1t SD v v v v v v v"
        ' A1: "0t v v v v v v v v"
        ' A0 ~ A1 ~
        Public Function add_packet_to_dronecan_buffer(ByRef D() As Byte, len As Integer, can_id As Long, ByVal f20B As Boolean) As Integer
            ' Feeds one frame into DD, reading flags from its last (tail) byte. &H80 starts a
            ' transfer, &H40 ends it, &H20 is a toggle bit, and the low five bits must repeat
            ' those of the previous tail. Returns 1 when a single-frame transfer completes and 2
            ' when a multi-frame one completes, after which proc_packet checks a CRC. Returns 0
            ' when more frames are expected or len is 0. Returns -1 after resetting c_data and
            ' c_packet when a frame is out of sequence or would overflow DD.
            Dim i As Integer
            If len > 0 Then
                Dim b0 As Byte
                b0 = D(len - 1)
                Dim pos As Integer = c_data
                Dim fEof As Boolean = False
                Dim fData As Boolean = True
                Dim fMatched As Boolean = False
                Dim fTID As Boolean = True
                If (b0 And &H40) <> 0 Then
                    fEof = True
                End If
                ' A start frame discards any partial transfer, so a new transfer can begin at any
                ' time.
                If (b0 And &H80) <> 0 Then
                    pos = 0
                    c_data = 0
                    c_packet = 0
                    fMatched = True
                Else
                    ' Continuation: the previous non-final frame left its tail as the last byte in
                    ' DD. Its low five bits are compared here, and pos steps back one so this
                    ' frame's data overwrites that stored tail.
                    If pos > 0 Then
                        If (b0 And 31) = (DD(pos - 1) And 31) Then
                            fMatched = True
                            pos -= 1
                        End If
                    Else
                        ' A continuation with nothing buffered has no transfer to join and is
                        ' rejected.
                        fData = False
                    End If
                End If
                Dim fSD As Integer
                If (b0 And &H20) <> 0 Then
                    fSD = 1
                Else
                    fSD = 0
                End If
                ' The toggle must be set when c_packet is even and clear when it is odd. The first
                ' frame therefore carries &H20, the second does not, and so on; a repeated or
                ' missing frame breaks the alternation and is rejected.
                If fSD = If((c_packet And 1) <> 0, 0, 1) Then
                Else
                    fTID = False
                End If
                If fTID = True And fMatched = True And fData = True Then
                    Dim len2 As Integer
                    ' Only the final frame drops its tail; earlier tails are copied and then
                    ' overwritten by the next frame. With three 8-byte frames, c_data becomes 8,
                    ' then 7 + 8 = 15, then 14 + 7 = 21: the 21 data bytes of the three frames.
                    If fEof = True Then
                        len2 = len - 1
                    Else
                        len2 = len
                    End If
                    ' Rejects a frame that would run past the 10241-byte DD. The reset lets the
                    ' next start frame begin cleanly.
                    If pos + len2 > DD.Length Then
                        c_data = 0
                        c_packet = 0
                        Return -1
                    End If
                    For i = 0 To len2 - 1
                        DD(pos + i) = D(i)
                    Next i
                    c_data = pos + len2
                    c_packet += 1
                    ' c_packet counts every frame of the transfer, so 1 means the end flag arrived
                    ' on the start frame itself.
                    If fEof = True Then
                        If c_data > 0 Then
                            If c_packet = 1 Then
                                Return 1
                            Else
                                Return 2
                            End If
                        End If
                    End If
                Else
                    c_data = 0
                    c_packet = 0
                    Return -1
                End If
            End If
            Return 0
        End Function
        ''' <summary>
        ''' Marks all 512 cached registers as unreported (-1).
        ''' </summary>
        Public Sub UUID_Reg_Clear()
            For i As Integer = 0 To 511
                v_reg_by_UUID(i) = -1
            Next
        End Sub

        ''' <summary>
        ''' Records v at address a only when S equals UUID_reg_by_UUID. An address outside 0 to 511
        ''' raises an index error that is caught, so that value is dropped.
        ''' </summary>
        Public Sub UUID_Reg_Value(ByRef S As c_UUID, ByVal a As Integer, ByVal v As Integer)
            If UUID_reg_by_UUID.Matched(S) = True Then
                Try
                    v_reg_by_UUID(a) = v
                Catch ex As Exception
                End Try
            End If
        End Sub

        ''' <summary>
        ''' True when DD starts with s_cmd, compared by character code. An empty s_cmd, or one
        ''' longer than c_data, never matches. The prefixes tested in Proc_Command are distinct and
        ''' none is a prefix of another, so at most one branch handles a buffer.
        ''' </summary>
        Public Function CMD(ByVal s_cmd As String) As Boolean
            If s_cmd = "" Then
                Return False
            End If
            If s_cmd.Length > c_data Then
                Return False
            End If
            For j As Integer = 0 To s_cmd.Length - 1
                If DD(j) <> Asc(s_cmd.Chars(j)) Then
                    Return False
                End If
            Next j
            Return True
        End Function
        ' List addr, name decriptor
        ' request device information, UUID
        ' request specific address, hex, dec, binary
        ' write specific address, bin, dec, hex
        ' write list address
        ' go boot loader / read mode / 8x4 16x4
        ' read reg, hex, dec, binary
        ' read list
        ' read/write register structure
        ' realtime re-map register
        ' stream mode / string  (save clock, read clock, save reg, read reg)
        ' stream addr 1-8
        ' clock & format location
        Public Sub Proc_Command(ByRef list As uuid_list)
            ' Dispatches the buffer DD(0 .. c_data - 1) by its leading command text. Twenty-one
            ' commands have 4-character names, with fields read from position 4; K, Y and y have
            ' 1-character names, with fields read from position 1. Each branch checks c_data
            ' against an exact or minimum length before reading, then logs through add_log_msg;
            ' some also update the device list, x_data, the UUID register cache, or the g_read_*
            ' and g_CANFD_auto_confirm globals.
            If CMD("ZUID") Then
                g_count_command_0 += 1
                'request device information, UUID
                Dim s_msg As String = "ZUID: "
                ' ZUID fields after the name: a 16-byte UID at 4, a 4-byte id2 at 20, id1 at 24
                ' and mode at 25. Each field is read only if c_data reaches its end, so a 20-byte
                ' reply gives only the UID and a 26-byte reply gives all four.
                Dim pos As Integer = 4
                Dim e As New uuid_item
                If c_data >= 20 Then
                    s_msg = s_msg & "UID[" & get_uid_string(DD, pos, 16) & "]"
                    For ii As Integer = 0 To 15
                        e.uuid(ii) = DD(pos) : pos += 1
                    Next ii
                    g_count_command_1 += 1
                End If
                If c_data >= 24 Then
                    e.id2 = 0

                    ' id2 is little-endian: bytes 01 02 00 00 give 1 + 2 * 256 = 513.
                    e.id2 = DD(pos) : pos += 1
                    e.id2 += DD(pos) * LEN_SEND_MAX : pos += 1
                    e.id2 += DD(pos) * LEN_SEND_MAX * LEN_SEND_MAX : pos += 1
                    e.id2 += DD(pos) * LEN_SEND_MAX * LEN_SEND_MAX * LEN_SEND_MAX : pos += 1
                    s_msg = s_msg & "ID2=" & getVstr(e.id2, 0) & " "
                    e.f_id2 = True
                End If
                If c_data >= 25 Then
                    e.id1 = DD(pos) : pos += 1
                    s_msg = s_msg & "ID1=" & getVstr(e.id1, 0) & " "
                    e.f_id1 = True
                End If
                If c_data >= 26 Then
                    e.mode = DD(pos) : pos += 1
                    s_msg = s_msg & "mode=" & e.mode.ToString & " "
                    e.f_mode = True
                End If
                ' Add_UID ignores a UUID that is already listed, so repeated ZUID replies from one
                ' device keep the first stored item.
                If list Is Nothing Then
                    list_of_uid.Add_UID(e)
                Else
                    list.Add_UID(e)
                End If
                add_log_msg(e.id2, e.id1, 0, s_msg)
            End If
            If CMD("ZGFL") Then
                g_count_command_0 += 1
                ' File chunk request: id2 (4 bytes), id1, a 3-byte start offset, a name length
                ' byte, then the name. The buffer must be exactly 13 + name length bytes, so a
                ' 9-character name needs c_data 22; any other length is counted but ignored.
                If c_data > 13 Then
                    g_count_command_1 += 1
                    Dim pos As Integer = 4
                    Dim id2 As Long = 0, id1 As Long = 0
                    Dim index As Long = 0, file_size As Long = 0
                    Dim file_name As String = ""
                    id2 = DD(pos) : pos += 1
                    id2 += DD(pos) * LEN_SEND_MAX : pos += 1
                    id2 += DD(pos) * LEN_SEND_MAX * LEN_SEND_MAX : pos += 1
                    id2 += DD(pos) * LEN_SEND_MAX * LEN_SEND_MAX * LEN_SEND_MAX : pos += 1
                    id1 = DD(pos) : pos += 1
                    index = DD(pos) : pos += 1
                    index += DD(pos) * LEN_SEND_MAX : pos += 1
                    index += DD(pos) * LEN_SEND_MAX * LEN_SEND_MAX : pos += 1
                    file_size = DD(pos) : pos += 1
                    If c_data = 13 + file_size Then
                        For i As Integer = 0 To file_size - 1
                            file_name &= Chr(DD(pos))
                            pos += 1
                        Next i

                        Dim f As Integer = -1
                        ' The requested name matches either a file's slot number written as
                        ' decimal text or its bare file name; the first match in slot order wins.
                        For ii As Integer = 0 To count_file - 1
                            If array_file(ii).index.ToString = file_name Then
                                f = ii
                                Exit For
                            End If
                            If array_file(ii).s_file_name = file_name Then
                                f = ii
                                Exit For
                            End If
                        Next ii
                        If f >= 0 Then
                            Dim dif_len As Long
                            Dim f_send As Boolean
                            Dim msg2 As String

                            ' At most 256 bytes are sent from the offset: a 1000-byte file
                            ' requested at offset 900 gives 100 bytes, and at offset 0 gives 256.
                            dif_len = array_file(f).c_file_size - index
                            If dif_len > 256 Then
                                dif_len = 256
                            End If
                            len_send_file = dif_len
                            f_send = True

                            msg2 = "ZGFL:" & array_file(f).s_file_name & ", pos=" & index.ToString & ", len=" & len_send_file.ToString

                            ' frmMain.Send_File performs the transmission. len_send_file keeps the
                            ' chunk length of the latest request.
                            frmMain.Send_File(array_file(f), index, len_send_file, id2, id1)
                        End If
                    End If
                End If
            End If
            If CMD("ZMSG") Then
                g_count_command_0 += 1
                ' Text message: id2, id1 and a level byte, followed by text that fills the rest of
                ' the buffer.
                If c_data >= 10 Then
                    g_count_command_1 += 1
                    Dim pos As Integer = 4
                    Dim id2 As Long = 0, id1 As Long = 0, level As Long = 0
                    Dim len As Long = 0
                    ' Shifting by 0, 8, 16 and 24 builds the same little-endian value as the * 256
                    ' products used in other branches.
                    id2 = SHL(DD(pos), 0) : pos += 1
                    id2 = id2 + SHL(DD(pos), 8) : pos += 1
                    id2 = id2 + SHL(DD(pos), 16) : pos += 1
                    id2 = id2 + SHL(DD(pos), 24) : pos += 1
                    id1 = DD(pos) : pos += 1
                    level = DD(pos) : pos += 1

                    Dim s_msg As String = ""
                    ' Text length is c_data minus the 4-byte name, the 4-byte id2, id1 and level.
                    ' c_data 15 gives five characters, and c_data 10 gives an empty message.
                    len = c_data - 4 - 4 - 1 - 1
                    For j As Integer = 0 To len - 1
                        s_msg = s_msg & Chr(DD(pos))
                        pos += 1
                    Next j
                    add_log_msg(id2, id1, level, s_msg)
                End If
            End If
            If CMD("ZRuu") Then
                g_count_command_0 += 1
                ' Exactly 24 bytes: name, 16-byte UID, 8-bit address, one bit-range byte and a
                ' 16-bit value. The reply is only logged.
                If c_data = 24 Then
                    g_count_command_1 += 1
                    Dim pos As Integer = 4
                    Dim s_msg As String = "ZRuu: "
                    Dim uuid_address As UInt16
                    Dim uuid_bit As Integer
                    Dim uuid_bits As Integer
                    Dim uuid_value As UInt16
                    Dim e As New uuid_item

                    s_msg = s_msg & "UID[" & get_uid_string(DD, pos, 16)
                    For j As Integer = 0 To 15
                        e.uuid(j) = DD(pos) : pos += 1
                    Next
                    s_msg &= "]"
                    uuid_address = DD(pos) : pos += 1
                    s_msg = s_msg & "Addr=" & uuid_address.ToString & " "
                    Dim xb As UInt16
                    xb = DD(pos)
                    ' The low nibble is the first bit and the high nibble the width, with 0
                    ' meaning 16. &H84 gives bit 4 and width 8; &H00 gives bit 0 and width 16.
                    uuid_bit = xb And &HF
                    uuid_bits = (xb \ 16) And &HF
                    If uuid_bits = 0 Then
                        uuid_bits = 16
                    End If
                    pos += 1
                    s_msg = s_msg & "Bit=" & uuid_bit.ToString & " "
                    s_msg = s_msg & "Bits=" & uuid_bits.ToString & " "
                    uuid_value = DD(pos) + DD(pos + 1) * LEN_SEND_MAX : pos += 2
                    s_msg = s_msg & "Value=" & getVstr(uuid_value, 0)
                    add_log_msg(0, 0, 0, s_msg)
                End If
            End If
            If CMD("ZRid") Then
                g_count_command_0 += 1
                ' Exactly 13 bytes: name, id2, id1, an 8-bit address, the bit-range byte (decoded
                ' as in ZRuu) and a 16-bit value.
                If c_data = 13 Then
                    g_count_command_1 += 1
                    Dim pos As Integer = 4
                    Dim s_msg As String = "ZRID: "
                    Dim e As New item_data
                    Dim f_data As Boolean
                    Dim Dnewline As Boolean
                    Dnewline = True

                    e.id2 = 0
                    e.id2 = DD(pos) : pos += 1
                    e.id2 += DD(pos) * LEN_SEND_MAX : pos += 1
                    e.id2 += DD(pos) * LEN_SEND_MAX * LEN_SEND_MAX : pos += 1
                    e.id2 += DD(pos) * LEN_SEND_MAX * LEN_SEND_MAX * LEN_SEND_MAX : pos += 1
                    s_msg = s_msg & "ID2=" & getVstr(e.id2, 0) & " "
                    e.f_id2 = True

                    f_data = True
                    e.id1 = DD(pos) : pos += 1
                    s_msg = s_msg & "ID1=" & getVstr(e.id1, 0) & " "
                    e.f_id1 = True

                    Dim uuid_address As UInt16
                    uuid_address = DD(pos) : pos += 1
                    s_msg = s_msg & "Addr=" & uuid_address.ToString & " "
                    e.addr = uuid_address
                    e.f_addr = True

                    Dim xb As UInt16
                    xb = DD(pos)
                    pos += 1
                    e.bit = xb And &HF
                    e.bits = (xb \ 16) And &HF
                    If e.bits = 0 Then
                        e.bits = 16
                    End If
                    e.f_bit = True
                    e.f_bits = True
                    s_msg = s_msg & "Bit=" & e.bit.ToString & " "
                    s_msg = s_msg & "Bits=" & e.bits.ToString & " "

                    Dim uuid_value As UInt16
                    uuid_value = DD(pos) + DD(pos + 1) * LEN_SEND_MAX
                    e.f_value = True
                    e.value = uuid_value
                    pos += 2
                    s_msg = s_msg & "Value=" & getVstr(uuid_value, 0)

                    add_log_msg(e.id2, e.id1, 0, s_msg)

                    e.f_exist = True
                    ' Publishes the complete reply as the new x_data, replacing the previous
                    ' object.
                    x_data = e
                End If
            End If
            If CMD("ZUv1") Then
                g_count_command_0 += 1
                ' Exactly 24 bytes: name, 16-byte UID, a 16-bit address and a 16-bit value.
                If c_data = 24 Then
                    g_count_command_1 += 1
                    Dim pos As Integer = 4
                    Dim s_msg As String = "ZUv1: "
                    Dim v1_UUID As New c_UUID
                    Dim v1_V1 As UInt16
                    Dim v1_V2 As UInt16
                    s_msg = s_msg & "UID[" & get_uid_string(DD, pos, 16) & "]"
                    v1_UUID.SetUID(DD, pos, 16)
                    pos += 16
                    v1_V1 = DD(pos) + DD(pos + 1) * LEN_SEND_MAX : pos += 2
                    v1_V2 = DD(pos) + DD(pos + 1) * LEN_SEND_MAX : pos += 2
                    s_msg = s_msg & "A=" & getVstr(v1_V1, 0) & " "
                    s_msg = s_msg & "V=" & getVstr(v1_V2, 0)
                    ' The value is cached only if the UID equals UUID_reg_by_UUID and the address
                    ' is within 0 to 511.
                    UUID_Reg_Value(v1_UUID, v1_V1, v1_V2)
                    add_log_msg(0, 0, 0, s_msg)
                End If
            End If
            If CMD("ZUv2") Then
                g_count_command_0 += 1
                ' Exactly 28 bytes: the ZUv1 layout with two address/value pairs, cached in order,
                ' so a repeated address keeps the second value.
                If c_data = 28 Then
                    g_count_command_1 += 1
                    Dim pos As Integer = 4
                    Dim s_msg As String = "ZUv2: "
                    Dim v2_UUID As New c_UUID
                    Dim v2_V1 As UInt16
                    Dim v2_V2 As UInt16
                    Dim v2_V3 As UInt16
                    Dim v2_V4 As UInt16
                    s_msg = s_msg & "UID[" & get_uid_string(DD, pos, 16) & "]"
                    v2_UUID.SetUID(DD, pos, 16)
                    pos += 16
                    v2_V1 = DD(pos) + DD(pos + 1) * LEN_SEND_MAX : pos += 2
                    v2_V2 = DD(pos) + DD(pos + 1) * LEN_SEND_MAX : pos += 2
                    v2_V3 = DD(pos) + DD(pos + 1) * LEN_SEND_MAX : pos += 2
                    v2_V4 = DD(pos) + DD(pos + 1) * LEN_SEND_MAX : pos += 2
                    s_msg = s_msg & "A1=" & getVstr(v2_V1, 0) & " "
                    s_msg = s_msg & "V1=" & getVstr(v2_V2, 0)
                    s_msg = s_msg & "A2=" & getVstr(v2_V3, 0) & " "
                    s_msg = s_msg & "V2=" & getVstr(v2_V4, 0)
                    UUID_Reg_Value(v2_UUID, v2_V1, v2_V2)
                    UUID_Reg_Value(v2_UUID, v2_V3, v2_V4)
                    add_log_msg(0, 0, 0, s_msg)
                End If
            End If
            If CMD("ZUGD") Then
                g_count_command_0 += 1
                ' Exactly 9 bytes: name, id2 and id1, which are only logged.
                If c_data = 9 Then
                    g_count_command_1 += 1
                    Dim pos As Integer = 4
                    Dim s_msg As String = "ZUGD: "
                    Dim e As New uuid_item
                    Dim f_data As Boolean
                    Dim Dnewline As Boolean
                    Dnewline = True

                    e.id2 = 0
                    e.id2 = DD(pos) : pos += 1
                    e.id2 += DD(pos) * LEN_SEND_MAX : pos += 1
                    e.id2 += DD(pos) * LEN_SEND_MAX * LEN_SEND_MAX : pos += 1
                    e.id2 += DD(pos) * LEN_SEND_MAX * LEN_SEND_MAX * LEN_SEND_MAX : pos += 1
                    s_msg = s_msg & "ID2=" & getVstr(e.id2, 0) & " "
                    e.f_id2 = True

                    f_data = True
                    e.id1 = DD(pos) : pos += 1
                    s_msg = s_msg & "ID1=" & getVstr(e.id1, 0) & " "
                    e.f_id1 = True

                    add_log_msg(e.id2, e.id1, 0, s_msg)
                End If
            End If
            If CMD("ZUVD") Then
                g_count_command_0 += 1
                ' Exactly 25 bytes: name, 16-byte UID, id2 and id1. The UID text is also kept in
                ' g_ZUVD_uid.
                If c_data = 25 Then
                    g_count_command_1 += 1
                    Dim pos As Integer = 4
                    Dim s_msg As String = "ZUVD: "
                    Dim e As New uuid_item
                    Dim f_data As Boolean
                    Dim Dnewline As Boolean

                    Dim id64 As String = get_uid_string(DD, pos, 16)
                    g_ZUVD_uid = id64
                    s_msg = s_msg & "UID[" & id64 & "]"
                    For i As Integer = 0 To 15
                        e.uuid(i) = DD(pos)
                        pos += 1
                    Next i
                    Dnewline = True

                    e.id2 = 0
                    e.id2 = DD(pos) : pos += 1
                    e.id2 += DD(pos) * LEN_SEND_MAX : pos += 1
                    e.id2 += DD(pos) * LEN_SEND_MAX * LEN_SEND_MAX : pos += 1
                    e.id2 += DD(pos) * LEN_SEND_MAX * LEN_SEND_MAX * LEN_SEND_MAX : pos += 1
                    s_msg = s_msg & "ID2=" & getVstr(e.id2, 0) & " "
                    e.f_id2 = True

                    f_data = True
                    e.id1 = DD(pos) : pos += 1
                    s_msg = s_msg & "ID1=" & getVstr(e.id1, 0) & " "
                    e.f_id1 = True

                    add_log_msg(e.id2, e.id1, 0, s_msg)
                End If
            End If
            If CMD("K") Then
                g_count_command_0 += 1
                ' Exactly 6 bytes: the command byte, a magic key and the first four UID bytes.
                If c_data = 6 Then
                    g_count_command_1 += 1
                    Dim pos As Integer = 1
                    Dim x As Integer
                    Dim s_msg As String = "K: "
                    Dim e As New uuid_item

                    e.uuid_magickey = DD(pos)
                    pos += 1
                    s_msg = s_msg & "MagicKey=" & e.uuid_magickey.ToString & " "

                    s_msg = s_msg & "UID part["
                    Dim u_uid As New List(Of Byte)

                    For x = 0 To 3
                        s_msg = s_msg & Hex2(DD(pos)) & " "
                        Dim xb As Byte = DD(pos)
                        e.uuid(x) = xb
                        u_uid.Add(xb)
                        pos += 1
                    Next x
                    s_msg = s_msg & "]"

                    Try
                        ' g_uid_search interprets the key and partial UID. Any exception it raises
                        ' is swallowed, so later buffers are still processed.
                        g_uid_search.Check(e.uuid_magickey, u_uid)
                    Catch ex As Exception

                    End Try

                End If
            End If
            If CMD("ZKV1") Then
                g_count_command_0 += 1
                ' id1, a count byte, then count entries of an 8-bit address and a 16-bit value, 3
                ' bytes each. Only logged.
                If c_data > 6 Then
                    g_count_command_1 += 1
                    Dim pos As Integer = 4
                    Dim addr As Byte
                    Dim x As Integer
                    Dim s_msg As String = "ZKV1: "
                    Dim e As New uuid_item

                    e.id1 = DD(pos) : pos += 1
                    s_msg = s_msg & "ID1=" & getVstr(e.id1, 0) & " "

                    Dim c_addr As Byte

                    c_addr = DD(pos) : pos += 1
                    s_msg = s_msg & "C=" & c_addr.ToString & " "

                    For x = 0 To c_addr - 1
                        addr = DD(pos) : pos += 1
                        Dim v As Integer = DD(pos) + DD(pos + 1) * LEN_SEND_MAX : pos += 2
                        s_msg = s_msg & "V[" & addr.ToString & "]=" & v.ToString & " "
                    Next
                    add_log_msg(e.id2, e.id1, 0, s_msg)
                End If
            End If
            If CMD("ZKV2") Then
                g_count_command_0 += 1
                ' Same as ZKV1 but with 16-bit addresses, so each entry takes 4 bytes.
                If c_data > 6 Then
                    g_count_command_1 += 1
                    Dim pos As Integer = 4
                    Dim addr As Integer
                    Dim v As Integer
                    Dim x As Integer
                    Dim s_msg As String = "ZKV2: "
                    Dim e As New uuid_item

                    e.id1 = DD(pos) : pos += 1
                    s_msg = s_msg & "ID1=" & getVstr(e.id1, 0) & " "

                    Dim c_addr As Byte

                    c_addr = DD(pos) : pos += 1
                    s_msg = s_msg & "C=" & c_addr.ToString & " "

                    For x = 0 To c_addr - 1
                        addr = DD(pos) + DD(pos + 1) * LEN_SEND_MAX : pos += 2
                        v = DD(pos) + DD(pos + 1) * LEN_SEND_MAX : pos += 2
                        s_msg = s_msg & "V[" & addr.ToString & "]=" & v.ToString & " "
                    Next
                    add_log_msg(e.id2, e.id1, 0, s_msg)
                End If
            End If
            If CMD("ZrRL") Then
                g_count_command_0 += 1
                ' id1 first, then id2, a count byte, and that many one-byte values logged as CLK0,
                ' CLK1 and so on. The 10-byte minimum covers the header.
                If c_data >= 10 Then
                    g_count_command_1 += 1
                    Dim pos As Integer = 4
                    Dim x As Integer
                    Dim s_msg As String = "ZrRL: "
                    Dim e As New uuid_item

                    e.id1 = DD(pos) : pos += 1
                    s_msg = s_msg & "ID1=" & getVstr(e.id1, 0) & " "

                    e.id2 = DD(pos) : pos += 1
                    e.id2 += DD(pos) * LEN_SEND_MAX : pos += 1
                    e.id2 += DD(pos) * LEN_SEND_MAX * LEN_SEND_MAX : pos += 1
                    e.id2 += DD(pos) * LEN_SEND_MAX * LEN_SEND_MAX * LEN_SEND_MAX : pos += 1
                    s_msg = s_msg & "ID2=" & getVstr(e.id2, 0) & " "

                    Dim c_addr As Integer

                    c_addr = DD(pos) : pos += 1
                    s_msg = s_msg & "C=" & getVstr(c_addr, 0) & " "

                    For x = 0 To c_addr - 1
                        Dim v1 As Integer
                        v1 = DD(pos) : pos += 1
                        s_msg = s_msg & "CLK" & x.ToString & "=" & v1.ToString & " "
                    Next
                    add_log_msg(e.id2, e.id1, 0, s_msg)
                End If
            End If
            If CMD("ZrRP") Then
                g_count_command_0 += 1
                ' Exactly 20 bytes: name, id1, id2, seven timing bytes (CLK, Npre, NQ1, NQ2, Dpre,
                ' DQ1, DQ2), a 16-bit wait time and two flag bytes. A flag counts as set only when
                ' its byte is exactly 1.
                If c_data = 20 Then
                    g_count_command_1 += 1
                    Dim pos As Integer = 4
                    Dim s_msg As String = "ZrRP: "
                    Dim e As New uuid_item

                    ' Unlike ZUID, ZGFL and ZMSG, this reply sends id1 before id2.
                    e.id1 = DD(pos) : pos += 1
                    s_msg = s_msg & "ID1=" & getVstr(e.id1, 0) & " "

                    e.id2 = DD(pos) : pos += 1
                    e.id2 += DD(pos) * LEN_SEND_MAX : pos += 1
                    e.id2 += DD(pos) * LEN_SEND_MAX * LEN_SEND_MAX : pos += 1
                    e.id2 += DD(pos) * LEN_SEND_MAX * LEN_SEND_MAX * LEN_SEND_MAX : pos += 1
                    s_msg = s_msg & "ID2=" & getVstr(e.id2, 0) & " "

                    Dim clk, prenum, dq1, dq2, nq1, nq2 As Integer
                    clk = DD(pos)
                    s_msg = s_msg & "CLK=" & DD(pos).ToString & " "
                    pos += 1
                    prenum = DD(pos)
                    s_msg = s_msg & "Npre=" & DD(pos).ToString & " "
                    pos += 1
                    nq1 = DD(pos)
                    s_msg = s_msg & "NQ1=" & DD(pos).ToString & " "
                    pos += 1
                    nq2 = DD(pos)
                    s_msg = s_msg & "NQ2=" & DD(pos).ToString & " "
                    pos += 1
                    Dim dprenum As Integer
                    dprenum = DD(pos)
                    s_msg = s_msg & "Dpre=" & DD(pos).ToString & " "
                    pos += 1
                    dq1 = DD(pos)
                    s_msg = s_msg & "DQ1=" & DD(pos).ToString & " "
                    pos += 1
                    dq2 = DD(pos)
                    s_msg = s_msg & "DQ2=" & DD(pos).ToString & " "
                    pos += 1
                    Dim WaitTime As Integer = DD(pos) + DD(pos + 1) * LEN_SEND_MAX
                    s_msg = s_msg & "WaitTime=" & WaitTime.ToString & " "
                    pos += 2
                    Dim fEnable As Boolean = False
                    Dim fReturn As Boolean = False
                    If DD(pos) = 1 Then fEnable = True
                    s_msg = s_msg & "fEnable=" & DD(pos).ToString & " "
                    pos += 1
                    If DD(pos) = 1 Then fReturn = True
                    s_msg = s_msg & "fReturn=" & DD(pos).ToString & " "
                    pos += 1

                    Dim Nclk As Integer = 0, Nspeed As Double = 0, Dclk As Integer = 0, Dspeed As Double = 0
                    ' GetBaudrate turns the N set (Npre, NQ1, NQ2) and the D set (Dpre, DQ1, DQ2),
                    ' each with CLK, into clock and rate pairs written to Nclk/Nspeed and
                    ' Dclk/Dspeed.
                    GetBaudrate(Nclk, Nspeed, clk, prenum, nq1, nq2)
                    GetBaudrate(Dclk, Dspeed, clk, dprenum, dq1, dq2)

                    ' Keeps the raw reply in the g_read_* globals and raises g_read_exist.
                    g_read_CLK = clk
                    g_read_Npre = prenum
                    g_read_NQ1 = nq1
                    g_read_NQ2 = nq2
                    g_read_Dpre = dprenum
                    g_read_DQ1 = dq1
                    g_read_DQ2 = dq2
                    g_read_WaitTime = WaitTime
                    g_read_fEnable = fEnable
                    g_read_fReturn = fReturn
                    g_read_exist = True

                    s_msg = s_msg & "N(" & Nclk.ToString & "," & Nspeed.ToString("0.00") & ") "
                    s_msg = s_msg & "D(" & Dclk.ToString & "," & Dspeed.ToString("0.00") & ") "
                    add_log_msg(e.id2, e.id1, 0, s_msg)

                    ' Advances g_CANFD_auto_confirm from 1 to 2 only when both flag bytes were 1.
                    ' In any other state the reply is just logged.
                    If g_CANFD_auto_confirm = 1 Then
                        If fEnable = True Then
                            If fReturn = True Then
                                g_CANFD_auto_confirm = 2
                            End If
                        End If
                    End If
                End If
            End If
            If CMD("ZrRC") Then 'Reply from Write CP_FD
                g_count_command_0 += 1
                ' Exactly 10 bytes: name, id1, id2 and a result byte.
                If c_data = 10 Then
                    g_count_command_1 += 1
                    Dim pos As Integer = 4
                    Dim s_msg As String = "ZrRC: "
                    Dim e As New uuid_item

                    e.id1 = DD(pos) : pos += 1
                    s_msg = s_msg & "ID1=" & getVstr(e.id1, 0) & " "

                    e.id2 = DD(pos) : pos += 1
                    e.id2 += DD(pos) * LEN_SEND_MAX : pos += 1
                    e.id2 += DD(pos) * LEN_SEND_MAX * LEN_SEND_MAX : pos += 1
                    e.id2 += DD(pos) * LEN_SEND_MAX * LEN_SEND_MAX * LEN_SEND_MAX : pos += 1
                    s_msg = s_msg & "ID2=" & getVstr(e.id2, 0) & " "

                    Dim v1 As Integer = DD(pos)
                    pos += 1
                    s_msg = s_msg & "fReturn=" & getVstr(v1, 0) & " "

                    add_log_msg(e.id2, e.id1, 0, s_msg)

                    ' Moves g_CANFD_auto_confirm from 4 to 5 only when the result byte is 0.
                    If g_CANFD_auto_confirm = 4 Then
                        If (v1 = 0) Then
                            g_CANFD_auto_confirm = 5
                        End If
                    End If
                End If
            End If
            If CMD("ZPVS") Then
                g_count_command_0 += 1
                ' The header is name, id2, id1, a 16-bit start index and a 16-bit count, 13 bytes
                ' in all. Pairs of 16-bit P and V values follow.
                If c_data > 13 Then
                    g_count_command_1 += 1
                    Dim pos As Integer = 4
                    Dim s_msg As String = "ZPVS: "
                    Dim e As New uuid_item

                    e.id2 = 0
                    e.id2 = DD(pos) : pos += 1
                    e.id2 += DD(pos) * LEN_SEND_MAX : pos += 1
                    e.id2 += DD(pos) * LEN_SEND_MAX * LEN_SEND_MAX : pos += 1
                    e.id2 += DD(pos) * LEN_SEND_MAX * LEN_SEND_MAX * LEN_SEND_MAX : pos += 1
                    s_msg = s_msg & "ID2=" & getVstr(e.id2, 0) & " "

                    e.id1 = DD(pos) : pos += 1
                    s_msg = s_msg & "ID1=" & getVstr(e.id1, 0) & " "

                    add_log_msg(e.id2, e.id1, 0, s_msg)

                    Dim startIndex As Long = 0
                    startIndex = DD(pos) : pos += 1
                    startIndex = startIndex + DD(pos) * LEN_SEND_MAX : pos += 1
                    Dim vCount As Long = 0
                    vCount = DD(pos) : pos += 1
                    vCount = vCount + DD(pos) * LEN_SEND_MAX : pos += 1

                    ' Stops when fewer than 4 bytes remain. With c_data 21 and a count of 5, only
                    ' two pairs (bytes 13 to 16 and 17 to 20) are logged, as indexes startIndex
                    ' and startIndex + 1.
                    For ii As Integer = 0 To vCount - 1
                        If pos + 4 > c_data Then
                            Exit For
                        End If
                        Dim s_msg2 As String = ""
                        s_msg2 = "  Index=" & (startIndex + ii).ToString
                        Dim vP As Long = 0
                        Dim vV As Long = 0
                        vP = DD(pos) : pos += 1
                        vP = vP + DD(pos) * LEN_SEND_MAX : pos += 1
                        s_msg2 = s_msg2 & ", P=" & vP.ToString
                        vV = DD(pos) : pos += 1
                        vV = vV + DD(pos) * LEN_SEND_MAX : pos += 1
                        s_msg2 = s_msg2 & ", V=" & vV.ToString

                        add_log_msg(e.id2, e.id1, 0, s_msg2)
                    Next ii

                End If
            End If

            If CMD("ZZTv") Then
                g_count_command_0 += 1
                ' Register list: id2, id1, and a byte whose low nibble is the register count. Each
                ' register then has a 16-bit number, a width byte nv and an nv-byte value.
                If c_data >= 10 Then
                    g_count_command_1 += 1
                    Dim iblen As Integer = 10
                    Dim pos As Integer = 4
                    Dim id2 As Integer
                    Dim id1 As Integer
                    Dim s_msg As String = "ZZTv: "
                    ' get_Value advances pos by the bytes it reads, so successive calls walk
                    ' through the buffer in order.
                    id2 = get_Value(DD, pos, 4)
                    id1 = get_Value(DD, pos, 1)
                    s_msg = s_msg & "ID2=" & getVstr(id2, 0)
                    s_msg = s_msg & ", ID1=" & getVstr(id1, 0)
                    Dim xb As UInt16 = get_Value(DD, pos, 1)
                    Dim count_reg As Integer = xb And &HF

                    For ii As Integer = 0 To count_reg - 1
                        Dim r As UInt16 = get_Value(DD, pos, 2)
                        Dim nv As UInt16 = get_Value(DD, pos, 1)
                        Dim v As UInt64
                        v = get_Value(DD, pos, nv)
                        s_msg &= " Reg[" & getVstr(r, 0) & "]=" & getVstr(v, 0) & ","
                        ' iblen predicts the total length: 10 header bytes plus 3 + nv per
                        ' register, so one register of width 2 predicts 15. A mismatch only adds
                        ' Len=NG to the log line.
                        iblen += 3 + nv
                    Next
                    If iblen = c_data Then
                        s_msg &= ", Len=OK"
                    Else
                        s_msg &= ", Len=NG"
                    End If
                    add_log_msg(0, 0, 0, s_msg)
                End If
            End If
            If CMD("ZZTV") Then
                g_count_command_0 += 1
                ' Same register list as ZZTv, but addressed by a 16-byte UID instead of id2/id1,
                ' so the header is 21 bytes. The count byte is also passed to Get_Mode_from_N1.
                If c_data >= 21 Then
                    g_count_command_1 += 1
                    Dim iblen As Integer = 21
                    Dim pos As Integer = 4
                    Dim s_msg As String = "ZZTV: "
                    Dim u As New c_UUID
                    s_msg = s_msg & "UID[" & get_uid_string(DD, pos, 16) & "]"
                    u.SetUID(DD, pos, 16)
                    pos += 16
                    Dim xb As UInt16 = get_Value(DD, pos, 1)
                    Dim count_reg As Integer = xb And &HF
                    Dim mode As Integer = Get_Mode_from_N1(xb)
                    s_msg &= ", Mode=" & mode.ToString

                    For ii As Integer = 0 To count_reg - 1
                        Dim r As UInt16 = get_Value(DD, pos, 2)
                        Dim nv As UInt16 = get_Value(DD, pos, 1)
                        Dim v As UInt64
                        v = get_Value(DD, pos, nv)
                        s_msg &= " Reg[" & getVstr(r, 0) & "]=" & getVstr(v, 0) & ","
                        iblen += 3 + nv
                    Next

                    If iblen = c_data Then
                        s_msg &= ", Len=OK"
                    Else
                        s_msg &= ", Len=NG"
                    End If
                    add_log_msg(0, 0, 0, s_msg)
                End If
            End If
            If CMD("ZbVu") Then
                g_count_command_0 += 1
                ' UID-addressed list with fixed 5-byte entries: a 16-bit register, a byte split
                ' into we (low nibble) and wb (high nibble), and a 16-bit value.
                If c_data >= 21 Then
                    g_count_command_1 += 1
                    Dim iblen As Integer = 21
                    Dim pos As Integer = 4
                    Dim s_msg As String = "ZbVu: "
                    Dim u As New c_UUID
                    s_msg = s_msg & "UID[" & get_uid_string(DD, pos, 16) & "]"
                    u.SetUID(DD, pos, 16)
                    pos += 16
                    Dim xb As UInt16 = get_Value(DD, pos, 1)
                    Dim count_reg As Integer = xb And &HF
                    Dim mode As Integer = Get_Mode_from_N1(xb)
                    s_msg = s_msg & ", Mode=" & mode.ToString

                    For ii As Integer = 0 To count_reg - 1
                        Dim r As UInt16 = get_Value(DD, pos, 2)
                        Dim xb1 As UInt16 = get_Value(DD, pos, 1)
                        Dim we As Integer = (xb1 And &HF)
                        Dim wb As Integer = (xb1 \ 16) And &HF
                        Dim v As UInt64
                        v = get_Value(DD, pos, 2)
                        s_msg &= " Reg[" & getVstr(r, 0) & ":" & we.ToString & ":" & wb.ToString & "]=" & getVstr(v, 0) & ","
                        iblen += 2 + 1 + 2
                    Next

                    If iblen = c_data Then
                        s_msg &= ", Len=OK"
                    Else
                        s_msg &= ", Len=NG"
                    End If
                    add_log_msg(0, 0, 0, s_msg)
                End If
            End If
            If CMD("ZbVi") Then
                g_count_command_0 += 1
                ' The ZbVu entry format behind a 10-byte id2/id1 header instead of the UID.
                If c_data >= 10 Then
                    g_count_command_1 += 1
                    Dim iblen As Integer = 10
                    Dim pos As Integer = 4
                    Dim id2 As Integer
                    Dim id1 As Integer
                    Dim s_msg As String = "ZbVi: "
                    id2 = get_Value(DD, pos, 4)
                    id1 = get_Value(DD, pos, 1)
                    s_msg = s_msg & "ID2=" & getVstr(id2, 0)
                    s_msg = s_msg & ", ID1=" & getVstr(id1, 0)
                    Dim xb As UInt16 = get_Value(DD, pos, 1)
                    Dim count_reg As Integer = xb And &HF
                    Dim mode As Integer = Get_Mode_from_N1(xb)
                    s_msg = s_msg & ", Mode=" & mode.ToString

                    For ii As Integer = 0 To count_reg - 1
                        Dim r As UInt16 = get_Value(DD, pos, 2)
                        Dim xb1 As UInt16 = get_Value(DD, pos, 1)
                        Dim we As Integer = (xb1 And &HF)
                        Dim wb As Integer = (xb1 \ 16) And &HF
                        Dim v As UInt64
                        v = get_Value(DD, pos, 2)
                        s_msg &= " Reg[" & getVstr(r, 0) & ":" & we.ToString & ":" & wb.ToString & "]=" & getVstr(v, 0) & ","
                        iblen += 2 + 1 + 2
                    Next

                    If iblen = c_data Then
                        s_msg &= ", Len=OK"
                    Else
                        s_msg &= ", Len=NG"
                    End If
                    add_log_msg(0, 0, 0, s_msg)
                End If
            End If
            If CMD("ZkV1") Then
                g_count_command_0 += 1
                ' id1 and a count/mode byte (6 bytes with the name), then 3-byte entries of an
                ' 8-bit address and a 16-bit value.
                If c_data >= 6 Then
                    Dim item1 As New item_data
                    g_count_command_1 += 1
                    Dim iblen As Integer = 6
                    Dim pos1 As Integer
                    pos1 = 4
                    Dim s_msg As String = "ZkV1: "
                    Dim id1 As Integer = get_Value(DD, pos1, 1)
                    item1.f_id1 = True
                    item1.id1 = id1
                    s_msg &= ", ID1=" & getVstr(id1, 0)
                    Dim xb As UInt16 = get_Value(DD, pos1, 1)
                    Dim count_reg As Integer = xb And &HF
                    Dim mode As Integer = Get_Mode_from_N1(xb)
                    s_msg &= ", Mode=" & mode.ToString

                    For ii As Integer = 0 To count_reg - 1
                        Dim r As UInt16 = get_Value(DD, pos1, 1)
                        Dim v As UInt64 = get_Value(DD, pos1, 2)
                        s_msg &= " Reg[" & getVstr(r, 0) & "]=" & getVstr(v, 0) & ","
                        iblen = iblen + 3
                        ' Only a reply with exactly one register fills item1's address and value.
                        ' A multi-register reply publishes an item that carries just id1.
                        If count_reg = 1 Then
                            item1.f_addr = True
                            item1.f_value = True
                            item1.addr = r
                            item1.value = v
                            item1.f_exist = True
                        End If
                    Next

                    ' x_data is replaced only when the predicted length equals c_data; one
                    ' register needs c_data 9.
                    If iblen = c_data Then
                        s_msg &= ", Len=OK"
                        x_data = item1
                    Else
                        s_msg &= ", Len=NG"
                    End If
                    add_log_msg(0, 0, 0, s_msg)
                End If
            End If

            If CMD("ZkV2") Then
                g_count_command_0 += 1
                ' Same as ZkV1 but with 16-bit addresses and 4 bytes per entry, so one register
                ' needs c_data 10.
                If c_data >= 6 Then
                    Dim item1 As New item_data
                    g_count_command_1 += 1
                    Dim iblen As Integer = 6
                    Dim pos1 As Integer
                    pos1 = 4
                    Dim s_msg As String = "ZkV2: "
                    Dim id1 As Integer = get_Value(DD, pos1, 1)
                    item1.f_id1 = True
                    item1.id1 = id1
                    s_msg &= ", ID1=" & getVstr(id1, 0)
                    Dim xb As UInt16 = get_Value(DD, pos1, 1)
                    Dim count_reg As Integer = xb And &HF
                    Dim mode As Integer = Get_Mode_from_N1(xb)
                    s_msg &= ", Mode=" & mode.ToString

                    For ii As Integer = 0 To count_reg - 1
                        Dim r As UInt16 = get_Value(DD, pos1, 2)
                        Dim v As UInt64 = get_Value(DD, pos1, 2)
                        s_msg &= " Reg[" & getVstr(r, 0) & "]=" & getVstr(v, 0) & ","
                        iblen = iblen + 4
                        If count_reg = 1 Then
                            item1.f_addr = True
                            item1.f_value = True
                            item1.addr = r
                            item1.value = v
                            item1.f_exist = True
                        End If
                    Next

                    If iblen = c_data Then
                        x_data = item1
                        s_msg &= ", Len=OK"
                    Else
                        s_msg &= ", Len=NG"
                    End If
                    add_log_msg(0, 0, 0, s_msg)
                End If
            End If
            If CMD("Y") Then
                g_count_command_0 += 1
                ' Exactly 8 bytes: the command byte, id, mode and type bytes, then two 16-bit data
                ' values. get_2x10bit_addr_from_mixed derives both addresses from the mode and
                ' type bytes.
                If c_data = 8 Then
                    g_count_command_1 += 1
                    Dim s_msg As String = "V1.2 Return 2 Value: Y: "
                    Dim index_D As Integer = 1
                    Dim rd_mode, rd_type, rd_id As Byte
                    Dim rd_data0, rd_data1 As UInt16
                    rd_id = DD(index_D) : index_D += 1
                    rd_mode = DD(index_D) : index_D += 1
                    rd_type = DD(index_D) : index_D += 1
                    rd_data0 = DD(index_D) + DD(index_D + 1) * LEN_SEND_MAX : index_D += 2
                    rd_data1 = DD(index_D) + DD(index_D + 1) * LEN_SEND_MAX : index_D += 2
                    Dim addr0, addr1 As UInt16
                    get_2x10bit_addr_from_mixed(addr0, addr1, rd_mode, rd_type)
                    s_msg = s_msg & " A0=" & addr0.ToString & ", D0=" & rd_data0.ToString
                    s_msg = s_msg & ", A1=" & addr1.ToString & ", D1=" & rd_data1.ToString
                    add_log_msg(0, rd_id, 0, s_msg)
                End If
            End If
            If CMD("y") Then
                g_count_command_0 += 1
                ' Exactly 6 bytes: the command byte, id and two 16-bit words, logged as address A0
                ' and data D0.
                If c_data = 6 Then
                    g_count_command_1 += 1
                    Dim s_msg As String = "V1.2 Return 1 Value: y: "
                    Dim index_D As Integer = 1
                    Dim rd_id As Byte
                    Dim rd_data0 As UInt16
                    Dim rd_data1 As UInt16
                    rd_id = DD(index_D) : index_D += 1
                    rd_data0 = DD(index_D) + DD(index_D + 1) * LEN_SEND_MAX : index_D += 2
                    rd_data1 = DD(index_D) + DD(index_D + 1) * LEN_SEND_MAX : index_D += 2
                    s_msg = s_msg & " A0=" & rd_data0.ToString & ", D0=" & rd_data1.ToString
                    add_log_msg(0, rd_id, 0, s_msg)
                End If
            End If
        End Sub

        Public Function proc_packet(ByRef M As CanMsgC, ByRef list As uuid_list) As Boolean
            ' Entry point for each received frame. Returns True when the ID was an accepted reply
            ' ID (2047, &H1FFFFFFF or the selected node + 5) and False otherwise. f holds M.getB
            ' and decides which all-ones IDs count.
            Dim f As Boolean = M.getB
            Dim idext As UInt64 = M.getID
            Dim f_valid As Boolean
            Dim Protocol As xProtocol
            Dim f_logged As Boolean
            ' Receive logging, and the counter behind g_Hz_recv_packet, run only while LogSendRecv
            ' is True.
            If LogSendRecv = True Then
                f_logged = True
                add_can_data(M, "RECV: ")
                g_count_recv_packet += 1
            End If
            ' When bit 30 of CAN_ID is set and the frame has more than 8 bytes, byte 0 is the real
            ' payload length. CAN_LEN 12 with byte 0 = 9 becomes CAN_LEN 9, with bytes 1 to 9
            ' moved down to 0 to 8. A length byte not smaller than CAN_LEN leaves the frame as it
            ' is. M is changed in place.
            If (M.CAN_ID And (&H40000000UL)) <> 0 Then
                If M.CAN_LEN > 8 Then
                    Dim ll As Integer = M.CAN_DATA(0)

                    If M.CAN_LEN > ll Then
                        M.CAN_LEN = ll
                        For i As Integer = 0 To ll - 1
                            M.CAN_DATA(i) = M.CAN_DATA(i + 1)
                        Next
                    End If
                End If
            End If

            ' parse_info sees the frame after that length adjustment.
            info.parse_info(M.getID, M.getB, M.CAN_DATA, M.CAN_LEN)

            f_valid = False
            Protocol = xProtocol.xCAN20A
            If g_selected_protocol = xProtocol.xDroneCAN Then
            Else
            End If

            ' 2047 is accepted whatever f is. &H1FFFFFFF is accepted only when f is True, and the
            ' selected node + 5 in both cases.
            If f = True And idext = 2047 Then
                f_valid = True
            Else
            End If
            ' 536870911 = &H1FFFFFFF
            If f = True Then
                If idext = 536870911 Or idext = g_selected_node_id + 5 Then
                    f_valid = True
                End If
            Else
                If idext = 2047 Or idext = g_selected_node_id + 5 Then
                    f_valid = True
                End If
            End If

            If f_valid = True Then
                Dim r As Integer = 0
                ' ID 2047 frames bypass the tail-byte reassembly. Their bytes go into g_T_Message
                ' with the receive time, and CheckTime is called with that time and 5000. Each
                ' message the queue then yields is decoded into DD and dispatched, with c_packet
                ' set to 2 for messages longer than 7 bytes and 1 otherwise.
                If 2047 = idext Then
                    Dim tt(M.CAN_LEN - 1) As Byte
                    For i As Integer = 0 To tt.Count - 1
                        tt(i) = M.CAN_DATA(i)
                    Next
                    Dim tx As Date = Now()
                    g_T_Message.add_msg(encodeUID(tt), tx)
                    g_T_Message.CheckTime(tx, 5000)
                    ' Drains every message the queue has ready, so one frame can dispatch zero,
                    ' one or several commands.
                    While True
                        Dim s_msg As String = g_T_Message.get_msg
                        If s_msg <> "" Then
                            Dim tt2() As Byte = decodeUID_A(s_msg)
                            Dim t3 As String = decode_String(tt2)

                            If tt2.Count > 7 Then
                                c_packet = 2
                            Else
                                c_packet = 1
                            End If

                            For i As Integer = 0 To tt2.Count - 1
                                DD(i) = tt2(i)
                            Next
                            c_data = tt2.Count
                            Proc_Command(list)
                        Else
                            Exit While
                        End If
                    End While
                Else
                    ' Other accepted IDs go through the tail-byte reassembly. r stays 0 on the
                    ' 2047 path, so neither branch below runs for it.
                    r = add_packet_to_dronecan_buffer(M.CAN_DATA, M.CAN_LEN, idext, f)
                End If
                If r = 1 Then
                    Proc_Command(list)
                End If
                ' A multi-frame transfer ends with a little-endian CRC over all preceding bytes,
                ' computed by Crc16.crc16_array seeded with &HFFFF. On a match, c_data drops the
                ' two CRC bytes before dispatch; on a mismatch, nothing is dispatched.
                If r = 2 Then
                    Dim c16 As New Crc16
                    Dim g As UInt16
                    Dim ok_crc As Boolean
                    Dim tmp_crc As UInt16
                    g = c16.crc16_array(&HFFFFUS, DD, 0, c_data - 2)
                    tmp_crc = DD(c_data - 2) + DD(c_data - 1) * LEN_SEND_MAX
                    ok_crc = (g = tmp_crc)
                    If ok_crc = True Then
                        c_data -= 2
                        Proc_Command(list)
                    End If
                End If
                Return True
            End If
            ' Frames from any other ID replace DD and c_data with their own bytes and are
            ' dispatched as single-frame commands. This path shares the buffer that the reassembly
            ' uses.
            For i As Integer = 0 To M.CAN_LEN - 1
                DD(i) = M.CAN_DATA(i)
            Next i
            c_data = M.CAN_LEN
            c_packet = 1
            Proc_Command(list)
            Return False
        End Function

        Public Function Load_File(s_file As String) As file_item
            ' Returns the existing entry when the same full path was loaded before. Otherwise it
            ' loads the file into the next free slot, sets its index to that slot so ZGFL can name
            ' it by number, and raises f_file_list_changed. Returns Nothing if the file cannot be
            ' read or all 1025 slots are taken.
            For ii As Integer = 0 To count_file - 1
                If s_file = array_file(ii).s_file_full Then
                    Return array_file(ii)
                End If
            Next
            If count_file < array_file.Count Then
                Dim t As New file_item
                If t.load_file(s_file) = True Then
                    Dim xi As Long = count_file
                    array_file(count_file) = t
                    t.index = xi
                    count_file += 1
                    f_file_list_changed = True
                    Return array_file(xi)
                End If
            End If
            Return Nothing
        End Function

        Enum log_types
            log_msg = 0
            log_can_data = 1
        End Enum

        ''' <summary>
        ''' One log line: the text with its asterisk prefix, the device level, the ids it concerns,
        ''' and the time both as a Date and as text with milliseconds.
        ''' </summary>
        Public Class log_item
            Public log_type As log_types = log_types.log_msg
            Public s_log As String
            Public v_level As Integer
            Public id2 As Long
            Public id1 As Long
            Public v_date As Date
            Public s_date As String = ""
        End Class
        Public Sub add_msg(id2 As Long, id1 As Long, ByVal level As Integer, s_msg As String)
            ' Appends an entry at index c_log. When c_log passes the array length, the array grows
            ' by 1025 slots (the new upper bound is Count + 1024). Starting from one slot, the
            ' first message goes to index 0, and the second grows the array to 1026 slots before
            ' writing index 1. f_log_changed signals the new entry.
            Dim idx As Long = c_log
            Dim s As String
            c_log += 1
            If c_log > a_log.Count Then
                ReDim Preserve a_log(a_log.Count + 1024)
            End If
            a_log(idx) = New log_item
            s = ""
            ' log_level asterisks go in front of the text; a log_level of 0 or less adds none.
            For i As Integer = 1 To log_level
                s &= "*"
            Next
            With a_log(idx)
                .id2 = id2
                .id1 = id1
                .s_log = s & s_msg
                .v_level = level
                .v_date = Now
                .s_date = .v_date.ToString("yyyy-MM-dd HH:mm:ss.fff")
            End With
            f_log_changed = True
        End Sub
        ''' <summary>
        ''' Same as add_msg, but also calls frmLog.Update_Screen at once. Proc_Command logs through
        ''' this, while add_can_data does not refresh the screen.
        ''' </summary>
        Public Sub add_log_msg(id2 As Long, id1 As Long, ByVal level As Integer, s_msg As String)
            add_msg(id2, id1, level, s_msg)
            frmLog.Update_Screen()
        End Sub

        ''' <summary>
        ''' Logs the text form from M.get_string behind a prefix such as RECV:, with both ids and
        ''' the level set to 0.
        ''' </summary>
        Public Sub add_can_data(ByRef M As CanMsgC, s As String)
            add_msg(0, 0, 0, s & M.get_string())
        End Sub
        ''' <summary>
        ''' Grown by add_msg; only entries 0 to c_log - 1 are current.
        ''' </summary>
        Public a_log(0) As log_item
        Public f_log_changed As Boolean = False
        Public f_log_clear As Boolean = True
        Public c_log As Long = 0
        ''' <summary>
        ''' Resets the count without freeing entries, so later messages overwrite the old slots.
        ''' f_log_clear is raised for the log view.
        ''' </summary>
        Public Sub clear_log()
            c_log = 0
            f_log_changed = True
            f_log_clear = True
        End Sub
    End Class

    Public g_go_boot_param As New go_boot_param
    ''' <summary>
    ''' Table of ten rate settings. Each row holds a prescaler, two byte-sized values c1 and c2, and
    ''' the nominal rate, and the four arrays share the row index.
    ''' </summary>
    Public Class go_boot_param
        Public v_baudrate(9) As Integer
        Public v_prescaler(9) As Integer
        Public v_c1(9) As Byte
        Public v_c2(9) As Byte
        ''' <summary>
        ''' Writes row index, which must be 0 to 9. vc1 and vc2 go through CByte, which throws for
        ''' values outside 0 to 255.
        ''' </summary>
        Public Sub SetValue(ByVal index As Integer, _
                    ByVal vp As Integer, _
                    ByVal vc1 As Integer, _
                    ByVal vc2 As Integer, _
                    ByVal v_speed As Integer)
            v_prescaler(index) = vp
            v_c1(index) = CByte(vc1)
            v_c2(index) = CByte(vc2)
            v_baudrate(index) = v_speed
        End Sub
        ''' <summary>
        ''' Rows 0 to 8 follow the order of the CAN/BAUDRATE labels in Load_Param_List (1000 down to
        ''' 125), so the value stored for a label is also its row here. Row 9 holds an extra 650
        ''' setting that is not in that label list.
        ''' </summary>
        Public Sub InitValues()
            SetValue(0, 3, 13, 2, 1000)
            SetValue(1, 4, 12, 2, 800)
            SetValue(2, 4, 13, 2, 750)
            SetValue(3, 6, 13, 2, 500)
            SetValue(4, 15, 6, 1, 400)
            SetValue(5, 12, 13, 2, 250)
            SetValue(6, 15, 13, 2, 200)
            SetValue(7, 20, 13, 2, 150)
            SetValue(8, 24, 13, 2, 125)
            SetValue(9, 5, 12, 2, 650)
        End Sub
    End Class

    ''' <summary>
    ''' Holds an update file and what was extracted from it: the raw bytes, parameter lines from a
    ''' text header, the application image and the info block copied by Load_XHY. Load_File drives
    ''' the process through load_param and Load_XHY, and the f flags and counts report which parts
    ''' were found.
    ''' </summary>
    Public Class fw_file_t
        Public LoadedFile() As Byte
        Public LoadedSize As Integer = -1
        Public Param() As param_t
        Public count_Param As Integer = 0
        Public AppImage() As Byte
        Public fAppImage As Boolean = False
        Public app_info() As Byte
        Public f_app_info As Boolean = False

        ''' <summary>
        ''' Resets the result flags and reads the file, then tries two forms. First, an image
        ''' starting at offset 0, accepted when Load_XHY returns more than one byte. Otherwise, a
        ''' 15-character header tag followed by text parameter lines and an embedded image. A read
        ''' error leaves LoadedSize at 0 and nothing more is tried.
        ''' </summary>
        Public Sub Load_File(ByVal file As String)
            Dim t() As Byte

            LoadedSize = 0
            fAppImage = False
            count_Param = 0
            f_app_info = False
            Try
                t = My.Computer.FileSystem.ReadAllBytes(file)
                LoadedFile = t
                LoadedSize = t.Count
            Catch ex As Exception

            End Try
            If LoadedSize > 0 Then
                AppImage = Load_XHY(LoadedFile, 0, LoadedFile.Count)

                If AppImage Is Nothing Then
                Else
                    If AppImage.Count > 1 Then
                        fAppImage = True
                        Exit Sub
                    End If
                End If
                ' load_param parses the header lines and returns the position of APP:, or -1 when
                ' END comes first or neither marker is found. Only files with an APP: marker are
                ' searched for an embedded image.
                If get_string_in_array(LoadedFile, 0, 15) = "VALDANIA_UPDATE" Then
                    Dim p_param As Long
                    p_param = load_param()
                    If p_param > 0 Then
                        ' Each occurrence of the 8-character tag from the APP: position onward is
                        ' tried as the start of an image that runs to the end of the file.
                        ' Load_XHY then checks the full 11-character tag, the lengths and the
                        ' hash.
                        For i As Long = p_param To LoadedSize - 5
                            If get_string_in_array(LoadedFile, i, 8) = "VALDANIA" Then
                                AppImage = Load_XHY(LoadedFile, i, LoadedSize - i)

                                If AppImage Is Nothing Then
                                Else
                                    If AppImage.Count > 1 Then
                                        fAppImage = True
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Finds the end of the text header by scanning positions 0 to 1023 for END or APP:,
        ''' whichever comes first. It then parses the bytes before the marker as address=value
        ''' lines, each becoming a param_t with bit 0 and width 16. Example: 100=5 CR LF 200=7 CR LF
        ''' APP: gives (100, 5) and (200, 7) and returns the position of APP:. Val turns non-numeric
        ''' text into 0 instead of failing.
        ''' </summary>
        Public Function load_param() As Long
            Dim p_app As Long = -1
            Dim p_param As Long = -1
            Dim param_end As Integer = -1
            ' Each position is tested for END before APP:, and param_end is the byte just before
            ' the marker. Without a marker, param_end stays -1 and no lines are parsed.
            For i As Integer = 0 To 1023
                If get_string_in_array(LoadedFile, i, 3) = "END" Then
                    param_end = i - 1
                    p_param = i
                    Exit For
                End If
                If get_string_in_array(LoadedFile, i, 4) = "APP:" Then
                    param_end = i - 1
                    p_app = i
                    Exit For
                End If
            Next

            Dim fContinue As Boolean = True
            Dim ii As Integer = 0

            Do While fContinue = True
                If ii >= param_end Then
                    Exit Do
                End If
                Dim newline As Integer = -1
                ' Finds the next CR or LF at or before param_end. A final line with no line break
                ' before the marker is not parsed.
                For i As Integer = ii To param_end
                    If LoadedFile(i) = 10 Or LoadedFile(i) = 13 Then
                        newline = i
                        Exit For
                    End If
                Next
                If newline < 0 Then
                    Exit Do
                End If

                Dim s As String = get_string_in_array(LoadedFile, ii, newline - ii)
                s = Trim(s)
                Dim s2() As String = Split(s, "=")

                ' Split gives exactly two parts only for a single =, so a=b=c and lines without =
                ' are skipped.
                If s2.Count = 2 Then
                    Dim v_addr As Long
                    Dim v_value As Long

                    Try
                        v_addr = Val(s2(0))
                        v_value = Val(s2(1))

                        Dim param As New fw_file_t.param_t
                        param.addr = v_addr
                        param.bit = 0
                        param.bits = 16
                        param.value = v_value
                        count_Param += 1
                        ReDim Preserve Me.Param(count_Param - 1)
                        Me.Param(count_Param - 1) = param
                    Catch ex As Exception

                    End Try
                End If
                ' Skips any run of CR and LF bytes, so both CR LF pairs and blank lines work.
                ' Reaching param_end ends parsing.
                Do
                    If newline >= param_end Then
                        fContinue = False
                        Exit Do
                    End If
                    If LoadedFile(newline) = 10 Or LoadedFile(newline) = 13 Then
                        newline += 1
                    Else
                        Exit Do
                    End If
                Loop
                ii = newline
            Loop
            Return p_app
        End Function
        ''' <summary>
        ''' Takes the application out of an image that starts at D(start). The layout is an 11-byte
        ''' tag, "Y" at offset 11, a 2-byte little-endian info length of at least 32, then the info
        ''' bytes. Next come a 4-byte little-endian application length of at least 256 and the
        ''' application. The last 32 bytes of the len-byte block are a SHA-256 hash of everything
        ''' before them. Returns Nothing on any mismatch.
        ''' </summary>
        Public Function Load_XHY(ByRef D() As Byte, ByVal start As UInt32, ByVal len As UInt32) As Byte()
            Dim s As String
            s = get_string_in_array(D, start, 11)
            ' Two tag versions are accepted with the same layout. Any other tag returns Nothing
            ' without reading further.
            If s = "VALDANIA004" Or s = "VALDANIA003" Then
                If D(start + 11) <> Asc("Y") Then
                    Return Nothing
                End If
                ' Offsets count from start. Position 12 is the first byte after the tag and the "Y"
                ' marker.
                Dim pos As Long = 12
                Dim nLen As Long = 0

                nLen = nLen + SHL(D(start + pos), 0) : pos += 1
                nLen = nLen + SHL(D(start + pos), 8) : pos += 1

                If nLen < 32 Then
                    Return Nothing
                End If
                ' app_info and f_app_info are set as soon as the info block is read, before the
                ' application length and the hash are checked. They can therefore hold data from
                ' an image that is later rejected.
                ReDim app_info(0 To nLen - 1)
                For i As Integer = 0 To nLen - 1
                    app_info(i) = D(start + pos) : pos += 1
                Next
                f_app_info = True

                Dim appLen As Integer = 0

                ' Example: bytes 00 10 00 00 give appLen 4096. With a 32-byte info block the
                ' application starts at offset 50, which is 12 + 2 + 32 + 4.
                appLen = CInt(SHL(D(start + pos), 0)) : pos += 1
                appLen = CInt(appLen + SHL(D(start + pos), 8)) : pos += 1
                appLen = CInt(appLen + SHL(D(start + pos), 16)) : pos += 1
                appLen = CInt(appLen + SHL(D(start + pos), 24)) : pos += 1

                Dim lenx As Long
                ' lenx is the number of bytes left after the length field, and the application
                ' must fit with 32 of them to spare for the hash. Example: len 4200 with pos 50
                ' leaves 4150, so any appLen up to 4118 passes, including 4096.
                lenx = len - pos
                If appLen < 256 Then
                    Return Nothing
                End If
                If appLen > lenx - 32 Then
                    Return Nothing
                End If
                Dim app() As Byte
                ReDim app(0)
                ReDim app(0 To appLen - 1)
                For i As Long = 0 To appLen - 1
                    app(i) = D(start + pos + i)
                Next
                Dim sha256c As SHA256 = SHA256.Create()
                Dim hashobportio() As Byte
                ' The hash covers everything from start up to the final 32 bytes: the tag,
                ' lengths, info block, application and any bytes between the application and the
                ' hash. The result is compared with those final 32 bytes.
                hashobportio = sha256c.ComputeHash(D, start, len - 32)
                For i As Long = 0 To 31

                    If hashobportio(i) <> D(start + len - 32 + i) Then
                        Return Nothing
                    End If
                Next i
                Return app

            Else
                Return Nothing
            End If
        End Function
        ''' <summary>
        ''' One address=value line from the header. bit and bits default to a whole 16-bit register.
        ''' </summary>
        Public Class param_t
            Public addr As Integer = 0
            Public bit As Integer = 0
            Public bits As Integer = 16
            Public value As Long = 0
        End Class
    End Class
    ''' <summary>
    ''' Module-wide CAN ID setting, 2032 at start; other modules can read and change it.
    ''' </summary>
    Public g_update_firmware_can_id As Long = 2032
End Module
