' Stand-in for a servo on the CAN bus, a device that can't be had here; both adapter stand-ins
' (the serial adapter program and the PCANBasic channel) put one of these on their bus. It keeps a
' register table (one UShort an address) preset from a small settings file, answers the requests
' the program sends on its own protocol, speed and node ID, sends its stream when that is on, and
' keeps its flash copy in a file, so that a saved value survives a reset and a restart.
Imports System.IO

Public Class SimServo
    Public Class Frame
        Public ID As UInteger
        Public Ext As Boolean
        Public Data() As Byte
        Public Sub New(id As UInteger, ext As Boolean, data() As Byte)
            Me.ID = id : Me.Ext = ext : Me.Data = data
        End Sub
    End Class

    Public Const REG_POSITION As Integer = 12
    Public Const REG_TURNS As Integer = 24
    Public Const REG_TARGET_POSITION As Integer = 30
    Public Const REG_STREAM_STATE As Integer = 32
    Public Const REG_TARGET_TURNS As Integer = 36
    Public Const REG_STREAM_TIME As Integer = 46
    Public Const REG_STREAM_MODE As Integer = 48
    Public Const REG_SERVO_ID As Integer = 50
    Public Const REG_CAN_SPEED As Integer = 56
    Public Const REG_NODE_ID_H As Integer = 60
    Public Const REG_NODE_ID As Integer = 62
    Public Const REG_RESET As Integer = 70
    Public Const REG_PROTOCOL As Integer = 106
    Public Const REG_DEFAULTS As Integer = 110
    Public Const REG_SAVE As Integer = 112
    Public Const REG_UNLOCK As Integer = 114
    Public Const REG_AUTO_CALIB As Integer = 169
    Public Const REG_ECHO As Integer = 198
    Public Const REG_STREAM_ADDR As Integer = 226
    Public Const REG_WINDOW As Integer = 248
    Public Const LONG_REQUEST_ID As UInteger = 2046
    Public Const LONG_REPLY_ID As UInteger = 2047
    Public Const DRONECAN_REQUEST_ID As UInteger = &H3F200UI
    Public Const DRONECAN_REPLY_ID As UInteger = &H3F300UI
    Public Shared ReadOnly Speeds() As Integer = {1000, 800, 750, 500, 400, 250, 200, 150, 125}

    Private Reg(1023) As UShort
    Private flash(1023) As UShort
    Private factory(1023) As UShort
    Private window As New Dictionary(Of Integer, Byte)
    Private flash_file As String
    Private UID(15) As Byte
    Private rx_long As New List(Of Byte)
    Private rx_frames As Integer
    Private tx_seq As Integer
    Private stream_sent As Date = Date.MinValue

    ' The pot calibration: the unlock sequence on 114, the points set while it collects them
    ' (position, pot reading), and the automatic calibration, which takes autocal_ms (0: never ends)
    ' and fails where autocal_fail is 1.
    Private Shared ReadOnly UnlockKeys() As UShort = {&H9C9C, &H9C51, &H9C85}
    Private unlock_step As Integer
    Private pot_collect As Boolean
    Private PotPoints As New List(Of UShort())
    Private autocal_ms As Integer = 1000
    Private autocal_fail As Boolean
    Private autocal_since As Date = Date.MaxValue

    ' The factory unlock on 114 (20052, then 7934 for level 2) lets 112 = 0F0F save the factory
    ' copy; registers listed in "fixed" keep their value whatever is written.
    Private factory_unlock As Boolean
    Private fixed As New HashSet(Of Integer)

    ' The firmware: updated in the application ("ZFWU", then pieces asked with "ZGFL" and sent
    ' with "ZSDF") or through the bootloader, which 114 = 7593 starts on the CAN ID written to F0
    ' and F2 ("IF" inquiry, "ER" erase, "WB" and "WD" write, "EX" exit). The image received is
    ' kept in the settings file's name with ".image"; its first 32 bytes are its info block. With
    ' fw_stop_after the servo stops answering once it holds that many bytes of a new image, and a
    ' bootloader write so cut off leaves no valid image.
    Private Image As New List(Of Byte)
    Private image_file As String
    Private fw_stop_after As Integer = Integer.MaxValue
    Private fw_app() As Byte
    Private fw_name() As Byte
    Private fw_boot As List(Of Byte)
    Private boot_cut As Boolean
    Private boot As Boolean
    Private boot_id As UInteger

    ' The CAN-FD settings ("canfd=": clock in MHz, nominal prescaler, Q1 and Q2, data prescaler,
    ' Q1 and Q2, the wait time low and high byte, the enable and return flags) and the clocks it
    ' offers ("clocks="). A confirm clears the return flag, so that the servo keeps the settings,
    ' unless confirm_fail is 1.
    Private canfd(10) As Byte
    Private clocks() As Byte = {}
    Private confirm_fail As Boolean

    ' Where a long message is answered: 2047 for a request on 2046, node ID + 5 for one on + 4.
    Private reply_long_id As UInteger
    Private reply_long_ext As Boolean

    ' What the servo goes by until its next reset: a protocol or ID written and saved takes effect
    ' at the reset, as on the device.
    Public Protocol As Integer
    Public SpeedKbps As Integer
    Public NodeID As UInteger
    Public ServoID As Byte

    ''' <summary>
    ''' The settings file holds lines "address=value" for the registers, "window.XXXX=byte" for
    ''' the bytes read through register 248 (XXXX in hex), "uid=" with the 16 bytes of the UID in
    ''' hex, and the items named above; ';' starts a comment. The flash copy lives beside it, in the
    ''' same name with ".flash".
    ''' </summary>
    Public Sub New(settings_file As String)
        For Each raw As String In File.ReadAllLines(settings_file)
            Dim line As String = raw.Split(";"c)(0).Trim()
            Dim p As Integer = line.IndexOf("="c)
            If p <= 0 Then Continue For
            Dim key As String = line.Substring(0, p).Trim().ToLowerInvariant()
            Dim value As String = line.Substring(p + 1).Trim()
            If key = "autocal_ms" Then
                autocal_ms = CInt(value)
            ElseIf key = "autocal_fail" Then
                autocal_fail = (value = "1")
            ElseIf key = "confirm_fail" Then
                confirm_fail = (value = "1")
            ElseIf key = "fw_stop_after" Then
                fw_stop_after = CInt(value)
            ElseIf key = "fixed" Then
                fixed.UnionWith(value.Split(","c).Select(Function(x) CInt(x)))
            ElseIf key = "uid" Then
                UID = value.Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(x) Convert.ToByte(x, 16)).ToArray()
            ElseIf key = "canfd" OrElse key = "clocks" Then
                Dim b() As Byte = value.Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(x) CByte(x)).ToArray()
                If key = "clocks" Then clocks = b Else b.CopyTo(canfd, 0)
            ElseIf key.StartsWith("window.") Then
                window(Convert.ToInt32(key.Substring(7), 16)) = CByte(Number(value))
            Else
                factory(CInt(key)) = CUShort(Number(value) And &HFFFF)
            End If
        Next
        flash = CType(factory.Clone(), UShort())
        flash_file = settings_file & ".flash"
        image_file = settings_file & ".image"
        If File.Exists(image_file) Then Image.AddRange(File.ReadAllBytes(image_file))
        If File.Exists(flash_file) Then
            Dim lines() As String = File.ReadAllLines(flash_file)
            Words(lines(0), flash)
            Words(lines(1), factory)
        End If
        Reset()
    End Sub

    Private Shared Function Number(s As String) As Long
        If s.StartsWith("0x", StringComparison.OrdinalIgnoreCase) Then Return Convert.ToInt64(s.Substring(2), 16)
        Return CLng(s)
    End Function

    Private Shared Sub Words(line As String, table() As UShort)
        Dim w() As String = line.Split(" "c)
        For i As Integer = 0 To table.Length - 1
            table(i) = Convert.ToUInt16(w(i), 16)
        Next
    End Sub

    Private Sub Keep()
        Dim f As String = String.Join(" ", flash.Select(Function(v) v.ToString("X4")))
        Dim d As String = String.Join(" ", factory.Select(Function(v) v.ToString("X4")))
        File.WriteAllLines(flash_file, {f, d})
    End Sub

    ''' <summary>
    ''' A restart: the registers come back from flash, and the servo takes its protocol, speed and
    ''' IDs from them.
    ''' </summary>
    Public Sub Reset()
        Reg = CType(flash.Clone(), UShort())
        factory_unlock = False
        unlock_step = 0
        Protocol = Reg(REG_PROTOCOL)
        SpeedKbps = Speeds(Math.Min(CInt(Reg(REG_CAN_SPEED)), Speeds.Length - 1))
        NodeID = Reg(REG_NODE_ID) Or (CUInt(Reg(REG_NODE_ID_H)) << 16)
        ServoID = CByte(Reg(REG_SERVO_ID) And &HFF)
    End Sub

    ''' <summary>
    ''' A register write; reset, save and defaults are commands, kept in no register.
    ''' </summary>
    Public Sub Write(addr As Integer, value As UShort)
        Dim unlocked As Boolean = (unlock_step = UnlockKeys.Length)
        If fixed.Contains(addr) OrElse addr < 0 OrElse addr >= Reg.Length Then Return
        Reg(addr) = value
        Select Case addr
            Case REG_RESET
                If value = 1 Then Reset()
            Case REG_SAVE
                If value = &HFFFF Then
                    flash = Saved()
                    Keep()
                ElseIf value = &HF0F AndAlso factory_unlock Then
                    flash = Saved()
                    factory = Saved()
                    Keep()
                ElseIf unlocked AndAlso value = &HF08 Then
                    pot_collect = True
                ElseIf unlocked AndAlso value = &HF03 Then
                    PotPoints.Clear()
                ElseIf unlocked AndAlso value = &HF09 Then
                    pot_collect = False
                End If
            Case REG_DEFAULTS
                If value = &HF0F Then
                    Reg = CType(factory.Clone(), UShort())
                    flash = CType(factory.Clone(), UShort())
                    Keep()
                End If
            Case REG_UNLOCK
                If value = &H7593 Then
                    boot = True
                    boot_id = Reg(&HF0) Or (CUInt(Reg(&HF2)) << 16)
                End If
                factory_unlock = (value = 20052) OrElse (factory_unlock AndAlso value = &H7934)
                If unlock_step < UnlockKeys.Length AndAlso value = UnlockKeys(unlock_step) Then
                    unlock_step += 1
                Else
                    unlock_step = If(value = UnlockKeys(0), 1, 0)
                End If
            Case REG_AUTO_CALIB
                If unlocked Then autocal_since = Now
            Case REG_TARGET_POSITION, REG_TARGET_TURNS
                ' The servo is at the commanded position at once.
                Reg(If(addr = REG_TARGET_POSITION, REG_POSITION, REG_TURNS)) = value
        End Select
    End Sub

    ''' <summary>
    ''' The registers as flash keeps them: the commands written last, the stream's pause and the
    ''' echo are no part of them.
    ''' </summary>
    Private Function Saved() As UShort()
        Dim f() As UShort = CType(Reg.Clone(), UShort())
        f(REG_RESET) = 0 : f(REG_DEFAULTS) = 0 : f(REG_SAVE) = 0 : f(REG_ECHO) = 0 : f(REG_STREAM_STATE) = 0
        Return f
    End Function

    Public Function Read(addr As Integer) As UShort
        If addr < 0 OrElse addr >= Reg.Length Then Return 0
        If addr = REG_AUTO_CALIB AndAlso autocal_ms > 0 AndAlso (Now - autocal_since).TotalMilliseconds >= autocal_ms Then
            ' Done: 0 when it has calibrated, FFFF when it has failed.
            autocal_since = Date.MaxValue
            Reg(addr) = If(autocal_fail, &HFFFFUS, 0US)
        End If
        If addr = REG_WINDOW Then
            ' The byte at the address written last to 248, with its complement above it; from 6000
            ' on, the bytes of the factory copy, low byte first.
            Dim b As Byte = 0
            Dim at As Integer = Reg(REG_WINDOW) - &H6000
            If at >= 0 AndAlso at < 2 * factory.Length Then
                b = CByte((factory(at \ 2) >> (8 * (at And 1))) And &HFF)
            Else
                window.TryGetValue(Reg(REG_WINDOW), b)
            End If
            Return CUShort(((Not b And &HFF) << 8) Or b)
        End If
        Return Reg(addr)
    End Function

    Private Function ForMe(sid As Integer) As Boolean
        Return sid = 0 OrElse sid = ServoID
    End Function

    ''' <summary>
    ''' A request's node ID (4 bytes at node_at) and servo ID (at servo_at) name this servo.
    ''' </summary>
    Private Function ForIDs(m As List(Of Byte), node_at As Integer, servo_at As Integer) As Boolean
        Return BitConverter.ToUInt32(m.ToArray(), node_at) = NodeID AndAlso ForMe(m(servo_at))
    End Function

    Private Shared Function U16(m As IList(Of Byte), at As Integer) As Integer
        Return m(at) + m(at + 1) * 256
    End Function

    Private Shared Sub Add16(r As List(Of Byte), v As Integer)
        r.Add(CByte(v And &HFF)) : r.Add(CByte((v >> 8) And &HFF))
    End Sub

    ''' <summary>
    ''' A field of a register: the bit byte holds its first bit in the low nibble and its width in
    ''' the high nibble, 0 for all 16.
    ''' </summary>
    Private Function GetField(addr As Integer, b As Byte) As Integer
        Dim width As Integer = If(b >> 4 = 0, 16, b >> 4)
        Return (Read(addr) >> (b And 15)) And ((1 << width) - 1)
    End Function

    Private Sub SetField(addr As Integer, b As Byte, v As Integer)
        Dim width As Integer = If(b >> 4 = 0, 16, b >> 4)
        Dim m As Integer = ((1 << width) - 1) << (b And 15)
        Write(addr, CUShort(((Read(addr) And Not m) Or ((v << (b And 15)) And m)) And &HFFFF))
    End Sub

    Private Shared Function Sum(d() As Byte, first As Integer, last As Integer) As Byte
        Dim s As Integer = 0
        For i As Integer = first To last
            s += d(i)
        Next
        Return CByte(s And &HFF)
    End Function

    ''' <summary>
    ''' One frame from the bus at the given bit rate; gives back the frames the servo answers with.
    ''' </summary>
    Public Function Receive(f As Frame, kbps As Integer) As List(Of Frame)
        Dim replies As New List(Of Frame)
        If kbps <> SpeedKbps Then Return replies
        Dim d() As Byte = f.Data
        ' A CAN-FD frame of more than 8 bytes starts with the length of its data.
        If d.Length > 8 Then d = d.Skip(1).Take(d(0)).ToArray()
        If boot Then
            If Not f.Ext AndAlso f.ID = boot_id Then Bootloader(d, replies)
            Return replies
        End If
        If (Not f.Ext AndAlso f.ID = LONG_REQUEST_ID) OrElse (f.Ext = (Protocol = 1) AndAlso f.ID = NodeID + 4UI) Then
            reply_long_id = If(f.ID = LONG_REQUEST_ID, LONG_REPLY_ID, NodeID + 5UI)
            reply_long_ext = f.Ext
            Dim msg As List(Of Byte) = LongFrame(d)
            If msg IsNot Nothing Then LongCommand(msg, replies)
            Return replies
        End If
        If Protocol = 2 Then
            ' DroneCAN: requests on one extended ID, "sid addr L H tail"; bit 7 of sid asks a read.
            If f.Ext AndAlso f.ID = DRONECAN_REQUEST_ID AndAlso d.Length = 5 AndAlso ForMe(d(0) And &H7F) Then
                If (d(0) And &H80) <> 0 Then
                    Dim v As UShort = Read(d(1))
                    replies.Add(New Frame(DRONECAN_REPLY_ID Or (NodeID And &H7FUI), True, {ServoID, d(1), CByte(v And &HFF), CByte(v >> 8)}))
                Else
                    Write(d(1), CUShort(d(2) Or (CInt(d(3)) << 8)))
                End If
            End If
            Return replies
        End If
        If f.Ext <> (Protocol = 1) OrElse (f.ID <> 0 AndAlso f.ID <> NodeID) OrElse d.Length < 4 Then Return replies
        If Not ForMe(d(1)) Then Return replies
        ' Replies go out on the node ID, the one ID that every reader of the program takes.
        Select Case d(0)
            Case &H96
                If d.Length = 5 AndAlso d(3) = 0 AndAlso d(4) = Sum(d, 1, 3) Then
                    Dim v As UShort = Read(d(2))
                    Dim r() As Byte = {&H69, ServoID, d(2), 2, CByte(v And &HFF), CByte(v >> 8), 0}
                    r(6) = Sum(r, 1, 5)
                    replies.Add(New Frame(NodeID, f.Ext, r))
                ElseIf d.Length = 7 AndAlso d(3) = 2 AndAlso d(6) = Sum(d, 1, 5) Then
                    Write(d(2), CUShort(d(4) Or (CInt(d(5)) << 8)))
                End If
            Case &H52 ' "R": two registers, answered by "V"
                replies.Add(TwoRegisters(d(2), d(3)))
            Case &H57 ' "W": two registers
                If d.Length = 8 Then
                    Write(d(2), CUShort(d(3) Or (CInt(d(4)) << 8)))
                    Write(d(5), CUShort(d(6) Or (CInt(d(7)) << 8)))
                End If
            Case &H67, &H6F, &H70 ' V1.2 by 16-bit address: "g" reads, "p" writes, "o" writes and reads; read back as "y"
                If d(0) <> &H67 AndAlso d.Length = 6 Then Write(U16(d, 2), CUShort(U16(d, 4)))
                If d(0) <> &H70 Then
                    Dim r As New List(Of Byte) From {&H79, ServoID, d(2), d(3)}
                    Add16(r, Read(U16(d, 2)))
                    replies.Add(New Frame(NodeID, f.Ext, r.ToArray()))
                End If
            Case &H47, &H4F, &H50 ' V1.2, two registers 1 to 64 apart: "G", "P", "O" likewise, read back as "Y"
                Dim a1 As Integer = d(2) + (d(3) And 3) * 256
                Dim a2 As Integer = a1 + (d(3) >> 2) + 1
                If d(0) <> &H47 AndAlso d.Length = 8 Then
                    Write(a1, CUShort(U16(d, 4)))
                    Write(a2, CUShort(U16(d, 6)))
                End If
                If d(0) <> &H50 Then
                    Dim r As New List(Of Byte) From {&H59, ServoID, d(2), d(3)}
                    Add16(r, Read(a1)) : Add16(r, Read(a2))
                    replies.Add(New Frame(NodeID, f.Ext, r.ToArray()))
                End If
        End Select
        Return replies
    End Function

    ''' <summary>
    ''' Two registers and their values in a "V" frame on the node ID.
    ''' </summary>
    Private Function TwoRegisters(a1 As Byte, a2 As Byte) As Frame
        Dim v1 As UShort = Read(a1), v2 As UShort = Read(a2)
        Return New Frame(NodeID, Protocol = 1, {&H56, ServoID, a1, CByte(v1 And &HFF), CByte(v1 >> 8), a2, CByte(v2 And &HFF), CByte(v2 >> 8)})
    End Function

    ''' <summary>
    ''' The stream, which the servo sends unasked on CAN 2.0A and 2.0B: while STREAM/MODE (48) is
    ''' on and 32 is 0 (the scan pauses it with 3 and sets 1 for the return of inactive units),
    ''' each STREAM/TIME (46) ms a "V" frame for each non-zero pair of stream addresses (226 to
    ''' 232, two 8-bit addresses a register). Gives the frames due now at the given bit rate.
    ''' </summary>
    Public Function Stream(kbps As Integer) As List(Of Frame)
        Dim frames As New List(Of Frame)
        If kbps <> SpeedKbps OrElse boot OrElse Protocol > 1 OrElse Reg(REG_STREAM_MODE) = 0 OrElse Reg(REG_STREAM_STATE) <> 0 Then Return frames
        If (Now - stream_sent).TotalMilliseconds < Reg(REG_STREAM_TIME) Then Return frames
        stream_sent = Now
        For r As Integer = REG_STREAM_ADDR To REG_STREAM_ADDR + 6 Step 2
            If Reg(r) <> 0 Then frames.Add(TwoRegisters(CByte(Reg(r) And &HFF), CByte(Reg(r) >> 8)))
        Next
        Return frames
    End Function

    ''' <summary>
    ''' One frame of a long message: data, then a control byte (bit 7 first frame, bit 6 last).
    ''' Gives the whole message once its last frame is in; one of several frames ends in a CRC16
    ''' of the message, low byte first.
    ''' </summary>
    Private Function LongFrame(d() As Byte) As List(Of Byte)
        If d.Length < 1 Then Return Nothing
        Dim ctrl As Byte = d(d.Length - 1)
        If (ctrl And &H80) <> 0 Then rx_long.Clear() : rx_frames = 0
        rx_long.AddRange(d.Take(d.Length - 1))
        rx_frames += 1
        If (ctrl And &H40) = 0 Then Return Nothing
        Dim msg As New List(Of Byte)(rx_long)
        If rx_frames > 1 Then
            If msg.Count < 2 Then Return Nothing
            Dim crc As UShort = New Crc16().crc16_array(&HFFFFUS, msg.ToArray(), 0, msg.Count - 2)
            If crc <> msg(msg.Count - 2) + msg(msg.Count - 1) * 256 Then Return Nothing
            msg.RemoveRange(msg.Count - 2, 2)
        End If
        Return msg
    End Function

    ''' <summary>
    ''' A long message back to the program on 2047 (or node ID + 5): 7 data bytes and a control
    ''' byte a frame, the toggle set in the first, a CRC16 after the data when it takes more than
    ''' one frame.
    ''' </summary>
    Private Sub LongReply(msg As List(Of Byte), replies As List(Of Frame))
        Dim data As New List(Of Byte)(msg)
        If data.Count > 7 Then
            Dim crc As UShort = New Crc16().crc16_array(&HFFFFUS, data.ToArray(), 0, data.Count)
            data.Add(CByte(crc And &HFF)) : data.Add(CByte(crc >> 8))
        End If
        Dim toggle As Boolean = True
        For i As Integer = 0 To data.Count - 1 Step 7
            Dim n As Integer = Math.Min(7, data.Count - i)
            Dim ctrl As Integer = tx_seq Or If(toggle, &H20, 0) Or If(i = 0, &H80, 0) Or If(i + n = data.Count, &H40, 0)
            replies.Add(New Frame(reply_long_id, reply_long_ext, data.Skip(i).Take(n).Concat({CByte(ctrl)}).ToArray()))
            toggle = Not toggle
        Next
        tx_seq = (tx_seq + 1) And &H1F
    End Sub

    Private Function IDs() As Byte()
        Return BitConverter.GetBytes(NodeID).Concat({ServoID}).ToArray()
    End Function

    ''' <summary>
    ''' "ZMSG", the node and servo ID, a level, then the text.
    ''' </summary>
    Private Sub Status(s As String, replies As List(Of Frame))
        LongReply(Text.Encoding.ASCII.GetBytes("ZMSG").Concat(IDs()).Concat({CByte(0)}).Concat(Text.Encoding.ASCII.GetBytes(s)).ToList(), replies)
    End Sub

    ''' <summary>
    ''' "ZGFL", the node and servo ID, the offset in 3 bytes, then the name of the file asked for.
    ''' </summary>
    Private Sub AskFile(at As Integer, replies As List(Of Frame))
        Dim r As List(Of Byte) = Text.Encoding.ASCII.GetBytes("ZGFL").Concat(IDs()).ToList()
        r.AddRange({CByte(at And &HFF), CByte((at >> 8) And &HFF), CByte((at >> 16) And &HFF), CByte(fw_name.Length)})
        r.AddRange(fw_name)
        LongReply(r, replies)
    End Sub

    Private Sub Keep_Image(data As IEnumerable(Of Byte))
        Image = New List(Of Byte)(data)
        File.WriteAllBytes(image_file, Image.ToArray())
    End Sub

    ''' <summary>
    ''' The bootloader's commands on its CAN ID. "IF" is answered with the info: CC when the image
    ''' is valid (else 0) and its first 32 bytes, in "q" frames of 6 bytes numbered from C0, then
    ''' "q" FF and the length.
    ''' </summary>
    Private Sub Bootloader(d() As Byte, replies As List(Of Frame))
        If d.Length < 2 Then Return
        Dim cmd As String = Text.Encoding.ASCII.GetString(d, 0, 2)
        Select Case cmd
            Case "IF"
                If boot_cut Then Return
                Dim info As New List(Of Byte) From {CByte(If(Image.Count >= 32, &HCC, 0))}
                info.AddRange(Image.Concat(New Byte(31) {}).Take(32))
                For i As Integer = 0 To info.Count - 1 Step 6
                    replies.Add(New Frame(boot_id, False, New Byte() {&H71, CByte(&HC0 + i \ 6)}.Concat(info.Skip(i).Take(6)).ToArray()))
                Next
                replies.Add(New Frame(boot_id, False, New Byte() {&H71, &HFF, CByte(info.Count), 0}))
            Case "ER"
                Image.Clear()
            Case "WB"
                fw_boot = New List(Of Byte)
                boot_cut = False
            Case "WD"
                If fw_boot Is Nothing OrElse boot_cut Then Return
                boot_cut = (fw_boot.Count >= fw_stop_after)
                If boot_cut Then Return
                fw_boot.AddRange(d.Skip(2))
                Image = New List(Of Byte)(fw_boot)
            Case "EX"
                If fw_boot IsNot Nothing Then Keep_Image(If(boot_cut, New List(Of Byte), fw_boot))
                fw_boot = Nothing
                boot_cut = False
                boot = False
                Reset()
        End Select
    End Sub

    Private Shared Function Starts(msg As List(Of Byte), cmd As String) As Boolean
        Return msg.Count >= cmd.Length AndAlso Text.Encoding.ASCII.GetString(msg.Take(cmd.Length).ToArray()) = cmd
    End Function

    Private Function SameUID(msg As List(Of Byte), at As Integer) As Boolean
        Return msg.Count >= at + 16 AndAlso msg.Skip(at).Take(16).SequenceEqual(UID)
    End Function

    Private Sub LongCommand(msg As List(Of Byte), replies As List(Of Frame))
        Dim r As New List(Of Byte)
        If Starts(msg, "ZUgK") AndAlso msg.Count >= 5 Then
            ' UID seek: a servo whose UID starts with the prefix tells its next 4 bytes.
            Dim prefix As List(Of Byte) = msg.Skip(5).ToList()
            If prefix.Count <= 12 AndAlso prefix.SequenceEqual(UID.Take(prefix.Count)) Then
                r.AddRange(Text.Encoding.ASCII.GetBytes("K")) : r.Add(msg(4))
                r.AddRange(UID.Skip(prefix.Count).Take(4))
            End If
        ElseIf Starts(msg, "ZU") AndAlso msg.Count >= 22 AndAlso "rwx".Contains(ChrW(msg(2))) AndAlso "12".Contains(ChrW(msg(3))) AndAlso SameUID(msg, 4) Then
            ' By UID (V1.3): r reads, w writes, x writes and reads one or two registers (the 1 or
            ' 2), 16-bit addresses after the UID with a value each to write; read back as "ZUv1" or
            ' "ZUv2", the UID, then address and value.
            Dim size As Integer = If(msg(2) = Asc("r"), 2, 4)
            If msg.Count = 20 + (msg(3) - Asc("0")) * size Then
                r.AddRange(Text.Encoding.ASCII.GetBytes("ZUv")) : r.Add(msg(3)) : r.AddRange(UID)
                For at As Integer = 20 To msg.Count - 1 Step size
                    If size = 4 Then Write(U16(msg, at), CUShort(U16(msg, at + 2)))
                    Add16(r, U16(msg, at)) : Add16(r, Read(U16(msg, at)))
                Next
                If msg(2) = Asc("w") Then r.Clear()
            End If
        ElseIf Starts(msg, "ZFWU") AndAlso msg.Count >= 13 AndAlso msg.Count = 13 + msg(12) AndAlso ForMe(msg(8)) Then
            ' An update in the application: it begins, then asks for the file from offset 0.
            fw_app = New Byte(msg(9) + msg(10) * 256 + msg(11) * 65536 - 1) {}
            fw_name = msg.Skip(13).ToArray()
            Status("(0000) Update: Begin", replies)
            AskFile(0, replies)
        ElseIf Starts(msg, "ZSDF") AndAlso msg.Count > 12 AndAlso ForMe(msg(8)) AndAlso fw_app IsNot Nothing Then
            ' A piece of the file: kept, then the next one is asked, or the image is checked and
            ' kept only when it checks out.
            Dim at As Integer = msg(9) + msg(10) * 256 + msg(11) * 65536
            Dim n As Integer = Math.Min(msg.Count - 12, fw_app.Length - at)
            msg.CopyTo(12, fw_app, at, n)
            If at + n > fw_stop_after Then Return
            If at + n < fw_app.Length Then
                AskFile(at + n, replies)
            Else
                Status("(0001) App image checking", replies)
                Dim app() As Byte = AppImage(fw_app)
                fw_app = Nothing
                If app Is Nothing Then
                    Status("(e011) Error: invalid app image", replies)
                    Return
                End If
                Status("(0010) Valid app image", replies)
                Keep_Image(app)
                Status("(0999) Update: Done", replies)
            End If
        ElseIf Starts(msg, "ZPST") AndAlso msg.Count = 11 AndAlso ForMe(msg(8)) Then
            ' A calibration point: the position, with the pot's reading there.
            If pot_collect Then
                Dim p As Integer = msg(9) Or (CInt(msg(10)) << 8)
                If p >= 32768 Then p -= 65536
                PotPoints.Add({CUShort(p And &HFFFF), CUShort(Math.Max(0, Math.Min(4095, (p + 8192) * 4095 \ 16384)))})
            End If
        ElseIf Starts(msg, "ZPGS") AndAlso msg.Count = 13 AndAlso ForMe(msg(8)) Then
            ' The pot points from a start index: "ZPVS", node, servo ID, start, count, then P and V.
            Dim first As Integer = msg(9) + msg(10) * 256
            Dim items = PotPoints.Skip(first).Take(msg(11) + msg(12) * 256).ToList()
            r.AddRange(Text.Encoding.ASCII.GetBytes("ZPVS")) : r.AddRange(BitConverter.GetBytes(NodeID)) : r.Add(ServoID)
            r.AddRange({msg(9), msg(10), CByte(items.Count And &HFF), CByte(items.Count >> 8)})
            For Each pv As UShort() In items
                r.AddRange(BitConverter.GetBytes(pv(0))) : r.AddRange(BitConverter.GetBytes(pv(1)))
            Next
        ElseIf Starts(msg, "ZIDS") AndAlso msg.Count >= 24 AndAlso msg.Count <= 26 AndAlso SameUID(msg, 4) Then
            ' New IDs for the servo with this UID, at once: the node ID, then the servo ID and the
            ' protocol where they are given.
            NodeID = BitConverter.ToUInt32(msg.ToArray(), 20)
            Reg(REG_NODE_ID) = CUShort(NodeID And &HFFFF) : Reg(REG_NODE_ID_H) = CUShort(NodeID >> 16)
            If msg.Count >= 25 Then ServoID = msg(24) : Reg(REG_SERVO_ID) = msg(24)
            If msg.Count = 26 Then Protocol = msg(25) : Reg(REG_PROTOCOL) = msg(25)
        ElseIf Starts(msg, "ZGUu") AndAlso msg.Count = 9 AndAlso ForIDs(msg, 4, 8) Then
            ' The UID by IDs (V1.1): "ZUID", the UID, the IDs and the protocol.
            r.AddRange(Text.Encoding.ASCII.GetBytes("ZUID")) : r.AddRange(UID) : r.AddRange(IDs()) : r.Add(CByte(Protocol))
        ElseIf (Starts(msg, "ZUAL") AndAlso msg.Count = 4) OrElse (Starts(msg, "ZUGD") AndAlso msg.Count = 9 AndAlso ForIDs(msg, 4, 8)) Then
            ' The UID (V1.3) of every servo, or by IDs: "ZUVD", the UID and the IDs.
            r.AddRange(Text.Encoding.ASCII.GetBytes("ZUVD")) : r.AddRange(UID) : r.AddRange(IDs())
        ElseIf (Starts(msg, "ZGuu") OrElse Starts(msg, "ZSuu") OrElse Starts(msg, "ZXuu") OrElse Starts(msg, "ZGid") OrElse Starts(msg, "ZSid") OrElse Starts(msg, "ZXid")) AndAlso msg.Count >= 11 Then
            ' A register field (V1.1) by UID or by IDs, an 8-bit address and the bit byte: G reads,
            ' S writes, X writes and reads; read back as "ZRuu" or "ZRid".
            Dim byUID As Boolean = (msg(2) = Asc("u"))
            Dim at As Integer = If(byUID, 20, 9)
            If msg.Count = at + If(msg(1) = Asc("G"), 2, 4) AndAlso If(byUID, SameUID(msg, 4), ForIDs(msg, 4, 8)) Then
                If msg(1) <> Asc("G") Then SetField(msg(at), msg(at + 1), U16(msg, at + 2))
                r.AddRange(Text.Encoding.ASCII.GetBytes(If(byUID, "ZRuu", "ZRid"))) : r.AddRange(If(byUID, UID, IDs()))
                r.AddRange({msg(at), msg(at + 1)}) : Add16(r, GetField(msg(at), msg(at + 1)))
                If msg(1) = Asc("S") Then r.Clear()
            End If
        ElseIf msg.Count >= 6 AndAlso (Starts(msg, "ZK") OrElse Starts(msg, "Zk")) AndAlso "RWX".Contains(ChrW(msg(2))) AndAlso "12".Contains(ChrW(msg(3))) AndAlso ForMe(msg(4)) Then
            ' A list of registers, V1.5 ("ZK") and V2.2 ("Zk"): R reads, W writes, X writes and
            ' reads; 8-bit (1) or 16-bit (2) addresses after the servo ID and a count (for "Zk" with
            ' the mode in its top two bits), a value each to write; read back as "ZKV" or "ZkV".
            Dim w As Integer = msg(3) - Asc("0")
            Dim size As Integer = w + If(msg(2) = Asc("R"), 0, 2)
            Dim n As Integer = msg(5) And &H3F
            If msg.Count = 6 + n * size Then
                r.AddRange({msg(0), msg(1), CByte(Asc("V")), msg(3), ServoID, msg(5)})
                For at As Integer = 6 To msg.Count - 1 Step size
                    Dim a As Integer = If(w = 1, msg(at), U16(msg, at))
                    If size > w Then Write(a, CUShort(U16(msg, at + w)))
                    r.AddRange(msg.Skip(at).Take(w)) : Add16(r, Read(a))
                Next
                If msg(2) = Asc("W") Then r.Clear()
            End If
        ElseIf msg.Count >= 10 AndAlso (Starts(msg, "ZZTr") OrElse Starts(msg, "ZZTR") OrElse (Starts(msg, "Zb") AndAlso "RWX".Contains(ChrW(msg(2))) AndAlso "iu".Contains(ChrW(msg(3))))) Then
            ' A list of registers, V1.9 ("ZZTr" by IDs, "ZZTR" by UID, reads only) and V2.1 ("Zb"
            ' R, W or X, then "i" by IDs or "u" by UID, with a bit byte a record): 16-bit addresses
            ' after a count byte (the mode in its top two bits), a value each to write; read back as
            ' "ZZTv"/"ZZTV" with the value's length, 2, or as "ZbVi"/"ZbVu" with the bit byte.
            Dim fZb As Boolean = (msg(1) = Asc("b"))
            Dim byUID As Boolean = (msg(3) = Asc("R") OrElse msg(3) = Asc("u"))
            Dim at As Integer = If(byUID, 20, 9)
            Dim size As Integer = If(fZb, 3, 2) + If(fZb AndAlso msg(2) <> Asc("R"), 2, 0)
            If msg.Count > at AndAlso msg.Count = at + 1 + (msg(at) And &H3F) * size AndAlso If(byUID, SameUID(msg, 4), ForIDs(msg, 4, 8)) Then
                r.AddRange(Text.Encoding.ASCII.GetBytes(If(fZb, "ZbV" & ChrW(msg(3)), If(byUID, "ZZTV", "ZZTv"))))
                r.AddRange(If(byUID, UID, IDs())) : r.Add(msg(at))
                For p As Integer = at + 1 To msg.Count - 1 Step size
                    Dim b As Byte = If(fZb, msg(p + 2), CByte(0))
                    If size = 5 Then SetField(U16(msg, p), b, U16(msg, p + 3))
                    Add16(r, U16(msg, p)) : r.Add(If(fZb, b, CByte(2))) : Add16(r, GetField(U16(msg, p), b))
                Next
                If msg(2) = Asc("W") Then r.Clear()
            End If
        ElseIf Starts(msg, "Zc") AndAlso msg.Count >= 9 AndAlso ForIDs(msg, 5, 4) Then
            ' The CAN-FD settings, the servo ID before the node ID: "ZcGL" asks the clocks,
            ' answered "ZrRL"; "ZcGP" asks the settings, "ZcSP" sets them and "ZcSE" the enable
            ' flag, answered "ZrRP" with the settings; "ZcCP" confirms them, answered "ZrRC" with
            ' the return flag, 0 once they are kept.
            Dim ids() As Byte = {ServoID}.Concat(BitConverter.GetBytes(NodeID)).ToArray()
            Dim cmd As String = Text.Encoding.ASCII.GetString(msg.ToArray(), 0, 4)
            If cmd = "ZcSP" AndAlso msg.Count = 20 Then msg.CopyTo(9, canfd, 0, 11)
            If cmd = "ZcSE" AndAlso msg.Count = 10 Then canfd(9) = msg(9)
            If cmd = "ZcCP" AndAlso Not confirm_fail Then canfd(10) = 0
            If cmd = "ZcGL" Then
                r.AddRange(Text.Encoding.ASCII.GetBytes("ZrRL")) : r.AddRange(ids) : r.Add(CByte(clocks.Length)) : r.AddRange(clocks)
            ElseIf cmd = "ZcGP" OrElse cmd = "ZcSP" OrElse cmd = "ZcSE" Then
                r.AddRange(Text.Encoding.ASCII.GetBytes("ZrRP")) : r.AddRange(ids) : r.AddRange(canfd)
            ElseIf cmd = "ZcCP" Then
                r.AddRange(Text.Encoding.ASCII.GetBytes("ZrRC")) : r.AddRange(ids) : r.Add(canfd(10))
            End If
        End If
        If r.Count > 0 Then LongReply(r, replies)
    End Sub

    ''' <summary>
    ''' The application image in a file received, checked as the program checks an .xhy: an
    ''' 11-byte tag ending in its format (003 or 004), "Y", the length of the info block (32 or
    ''' more) and the block, the length of the image (256 or more, up to the hash) and the image,
    ''' then a SHA-256 of all that. The file is the image itself or holds it after "APP:". Nothing
    ''' when no image checks out.
    ''' </summary>
    Private Shared Function AppImage(f() As Byte) As Byte()
        Dim s As String = Text.Encoding.ASCII.GetString(f)
        Dim app_at As Integer = s.IndexOf("APP:", StringComparison.Ordinal)
        For start As Integer = 0 To f.Length - 50
            If start > 0 AndAlso (app_at < 0 OrElse start < app_at) Then Continue For
            Dim tag As String = s.Substring(start + 8, 4)
            If tag <> "003Y" AndAlso tag <> "004Y" Then Continue For
            Dim info As Integer = U16(f, start + 12)
            Dim at As Integer = start + 14 + info
            If info < 32 OrElse at + 4 > f.Length Then Continue For
            Dim n As Integer = BitConverter.ToInt32(f, at)
            If n < 256 OrElse n < f.Length - at - 4 - 32 OrElse at + 4 + n > f.Length Then Continue For
            Dim hash() As Byte = Security.Cryptography.SHA256.Create().ComputeHash(f, start, f.Length - start - 32)
            If hash.SequenceEqual(f.Skip(f.Length - 32)) Then Return f.Skip(at + 4).Take(n).ToArray()
        Next
        Return Nothing
    End Function
End Class
