' Handles form events for a device on the serial port XSerialPort. It polls and configures a DPC
' unit, runs a trim-and-zero calibration, runs a PWM sweep test and sends LCD parameter registers.
' Trim and zero runs in stages: start arms a timer, each tick sends a position read until
' g_trim_position_exist becomes True, jog buttons add steps to g_trim_position and write it, and
' end writes a register sequence and saves. Helper functions build the frames, and Send3 sends
' most LCD frames six times.
Option Explicit On
Imports System.Threading
Imports System.IO.Ports
Imports System.ComponentModel
Imports System.Windows.Forms.VisualStyles
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Security.Cryptography.CryptoStream
Imports DiffPlex
Imports DiffPlex.Chunkers
Imports Microsoft.VisualBasic.FileIO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    Private Sub timer_check_dpc_20_Tick(sender As Object, e As EventArgs) Handles timer_check_dpc_20.Tick
        ' Not (g_dpc_version < 30) means the WHO_ARE_YOU poll goes out only when the version is 30
        ' or higher.
        If Not (g_dpc_version < 30) Then
            SEND_DPC_WHO_ARE_YOU(XSerialPort)
        End If
    End Sub

    Private Sub btn_get_dpc_conf_Click(sender As Object, e As EventArgs) Handles btn_get_dpc_conf.Click
        SEND_GET_DPC_CONF(XSerialPort)
    End Sub

    Private Sub btn_set_report_on_Click(sender As Object, e As EventArgs) Handles btn_set_report_on.Click
        SET_CAN_REPORT(XSerialPort, True)
    End Sub

    Private Sub btn_set_report_off_Click(sender As Object, e As EventArgs) Handles btn_set_report_off.Click
        SET_CAN_REPORT(XSerialPort, False)
    End Sub

    Private Sub btn_set_can_speed_Click(sender As Object, e As EventArgs) Handles btn_set_can_speed.Click
        Update_DPC_CAN_Config()
    End Sub

    ''' <summary>
    ''' Clears the found flag before arming the timer, so a position from an earlier run cannot end
    ''' the new search at once. The budget is 10 read attempts.
    ''' </summary>
    Sub Trim_Zero_Start()
        g_trim_position_exist = False
        g_trim_and_zero_searching = True
        count_trim_and_zero_read_position = 10
        timer_trim_and_zero_read_position.Enabled = True
    End Sub

    ''' <summary>
    ''' Each call sends at most one read and uses up one attempt. Once the position exists, the
    ''' budget is zeroed so no more reads go out. If 10 ticks pass without a position, reads stop
    ''' but the function keeps returning False, so the timer keeps ticking and refreshing the
    ''' screen.
    ''' </summary>
    Function Trim_and_Zero_Read_Position() As Boolean
        If g_trim_position_exist Then
            count_trim_and_zero_read_position = 0
        End If
        If count_trim_and_zero_read_position > 0 Then
            Read_Command2(12, &H18, g_selected_protocol, g_selected_servo_id, g_selected_node_id)
            count_trim_and_zero_read_position -= 1
        End If
        Return g_trim_position_exist
    End Function

    ''' <summary>
    ''' Does nothing unless a position was found. The 100 ms sleeps block the UI thread. The flag is
    ''' cleared before Save_Factory, so jog buttons are ignored after this point.
    ''' </summary>
    Sub Trim_Zero_End()
        If g_trim_position_exist Then
            Write_Command(70, 512)
            Thread.Sleep(100)
            Write_Command(114, 20052)
            Write_Command(174, 1)
            Write_Command(114, 0)
            Thread.Sleep(100)
            Write_Command(70, 0)
            g_trim_position_exist = False
            Save_Factory()
        End If
    End Sub

    ''' <summary>
    ''' V is the default step. A nonzero number in the button's text replaces it, and Val gives 0
    ''' for non-numeric text, so such text keeps the default. For example, text "8" on btn_trim_p1
    ''' gives a step of 8 instead of 4.
    ''' </summary>
    Sub Trim_and_Zero_Move(V As Integer, ByRef M As System.Windows.Forms.Button)
        If g_trim_position_exist Then
            Try
                Dim M_V As Double = Val(M.Text)
                If M_V <> 0 Then
                    V = M_V
                End If
            Catch ex As Exception

            End Try
            ' The position keeps adding up across clicks, and these methods do not bound it.
            g_trim_position += V
            Write_Command(30, g_trim_position)
        End If
    End Sub

    Private Sub chk_trim_and_zero_CheckedChanged(sender As Object, e As EventArgs) Handles chk_trim_and_zero.CheckedChanged
        If chk_trim_and_zero.Checked Then
            Trim_Zero_Start()
        End If
        Update_Screen()
    End Sub

    Private Sub btn_trim_zero_start_Click(sender As Object, e As EventArgs) Handles btn_trim_zero_start.Click
        ' Disabling the button stops a second click from restarting the search while one is
        ' running.
        btn_trim_zero_start.Enabled = False
        Trim_Zero_Start()
        Update_Screen()
    End Sub

    Private Sub btn_set_zero_trim_Click(sender As Object, e As EventArgs) Handles btn_trim_zero_end.Click
        btn_trim_zero_end.Enabled = False
        Trim_Zero_End()
        Update_Screen()
    End Sub

    Private Sub btn_trim_m2_Click(sender As Object, e As EventArgs) Handles btn_trim_m2.Click
        Trim_and_Zero_Move(-16, btn_trim_m2)
    End Sub

    Private Sub btn_trim_m1_Click(sender As Object, e As EventArgs) Handles btn_trim_m1.Click
        Trim_and_Zero_Move(-4, btn_trim_m1)
    End Sub

    Private Sub btn_trim_p1_Click(sender As Object, e As EventArgs) Handles btn_trim_p1.Click
        Trim_and_Zero_Move(4, btn_trim_p1)
    End Sub

    Private Sub btn_trim_p2_Click(sender As Object, e As EventArgs) Handles btn_trim_p2.Click
        Trim_and_Zero_Move(16, btn_trim_p2)
    End Sub

    Private Sub timer_trim_and_zero_read_position_Tick(sender As Object, e As EventArgs) Handles timer_trim_and_zero_read_position.Tick
        ' The timer stops itself once a position is reported. The screen is refreshed on every
        ' tick either way.
        If Trim_and_Zero_Read_Position() Then
            timer_trim_and_zero_read_position.Enabled = False
        End If
        Update_Screen()
    End Sub

    Private Sub chk_FD_CheckedChanged(sender As Object, e As EventArgs) Handles chk_FD.CheckedChanged
        ' Boolean And evaluates both sides, so the flag is True only when the box is both checked
        ' and visible.
        g_FD_Update_in_App = chk_FD.Checked And chk_FD.Visible
    End Sub

    Private Sub chk_BRS_CheckedChanged(sender As Object, e As EventArgs) Handles chk_BRS.CheckedChanged
        g_BRS_Update_in_App = chk_BRS.Checked And chk_BRS.Visible
    End Sub

    Private Sub chk_test_sweep_dpc20_CheckedChanged(sender As Object, e As EventArgs) Handles chk_test_sweep_dpc20.CheckedChanged
        ' The timer is stopped first so the new interval starts fresh. The interval is entered in
        ' seconds and stored in milliseconds, so 2 becomes 2000. A value of 0 would be rejected by
        ' Timer.Interval.
        timer_dpc20_sweep_test.Enabled = False
        timer_dpc20_sweep_test.Interval = num_dpc20_pwm_sweep_test_interval.Value * 1000
        timer_dpc20_sweep_test.Enabled = chk_test_sweep_dpc20.Checked
        ' The interval field is locked while the sweep runs, so it cannot drift from the live
        ' timer.
        num_dpc20_pwm_sweep_test_interval.Enabled = Not chk_test_sweep_dpc20.Checked
    End Sub

    ''' <summary>
    ''' Builds a 7-byte payload: "KP3T", Time as two bytes with the low byte first, then one byte of
    ''' Period. Ndx is 7 at framing, so all bytes are included.
    ''' </summary>
    Sub SendDPC20_PWM_Output(Time As Integer, Period As Integer)
        Dim CMDv(0 To 6) As Byte, Ndx As Integer, i As Integer

        Ndx = 0
        CMDv(Ndx) = Asc("K") : Ndx += 1
        CMDv(Ndx) = Asc("P") : Ndx += 1
        CMDv(Ndx) = Asc("3") : Ndx += 1
        CMDv(Ndx) = Asc("T") : Ndx += 1

        ' Time 1000 (&H3E8) is sent as &HE8, &H03. Values above 65535 lose their upper bits.
        CMDv(Ndx) = Time And &HFFI : Ndx += 1
        CMDv(Ndx) = (Time \ &H100I) And &HFFI : Ndx += 1

        ' Only the low byte of Period is sent, so 300 arrives as 44.
        CMDv(Ndx) = Period And &HFFI : Ndx += 1

        Dim bytesTosend() As Byte = add_STXETX_crc8(CMDv, Ndx)
        serial_write(XSerialPort, bytesTosend, 0, bytesTosend.Count)
    End Sub

    ''' <summary>
    ''' Moves the value by one step per tick and reverses at either limit. For example, with now 10,
    ''' step 3, max 12 and direction up, 13 is clamped to 12 and the next tick moves down.
    ''' </summary>
    Private Sub timer_dpc20_sweep_test_Tick(sender As Object, e As EventArgs) Handles timer_dpc20_sweep_test.Tick
        Dim D As Double = num_dpc20_pwm_sweep_test_now.Value
        If chk_dpc20_sweep_test_direction.Checked Then
            D += num_dpc20_pwm_sweep_test_var.Value
            If D >= num_dpc20_pwm_sweep_test_max.Value Then
                D = num_dpc20_pwm_sweep_test_max.Value
                chk_dpc20_sweep_test_direction.Checked = False
            End If
        Else
            D -= num_dpc20_pwm_sweep_test_var.Value
            If D <= num_dpc20_pwm_sweep_test_min.Value Then
                D = num_dpc20_pwm_sweep_test_min.Value
                chk_dpc20_sweep_test_direction.Checked = True
            End If
        End If
        num_dpc20_pwm_sweep_test_now.Value = D
        If chk_dpc20_sweep_test_in_pwm.Checked Then
            ' The PWM time is the sweep value times 4, so 250 gives 1000.
            SendDPC20_PWM_Output(num_dpc20_pwm_sweep_test_now.Value * 4, LCD_C_Kd)
        Else
            Dim command() As Byte
            Dim DV As Double = num_dpc20_pwm_sweep_test_now.Value
            ' Scales by 16 before the register write, so 1.5 becomes 24.
            DV *= &H10

            command = get_lcd_message(get_lcd_write_v_2reg(1, DV))
            Send3(command)
        End If

    End Sub

    ''' <summary>
    ''' A negative address skips the send, which lets each of the five slots on the form be
    ''' disabled. fR2 chooses a two-register write over a single-register write.
    ''' </summary>
    Sub SendLCDParamOne(fR2 As Boolean, Addr As Integer, D As Integer)
        Dim command() As Byte

        If Addr >= 0 Then
            If (fR2) Then
                command = get_lcd_message(get_lcd_write_c_2reg(Addr, D))
            Else
                command = get_lcd_message(get_lcd_write_c_reg(Addr, D))
            End If
            Send3(command)
        End If
    End Sub

    ''' <summary>
    ''' Sends the same frame six times back to back with no delay between copies.
    ''' </summary>
    Sub Send3(ByRef A() As Byte)
        SendArray(A)
        SendArray(A)
        SendArray(A)
        SendArray(A)
        SendArray(A)
        SendArray(A)
    End Sub

    ''' <summary>
    ''' Sends the four gain registers, then the five optional slots, with a 5 ms gap after each.
    ''' </summary>
    Private Sub btn_send_lcd_param_Click(sender As Object, e As EventArgs) Handles btn_send_lcd_param.Click
        Dim command_p() As Byte = get_lcd_message(get_lcd_write_c_2reg(16, num_p_gain.Value))
        Dim command_i() As Byte = get_lcd_message(get_lcd_write_c_2reg(LCD_C_Ki, num_i_gain.Value))
        Dim command_d() As Byte = get_lcd_message(get_lcd_write_c_2reg(LCD_C_Kd, num_d_gain.Value))
        Dim command_c() As Byte = get_lcd_message(get_lcd_write_c_2reg(LCD_C_Kc, num_c_gain.Value))

        Send3(command_p)
        delay_msec(5)

        Send3(command_i)
        delay_msec(5)

        Send3(command_d)
        delay_msec(5)

        Send3(command_c)
        delay_msec(5)

        SendLCDParamOne(chk_dpc20_r1.Checked, num_dpc20_a1.Value, num_dpc20_v1.Value)
        delay_msec(5)
        SendLCDParamOne(chk_dpc20_r2.Checked, num_dpc20_a2.Value, num_dpc20_v2.Value)
        delay_msec(5)
        SendLCDParamOne(chk_dpc20_r3.Checked, num_dpc20_a3.Value, num_dpc20_v3.Value)
        delay_msec(5)
        SendLCDParamOne(chk_dpc20_r4.Checked, num_dpc20_a4.Value, num_dpc20_v4.Value)
        delay_msec(5)
        SendLCDParamOne(chk_dpc20_r5.Checked, num_dpc20_a5.Value, num_dpc20_v5.Value)
        delay_msec(5)
    End Sub

    Public Sub SendLCDP_ALL(ByVal D() As Byte, ByVal f_flash As Boolean)
        ' The buffer holds the payload plus a 4-byte header: "z", then "A" or "a" depending on
        ' f_flash, then "LL". A 10-byte D gives 14 bytes, and an empty D sends only the header.
        Dim CMDv(0 To D.Count + 4 - 1) As Byte, Ndx As Integer, i As Integer

        Ndx = 0
        CMDv(Ndx) = Asc("z") : Ndx += 1
        CMDv(Ndx) = Asc(If(f_flash, "A", "a")) : Ndx += 1
        CMDv(Ndx) = Asc("L") : Ndx += 1
        CMDv(Ndx) = Asc("L") : Ndx += 1

        For i = 0 To D.Count - 1
            CMDv(Ndx) = D(i) : Ndx += 1
        Next

        Dim B() As Byte

        B = get_lcd32_message(CMDv)

        SendArray(B)
    End Sub

    Private Sub btn_load_p_Click(sender As System.Object, e As System.EventArgs) Handles btn_load_p.Click
        frmLCDP.Show()
        frmLCDP.BringToFront()
    End Sub

    ''' <summary>
    ''' Capture off sends lowercase "xyz". The on button sends uppercase "XYZ".
    ''' </summary>
    Private Sub btn_pwm_capture_off_Click(sender As System.Object, e As System.EventArgs) Handles btn_pwm_capture_off.Click
        Dim v(0 To 2) As Byte
        v(0) = Asc("x")
        v(1) = Asc("y")
        v(2) = Asc("z")
        Dim lcdx() As Byte = get_lcdx_message(v)
        Send3(lcdx)
    End Sub

    Private Sub btn_pwm_capture_on_Click(sender As System.Object, e As System.EventArgs) Handles btn_pwm_capture_on.Click
        Dim v(0 To 2) As Byte
        v(0) = Asc("X")
        v(1) = Asc("Y")
        v(2) = Asc("Z")
        Dim lcdx() As Byte = get_lcdx_message(v)
        Send3(lcdx)
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Designer components are released only during an explicit dispose. The Finally block
            ' makes sure the base form is disposed even if that step throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

End Class
