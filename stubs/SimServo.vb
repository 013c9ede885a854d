' Stand-in for a servo on the CAN bus, a device that can't be had here; both adapter stand-ins
' (the serial adapter program and the PCANBasic channel) put one of these on their bus. It keeps a
' register table (one UShort an address) preset from a small settings file, answers the requests
' the program sends on its own protocol, speed and node ID, and keeps its flash copy in a file, so
' that a saved value survives a reset and a restart.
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

    Public Const REG_SERVO_ID As Integer = 50
    Public Const REG_CAN_SPEED As Integer = 56
    Public Const REG_NODE_ID As Integer = 62
    Public Const REG_RESET As Integer = 70
    Public Const REG_PROTOCOL As Integer = 106
    Public Const REG_DEFAULTS As Integer = 110
    Public Const REG_SAVE As Integer = 112
    Public Const REG_UNLOCK As Integer = 114
    Public Const REG_AUTO_CALIB As Integer = 169
    Public Const REG_ECHO As Integer = 198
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
    ' fw_stop_after the servo stops answering once it holds that many bytes of a new image.
    Private Image As New List(Of Byte)
    Private image_file As String
    Private fw_stop_after As Integer = Integer.MaxValue
    Private fw_new() As Byte
    Private fw_name() As Byte
    Private boot As Boolean
    Private boot_id As UInteger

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
            ElseIf key = "fw_stop_after" Then
                fw_stop_after = CInt(value)
            ElseIf key = "fixed" Then
                fixed.UnionWith(value.Split(","c).Select(Function(x) CInt(x)))
            ElseIf key = "uid" Then
                UID = value.Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(x) Convert.ToByte(x, 16)).ToArray()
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
        NodeID = Reg(REG_NODE_ID)
        ServoID = CByte(Reg(REG_SERVO_ID) And &HFF)
    End Sub

    ''' <summary>
    ''' A register write; reset, save and defaults are commands, kept in no register.
    ''' </summary>
    Public Sub Write(addr As Integer, value As UShort)
        Dim unlocked As Boolean = (unlock_step = UnlockKeys.Length)
        If fixed.Contains(addr) Then Return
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
        End Select
    End Sub

    ''' <summary>
    ''' The registers as flash keeps them: the commands written last and the echo are no part of
    ''' them.
    ''' </summary>
    Private Function Saved() As UShort()
        Dim f() As UShort = CType(Reg.Clone(), UShort())
        f(REG_RESET) = 0 : f(REG_DEFAULTS) = 0 : f(REG_SAVE) = 0 : f(REG_ECHO) = 0
        Return f
    End Function

    Public Function Read(addr As Integer) As UShort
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
        If boot Then
            If Not f.Ext AndAlso f.ID = boot_id Then Bootloader(d, replies)
            Return replies
        End If
        If Not f.Ext AndAlso f.ID = LONG_REQUEST_ID Then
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
                Dim v1 As UShort = Read(d(2)), v2 As UShort = Read(d(3))
                replies.Add(New Frame(NodeID, f.Ext, {&H56, ServoID, d(2), CByte(v1 And &HFF), CByte(v1 >> 8), d(3), CByte(v2 And &HFF), CByte(v2 >> 8)}))
            Case &H57 ' "W": two registers
                If d.Length = 8 Then
                    Write(d(2), CUShort(d(3) Or (CInt(d(4)) << 8)))
                    Write(d(5), CUShort(d(6) Or (CInt(d(7)) << 8)))
                End If
        End Select
        Return replies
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
    ''' A long message back to the program on ID 2047: 7 data bytes and a control byte a frame,
    ''' the toggle set in the first, a CRC16 after the data when it takes more than one frame.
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
            replies.Add(New Frame(LONG_REPLY_ID, False, data.Skip(i).Take(n).Concat({CByte(ctrl)}).ToArray()))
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
                If fw_new IsNot Nothing AndAlso fw_new.Length >= fw_stop_after Then Return
                Dim info As New List(Of Byte) From {CByte(If(Image.Count >= 32, &HCC, 0))}
                info.AddRange(Image.Concat(New Byte(31) {}).Take(32))
                For i As Integer = 0 To info.Count - 1 Step 6
                    replies.Add(New Frame(boot_id, False, New Byte() {&H71, CByte(&HC0 + i \ 6)}.Concat(info.Skip(i).Take(6)).ToArray()))
                Next
                replies.Add(New Frame(boot_id, False, New Byte() {&H71, &HFF, CByte(info.Count), 0}))
            Case "ER"
                Image.Clear()
            Case "WB"
                fw_new = New Byte() {}
            Case "WD"
                If fw_new Is Nothing OrElse fw_new.Length >= fw_stop_after Then Return
                fw_new = fw_new.Concat(d.Skip(2)).ToArray()
                Image = New List(Of Byte)(fw_new)
            Case "EX"
                If fw_new IsNot Nothing Then Keep_Image(fw_new)
                fw_new = Nothing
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
        ElseIf Starts(msg, "ZUr2") AndAlso msg.Count = 24 AndAlso SameUID(msg, 4) Then
            ' Two registers of the servo with this UID: "ZUv2", the UID, address and value twice.
            r.AddRange(Text.Encoding.ASCII.GetBytes("ZUv2")) : r.AddRange(UID)
            For Each at As Integer In {20, 22}
                Dim a As Integer = msg(at) + msg(at + 1) * 256
                Dim v As UShort = Read(a)
                r.AddRange({msg(at), msg(at + 1), CByte(v And &HFF), CByte(v >> 8)})
            Next
        ElseIf Starts(msg, "ZFWU") AndAlso msg.Count >= 13 AndAlso msg.Count = 13 + msg(12) AndAlso ForMe(msg(8)) Then
            ' An update in the application: it begins, then asks for the file from offset 0.
            fw_new = New Byte(msg(9) + msg(10) * 256 + msg(11) * 65536 - 1) {}
            fw_name = msg.Skip(13).ToArray()
            Status("(0000) Update: Begin", replies)
            AskFile(0, replies)
        ElseIf Starts(msg, "ZSDF") AndAlso msg.Count > 12 AndAlso ForMe(msg(8)) AndAlso fw_new IsNot Nothing Then
            ' A piece of the file: kept, then the next one is asked, or the image is checked.
            Dim at As Integer = msg(9) + msg(10) * 256 + msg(11) * 65536
            Dim n As Integer = Math.Min(msg.Count - 12, fw_new.Length - at)
            msg.CopyTo(12, fw_new, at, n)
            If at + n > fw_stop_after Then Return
            If at + n < fw_new.Length Then
                AskFile(at + n, replies)
            Else
                Status("(0001) App image checking", replies)
                Status("(0010) Valid app image", replies)
                Keep_Image(fw_new)
                fw_new = Nothing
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
        End If
        If r.Count > 0 Then LongReply(r, replies)
    End Sub
End Class
