''' <summary>
''' A timer drives Update_Screen, which, when the update box is checked, moves log messages queued
''' in the global multi_packet buffer into the text box and shows the received-packet rate. Update1
''' handles a pending clear flag first, then appends only log_msg entries and resets the queue
''' count. The clear button calls it right after clear_log so the box empties at once.
''' </summary>
Public Class frmLog
    Public Sub Update1()
        Dim m As multi_packet
        Dim log_cleared As Boolean

        m = g_multi_packet

        'Logs
        log_cleared = False
        If (m.f_log_clear = True) Then
            m.f_log_clear = False
            txt_log.Text = ""
            log_cleared = True
        End If
        ' With a zero count the loop runs no times and an empty string is appended.
        If (m.f_log_changed = True) Or (m.c_log > 0) Then
            Dim s_log As String
            Dim pLog As multi_packet.log_item

            m.f_log_changed = False
            s_log = ""
            For i As Integer = 0 To m.c_log - 1
                pLog = m.a_log(i)
                ' Other log types are skipped and discarded when the count is reset.
                If (pLog.log_type = multi_packet.log_types.log_msg) Then
                    s_log = s_log & pLog.s_date & " " & pLog.s_log & vbCrLf
                End If
                pLog = Nothing
            Next
            txt_log.AppendText(s_log)
            m.c_log = 0
        End If
        ' Refresh runs only after a clear, so the emptied box repaints.
        If (log_cleared) Then
            txt_log.Refresh()
        End If

        m = Nothing

    End Sub
    Public Sub Update_Screen()
        ' When unchecked, queued entries are still discarded below, so they are lost rather than
        ' shown later.
        If chk_update.Checked Then
            Update1()
        End If
        g_multi_packet.c_log = 0 '주기적으로 클리어하여 프로그램에서 무한히 메세지가 생겨나도 로그가 누적되지않도록 한다.

        lbl_Hz_recv_packet.Text = CStr(g_Hz_recv_packet) + " pps"


    End Sub

    Private Sub timer_update_Tick(sender As Object, e As EventArgs) Handles timer_update.Tick
        Call Update_Screen()
    End Sub

    Private Sub frmLog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' These boxes appear only when g_display_packet is set at load.
        chk_log_packet.Visible = g_display_packet
        chk_dpc_recv.Visible = g_display_packet

        timer_update.Enabled = True
    End Sub

    Private Sub btn_clear_Click(sender As Object, e As EventArgs) Handles btn_clear.Click
        Call g_multi_packet.clear_log
        Call Update1()

    End Sub

    Private Sub chk_log_packet_CheckedChanged(sender As Object, e As EventArgs) Handles chk_log_packet.CheckedChanged
        LogSendRecv = chk_log_packet.Checked
    End Sub

    Private Sub chk_dpc_recv_CheckedChanged(sender As Object, e As EventArgs) Handles chk_dpc_recv.CheckedChanged
        LogDPCRecv = chk_dpc_recv.Checked
    End Sub


End Class
