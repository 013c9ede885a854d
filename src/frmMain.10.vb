Imports System.IO.Ports

Partial Public Class frmMain

    ''' <summary>
    ''' Restarts the adapter into its application, then closes and reopens the port in steps of
    ''' timer_reset_dpc_can on g_reset_dpc_can while it starts again.
    ''' </summary>
    Private Sub btn_reset_dpc_can_Click(sender As Object, e As EventArgs) Handles btn_reset_dpc_can.Click
        SEND_DPC_RESET_TO_APP(XSerialPort)
        g_reset_dpc_can = 1
        timer_reset_dpc_can.Enabled = True
    End Sub

    Private Sub timer_reset_dpc_can_Tick(sender As Object, e As EventArgs) Handles timer_reset_dpc_can.Tick
        g_reset_dpc_can += 1
        Select Case g_reset_dpc_can
            Case 2
                btnClose_Click(sender, e)
            Case 10
                timer_reset_dpc_can.Enabled = False
                g_reset_dpc_can = 0
                btnOpen_Click(sender, e)
        End Select
    End Sub

    Private Sub chk_stay_connected_CheckedChanged(sender As Object, e As EventArgs) Handles chk_stay_connected.CheckedChanged
        timer_stay_connected.Enabled = chk_stay_connected.Checked
    End Sub

    ''' <summary>
    ''' While connected, the port is closed and opened again once it has been open
    ''' g_time_stay_connected_sec, or when it has dropped.
    ''' </summary>
    Private Sub timer_stay_connected_Tick(sender As Object, e As EventArgs) Handles timer_stay_connected.Tick
        If Not btnClose.Enabled Then Exit Sub
        If (Now - g_time_open_dpc_device).TotalSeconds >= g_time_stay_connected_sec Or Not XSerialPort.IsOpen Then
            btnClose_Click(sender, e)
            btnOpen_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' The bytes typed in txt_serial_send as hex: two digits a byte, anything else between them.
    ''' </summary>
    Function get_serial_send_bytes() As Byte()
        Dim A As New List(Of Byte)
        Dim hi As Integer = -1
        For Each ch As Char In txt_serial_send.Text
            Dim v As Integer = ValHex1(Asc(ch))
            If v < 0 Then
                hi = -1
            ElseIf hi < 0 Then
                hi = v
            Else
                A.Add(CByte(hi * 16 + v))
                hi = -1
            End If
        Next
        Return A.ToArray()
    End Function

    ''' <summary>
    ''' Sends the typed bytes as they are with Direct, else framed as the DPC-20 commands are.
    ''' </summary>
    Private Sub btn_send_serial_Click(sender As Object, e As EventArgs) Handles btn_send_serial.Click
        Dim A() As Byte = get_serial_send_bytes()
        If A.Length = 0 Then Exit Sub
        If Not chk_serial_direct.Checked Then A = add_STXETX_crc8(A, DPC_SERIAL_CMD_MORE)
        serial_write(XSerialPort, A, 0, A.Length)
    End Sub

    Private Sub chk_serial_direct_CheckedChanged(sender As Object, e As EventArgs) Handles chk_serial_direct.CheckedChanged
        ' What comes back is shown raw with Direct, else as the adapter's framed returns.
        txt_serial_result.Clear()
    End Sub

    Private Sub chk_send_repeat_CheckedChanged(sender As Object, e As EventArgs) Handles chk_send_repeat.CheckedChanged
        timer_send.Enabled = chk_send_repeat.Checked
    End Sub

    Private Sub timer_send_Tick(sender As Object, e As EventArgs) Handles timer_send.Tick
        btn_send_serial_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Reading the port here takes it over from the background receive path while Read is ticked.
    ''' </summary>
    Private Sub chk_read_CheckedChanged(sender As Object, e As EventArgs) Handles chk_read.CheckedChanged
        timer_read_serial_fast.Enabled = Not chk_read.Checked
        timer_read.Enabled = chk_read.Checked
    End Sub

    Private Sub timer_read_Tick(sender As Object, e As EventArgs) Handles timer_read.Tick
        If Not XSerialPort.IsOpen Then Exit Sub
        If chk_serial_direct.Checked Then
            Dim s As String = read_serial_to_queue(XSerialPort)
            If s <> "" Then txt_serial_result.AppendText(s & vbCrLf)
        Else
            Dim ret(255) As Byte
            Dim n As Integer = read_serial_data(XSerialPort, "", DPC_SERIAL_RETURN_MORE, ret.Length, ret)
            If n > 0 Then txt_serial_result.AppendText(encodeUID(ret.Take(n).ToArray()) & vbCrLf)
        End If
    End Sub
    ''' <summary>
    ''' A DPC-20 command: its four letters, then its data, framed by add_STXETX_crc8 as
    ''' SendDPC20_PWM_Output frames "KP3T".
    ''' </summary>
    Sub Send_DPC20_Command(cmd As String, ParamArray data() As Byte)
        Dim CMDv() As Byte = System.Text.Encoding.ASCII.GetBytes(cmd).Concat(data).ToArray()
        Dim bytesTosend() As Byte = add_STXETX_crc8(CMDv, DPC_SERIAL_CMD_MORE)
        serial_write(XSerialPort, bytesTosend, 0, bytesTosend.Count)
    End Sub

    ''' <summary>
    ''' The next pulse width of the automatic PWM tests, in the quarter microseconds "KP3T" takes:
    ''' 1500, 2000, 1500 and 1000 us in turn.
    ''' </summary>
    Function next_pwm_test_time() As Integer
        step_3pin_pwm_test = (step_3pin_pwm_test + 1) And 3
        Return {1500, 2000, 1500, 1000}(step_3pin_pwm_test) * 4
    End Function

    Private Sub chk_3pin_pwm_test_CheckedChanged(sender As Object, e As EventArgs) Handles chk_3pin_pwm_test.CheckedChanged
        timer_3pin_pwm_test.Enabled = chk_3pin_pwm_test.Checked
    End Sub

    Private Sub timer_3pin_pwm_test_Tick(sender As Object, e As EventArgs) Handles timer_3pin_pwm_test.Tick
        SendDPC20_PWM_Output(next_pwm_test_time(), LCD_C_Kd)
    End Sub

    Private Sub chk_4pin_pwm_test_CheckedChanged(sender As Object, e As EventArgs) Handles chk_4pin_pwm_test.CheckedChanged
        timer_4pin_pwm_test.Enabled = chk_4pin_pwm_test.Checked
    End Sub

    Private Sub timer_4pin_pwm_test_Tick(sender As Object, e As EventArgs) Handles timer_4pin_pwm_test.Tick
        Dim Time As Integer = next_pwm_test_time()
        Send_DPC20_Command("KP4T", Time And &HFF, Time \ &H100, LCD_C_Kd)
    End Sub

    Private Sub chk_3pin_tx_inv_CheckedChanged(sender As Object, e As EventArgs) Handles chk_3pin_tx_inv.CheckedChanged
        Send_DPC20_Command("KP3I", If(chk_3pin_tx_inv.Checked, 1, 0))
    End Sub

    Private Sub chk_3pin_rx_inv_CheckedChanged(sender As Object, e As EventArgs) Handles chk_3pin_rx_inv.CheckedChanged
        Send_DPC20_Command("KP3R", If(chk_3pin_rx_inv.Checked, 1, 0))
    End Sub

    Private Sub chk_3pin_break_CheckedChanged(sender As Object, e As EventArgs) Handles chk_3pin_break.CheckedChanged
        Send_DPC20_Command("KP3B", If(chk_3pin_break.Checked, 1, 0))
    End Sub

    Private Sub chk_3pin_tx_on_CheckedChanged(sender As Object, e As EventArgs) Handles chk_3pin_tx_on.CheckedChanged
        Send_DPC20_Command("KP3O", If(chk_3pin_tx_on.Checked, 1, 0))
    End Sub

    Private Sub chk_3pin_tx_off_CheckedChanged(sender As Object, e As EventArgs) Handles chk_3pin_tx_off.CheckedChanged
        Send_DPC20_Command("KP3F", If(chk_3pin_tx_off.Checked, 1, 0))
    End Sub

    Private Sub btn_pin3_pwm_input_Click(sender As Object, e As EventArgs) Handles btn_pin3_pwm_input.Click
        Send_DPC20_Command("KP3P")
    End Sub

    Private Sub btn_pin4_pwm_input_Click(sender As Object, e As EventArgs) Handles btn_pin4_pwm_input.Click
        Send_DPC20_Command("KP4P")
    End Sub

    Private Sub chk_9xxx_CheckedChanged(sender As Object, e As EventArgs) Handles chk_9xxx.CheckedChanged
        Send_DPC20_Command("KP39", If(chk_9xxx.Checked, 1, 0))
    End Sub

    Private Sub btn_connect_9xxx_Click(sender As Object, e As EventArgs) Handles btn_connect_9xxx.Click
        Send_DPC20_Command("KP3C", 9)
    End Sub

    ''' <summary>
    ''' Tries to connect a 5/7xxx servo on pin 3, one try a tick, until the DPC-20 returns the
    ''' answer; the lamp is red while it tries and blue once connected.
    ''' </summary>
    Private Sub chk_connect_57_CheckedChanged(sender As Object, e As EventArgs) Handles chk_connect_57.CheckedChanged
        count_57_connecting = 0
        time_57_disconnected = 0
        If chk_connect_57.Checked Then btn_connected.BackColor = Color.Red
        timer_57_connecting.Enabled = chk_connect_57.Checked
    End Sub

    Private Sub timer_57_connecting_Tick(sender As Object, e As EventArgs) Handles timer_57_connecting.Tick
        count_57_connecting += 1
        Send_DPC20_Command("KP3C", 57)
        Dim ret(255) As Byte
        Dim t As Date = Now
        Do
            If read_serial_data(XSerialPort, "KP3C", DPC_SERIAL_RETURN_MORE, ret.Length, ret) > 0 Then
                timer_57_connecting.Enabled = False
                btn_connected.BackColor = Color.Blue
                add_sys_log("5/7xxx connected: try " & count_57_connecting.ToString & ", " & time_57_disconnected.ToString & " ms disconnected")
                Exit Sub
            End If
        Loop While (Now - t).TotalMilliseconds < 50
        time_57_disconnected += timer_57_connecting.Interval
    End Sub
End Class
