Partial Public Class frmMain

    ''' <summary>
    ''' The background receive path: every frame the adapter has passed on goes through the
    ''' packet decoder (UID list, file requests, logs).
    ''' </summary>
    Private Sub timer_read_serial_fast_Tick(sender As Object, e As EventArgs) Handles timer_read_serial_fast.Tick
        g_dpc_can.Scan(XSerialPort, g_multi_packet.list_of_uid)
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
End Class
