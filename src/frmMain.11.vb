Partial Public Class frmMain

    ''' <summary>
    ''' Pot data of the selected servo, from index 0: "ZPGS", the node ID in 4 bytes and the servo
    ''' ID, then the start index and the count, low byte first. The "ZPVS" reply is logged.
    ''' </summary>
    Private Sub btn_read_pot_data_Click(sender As Object, e As EventArgs) Handles btn_read_pot_data.Click
        Send_Pot_Message("ZPGS", 0, 0, num_pot_data_count.Value And &HFF, num_pot_data_count.Value \ 256)
    End Sub

    ''' <summary>
    ''' A pot message to the selected servo: its four letters, the node ID in 4 bytes and the servo
    ''' ID, then the data.
    ''' </summary>
    Sub Send_Pot_Message(cmd As String, ParamArray data() As Byte)
        Dim A As New List(Of Byte)(System.Text.Encoding.ASCII.GetBytes(cmd))
        A.AddRange(BitConverter.GetBytes(CUInt(g_selected_node_id And &HFFFFFFFFL)))
        A.Add(CByte(g_selected_servo_id And &HFF))
        A.AddRange(data)
        Dim M As New CanMsgC
        M.CAN_DATA = A.ToArray()
        M.CAN_LEN = A.Count
        M.fLong = True
        M.SetID(&H7FE)
        Send_CAN_Message(M)
    End Sub

    ''' <summary>
    ''' The sequence on register 114 that lets the servo take the pot calibration commands.
    ''' </summary>
    Sub Pot_Cali_Unlock()
        For Each key As Integer In {&H9C9C, &H9C51, &H9C85}
            Write_Command(ADDR_LOCK, key)
            delay_msec(10)
        Next
    End Sub

    Sub Pot_Cali_Command(code As Integer, msec As Integer)
        Write_Command(ADDR_SAVE, code)
        delay_msec(msec)
    End Sub

    Private Sub btn_pot_calibration_Click(sender As Object, e As EventArgs) Handles btn_pot_calibration.Click, btn_start_pot_cali_points.Click
        Pot_Cali_Unlock()
        Pot_Cali_Command(&HF08, 10)
    End Sub

    Private Sub btn_pot_calibration_clear_Click(sender As Object, e As EventArgs) Handles btn_pot_calibration_clear.Click
        Pot_Cali_Unlock()
        Pot_Cali_Command(&HF03, 100)
    End Sub

    Private Sub btn_end_pot_cali_points_Click(sender As Object, e As EventArgs) Handles btn_end_pot_cali_points.Click
        Pot_Cali_Command(&HF09, 1000)
    End Sub

    ''' <summary>
    ''' The calibration point at the angle in Pos(deg), 16384 counts a turn, sent as "ZPST" with
    ''' the node ID, the servo ID and the position as 16-bit two's complement, low byte first.
    ''' </summary>
    Private Sub btn_pot_cali_points_set_pos_Click(sender As Object, e As EventArgs) Handles btn_pot_cali_points_set_pos.Click
        num_pot_cali_point_16384.Value = Math.Round(num_pot_cali_point_deg.Value * 16384 / 360)
        Dim v As Integer = CInt(num_pot_cali_point_16384.Value) And &HFFFF
        Send_Pot_Message("ZPST", v And &HFF, v \ 256)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        num_pot_cali_point_deg.Value = -60
        btn_pot_cali_points_set_pos_Click(sender, e)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        num_pot_cali_point_deg.Value = 60
        btn_pot_cali_points_set_pos_Click(sender, e)
    End Sub

    Private Sub btn_set_pot_cali_points_center_Click(sender As Object, e As EventArgs) Handles btn_set_pot_cali_points_center.Click
        num_pot_cali_point_deg.Value = 0
        btn_pot_cali_points_set_pos_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Shows one of the automatic calibration's lamps (RUN, OK, NG, TIMEOUT), or none.
    ''' </summary>
    Sub Show_Pot_Cali_Lamp(lamp As Button)
        For Each b As Button In {btn_pot_cali_run, btn_pot_cali_ok, btn_pot_cali_ng, btn_pot_cali_timeout, btn_pot_cali_xxx}
            b.Visible = b Is lamp
        Next
    End Sub

    ''' <summary>
    ''' The automatic calibration: after the unlock, ADDR_AUTO_CALIB takes the gear info in its
    ''' low 15 bits and "with Stopper" in bit 15. The servo keeps that value while it calibrates,
    ''' then reads 0 when it has succeeded and FFFF when it has failed.
    ''' </summary>
    Private Sub btn_start_pot_cali_auto_Click(sender As Object, e As EventArgs) Handles btn_start_pot_cali_auto.Click
        Pot_Cali_Unlock()
        Write_Command(ADDR_AUTO_CALIB, (CInt(num_pot_cali_gear_info.Value) And &H7FFF) Or If(chk_with_stopper.Checked, &H8000, 0))
        T_Pot_Cali_Start = Now
        pot_cali_count = 0
        Show_Pot_Cali_Lamp(btn_pot_cali_run)
        timer_pot_cali.Enabled = True
    End Sub

    Private Sub timer_pot_cali_Tick(sender As Object, e As EventArgs) Handles timer_pot_cali.Tick
        pot_cali_count += 1
        Dim v As Integer = Read_Value(ADDR_AUTO_CALIB)
        Dim lamp As Button = Nothing
        If v = 0 Then lamp = btn_pot_cali_ok
        If v = &HFFFF Then lamp = btn_pot_cali_ng
        If lamp Is Nothing And (Now - T_Pot_Cali_Start).TotalSeconds >= num_pot_cali_timeout_sec.Value Then
            lamp = btn_pot_cali_timeout
        End If
        If lamp IsNot Nothing Then
            timer_pot_cali.Enabled = False
            Show_Pot_Cali_Lamp(lamp)
            add_sys_log("POT Cali Auto: " & lamp.Text & " after " & pot_cali_count.ToString & " reads")
        End If
    End Sub
End Class
