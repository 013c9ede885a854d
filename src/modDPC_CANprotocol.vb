''' <summary>
''' Builds the byte sequences for servo commands and wraps them for transport. Payload builders lay
''' out a command byte, servo id, register addresses and 16-bit values low byte first. Some also add
''' a length and an additive checksum; others use an ASCII prefix and a pair count. Framing
''' functions then either surround a payload with STX/ETX, a sum or CRC-8 check and a length byte,
''' or prepend a header carrying a CAN identifier. The functions share no state, so a caller
''' composes them, for example passing the result of get_read1_msg to add_STXETX.
''' </summary>
Public Module modDPC_CANprotocol
    Public Const STX As Integer = 2
    Public Const ETX As Integer = 3

    ''' <summary>
    ''' Sums D(1) through D(len - 1) modulo 256, leaving out the command byte at index 0, so len
    ''' must not exceed D.Length. For servo 1, address 0x10 and length 0, the sum is 1 + 16 + 0 =
    ''' 17, giving 0x11.
    ''' </summary>
    Public Function calc_checksum(ByRef D() As Byte, len As Integer) As Byte
        Dim total As UInteger = 0
        For i As Integer = 1 To len - 1
            total += D(i)
        Next
        Return total Mod 256
    End Function
    ''' <summary>
    ''' Seven bytes: 0x96, servo id, address, data length 2, value low byte, value high byte, then
    ''' the checksum of bytes 1 to 5.
    ''' </summary>
    Public Function get_0x96_write_msg(servo_id As Byte, addr As Byte, value As UInteger) As Byte()
        Dim A(6) As Byte
        A(0) = &H96
        A(1) = servo_id
        A(2) = addr
        A(3) = &H2 'length
        ' Only the low 16 bits of value are sent. For example, 70000 gives 112 (0x70) here and 273
        ' Mod 256 = 17 (0x11) in the next byte.
        A(4) = CByte((value) Mod 256)
        A(5) = CByte((value) \ 256 Mod 256)
        A(6) = calc_checksum(A, 6)
        Return A
    End Function

    ''' <summary>
    ''' Five bytes with no checksum. get_writeread1_msg uses the same layout with command 0x78
    ''' instead of 0x77.
    ''' </summary>
    Public Function get_write1_msg(servo_id As Byte, addr1 As Byte, value1 As UInteger) As Byte()
        Dim A(4) As Byte
        A(0) = &H77
        A(1) = servo_id
        A(2) = addr1
        A(3) = CByte((value1) Mod 256)
        A(4) = CByte((value1) \ 256 Mod 256)
        Return A
    End Function
    ''' <summary>
    ''' Puts two address/value pairs in one eight-byte message. The write-read form differs only in
    ''' using command 0x58.
    ''' </summary>
    Public Function get_write2_msg(servo_id As Byte, addr1 As Byte, value1 As UInteger, addr2 As Byte, value2 As UInteger) As Byte()
        Dim A(7) As Byte
        A(0) = &H57
        A(1) = servo_id
        A(2) = addr1
        A(3) = CByte((value1) Mod 256)
        A(4) = CByte((value1) \ 256 Mod 256)
        A(5) = addr2
        A(6) = CByte((value2) Mod 256)
        A(7) = CByte((value2) \ 256 Mod 256)
        Return A
    End Function
    Public Function get_writeread1_msg(servo_id As Byte, addr1 As Byte, value1 As UInteger) As Byte()
        Dim A(4) As Byte
        A(0) = &H78
        A(1) = servo_id
        A(2) = addr1
        A(3) = CByte((value1) Mod 256)
        A(4) = CByte((value1) \ 256 Mod 256)
        Return A
    End Function
    Public Function get_writeread2_msg(servo_id As Byte, addr1 As Byte, value1 As UInteger, addr2 As Byte, value2 As UInteger) As Byte()
        Dim A(7) As Byte
        A(0) = &H58
        A(1) = servo_id
        A(2) = addr1
        A(3) = CByte((value1) Mod 256)
        A(4) = CByte((value1) \ 256 Mod 256)
        A(5) = addr2
        A(6) = CByte((value2) Mod 256)
        A(7) = CByte((value2) \ 256 Mod 256)
        Return A
    End Function
    ''' <summary>
    ''' Read request in the 0x96 format: length byte 0 and a checksum over servo id, address and
    ''' length.
    ''' </summary>
    Public Function get_0x96_read1_msg(servo_id As Byte, addr As Byte) As Byte()
        Dim A(4) As Byte
        A(0) = &H96
        A(1) = servo_id
        A(2) = addr
        A(3) = &H0 'length
        A(4) = calc_checksum(A, 4)
        Return A
    End Function
    ''' <summary>
    ''' Three bytes with no checksum. get_read2_msg adds a second address under command 0x52.
    ''' </summary>
    Public Function get_read1_msg(servo_id As Byte, addr1 As Byte) As Byte()
        Dim A(2) As Byte
        A(0) = &H72
        A(1) = servo_id
        A(2) = addr1
        Return A
    End Function
    Public Function get_read2_msg(servo_id As Byte, addr1 As Byte, addr2 As Byte) As Byte()
        Dim A(3) As Byte
        A(0) = &H52
        A(1) = servo_id
        A(2) = addr1
        A(3) = addr2
        Return A
    End Function

    ''' <summary>
    ''' Addresses here take two bytes, low first, and fWriteRead picks 0x6F over 0x70. A negative
    ''' addr1 gives a negative Mod result, which CByte rejects with an OverflowException.
    ''' </summary>
    Public Function get_write1_msg_section_1_2(servo_id As Byte, addr1 As Integer, value1 As UInteger, fWriteRead As Boolean) As Byte()
        Dim A(5) As Byte
        If fWriteRead Then
            A(0) = &H6F
        Else
            A(0) = &H70
        End If
        A(1) = servo_id
        A(2) = CByte(addr1 Mod 256)
        A(3) = CByte((addr1 \ 256) Mod 256)
        A(4) = CByte((value1) Mod 256)
        A(5) = CByte((value1) \ 256 Mod 256)
        Return A
    End Function
    Public Function get_write2_msg_section_1_2(servo_id As Byte, addr1 As Integer, value1 As UInteger, addr2_add As Byte, value2 As UInteger, fWriteRead As Boolean) As Byte()
        ' addr2_add must lie in 1..64 so that addr2_add - 1 fits the six high bits of byte 3;
        ' outside that range no message is built.
        If addr2_add < 1 Then Return Nothing
        If addr2_add > 64 Then Return Nothing

        Dim A(7) As Byte
        If fWriteRead Then
            A(0) = &H4F
        Else
            A(0) = &H50
        End If
        A(1) = servo_id
        A(2) = CByte(addr1 Mod 256)
        ' Packs bits 8 and 9 of addr1 into bits 0-1 and addr2_add - 1 into bits 2-7, dropping
        ' higher bits of addr1. For addr1 = 0x205 and addr2_add = 3: (0x205 \ 256) Mod 4 = 2 and
        ' (3 - 1) * 4 = 8, so the byte is 0x0A.
        A(3) = CByte((addr1 \ 256 Mod 4) Or ((addr2_add - 1) * 4))
        A(4) = CByte((value1) Mod 256)
        A(5) = CByte((value1) \ 256 Mod 256)
        A(6) = CByte((value2) Mod 256)
        A(7) = CByte((value2) \ 256 Mod 256)
        Return A
    End Function


    Public Function get_read1_msg_section_1_2(servo_id As Byte, addr1 As Integer) As Byte()
        Dim A(3) As Byte
        A(0) = &H67
        A(1) = servo_id
        A(2) = CByte(addr1 Mod 256)
        A(3) = CByte((addr1 \ 256) Mod 256)
        Return A
    End Function
    ''' <summary>
    ''' Packs byte 3 the same way as the write variant but without its range check. With addr2_add =
    ''' 0 or above 64 the value leaves 0..255, and CByte throws.
    ''' </summary>
    Public Function get_read2_msg_section_1_2(servo_id As Byte, addr1 As Integer, addr2_add As Byte) As Byte()
        Dim A(3) As Byte
        A(0) = &H47
        A(1) = servo_id
        A(2) = CByte(addr1 Mod 256)
        A(3) = CByte((addr1 \ 256 Mod 4) Or ((addr2_add - 1) * 4))
        Return A
    End Function


    ''' <summary>
    ''' Layout: 'Z', 'k', then 'X' for write-read or 'W', then '1' for one-byte addresses, servo id
    ''' and pair count. Each address follows with its value appended through AddB16. Arrays of
    ''' different length return Nothing, and more than 255 pairs makes CByte throw.
    ''' </summary>
    Public Function get_write1_msg_section_2_2(TargetServoID As Byte, A() As Byte, D() As UInt16, fWriteRead As Boolean) As Byte()
        If A.Count <> D.Count Then Return Nothing

        Dim msg() As Byte = {Asc("Z")}
        AddByte(msg, Asc("k"))
        If fWriteRead Then
            AddByte(msg, Asc("X"))
        Else
            AddByte(msg, Asc("W"))
        End If
        AddByte(msg, Asc("1"))
        AddByte(msg, TargetServoID)
        AddByte(msg, CByte(A.Count))
        For i As Integer = 0 To A.Count - 1
            AddByte(msg, A(i))
            AddB16(msg, D(i))
        Next
        Return msg
    End Function
    ''' <summary>
    ''' The '2' form differs only in writing each address through AddB16 as well.
    ''' </summary>
    Public Function get_write2_msg_section_2_2(TargetServoID As Byte, A() As UInt16, D() As UInt16, fWriteRead As Boolean) As Byte()
        If A.Count <> D.Count Then Return Nothing

        Dim msg() As Byte = {Asc("Z")}
        AddByte(msg, Asc("k"))
        If fWriteRead Then
            AddByte(msg, Asc("X"))
        Else
            AddByte(msg, Asc("W"))
        End If
        AddByte(msg, Asc("2"))
        AddByte(msg, TargetServoID)
        AddByte(msg, CByte(A.Count))
        For i As Integer = 0 To A.Count - 1
            AddB16(msg, A(i))
            AddB16(msg, D(i))
        Next
        Return msg
    End Function
    ''' <summary>
    ''' The count byte holds the address count plus 64, so at most 191 addresses fit CByte. Only
    ''' addresses follow, with no data.
    ''' </summary>
    Public Function get_read1_msg_section_2_2(TargetServoID As Byte, A() As Byte) As Byte()

        Dim msg() As Byte = {Asc("Z")}
        AddByte(msg, Asc("k"))
        AddByte(msg, Asc("R"))
        AddByte(msg, Asc("1"))
        AddByte(msg, TargetServoID)
        AddByte(msg, CByte(A.Count + 64))
        For i As Integer = 0 To A.Count - 1
            AddByte(msg, A(i))
        Next
        Return msg
    End Function
    Public Function get_read2_msg_section_2_2(TargetServoID As Byte, A() As UInt16) As Byte()
        Dim msg() As Byte = {Asc("Z")}
        AddByte(msg, Asc("k"))
        AddByte(msg, Asc("R"))
        AddByte(msg, Asc("2"))
        AddByte(msg, TargetServoID)
        AddByte(msg, CByte(A.Count + 64))
        For i As Integer = 0 To A.Count - 1
            AddB16(msg, A(i))
        Next
        Return msg
    End Function


    ''' <summary>
    ''' Sets the high bit of byte 0 over a 7-bit servo id, so servo 5 gives 0x85. The data bytes are
    ''' zero, and the last byte is fixed at 0xC0.
    ''' </summary>
    Public Function get_uavcan_read_msg(servo_id As Byte, addr1 As Byte) As Byte()
        Dim A(4) As Byte
        A(0) = &H80 + (servo_id And &H7F)
        A(1) = addr1
        A(2) = &H0
        A(3) = &H0
        A(4) = &HC0

        Return A
    End Function

    Public Function get_uavcan_write_msg(servo_id As Byte, addr1 As Byte, data1 As Integer) As Byte()
        Dim A(4) As Byte
        ' The write frame leaves that high bit clear, so servo 5 gives 0x05, and ids above 127
        ' lose their top bit.
        A(0) = (servo_id And &H7F)
        A(1) = addr1
        ' data1 is split low byte first. For negative values the arithmetic shift keeps the two's
        ' complement bits, so -1 gives 0xFF, 0xFF.
        A(2) = data1 And &HFF
        A(3) = (data1 >> 8) And &HFF
        A(4) = &HC0

        Return A
    End Function

    ''' <summary>
    ''' Frame layout: STX + add, the payload, the sum of every payload byte modulo 256 (index 0
    ''' included, unlike calc_checksum), the payload length, then ETX + add, four bytes longer than
    ''' D. With add = 0x10 the markers become 0x12 and 0x13.
    ''' </summary>
    Public Function add_STXETX(ByRef D() As Byte, Optional add As Byte = 0) As Byte()
        If D Is Nothing Then Return Nothing
        If D.Length <= 0 Then Return Nothing

        Dim msg(D.Length - 1 + 4) As Byte
        Dim i As Integer = 0
        msg(i) = (STX + add) And &HFF : i += 1
        Dim cs As ULong = 0
        For j As Integer = 0 To D.Length - 1
            cs += D(j)
            msg(i) = D(j) : i += 1
        Next
        msg(i) = cs Mod 256 : i += 1
        ' The length takes one byte, so payloads are limited to 255 bytes.
        msg(i) = D.Length : i += 1
        msg(i) = (ETX + add) And &HFF : i += 1

        Return msg
    End Function
    ''' <summary>
    ''' Same frame as add_STXETX, but the check byte is a CRC-8 computed by crc_8, seeded with 0xFF
    ''' and fed each payload byte in order.
    ''' </summary>
    Public Function add_STXETX_crc8(ByRef D() As Byte, Optional add As Byte = 0) As Byte()
        If D Is Nothing Then Return Nothing
        If D.Length <= 0 Then Return Nothing

        Dim msg(D.Length - 1 + 4) As Byte
        Dim i As Integer = 0
        msg(i) = (STX + add) And &HFF : i += 1
        Dim cs As Integer = &HFF
        For j As Integer = 0 To D.Length - 1
            cs = modCRC8.crc_8(cs, D(j))
            msg(i) = D(j) : i += 1
        Next
        msg(i) = cs : i += 1
        msg(i) = D.Length : i += 1
        msg(i) = (ETX + add) And &HFF : i += 1

        Return msg
    End Function

    ''' <summary>
    ''' Returns the payload with the single byte 77 (ASCII 'M') in front.
    ''' </summary>
    Public Function add_can_header_for_dpc_can(ByRef D() As Byte) As Byte()
        If D Is Nothing Then Return Nothing
        If D.Length <= 0 Then Return Nothing

        Dim msg(D.Length - 1 + 1 + 0) As Byte
        Dim i As Integer = 0

        msg(i) = 77 : i += 1
        For j As Integer = 0 To D.Length - 1
            msg(i) = D(j) : i += 1
        Next

        Return msg
    End Function

    ''' <summary>
    ''' Prepends 'A', or 'C' when fChangeID is set, followed by the low 16 bits of id, low byte
    ''' first.
    ''' </summary>
    Public Function add_v2_header_A_msg(ByRef D() As Byte, id As ULong, fChangeID As Boolean) As Byte()
        If D Is Nothing Then Return Nothing
        If D.Length <= 0 Then Return Nothing

        Dim A As String = "A"
        If fChangeID Then A = "C"

        Dim msg(D.Length - 1 + 1 + 2) As Byte
        Dim i As Integer = 0

        msg(i) = Asc(A) : i += 1
        msg(i) = id Mod 256 : i += 1
        msg(i) = (id \ 256) Mod 256 : i += 1

        For j As Integer = 0 To D.Length - 1
            msg(i) = D(j) : i += 1
        Next

        Return msg
    End Function
    ''' <summary>
    ''' Same as the A form but with 'B' or 'D' and the low 32 bits of id.
    ''' </summary>
    Public Function add_v2_header_B_msg(ByRef D() As Byte, id As ULong, fChangeID As Boolean) As Byte()
        If D Is Nothing Then Return Nothing
        If D.Length <= 0 Then Return Nothing

        Dim A As String = "B"
        If fChangeID Then A = "D"

        Dim msg(D.Length - 1 + 1 + 4) As Byte
        Dim i As Integer = 0

        msg(i) = Asc(A) : i += 1
        msg(i) = id Mod 256 : i += 1
        msg(i) = (id \ 256) Mod 256 : i += 1
        msg(i) = (id \ 256 \ 256) Mod 256 : i += 1
        msg(i) = (id \ 256 \ 256 \ 256) Mod 256 : i += 1

        For j As Integer = 0 To D.Length - 1
            msg(i) = D(j) : i += 1
        Next

        Return msg
    End Function
    ''' <summary>
    ''' Picks the four-byte identifier header when fB is set and the two-byte one otherwise.
    ''' </summary>
    Public Function add_can_header_for_dpc_can(ByRef D() As Byte, id As ULong, fB As Boolean, fChangeID As Boolean) As Byte()
        If fB Then
            Return add_v2_header_B_msg(D, id, fChangeID)
        Else
            Return add_v2_header_A_msg(D, id, fChangeID)
        End If
    End Function
    Public Function add_can20a_header_for_dpc_can(v_can_id As Long, ByRef A() As Byte) As Byte()
        ' Keeps the 11-bit range: 0x1234 becomes 0x234, so the header is 0x41, 0x34, 0x02. A must
        ' not be Nothing; an empty A yields only the three header bytes.
        v_can_id = v_can_id And &H7FF

        Dim msg(0 + 3 + (A.Length - 1)) As Byte

        msg(0) = &H41
        msg(1) = v_can_id And &HFF
        msg(2) = (v_can_id \ 256) And &HFF

        For i As Integer = 0 To A.Length - 1
            msg(3 + i) = A(i)
        Next

        Return msg
    End Function
    Public Function add_can20b_header_for_dpc_can(v_can_id As Long, ByRef A() As Byte) As Byte()
        ' The 29-bit mask clears the top three bits before the four identifier bytes are written
        ' low first after 0x42.
        v_can_id = v_can_id And &H1FFFFFFF
        Dim msg(0 + 5 + (A.Length - 1)) As Byte

        msg(0) = &H42
        msg(1) = v_can_id And &HFF
        msg(2) = (v_can_id \ 256) And &HFF
        msg(3) = (v_can_id \ 256 \ 256) And &HFF
        msg(4) = (v_can_id \ 256 \ 256 \ 256) And &HFF

        For i As Integer = 0 To A.Length - 1
            msg(5 + i) = A(i)
        Next

        Return msg
    End Function
End Module
