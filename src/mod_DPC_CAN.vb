''' <summary>
''' Builds short command frames for a device reached over a SerialPort, keeps lookup tables that
''' turn setting indexes into display text, and formats numbers as fixed-width hex. Some senders
''' build a whole frame by hand, starting with 0x02 and ending with 0x03. Others fill only the
''' payload and pass it to add_STXETX or add_STXETX_crc8 before serial_write. init_can_tables must
''' run before the tables are read, because until then can_speed_table holds zeros and the string
''' tables hold Nothing. get_dpc_can_version_string reads whatever the port has buffered, logs every
''' byte through frmMain.add_log, and stores the parsed version in dpc_can_ver_1 and dpc_can_ver_2.
''' </summary>
Public Module mod_DPC_CAN
    '-------------------------------------------------
    '-------------------------------------------------
    Public Const MASK_A As ULong = &H7FFUL
    ''' <summary>
    ''' MASK_A keeps the low 11 bits and MASK_B the low 29. The three flag masks sit at bits 31, 30
    ''' and 29, above both, so one value can hold an identifier and these flags without overlap.
    ''' </summary>
    Public Const MASK_B As ULong = &H1FFFFFFFUL
    Public Const MASK_IS_B As ULong = &H80000000UL
    Public Const MASK_IS_FD As ULong = &H40000000UL
    Public Const MASK_IS_BRS As ULong = &H20000000UL

    ''' <summary>
    ''' Marker byte that get_dpc_can_version_string looks for in the received bytes; the two bytes
    ''' after it carry the version.
    ''' </summary>
    Private Const addr_dpc_can_ver As Integer = 4

    Public f_want_open_serial As Boolean = False
    Public f_dpc_can_connected As Boolean = False

    ''' <summary>
    ''' Fifteen rates (indexes 0 to 14) stored in descending order by init_can_tables, so index 3
    ''' gives 500.
    ''' </summary>
    Public can_speed_table(15 - 1) As Integer
    Public can_sample_point_string_table(2 - 1) As String
    Public can_mode_string_table(4 - 1) As String
    Public deg_mode_string_table(2 - 1) As String
    Public test_mode_string_table(4 - 1) As String

    Public cbuf_test As New c_read_dpc_can
    Public cbuf1 As New c_read_dpc_can
    Public cbuf2 As New c_read_dpc_can

    ''' <summary>
    ''' An index outside 0 to 14 throws inside the Try and yields "?". Index 0 gives "1000", and so
    ''' does any index that is in range before init_can_tables has run.
    ''' </summary>
    Public Function get_can_speed_string(index As Integer) As String
        Try
            Return can_speed_table(index).ToString
        Catch ex As Exception
            Return "?"
        End Try

    End Function

    ''' <summary>
    ''' Each block resets i to 0 and stores exactly as many entries as its array holds, so adding an
    ''' entry without enlarging the array throws IndexOutOfRangeException.
    ''' </summary>
    Public Sub init_can_tables()
        Dim i As Integer

        '-------------------------------
        '  DPC_CAN End Page 3
        '-------------------------------
        i = 0
        can_speed_table(i) = 1000
        i += 1
        can_speed_table(i) = 800
        i += 1
        can_speed_table(i) = 750
        i += 1
        can_speed_table(i) = 500
        i += 1
        can_speed_table(i) = 400
        i += 1
        can_speed_table(i) = 250
        i += 1
        can_speed_table(i) = 200
        i += 1
        can_speed_table(i) = 150
        i += 1
        can_speed_table(i) = 125
        i += 1
        can_speed_table(i) = 100
        i += 1
        can_speed_table(i) = 80
        i += 1
        can_speed_table(i) = 50
        i += 1
        can_speed_table(i) = 40
        i += 1
        can_speed_table(i) = 25
        i += 1
        can_speed_table(i) = 10
        i += 1
        '-------------------

        '-------------------------------
        '-------------------------------
        i = 0
        can_sample_point_string_table(i) = "50"
        i += 1
        can_sample_point_string_table(i) = "87.5"
        i += 1
        '-------------------

        '-------------------------------
        '  DPC_CAN, Red can mode table
        '-------------------------------
        i = 0
        can_mode_string_table(i) = "2.0A"
        i += 1
        can_mode_string_table(i) = "2.0B"
        i += 1
        can_mode_string_table(i) = "UAVCAN"
        i += 1
        can_mode_string_table(i) = "UAVCAN Broadcast"
        i += 1
        '-------------------

        '-------------------------------
        '-------------------------------
        i = 0
        deg_mode_string_table(i) = "TURN"
        i += 1
        deg_mode_string_table(i) = "SERVO"
        i += 1
        '-------------------

        '-------------------------------
        '-------------------------------
        i = 0
        test_mode_string_table(i) = "EXTREME"
        i += 1
        test_mode_string_table(i) = "SWEEP"
        i += 1
        test_mode_string_table(i) = "STEP"
        i += 1
        test_mode_string_table(i) = "DITTER"
        i += 1
        '-------------------

    End Sub

    ''' <summary>
    ''' v \ 16 is at most 15, so each half is one hex digit and the result is always two digits,
    ''' e.g. 10 gives "0A" where Hex(10) alone gives "A".
    ''' </summary>
    Public Function Hex2(ByVal v As Byte) As String
        Return Hex(v \ 16) + Hex(v And &HF)

    End Function

    ''' <summary>
    ''' Only the low byte is padded, so 0x7FF gives "7FF" and 0x12 gives "012". Values of 0x1000 or
    ''' more give four digits.
    ''' </summary>
    Public Function Hex3(ByVal v As UInt16) As String
        Hex3 = Hex(v \ 256) & Hex2(v And 255)

    End Function

    Public Function Hex4(ByVal v As UInt16) As String
        Hex4 = Hex2(v \ 256) & Hex2(v And 255)

    End Function

    ''' <summary>
    ''' Splits into high and low 16-bit halves, each padded to four digits, e.g. &amp;H1FFFFFFF
    ''' gives "1FFFFFFF".
    ''' </summary>
    Public Function Hex8(ByVal v As UInt32) As String
        Hex8 = Hex4(CUShort(v \ &H10000)) & Hex4(CUShort(v And &HFFFF))

    End Function

    '---------------------------------------------------------------------------
    '---------------------------------------------------------------------------
    Public Sub CAN_SEND_START(ByRef cbuf As c_read_dpc_can, ByRef ser As System.IO.Ports.SerialPort)
        Dim data() As Byte = {&H3A, &H41, &H3A, &H41, &H3A, &H41}

        serial_write(ser, data, 0, data.Count)

    End Sub

    ''' <summary>
    ''' Sends the fixed frame 0x02, 0x58, flag byte, 0x03. The check below runs right after the
    ''' write with no delay, so True means bytes were already waiting at that instant; the text read
    ''' is discarded.
    ''' </summary>
    Public Function SET_DPC_CAN_REPORT(ByRef ser As System.IO.Ports.SerialPort, f As Boolean) As Boolean
        Dim data(4 - 1) As Byte
        data(0) = &H2
        data(1) = &H58
        If f Then
            data(2) = &H51
        Else
            data(2) = &H58
        End If
        data(3) = &H3
        serial_write(ser, data, 0, data.Count)

        '-------------------
        '-------------------
        Dim n_bytes_read As Integer = ser.BytesToRead
        Dim s As String = If(n_bytes_read > 0, ser.ReadExisting, "")
        Return (n_bytes_read > 0)
        '-------------------

    End Function

    '---------------------------------------------------------------------------
    '---------------------------------------------------------------------------
    Public Sub CAN_CONFIGURATION_SEND(ByRef cbuf As c_read_dpc_can, ByRef ser As System.IO.Ports.SerialPort, s As String, value As Integer)
        ' Frame layout is 0x02, characters of s from index 1, then value little-endian in bytes 3
        ' to 6, and 0x03 in byte 7. For value 1000 the bytes are E8 03 00 00. A negative value
        ' leaves bytes 3 to 6 as set by s or zero, and a two-character s fits bytes 1 and 2
        ' exactly.
        Dim data(8 - 1) As Byte
        data(0) = &H2
        data(7) = &H3
        For i As Integer = 0 To s.Length - 1
            data(i + 1) = Asc(s(i))
        Next
        If value >= 0 Then
            data(3) = value Mod 256
            data(4) = (value \ 256) Mod 256
            data(5) = (value \ 256 \ 256) Mod 256
            data(6) = (value \ 256 \ 256 \ 256) Mod 256
        End If

        ' --------- clear the serial port recv buffer ---------
        Dim rsp_data() As Byte = get_serial_recv_all_data(ser)

        serial_write(ser, data, 0, data.Count)

    End Sub

    '---------------------------------------------------------------------------
    '---------------------------------------------------------------------------
    Public Sub SET_CAN_SPEED_SAMPLE_POINT(ByRef ser As System.IO.Ports.SerialPort, speed As Integer, sample_point As Integer)
        ' speed and sample_point are stored into Bytes, so values above 255 raise
        ' OverflowException before anything is sent.
        Dim u8_data(3 - 1) As Byte
        u8_data(0) = Asc("S"c)
        u8_data(1) = speed
        u8_data(2) = sample_point

        u8_data = add_STXETX(u8_data, 0)
        serial_write(ser, u8_data, 0, u8_data.Count)

    End Sub

    Public Sub SET_CAN_REPORT(ByRef ser As System.IO.Ports.SerialPort, f As Boolean)
        Dim u8_data(2 - 1) As Byte
        u8_data(0) = Asc("S"c)
        If f Then '-- Boolean
            u8_data(1) = Asc("Q")
        Else
            u8_data(1) = Asc("X")
        End If
        u8_data = add_STXETX(u8_data, 0)
        serial_write(ser, u8_data, 0, u8_data.Count)

    End Sub

    '---------------------------------------------------------------------------
    '---------------------------------------------------------------------------
    Public Sub SEND_DPC_RESET_TO_APP(ByRef ser As System.IO.Ports.SerialPort)
        ' Same four-byte shape as SEND_DPC_WHO_ARE_YOU, differing only in bytes 1 to 3; framing
        ' and checksum are left to add_STXETX_crc8.
        Dim u8_data(4 - 1) As Byte

        u8_data(0) = Asc("K"c)

        u8_data(1) = Asc("R"c)
        u8_data(2) = Asc("S"c)
        u8_data(3) = Asc("S"c)

        u8_data = add_STXETX_crc8(u8_data, 7)
        serial_write(ser, u8_data, 0, u8_data.Count)

    End Sub

    Public Sub SEND_DPC_WHO_ARE_YOU(ByRef ser As System.IO.Ports.SerialPort)
        Dim u8_data(4 - 1) As Byte

        u8_data(0) = Asc("K"c)

        u8_data(1) = Asc("W"c)
        u8_data(2) = Asc("A"c)
        u8_data(3) = Asc("U"c)

        u8_data = add_STXETX_crc8(u8_data, 7)
        serial_write(ser, u8_data, 0, u8_data.Count)

    End Sub

    ''' <summary>
    ''' Hand-framed three-byte request; unlike CAN_CONFIGURATION_SEND it does not drain the receive
    ''' buffer first.
    ''' </summary>
    Public Sub SEND_GET_DPC_CONF(ByRef ser As System.IO.Ports.SerialPort)
        Dim u8_data(3 - 1) As Byte

        u8_data(0) = &H2
        u8_data(1) = &H3F '-- '?'
        u8_data(2) = &H3

        serial_write(ser, u8_data, 0, u8_data.Count)

    End Sub

    '---------------------------------------------------------------------------
    '---------------------------------------------------------------------------
    Public dpc_can_ver_1 As Long = 0
    ''' <summary>
    ''' Both fields are zeroed at the start of every get_dpc_can_version_string call and set only
    ''' when the marker is found, so zero means no version was seen in that read.
    ''' </summary>
    Public dpc_can_ver_2 As Long = 0
    ''' <summary>
    ''' Takes the first byte equal to addr_dpc_can_ver that has two bytes after it. The next byte
    ''' gives B (high nibble) and T (low nibble), and the one after gives the version in tenths. For
    ''' example, 04 23 0F returns "1.5 B2T3" and sets version_value to 15. With no match it returns
    ''' "" and leaves version_value unchanged.
    ''' </summary>
    Public Function get_dpc_can_version_string(ByRef cbuf As c_read_dpc_can, ByRef ser As System.IO.Ports.SerialPort, ByRef version_value As Integer) As String
        dpc_can_ver_1 = 0
        dpc_can_ver_2 = 0

        Dim s As String = ""

        ' --------- clear the serial port recv buffer ---------
        Dim rsp_data() As Byte = get_serial_recv_all_data(ser)
        Dim t_us_msb As UInt32 = 0
        Dim t_us_mid As UInt32 = 0
        Dim t_us As UInt32 = 0

        Dim rx_buf_s As String = "Log DPC-CAN Version: ["
        Dim f_got_version As Boolean = False

        For i As Integer = 0 To rsp_data.Length - 1
            ' -- log the entire response ---
            rx_buf_s &= " " & rsp_data(i).ToString("X2")

            'if the response was to the version, then log the ver value
            If (f_got_version = False) And (rsp_data(i) = addr_dpc_can_ver) And (i + 2 < rsp_data.Length) Then
                t_us_msb = CUInt(rsp_data(i + 1))
                t_us_mid = CUInt(rsp_data(i + 2))

                t_us = t_us_mid
                version_value = CType(t_us, Int32)
                ' "/" is floating division, so 15 becomes "1.5" and 100 becomes "10.0"; the format
                ' always shows one decimal.
                s = (t_us / 10).ToString("0.0")
                s &= " B" & CInt((t_us_msb \ 16)).ToString
                s &= "T" & (t_us_msb And 15).ToString

                dpc_can_ver_1 = t_us_msb
                dpc_can_ver_2 = t_us_mid
                f_got_version = True
            End If
        Next
        ' An empty buffer still logs a line, "Log DPC-CAN Version: [] 0 bytes".
        rx_buf_s &= "] " & rsp_data.Length.ToString & " bytes"
        frmMain.add_log(frmMain.txt_log, rx_buf_s)

        Return s

    End Function

End Module
