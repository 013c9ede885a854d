''' <summary>
''' Lets the user pick a serial port and baud rate, open it and check that a board answers, while a
''' timer polls the port list and notices when the connected port disappears. The timer tick
''' refreshes the combo box, works out whether the typed port exists, and ends by calling
''' update_screen, which sets which buttons are enabled. Opening sets s_connected_com_port and
''' f_connected only when detection returns a board name. The tick then compares that port name
''' against each fresh list. A test button downloads a file and logs the elapsed time.
''' </summary>
Public Class frmUpdate1
    Public cbuf1 As New c_read_dpc_can
    Private s_com_port_list As String = ""
    Private s_connected_com_port As String = ""
    Private f_connected As Boolean = False
    Private f_comport_text_ok As Boolean = False
    Private n_try As Integer = 0

    ''' <summary>
    ''' Open is enabled only when there is no connection, the port list is non-empty and the combo
    ''' text exactly matches a listed port.
    ''' </summary>
    Sub update_screen()
        btn_close.Enabled = f_connected
        btn_open.Enabled = ((Not f_connected) And (s_com_port_list <> "") And f_comport_text_ok)

        cbSerialBaudrate.Enabled = Not f_connected
        cbSerialPort.Enabled = Not f_connected
    End Sub

    Private Sub timer_update_com_port_list_Tick(sender As System.Object, e As System.EventArgs) Handles timer_update_com_port_list.Tick
        Dim s As String = get_serial_ports
        Dim f_port_list_changed As Boolean = False
        ' The whole comma-joined list is compared as one string, so the combo items are cleared
        ' and refilled only when the list changes, not on every tick.
        if s_com_port_list <> s Then
            s_com_port_list = s
            f_port_list_changed = True
        End If

        Dim f_connected_com_port_exist As Boolean = False
        ' Splitting an empty list gives one blank entry, so a blank combo text counts as found.
        ' Open still stays disabled because s_com_port_list is empty.
        Dim a_com_list() As String = Split(s,",")
        If f_port_list_changed Then cbSerialPort.Items.Clear()
        Dim f_comport_text_found As Boolean = False
        For i = 0 To a_com_list.Count - 1
            if f_port_list_changed Then cbSerialPort.Items.Add(a_com_list(i))
            If a_com_list(i) = s_connected_com_port Then f_connected_com_port_exist = True
            If a_com_list(i) = cbSerialPort.Text Then f_comport_text_found = True
        Next
        f_comport_text_ok = f_comport_text_found

        ' If the connected port vanishes from the list, for example when the device is unplugged,
        ' the state is reset and the port is closed before the message is shown.
        if f_connected Then
            If f_connected_com_port_exist = False Then
                s_connected_com_port = ""
                f_connected = False
                Try
                    serialport_1.Close
                Catch ex As Exception
                End Try
                MsgBox("DPC-CAN disconnected")
            End if
        End If
        update_screen
    End Sub

    Private Sub frmUpdate1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        timer_update_com_port_list.Enabled = True
    End Sub

    Private Sub btn_open_Click(sender As System.Object, e As System.EventArgs) Handles btn_open.Click
        ' The timer is stopped so that a tick cannot rebuild the list or re-enable buttons while
        ' opening and detection run. The tick restores the button states once the timer is
        ' re-enabled.
        timer_update_com_port_list.Enabled = False
        btn_open.Enabled = False
        btn_close.Enabled = False
        cbSerialBaudrate.Enabled = False
        cbSerialPort.Enabled = False

        Try
            serialport_1.Close()
        Catch ex As Exception
        End Try
        ' Non-numeric baud text such as "abc" makes CInt throw, so the text is reset to 115200 and
        ' the parse in the next block succeeds.
        Try
            serialport_1.BaudRate = CInt(cbSerialBaudrate.Text)
        Catch ex As Exception
            cbSerialBaudrate.Text = "115200"
            serialport_1.BaudRate = 115200
        End Try
        Try
            serialport_1.PortName = cbSerialPort.Text
            serialport_1.BaudRate = CInt(cbSerialBaudrate.Text)
            serialport_1.Open()
        Catch ex As Exception
        End Try
        ' Errors from Open are swallowed, so success is judged only by IsOpen.
        f_connected = False
        If serialport_1.IsOpen Then
            Dim n_baudrate As Integer = 0
            Dim s_board_name As String = Detect_DPC_CAN(cbuf1, serialport_1, n_baudrate, 0)
            ' An empty board name means detection failed, and the port is closed again.
            If s_board_name = "" Then
                MsgBox("Fail Connect DPC-CAN")
                Try
                    serialport_1.Close()
                Catch ex As Exception
                End Try
            Else
                MsgBox("DPC-CAN " & s_board_name & "(" & n_baudrate.ToString & ") Connected")
                ' The timer tick compares each new port list against this stored name to detect
                ' removal.
                s_connected_com_port = serialport_1.PortName
                f_connected = True
            End If
        Else
            MsgBox("ComPort: Open Fail")
        End If
        timer_update_com_port_list.Enabled = True
    End Sub

    Private Sub btn_close_Click(sender As System.Object, e As System.EventArgs) Handles btn_close.Click
        Try
            serialport_1.Close()
        Catch ex As Exception
        End Try
        ' Buttons are not refreshed here but on the next timer tick.
        s_connected_com_port = ""
        f_connected = False
    End Sub

    Private Sub btn_test_Click(sender As System.Object, e As System.EventArgs) Handles btn_test.Click
        Dim s_path As String = FileIO.SpecialDirectories.MyDocuments & "\CAN Update"
        Try
            My.Computer.FileSystem.CreateDirectory(s_path)
            Dim dt1 As DateTime = Now
            s_path &= "\tmp.txt"
            Dim b() As Byte = DownloadData("http://updates.example:7700/files/getmenu.php?PN=145&FV=11052&RD=1234567890", s_path, 5000)
            Dim dt2 As DateTime = Now
            Dim ts As TimeSpan = dt2 - dt1
            If b Is Nothing Then
                rtext_log.Text = "(nothing)"
            Else
                If b.Length > 0 Then
                    rtext_log.Text = System.Text.Encoding.ASCII.GetString(b)
                Else
                    rtext_log.Text = "(zero length)"
                End If
            End If
            ' Lines are prepended, so the log reads Try, then Time, then the body. After an
            ' exception it shows only Try and "(error)".
            rtext_log.Text = "Time: " & ts.TotalMilliseconds.ToString & " msec" & vbCrLf & rtext_log.Text
        Catch ex As Exception
            rtext_log.Text = "(error)"
        End Try
        ' This counter persists across clicks for the life of the form.
        n_try += 1
        rtext_log.Text = "Try: " & n_try.ToString & vbCrLf & rtext_log.Text
    End Sub

    Private Sub btn_search_Click(sender As System.Object, e As System.EventArgs) Handles btn_search.Click
    End Sub
End Class
