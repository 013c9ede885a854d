' Stand-in for the serial CAN adapter (the DPC-CAN), a device that can't be had here. It serves the
' adapter's byte protocol on the device side of a pseudo-terminal pair made by socat, whose program
' side is linked as COM5 (see start), with one simulated servo (SimServo) on its CAN bus.
' Usage: SerialAdapter.exe <device side> <servo settings file>
Module Program
    Private port As FileStream
    Private servo As SimServo
    Private speed_index As Integer = 0
    Private report As Boolean = False
    Private Const VERSION As Byte = 31          ' 3.1
    Private Const BUILD_TEST As Byte = &H10     ' B1T0

    Sub Main(args() As String)
        servo = New SimServo(args(1))
        port = New FileStream(args(0), FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
        Log("adapter on " & args(0) & ", servo ID " & servo.ServoID & ", node " & servo.NodeID & ", protocol " & servo.Protocol & ", " & servo.SpeedKbps & " kbps")
        Dim streamer As New Threading.Thread(AddressOf Stream) With {.IsBackground = True}
        streamer.Start()
        Dim buf As New List(Of Byte)
        Dim chunk(4095) As Byte
        Do
            Dim n As Integer = port.Read(chunk, 0, chunk.Length)
            If n <= 0 Then Exit Do
            buf.AddRange(chunk.Take(n))
            Parse(buf)
            If buf.Count > 4096 Then buf.Clear()
        Loop
    End Sub

    Private Sub Log(s As String)
        Console.WriteLine(Date.Now.ToString("HH:mm:ss.fff") & " " & s)
        Console.Out.Flush()
    End Sub

    Private Function HexOf(d As IEnumerable(Of Byte)) As String
        Return String.Join(" ", d.Select(Function(b) b.ToString("X2")))
    End Function

    Private Function CrcOf(d As IEnumerable(Of Byte)) As Byte
        Dim crc As Byte = &HFF
        For Each x As Byte In d
            crc = crc_8(crc, x)
        Next
        Return crc
    End Function

    Private Sub Send(d() As Byte)
        SyncLock port
            port.Write(d, 0, d.Length)
            port.Flush()
        End SyncLock
    End Sub

    Private Function Kbps() As Integer
        Return If(speed_index <= 8, SimServo.Speeds(speed_index), 0)
    End Function

    ''' <summary>
    ''' The servo's stream, which it sends unasked; looked at every 5 ms.
    ''' </summary>
    Private Sub Stream()
        Do
            Threading.Thread.Sleep(5)
            SyncLock servo
                servo.Stream(Kbps()).ForEach(AddressOf ToProgram)
            End SyncLock
        Loop
    End Sub

    ''' <summary>
    ''' Handles every whole command in buf, from the first that is complete; bytes before it are
    ''' dropped. A command still arriving stays in buf.
    ''' </summary>
    Private Sub Parse(buf As List(Of Byte))
        Dim found As Boolean
        Do
            found = False
            For s As Integer = 0 To buf.Count - 1
                Dim n As Integer = Command(buf, s)
                If n > 0 Then
                    buf.RemoveRange(0, s + n)
                    found = True
                    Exit For
                End If
            Next
        Loop While found
    End Sub

    ''' <summary>
    ''' The length of the command that starts at s and is handled here, or 0.
    ''' </summary>
    Private Function Command(b As List(Of Byte), s As Integer) As Integer
        Dim avail As Integer = b.Count - s
        Select Case b(s)
            Case &H3A ' ":A:A:A", the connect sequence, or a frame for the LCD: ":", the data, its CRC-32C in 8 hex digits, "*"
                If avail >= 6 AndAlso b(s + 1) = &H41 AndAlso b(s + 2) = &H3A AndAlso b(s + 3) = &H41 AndAlso b(s + 4) = &H3A AndAlso b(s + 5) = &H41 Then
                    Log("connect")
                    Return 6
                End If
                For e As Integer = s + 9 To Math.Min(b.Count - 1, s + 300)
                    If b(e) <> &H2A Then Continue For
                    Dim crc As UInteger = &HFFFFFFFFUI
                    For Each x As Byte In b.GetRange(s + 1, e - s - 9)
                        crc = crc_32c_byte(crc, x)
                    Next
                    If Text.Encoding.ASCII.GetString(b.GetRange(e - 8, 8).ToArray()) = (Not crc).ToString("X8") Then
                        Log("LCD frame: " & HexOf(b.GetRange(s + 1, e - s - 9)))
                        Return e - s + 1
                    End If
                Next
            Case &H2
                If avail >= 3 AndAlso b(s + 1) = &H3F AndAlso b(s + 2) = &H3 Then
                    Log("get configuration")
                    Return 3
                End If
                If avail >= 4 AndAlso b(s + 1) = &H58 AndAlso (b(s + 2) = &H58 OrElse b(s + 2) = &H51) AndAlso b(s + 3) = &H3 Then
                    report = (b(s + 2) = &H51)
                    Log("report " & If(report, "on", "off"))
                    Return 4
                End If
                If avail >= 8 AndAlso b(s + 1) = &H56 AndAlso b(s + 2) = &H53 AndAlso b(s + 7) = &H3 Then
                    Log("version asked")
                    Send({4, BUILD_TEST, VERSION})
                    Return 8
                End If
                ' 02 | P | sum of P | length of P | 03
                For L As Integer = 1 To Math.Min(255, avail - 4)
                    If b(s + L + 3) = &H3 AndAlso b(s + L + 2) = L AndAlso b(s + L + 1) = CByte(b.Skip(s + 1).Take(L).Sum(Function(x) CInt(x)) And &HFF) Then
                        Framed(b.GetRange(s + 1, L).ToArray())
                        Return L + 4
                    End If
                Next
            Case &H9
                ' 09 | P | CRC-8 of P | length of P | 0A
                For L As Integer = 1 To Math.Min(255, avail - 4)
                    If b(s + L + 3) = &HA AndAlso b(s + L + 2) = L AndAlso b(s + L + 1) = CrcOf(b.GetRange(s + 1, L)) Then
                        Log("CRC-8 frame: " & HexOf(b.Skip(s).Take(L + 4)))
                        CrcCommand(b.GetRange(s + 1, L).ToArray())
                        Return L + 4
                    End If
                Next
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' A CRC-8 framed command ("K" and three letters, then its data). "KRSS" restarts the adapter;
    ''' every other one is answered 0B | its first four bytes and "OK" (the version for "KWAU") |
    ''' CRC-8 | length | 0C.
    ''' </summary>
    Private Sub CrcCommand(p() As Byte)
        Dim name As String = Text.Encoding.ASCII.GetString(p, 0, Math.Min(4, p.Length))
        If name = "KRSS" Then
            speed_index = 0
            report = False
            Log("restart")
            Return
        End If
        Dim answer As New List(Of Byte)(p.Take(4))
        answer.AddRange(Text.Encoding.ASCII.GetBytes(If(name = "KWAU", " DPC-CAN " & (VERSION / 10).ToString("0.0"), " OK")))
        Dim msg As New List(Of Byte) From {&HB}
        msg.AddRange(answer)
        msg.Add(CrcOf(answer))
        msg.Add(CByte(answer.Count))
        msg.Add(&HC)
        Send(msg.ToArray())
    End Sub

    Private Sub Framed(p() As Byte)
        Select Case p(0)
            Case &H41, &H43 ' "A" (or "C"): idL idH data
                ToBus(New SimServo.Frame(CUInt(p(1) Or (CInt(p(2)) << 8)) And &H7FFUI, False, p.Skip(3).ToArray()))
            Case &H42, &H44 ' "B" (or "D"): id0..id3 data
                ToBus(New SimServo.Frame(BitConverter.ToUInt32(p, 1) And &H1FFFFFFFUI, True, p.Skip(5).ToArray()))
            Case &H53 ' "S"
                If p.Length = 3 Then
                    speed_index = p(1)
                    Log("speed " & SimServo.Speeds(Math.Min(speed_index, 8)) & " kbps, sample point " & p(2))
                ElseIf p.Length = 2 Then
                    report = (p(1) = &H51)
                    Log("report " & If(report, "on", "off"))
                End If
            Case Else
                Log("framed command: " & HexOf(p))
        End Select
    End Sub

    ''' <summary>
    ''' A frame onto the bus; the servo's replies go back to the program as 04 id data sum n 05.
    ''' </summary>
    Private Sub ToBus(f As SimServo.Frame)
        SyncLock servo
            servo.Receive(f, Kbps()).ForEach(AddressOf ToProgram)
        End SyncLock
    End Sub

    Private Sub ToProgram(r As SimServo.Frame)
        Dim id As UInteger = r.ID Or If(r.Ext, &H80000000UI, 0UI)
        Dim body As New List(Of Byte)(BitConverter.GetBytes(id))
        body.AddRange(r.Data)
        Dim msg As New List(Of Byte) From {4}
        msg.AddRange(body)
        msg.Add(CByte(body.Sum(Function(x) CInt(x)) And &HFF))
        msg.Add(CByte(body.Count))
        msg.Add(5)
        Send(msg.ToArray())
    End Sub
End Module
