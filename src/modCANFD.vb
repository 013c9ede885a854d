''' <summary>
''' Computes CAN bit timing from a clock and segment counts, and builds a configuration command
''' frame. GetBaudrate is pure arithmetic. Send_CANFD_Confirm packs a fixed header and two
''' identifiers into a frame and passes it to SendMultipacket1.
''' </summary>
Module modCANFD
    Public g_CANFD_auto_confirm As Integer = 0

    Public g_read_exist As Boolean = False
    Public g_read_CLK As Integer = 0
    Public g_read_Npre As Integer = 0
    Public g_read_NQ1 As Integer = 0
    Public g_read_NQ2 As Integer = 0
    Public g_read_Dpre As Integer = 0
    Public g_read_DQ1 As Integer = 0
    Public g_read_DQ2 As Integer = 0
    Public g_read_WaitTime As Integer = 0
    Public g_read_fEnable As Boolean = False
    Public g_read_fReturn As Boolean = False

    ''' <summary>
    ''' CLK is in MHz, and one bit spans Pre * (1 + Q1 + Q2) clock periods. With CLK 80, Pre 2, Q1
    ''' 31 and Q2 8, each quantum is 25 ns and each bit 1000 ns, giving Baudrate 1000 (kbit/s) and
    ''' SamplePoint (1+31)/40*100 = 80. Any exception leaves both outputs at 0.
    ''' </summary>
    Public Sub GetBaudrate(ByRef Baudrate As Integer, ByRef SamplePoint As Double, ByVal CLK As Integer, ByVal Pre As Integer, _
                           ByVal Q1 As Integer, ByVal Q2 As Integer)
        Dim RetBaudrate As Integer = 0
        Dim RetSamplePoint As Double = 0
        Try
            Dim f_main As Double = CLK * 1000 * 1000
            Dim T_main As Double = 1 / f_main
            Dim t_pre As Double = T_main * Pre
            Dim t_1 As Double = t_pre * Q1
            Dim t_2 As Double = t_pre * Q2
            Dim t_total As Double = t_pre + t_1 + t_2
            Dim f_baud As Double = 1 / t_total

            Dim dBaudrate As Double = (1 + Q1) / (1 + Q1 + Q2) * 100
            Dim iBaudrate As Integer = f_baud / 1000
            RetBaudrate = iBaudrate
            RetSamplePoint = dBaudrate
        Catch ex As Exception

        End Try
        Baudrate = RetBaudrate
        SamplePoint = RetSamplePoint
    End Sub


    ''' <summary>
    ''' Sends 'Z', 'c', 'C', 'P', the low byte of id1, then id2 as four bytes lowest first, so id2
    ''' &amp;H12345678 gives 78 56 34 12. The array has 10 slots but CAN_LEN is 9, so only those
    ''' nine bytes go out. The frame uses standard identifier &amp;H7FE with fLong set, and FD plus
    ''' BRS only when fFDBRS is True.
    ''' </summary>
    Public Sub Send_CANFD_Confirm(ByVal id2 As Long, ByVal id1 As Long, ByVal fFDBRS As Boolean)
        Dim d_command(9) As Byte
        Dim inext As Integer = 0
        d_command(inext) = Asc("Z")
        inext += 1
        d_command(inext) = Asc("c")
        inext += 1
        d_command(inext) = Asc("C")
        inext += 1
        d_command(inext) = Asc("P")
        inext += 1
        d_command(inext) = id1 And &HFF
        inext += 1
        d_command(inext) = id2 And &HFF
        inext += 1
        d_command(inext) = (id2 \ 256) And &HFF
        inext += 1
        d_command(inext) = (id2 \ 256 \ 256) And &HFF
        inext += 1
        d_command(inext) = (id2 \ 256 \ 256 \ 256) And &HFF
        inext += 1
        Dim p As New modCAN.CanMsgC
        p.CAN_DATA = d_command
        p.CAN_LEN = inext
        p.SetID(&H7FE)
        p.fLong = True
        If (fFDBRS) Then
            p.SetFD(True)
            p.SetBRS(True)
        End If
        Call SendMultipacket1(p)
    End Sub
End Module
