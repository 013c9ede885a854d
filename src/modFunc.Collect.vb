 
''' <summary>
''' Collects general helpers: guarded serial writes and reads, hex and text formatting of byte
''' arrays, parsing of hex and decimal text, bit and byte extraction, little-endian array building,
''' time-based delays, linear interpolation and small text files in the user's Documents folder. The
''' helpers are independent, except that send_message_packet goes through serial_write, the
''' add_log_write helpers through add_log, and AddB16 and AddB32 through AddByte. The one shared
''' value is g_count_serial_sent.
''' </summary>
Public Module modFunc

    Public g_count_serial_sent As ULong = 0
    ''' <summary>
    ''' Does nothing when the port is missing or closed. Only writes that return without an
    ''' exception are counted, and the counter wraps to 0 at one billion.
    ''' </summary>
    Public Sub serial_write(ByRef ser As System.IO.Ports.SerialPort, ByRef A As Byte(), ByVal offset As Integer, ByVal count As Integer)
        If ser Is Nothing Then Exit Sub
        If ser.IsOpen = False Then Exit Sub
        Try
            ser.Write(A, offset, count)
            g_count_serial_sent += 1
            If g_count_serial_sent >= 1000000000 Then g_count_serial_sent = 0
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns every byte buffered at the moment of the call, or an empty array when none are
    ''' waiting. Returns Nothing for a missing or closed port.
    ''' </summary>
    Public Function serial_read(ByRef ser As System.IO.Ports.SerialPort) As Byte()
        If ser Is Nothing Then Exit Function
        If ser.IsOpen Then
            Dim cnt As Integer = ser.BytesToRead
            Dim buf(cnt - 1) As Byte
            Dim i As Integer
            For i = 0 To cnt - 1
                buf(i) = ser.ReadByte
            Next
            Return buf
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Writes "XX " for each byte, with a trailing space, and "?? " for positions past the end of
    ''' D.
    ''' </summary>
    Public Function get_array_string(ByRef D() As Byte, ByVal offset As Integer, ByVal count As Integer) As String
        Dim s As String = ""
        Dim i As Integer
        For i = 0 To count - 1
            If i + offset < D.Count Then
                s &= Hex2(D(i + offset)) & " "
            Else
                s &= "?? "
            End If
        Next
        Return s
    End Function
    ''' <summary>
    ''' Accepts a byte only if both hex digits are 0..9, and then returns the byte's own value, not
    ''' its decimal reading: &amp;H42 gives 66, while &amp;H4A gives -1.
    ''' </summary>
    Public Function get_hexdec_value(ByVal v As Byte) As Integer
        Dim u As Integer = CInt(v) \ &H10
        Dim w As Integer = CInt(v) Mod &H10
        If u > 9 Then Return -1
        If w > 9 Then Return -1
        Return CInt(v)
    End Function
    Public Function GetSerialPortNames() As String
        Dim port As String
        Dim s As String = ""
        For Each port In My.Computer.Ports.SerialPortNames
            If s <> "" Then s &= ","
            s &= port
        Next
        Return s
    End Function

    ''' <summary>
    ''' A "0x" or "0X" prefix selects base 16, so "0x1F" gives 31; other text is read as decimal.
    ''' Any parse failure, including a value outside Int32, yields 0.
    ''' </summary>
    Public Function get_value_from_hex_string(ByVal s As String) As Long
        Try
            If Left(s, 2).ToUpper = "0X" Then
                Return Convert.ToInt32(Mid(s, 3), 16)
            End If
            Return Convert.ToInt32(s)
        Catch ex As Exception
        End Try
        Return 0
    End Function
    ''' <summary>
    ''' Uses no colons or slashes, only underscores, a space and a dot before the milliseconds.
    ''' </summary>
    Public Function get_time_string() As String
        Dim dt As DateTime = Now
        Return dt.Year.ToString("0000") _
                & "_" & dt.Month.ToString("00") _
                & "_" & dt.Day.ToString("00") _
                & " " & dt.Hour.ToString("00") _
                & "_" & dt.Minute.ToString("00") _
                & "_" & dt.Second.ToString("00") _
                & "." & dt.Millisecond.ToString("000")
    End Function
    ''' <summary>
    ''' Divides by 2 i times and tests the low bit. For example, v = 20 and i = 2 give 20 \ 4 = 5,
    ''' which is odd, so the result is True; an i of 0 or less tests bit 0.
    ''' </summary>
    Public Function get_bit(v As ULong, i As Integer) As Boolean
        Dim j As Integer
        For j = 0 To i - 1
            v = v \ 2
        Next
        v = v And &H1
        If v <> 0 Then Return True
        Return False
    End Function
    Public Function SHL(v As Long, n As Integer) As Long
        v = v << n
        Return v
    End Function
    Public Function SHR(v As Long, n As Integer) As Long
        v = v >> n
        Return v
    End Function
    ''' <summary>
    ''' Clamps len to the bytes left after start: with 10 bytes, start 8 and len 5, only 2
    ''' characters are read. Each byte becomes one character through Chr.
    ''' </summary>
    Public Function get_string_in_array(ByRef D As Byte(), start As UInt32, len As UInt32) As String
        Dim s As String = ""
        If len > 0 Then
            Dim tmp_len As UInt32 = D.Count
            tmp_len -= start
            If len > tmp_len Then len = tmp_len
            Dim i As UInt32
            For i = 0 To len - 1
                s &= Chr(D(start + i))
            Next
        End If
        Return s
    End Function
    ''' <summary>
    ''' An empty message sends nothing. Each character becomes one byte through Asc, and the result
    ''' is framed by add_STXETX_crc8 with 7, the same value as DPC_SERIAL_CMD_MORE.
    ''' </summary>
    Public Sub send_message_packet(ByRef ser As System.IO.Ports.SerialPort, s_msg As String)
        If s_msg = "" Then Exit Sub
        Dim A As Byte()
        ReDim A(s_msg.Length - 1)
        Dim i As Integer
        For i = 0 To s_msg.Length - 1
            A(i) = Asc(s_msg.Chars(i))
        Next
        Dim s0() As Byte = add_STXETX_crc8(A, &H7)
        serial_write(ser, s0, 0, s0.Length)
    End Sub

    ''' <summary>
    ''' Busy-waits on the clock and blocks the calling thread, so a form on that thread does not
    ''' repaint meanwhile. A zero or negative msec returns at once.
    ''' </summary>
    Public Sub delay_msec(ByVal msec As Double)
        Dim t1 As DateTime = Now
        Do While True
            Dim t2 As DateTime = Now
            Dim diff As TimeSpan = t2 - t1
            If diff.TotalMilliseconds < msec Then
            Else
                Exit Sub
            End If
        Loop
    End Sub
    ''' <summary>
    ''' Same wait, but Application.DoEvents runs pending UI events on each pass, so event handlers
    ''' can execute during the delay.
    ''' </summary>
    Public Sub delay_msec1(ByVal msec As Double)
        Dim t1 As DateTime = Now
        Do While True
            Dim t2 As DateTime = Now
            Dim diff As TimeSpan = t2 - t1
            If diff.TotalMilliseconds < msec Then
            Else
                Exit Sub
            End If
            Application.DoEvents()
        Loop
    End Sub
    ''' <summary>
    ''' Maps x linearly from x0..x1 onto y0..y1 without clamping: trans(0, 10, 100, 200, 5) is 150
    ''' and x = 20 gives 300. When x0 equals x1, it returns y0 below, y1 above and their average at
    ''' the point itself.
    ''' </summary>
    Public Function trans(x0 As Double, x1 As Double, y0 As Double, y1 As Double, x As Double) As Double
        If x1 = x0 Then
            If x0 > x Then Return y0
            If x0 < x Then Return y1
            Return (y0 + y1) / 2
        End If
        Return ((x - x0) * (y1 - y0) / (x1 - x0)) + y0
    End Function
    Public Sub add_log(s As String)
        Dim txt_file As String
        txt_file = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "/can.log"
        My.Computer.FileSystem.WriteAllText(txt_file, s, True)
    End Sub
    Public Sub add_log_write1(ByVal servo_id As Byte, ByVal addr1 As Byte, ByVal data1 As Integer)
        Dim s As String

        s = "Write 1:"
        s &= "A1[" & addr1.ToString & "]" & data1.ToString
        s &= vbCrLf
        add_log(s)
    End Sub
    Public Sub add_log_write2(ByVal servo_id As Byte, ByVal addr1 As Byte, ByVal data1 As Integer, ByVal addr2 As Byte, ByVal data2 As Integer)
        Dim s As String

        s = "Write 2:"
        s &= "A1[" & addr1.ToString & "]" & data1.ToString
        s &= ","
        s &= "A2[" & addr2.ToString & "]" & data2.ToString
        s &= vbCrLf
        add_log(s)
    End Sub
    ''' <summary>
    ''' Saving overwrites the file with the number as text. Loading uses Val, so "12abc" gives 12,
    ''' and a missing or unreadable file gives 0.
    ''' </summary>
    Public Sub FileCounter(ByVal fSave As Boolean, ByVal filename As String, ByRef Counter As Long)
        Dim txt_file As String
        txt_file = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "/" & filename
        If fSave Then
            Dim s As String
            s = Counter
            My.Computer.FileSystem.WriteAllText(txt_file, s, False)
        Else
            Try
                Dim s As String
                s = My.Computer.FileSystem.ReadAllText(txt_file)
                Counter = Val(s)
            Catch ex As Exception
                Counter = 0
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Bytes are shown as hex inside [] and as characters inside {}, with anything outside
    ''' 0x20..0x7E shown as a dot; for example, 41 0A gives " [41 0A] {A.}".
    ''' </summary>
    Public Function ArrayToHexString(ByVal S As Byte(), ByVal pos As Integer, ByVal L As Integer) As String
        Dim s1 As String = ""
        Dim s2 As String = ""
        Dim i As Integer
        For i = 0 To L - 1
            Try
                If s1 <> "" Then s1 &= " "
                Dim v As Integer = 0
                v = S(pos + i)
                s1 &= Hex2(v)
                Dim ch As String = "."
                If v >= &H20 And v < &H7F Then
                    ch = Chr(v)
                End If
                s2 &= ch
            Catch ex As Exception
            End Try
        Next
        Return " [" & s1 & "] {" & s2 & "}"
    End Function
    ''' <summary>
    ''' Each space-separated token is read as hex into a 16-byte array, and missing tokens leave
    ''' zeros. A blank or non-hex token gives 0, while more than 16 tokens or a value above &amp;HFF
    ''' throws into the outer handler and returns Nothing.
    ''' </summary>
    Public Function get_uuid_from_text_input(ByVal s As String) As Byte()
        Try
            Dim S0() As String = Split(s, " ")
            Dim v(15) As Byte
            For i = 0 To S0.Count - 1
                Dim V1 As Integer = 0
                Try
                    V1 = Val("&H" & S0(i))
                Catch ex As Exception
                End Try
                v(i) = V1
            Next
            Return v
        Catch ex As Exception
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Unlike get_array_string, separates with single spaces and leaves no trailing space.
    ''' </summary>
    Public Function get_string_from_byte_arrayA(ByRef a() As Byte)
        Dim s As String = ""
        For i = 0 To a.Length - 1
            If s <> "" Then s &= " "
            s &= Hex2(a(i))
        Next
        Return s
    End Function

    ''' <summary>
    ''' Pads the hex to N digits when N is positive: getVstr(255, 4) gives "0x00FF(255)".
    ''' </summary>
    Public Function getVstr(ByVal v As Long, Optional N As Integer = 0) As String
        Dim s As String = "X"
        If N > 0 Then s &= N.ToString
        Return "0x" & (v).ToString(s) & "(" & v.ToString & ")"
    End Function
    ''' <summary>
    ''' Byte i counted from the least significant end, so &amp;H12345678 with i = 1 gives &amp;H56.
    ''' </summary>
    Public Function B32(ByVal V As UInt32, ByVal i As Integer) As Byte
        B32 = CByte((V >> (8 * i)) And &HFF&)
    End Function
    ''' <summary>
    ''' Grows the array by one slot, keeping its contents. Because A is ByRef, the caller's variable
    ''' also refers to the grown array.
    ''' </summary>
    Public Function AddByte(ByRef A As Byte(), ByVal D As Byte) As Byte()
        ReDim Preserve A(A.Count)
        A(A.Count - 1) = D
        Return A
    End Function
    ''' <summary>
    ''' Appends the low byte first, so &amp;H1234 adds 34 then 12; AddB32 does the same over four
    ''' bytes.
    ''' </summary>
    Public Function AddB16(ByRef A As Byte(), ByVal D As UInt16) As Byte()
        AddByte(A, (D >> (8 * 0)) And &HFFUS)
        AddByte(A, (D >> (8 * 1)) And &HFFUS)
        Return A
    End Function
    Public Function AddB32(ByRef A As Byte(), ByVal D As UInt32) As Byte()
        AddByte(A, (D >> (8 * 0)) And &HFFUL)
        AddByte(A, (D >> (8 * 1)) And &HFFUL)
        AddByte(A, (D >> (8 * 2)) And &HFFUL)
        AddByte(A, (D >> (8 * 3)) And &HFFUL)
        Return A
    End Function

End Module
