''' <summary>
''' Holds the global transport switches and CanMsgC, the frame type both transports share. One
''' transport writes through frmMain's XSerialPort and the other through frmPeakCAN. CanMsgC packs
''' the identifier and three flags into CAN_ID: bits 0-28 hold the identifier, bit 29 is BRS, bit 30
''' is FD, and bit 31 selects a 29-bit (B) rather than an 11-bit (A) identifier. Outgoing frames
''' pass through WriteCANpacket to each enabled transport. Reception is staged: scan_begin drains
''' the serial port into a c_read_dpc_can buffer, then scan_loop is called repeatedly, each call
''' placing at most one frame in cbuf.Msg.
''' </summary>
Public Module modCAN
    Public g_dpc_version As Long = 0
    ''' <summary>
    ''' Both switches can be set at once. WriteCANpacket then sends on both, but Setup_Can_Speed
    ''' checks g_ok_peak first and never reaches the serial port.
    ''' </summary>
    Public g_ok_can As Boolean = False
    Public g_ok_peak As Boolean = False

    Public g_FDBRS_overide As Boolean = False
    Public f_FD_over As Boolean = False
    Public f_BRS_over As Boolean = False

    Public g_CAN_ID_override As Boolean = False
    Public v_CAN_ID_over As Long = 0

    Public g_B_override As Boolean = False
    Public f_B_over As Boolean = False

    Public g_Short_Long_override As Boolean = False
    Public v_Short_Long_over As Integer = 0

    Public g_protocol_auto_test As Boolean = False

    Public g_dpc_can As New c_scan_paring
    Public s_list_all As New c_list_id

    ''' <summary>
    ''' Reads and discards every byte already waiting on the serial port. It does nothing unless the
    ''' serial transport is enabled, and a read exception simply ends the drain.
    ''' </summary>
    Public Sub Clear_Comm()
        If g_ok_can = False Then Exit Sub
        Try
            With frmMain.XSerialPort
                While (.BytesToRead > 0)
                    Dim Tmp As Byte = .ReadByte()
                End While
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' When both transports are on, Peak is written before the serial port. The send log entry is
    ''' added whenever LogSendRecv is set, even if neither transport flag is on.
    ''' </summary>
    Public Sub WriteCANpacket(ByVal packet As CanMsgC)
        With packet
            If g_ok_peak = True Then
                Call frmPeakCAN.WritePacketFD(packet)
            End If
            If g_ok_can = True Then
                Call frmMain.Send_Raw_Message(packet)
            End If
        End With
        If LogSendRecv Then Call g_multi_packet.add_can_data(packet, "SEND: ")
    End Sub

    Public Class CanMsgC
        Public CAN_ID As ULong = 0
        Public CAN_DATA() As Byte
        Public CAN_LEN As Integer = 0

        Public fRemote As Boolean = False
        Public fLong As Boolean = False

        Sub New()
            Call Init()
        End Sub

        ''' <summary>
        ''' Sizes CAN_DATA to 64 bytes, the largest CAN FD payload. Callers that assign CAN_DATA
        ''' directly replace this buffer and must set CAN_LEN themselves.
        ''' </summary>
        Public Sub Init()
            ReDim CAN_DATA(63)
            For i As Integer = 0 To CAN_DATA.Count - 1
                CAN_DATA(i) = 0
            Next
            CAN_LEN = 0
            CAN_ID = 0
            fRemote = False
            fLong = False
        End Sub
        ''' <summary>
        ''' When CAN_DATA is full, the index exception is caught before CAN_LEN is incremented.
        ''' Extra bytes are therefore dropped and CAN_LEN stays at the array length.
        ''' </summary>
        Public Sub Add(ByVal D As Byte)
            Try
                CAN_DATA(CAN_LEN) = D
                CAN_LEN += 1
            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' If CByte throws for a character code outside 0-255, the catch ends the loop and the rest
        ''' of the string is dropped.
        ''' </summary>
        Public Sub Add(ByVal S As String)
            Try
                For i As Integer = 0 To S.Length - 1
                    Add(CByte(Asc(S(i))))
                Next
            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' Replaces bits 0-28 and keeps the B/FD/BRS bits, so SetID and the flag setters can be
        ''' called in any order. id is ORed in unmasked, so it must fit in 29 bits; a wider value
        ''' would also set flag bits.
        ''' </summary>
        Public Sub SetID(ByVal id As ULong)
            CAN_ID = CAN_ID And &HFFFFFFFFE0000000UL
            CAN_ID = CAN_ID Or id
        End Sub
        Public Sub SetB(ByVal fB As Boolean)
            If (fB = True) Then
                CAN_ID = CAN_ID Or &H80000000UL
            Else
                CAN_ID = CAN_ID And &HFFFFFFFF7FFFFFFFUL
            End If
        End Sub
        Public Sub SetFD(ByVal f As Boolean)
            If (f) Then
                CAN_ID = CAN_ID Or &H40000000UL
            Else
                CAN_ID = CAN_ID And &HFFFFFFFFBFFFFFFFUL
            End If
        End Sub
        Public Sub SetBRS(ByVal f As Boolean)
            If (f) Then
                CAN_ID = CAN_ID Or &H20000000UL
            Else
                CAN_ID = CAN_ID And &HFFFFFFFFDFFFFFFFUL
            End If
        End Sub

        Public Function getB() As Boolean
            Return (CAN_ID And &H80000000UL) = &H80000000UL
        End Function
        Public Function getFD() As Boolean
            Return (CAN_ID And &H40000000UL) = &H40000000UL
        End Function
        Public Function getBRS() As Boolean
            Return (CAN_ID And &H20000000UL) = &H20000000UL
        End Function

        ''' <summary>
        ''' The B bit picks the mask. With CAN_ID = &amp;H800007FE the result is &amp;H7FE, while a
        ''' standard frame holding &amp;H1234 yields &amp;H234.
        ''' </summary>
        Public Function getID() As Long
            If getB() Then
                Return CLng(CAN_ID And &H1FFFFFFFUL)
            Else
                Return CLng(CAN_ID And &H7FFUL)
            End If
        End Function

        ''' <summary>
        ''' BRS is shown only together with FD. The identifier is printed as 8 hex digits for B and
        ''' 3 for A, and in the bracketed text column any byte outside 32-126 becomes a dot.
        ''' </summary>
        Public Function get_string() As String
            Dim S As String = ""
            Dim S1 As String = ""
            If (CAN_ID And &H40000000UL) <> 0 Then
                If (CAN_ID And &H20000000UL) <> 0 Then
                    S += "(FD/BRS) "
                Else
                    S += "(FD) "
                End If
            Else
                S += "(CAN) "
            End If

            If getB() Then
                S += "B:"
                S += (CAN_ID And &H1FFFFFFFUL).ToString("X8")
            Else
                S += "A:"
                S += (CAN_ID And &H7FFUL).ToString("X3")
            End If

            For i As Integer = 0 To CAN_LEN - 1
                Dim D As Byte = CAN_DATA(i)
                S += " " + Hex2(D)
                If (D >= 32) And (D < 127) Then
                    S1 += Chr(D)
                Else
                    S1 += "."
                End If
            Next
            Return S + " [" + S1 + "]"
        End Function
    End Class

    ''' <summary>
    ''' Rounds a payload length up to its CAN FD DLC code: lengths 0-8 map to themselves, and 12,
    ''' 16, 20, 24, 32, 48 and 64 bytes map to 9-15. For example, 10 gives 9, 33 gives 14, and
    ''' anything over 48 gives 15.
    ''' </summary>
    Public Function GetDLCfromLength(ByVal length As Integer) As Integer
        If length <= 8 Then Return length
        If length <= 12 Then Return 9
        If length <= 16 Then Return 10
        If length <= 20 Then Return 11
        If length <= 24 Then Return 12
        If length <= 32 Then Return 13
        If length <= 48 Then Return 14
        Return 15
    End Function

    ''' <summary>
    ''' Reads exactly the count BytesToRead reports at entry, so later bytes wait for the next call.
    ''' A count of 0 gives an empty array. Nothing is returned for a missing or closed port, or when
    ''' an exception escapes the loop.
    ''' </summary>
    Public Function get_serial_recv_all_data(ByRef ser As IO.Ports.SerialPort) As Byte()
        Dim N As Integer = 0
        Dim V As Integer = 0

        Try
            If (ser Is Nothing) Then GoTo skip
            If ser.IsOpen = False Then GoTo skip

            With ser
                N = .BytesToRead

                Dim b_ret(N - 1) As Byte
                For i As Integer = 0 To (N - 1)

                    ' Reset for each byte, so a failed ReadByte stores 0 in that slot rather than
                    ' the previous value.
                    V = 0
                    Try
                        V = .ReadByte()
                    Catch ex As Exception

                    End Try
                    b_ret(i) = V
                Next
                Return b_ret
            End With

        Catch ex As Exception

        End Try
