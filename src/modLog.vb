''' <summary>
''' Forwards a system log text to g_multi_packet.add_log_msg with three zero arguments.
''' </summary>
Module modLog
    Public Sub add_sys_log(s As String)
        g_multi_packet.add_log_msg(0, 0, 0, s)
    End Sub

End Module
