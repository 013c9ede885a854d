Partial Public Class frmMain

    ''' <summary>
    ''' The background receive path: every frame the adapter has passed on goes through the
    ''' packet decoder (UID list, file requests, logs).
    ''' </summary>
    Private Sub timer_read_serial_fast_Tick(sender As Object, e As EventArgs) Handles timer_read_serial_fast.Tick
        g_dpc_can.Scan(XSerialPort, g_multi_packet.list_of_uid)
    End Sub

    ''' <summary>
    ''' A frame the background receive decodes no further: as a two-register reply ("V") its decode
    ''' ends a trim search, and the parameter windows whose Show1 is open take its values.
    ''' </summary>
    Public Sub recv_two_registers(ByRef M As CanMsgC)
        Dim c_msg As New c_return_message
        c_msg.get_data_from_return_message(M, False, 2, M.CAN_DATA(2), M.CAN_DATA(5))
        If c_msg.count < 2 Or a_param_win Is Nothing Then Exit Sub
        For Each w As frmParam In a_param_win
            If w IsNot Nothing AndAlso w.xShow1Form IsNot Nothing Then w.recvData(c_msg.a_id, M.getID, c_msg.a_addr(0), c_msg.a_data(0), c_msg.a_addr(1), c_msg.a_data(1))
        Next
    End Sub

    Private Sub btnPeakCAN_Click(sender As Object, e As EventArgs) Handles btnPeakCAN.Click
        frmPeakCAN.Show()
        frmPeakCAN.BringToFront()
    End Sub

    ''' <summary>
    ''' Starts a UID search from the empty prefix; timer_search_uid goes on with it and clears
    ''' f_search_uid when every prefix has been probed.
    ''' </summary>
    Sub Start_Search_UID()
        g_uid_search = New SearchUID
        f_search_uid = True
        g_uid_search.Start(g_search_interval_msec)
        timer_search_uid.Enabled = True
    End Sub
    Private Sub btn_uid_search_start_Click(sender As Object, e As EventArgs) Handles btn_uid_search_start.Click
        ' The first probe only; Next goes on one prefix at a time.
        Start_Search_UID()
        timer_search_uid.Enabled = False
    End Sub

    Private Sub btn_uid_search_next_Click(sender As Object, e As EventArgs) Handles btn_uid_search_next.Click
        If g_uid_search Is Nothing Then Exit Sub
        If g_uid_search.Repeat(g_search_interval_msec) Then f_search_uid = False
    End Sub

    Private Sub btn_uid_search_auto_Click(sender As Object, e As EventArgs) Handles btn_uid_search_auto.Click
        Start_Search_UID()
    End Sub

    Private Sub timer_search_uid_Tick(sender As Object, e As EventArgs) Handles timer_search_uid.Tick
        If g_uid_search.Repeat(g_search_interval_msec) Then
            f_search_uid = False
            timer_search_uid.Enabled = False
        End If
    End Sub

    Private Sub num_search_wait_msec_ValueChanged(sender As Object, e As EventArgs) Handles num_search_wait_msec.ValueChanged
        g_search_interval_msec = num_search_wait_msec.Value
    End Sub

    Private Sub num_uid_search_send_count_ValueChanged(sender As Object, e As EventArgs) Handles num_uid_search_send_count.ValueChanged
        g_uid_search_send_count = num_uid_search_send_count.Value
    End Sub

    ''' <summary>
    ''' One UID seek: the magic key and the first num_seek_uid_len bytes of the UID in text_uid.
    ''' </summary>
    Sub Send_Seek_UID()
        Dim uid() As Byte = get_uuid_from_text_input(text_uid.Text)
        If uid Is Nothing Then Exit Sub
        Send_CAN_Message_0(Get_Seek_Command_Msg(CByte(num_magic_v1_3.Value), uid.Take(CInt(num_seek_uid_len.Value)).ToList()))
    End Sub

    Private Sub btn_send_seek_uid_Click(sender As Object, e As EventArgs) Handles btn_send_seek_uid.Click
        Send_Seek_UID()
    End Sub

    ''' <summary>
    ''' With Auto Send Seek, each tick sends the seek g_uid_search_send_count times, one a tick of
    ''' timer_seek_uid, as the UID search sends its probes.
    ''' </summary>
    Private Sub timer_auto_uid_seek_test_Tick(sender As Object, e As EventArgs) Handles timer_auto_uid_seek_test.Tick
        g_send_seek_step = 0
        timer_seek_uid.Enabled = True
    End Sub

    Private Sub timer_seek_uid_Tick(sender As Object, e As EventArgs) Handles timer_seek_uid.Tick
        Send_Seek_UID()
        g_send_seek_step += 1
        If g_send_seek_step >= g_uid_search_send_count Then timer_seek_uid.Enabled = False
    End Sub

    Private Sub chk_auto_uid_seek_test_CheckedChanged(sender As Object, e As EventArgs) Handles chk_auto_uid_seek_test.CheckedChanged
        timer_auto_uid_seek_test.Enabled = chk_auto_uid_seek_test.Checked
    End Sub

    Private Sub btn_test_crc8_Click(sender As Object, e As EventArgs) Handles btn_test_crc8.Click
        Dim crc As Byte = &HFF
        For Each b As Byte In decodeUID_A(txt_crc8.Text)
            crc = crc_8(crc, b)
        Next
        add_sys_log("CRC8 [" & txt_crc8.Text & "] = " & Hex2(crc))
    End Sub

    ''' <summary>
    ''' A long message both ways: registers 50 and 62 asked by the UID in text_uid, several frames
    ''' with a CRC16 out, and the "ZUv2" reply, several frames again, logged when it is whole.
    ''' </summary>
    Private Sub btn_test_long_msg_Click(sender As Object, e As EventArgs) Handles btn_test_long_msg.Click
        Dim uid() As Byte = get_uuid_from_text_input(text_uid.Text)
        If uid Is Nothing Then Exit Sub
        Dim M As New CanMsgC
        M.CAN_DATA = Get_Read_2_data_by_UID_V1_3(uid, 50, 62)
        M.CAN_LEN = M.CAN_DATA.Length
        M.fLong = True
        M.SetID(2046)
        Send_CAN_Message_2(M, False)
    End Sub

    Private Sub timer_Hz_Tick(sender As Object, e As EventArgs) Handles timer_Hz.Tick
        proc_Hz()
    End Sub

    Private Sub btn_protocol_test_Click(sender As Object, e As EventArgs) Handles btn_protocol_test.Click
        frmProtocolTest.fromParam = False
        frmProtocolTest.Setup(g_selected_protocol, g_selected_servo_id, g_selected_node_id, 0)
        frmProtocolTest.Show()
        frmProtocolTest.BringToFront()
    End Sub

    Private Sub btn_can_fd_Click(sender As Object, e As EventArgs) Handles btn_can_fd.Click
        frmCANFD.Show()
        frmCANFD.BringToFront()
    End Sub

    Private Sub chk_HLS12_CheckedChanged(sender As Object, e As EventArgs) Handles chk_HLS12.CheckedChanged
        Update_Screen()
    End Sub

    Private Sub chk_auto_test_CheckedChanged(sender As Object, e As EventArgs) Handles chk_auto_test.CheckedChanged
        timer_extreme_test.Enabled = False
        timer_extreme_test.Interval = num_extreme_test_interval_msec.Value
        timer_extreme_test.Enabled = chk_auto_test.Checked
    End Sub

    ''' <summary>
    ''' The "Extreme" test: the target position steps through next_pos's four values.
    ''' </summary>
    Private Sub timer_extreme_test_Tick(sender As Object, e As EventArgs) Handles timer_extreme_test.Tick
        next_pos()
        Send_Test_Pos(g_target_servo_id, g_target_can_id, v_position, g_selected_protocol = xProtocol.xCAN20B)
    End Sub
End Class