skip:
        Return Nothing

    End Function
    ''' <summary>
    ''' Peak frames are not touched here; they are read one at a time in scan_loop. Serial bytes are
    ''' optionally logged as hex plus printable text, then passed to cbuf.add_data.
    ''' </summary>
    Public Sub scan_begin(ByRef cbuf As c_read_dpc_can, ByRef ser As IO.Ports.SerialPort)
        If (g_ok_peak) Then
            'PeakCAN RCV
        End If
        If (g_ok_can) Then
            'CAN RCV
            If ser.IsOpen = True Then
                Dim b_data() As Byte = get_serial_recv_all_data(ser)
                If LogDPCRecv Then
                    If (b_data Is Nothing) Then
                    Else
                        If (b_data.Count > 0) Then
                            Dim S As String = ""
                            Dim S1 As String = ""
                            For i As Integer = 0 To (b_data.Count - 1)
                                Dim V As Integer = b_data(i)
                                S += Hex2(V) + " "
                                If (V >= 32) And (V < 127) Then
                                    S1 += Chr(V)
                                Else
                                    S1 += "."
                                End If
                            Next
                            add_sys_log("DPC [r]: " + S + "[" + S1 + "]")
                        End If
                    End If
                End If
                cbuf.add_data(b_data)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True when cbuf.Msg holds a frame. The serial loop calls get_packet at each index
    ''' from recv_get_index toward recv_put_index and stops at the first call that sets fMsg, so
    ''' callers keep calling until it returns False.
    ''' </summary>
    Public Function scan_loop(ByRef cbuf As c_read_dpc_can) As Boolean
        Dim fRet As Boolean = False

        If (g_ok_peak) Then
            Dim can_msg As CanMsgC
            can_msg = frmPeakCAN.read_packet()
            If (can_msg Is Nothing) Then
            Else
                cbuf.Msg = can_msg
                cbuf.fMsg = True
                fRet = True
            End If
        End If

        If (g_ok_can) Then
            While (cbuf.recv_get_index <> cbuf.recv_put_index)
                cbuf.get_packet()
                ' The loop ends only if next_index moves recv_get_index toward recv_put_index.
                cbuf.next_index(cbuf.recv_get_index)
                If (cbuf.fMsg) Then
                    fRet = True
                    Exit While
                End If
            End While
        End If
        Return fRet
    End Function

    Public Sub scan_end(ByRef cbuf As c_read_dpc_can)

    End Sub

    ''' <summary>
    ''' When g_ok_peak is set, its result is returned and the serial port is left unconfigured. The
    ''' serial path always reports True and passes 0 as the third argument.
    ''' </summary>
    Public Function Setup_Can_Speed(ByVal i As Integer) As Boolean
        If (g_ok_peak) Then
            If (Init_Peak_Speed(i) = True) Then
                Return True
            End If
            Return False
        End If
        If (g_ok_can) Then
            With frmMain
                SET_CAN_SPEED_SAMPLE_POINT(.XSerialPort, i, 0)
                Return True
            End With
        End If
        Return False
    End Function

End Module
