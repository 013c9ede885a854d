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
End Class
