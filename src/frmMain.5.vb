' Handlers on the main form that save the read parameter tables to CSV files, send single register
' writes, read and clear eight stored counters, turn a list row into the selected protocol, servo
' id and node id, open parameter or test windows for a row, build long CAN frames for firmware
' transfer, and fill the UUID list. Reads go Read_Value, then Read_Value_S, then Read_Value_L;
' they retry up to g_max_read_limit times, poll until num_read_max_wait_msec runs out, and return
' -1 on failure. Read_Value_S uses g_selected_protocol, which the two ListServo selection handlers
' set, so a row must be chosen before a read reaches the right device.
Imports System 'IntPtr
Imports System.IO
Imports System.Threading 'Thread, Mutex
Imports CANservo_UI.modCAN

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Writes the user table to the chosen file and the factory table to the same name plus ".fac",
    ''' each only if its table was read. Each file is read back and compared to the text that was
    ''' written. A message listing the saved files appears only when both compares match.
    ''' </summary>
    Private Sub btn_save_param_to_file_Click(sender As Object, e As EventArgs) Handles btn_save_param_to_file.Click
        With save_param_to_file_dialog
            .FileName = "*.csv"
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' Each table starts with the header "MODEL,SAVE", then has one "index,value" line
                ' for each of the 256 slots whose flag is set. For example, if fParam_User(5) is
                ' set and Param_User(5) is 100, the user file gets the line "5,100".
                Dim text As String = ""
                Dim text_fac As String = ""
                text &= "MODEL,SAVE" & vbCrLf
                text_fac &= "MODEL,SAVE" & vbCrLf

                For i = 0 To 255
                    If fParam_Read_User Then
                        If fParam_User(i) Then
                            text = text & i.ToString & "," & Param_User(i).ToString & vbCrLf
                        End If
                    End If
                    If fParam_Read_Factory Then
                        If fParam_Factory(i) Then
                            text_fac = text_fac & i.ToString & "," & Param_Factory(i).ToString & vbCrLf
                        End If
                    End If
                Next

                Dim txt_msg As String = ""
                Dim chk1 As Boolean = True
                Dim err As Boolean = False
                If fParam_Read_User Then
                    My.Computer.FileSystem.WriteAllText(.FileName, text, False)
                    ' Reading the file back catches a write that silently produced different
                    ' contents; on a mismatch the error box names the file, and the summary box is
                    ' suppressed.
                    If text <> My.Computer.FileSystem.ReadAllText(.FileName) Then
                        MsgBox("Error: Save File:" & .FileName)
                        err = True
                    Else
                        txt_msg &= "Saved " & .FileName & vbCrLf
                    End If
                End If
                If fParam_Read_Factory Then
                    My.Computer.FileSystem.WriteAllText(.FileName & ".fac", text_fac, False)
                    If text_fac <> My.Computer.FileSystem.ReadAllText(.FileName & ".fac") Then
                        MsgBox("Error: Save File:" & .FileName & ".fac")
                        err = True
                    Else
                        txt_msg &= "Saved " & .FileName & ".fac" & vbCrLf
                    End If
                End If

                If err Then
                Else
                    If Not chk1 Then
                    Else
                        MsgBox(txt_msg)
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Fires on every scroll step, so dragging the bar sends a stream of writes, one per value the
    ''' bar passes through.
    ''' </summary>
    Private Sub track_pos_Scroll(sender As Object, e As EventArgs) Handles track_pos.Scroll
        Write_Command(30, track_pos.Value)
    End Sub

    Private Sub btn_motor_free_Click(sender As Object, e As EventArgs) Handles btn_motor_free.Click
        Write_Command(70, 512)
    End Sub

    Private Sub btn_set_zero_Click(sender As Object, e As EventArgs) Handles btn_set_zero.Click
        ' Sends the same write as the motor-free button, then waits 100 ms on the UI thread before
        ' the zeroing writes. The write of 1 to 174 is bracketed by 20052 and then 0 at address
        ' 114, the same bracket that Save_Factory uses.
        Write_Command(70, 512)
        Thread.Sleep(100)
        Write_Command(114, 20052)
        Write_Command(174, 1)
        Write_Command(114, 0)
    End Sub

    Private Sub btn_start_motor_Click(sender As Object, e As EventArgs) Handles btn_start_motor.Click
        Write_Command(70, 0)
    End Sub

    Private Sub chk_enable_set_zero_CheckedChanged(sender As Object, e As EventArgs) Handles chk_enable_set_zero.CheckedChanged
        Update_Screen()
    End Sub

    Sub Save_Factory()
        ' Keeps the order 114 then 112 then 114. The 500 ms sleep runs on the UI thread before 114
        ' is reset to 0, so the form freezes for that time.
        Write_Command(114, 20052)
        Write_Command(112, 3855)
        Thread.Sleep(500)
        Write_Command(114, 0)
    End Sub

    Private Sub btn_save_factory_Click(sender As Object, e As EventArgs) Handles btn_save_factory.Click
        Save_Factory()
        ' After the factory save this writes 1 to address 70, where motor free uses 512 and start
        ' uses 0. It also unchecks the set-zero option so that option has to be enabled again.
        Write_Command(70, 1)
        chk_enable_set_zero.Checked = False
        Update_Screen()
    End Sub

    Private Sub btn_save_user_Click(sender As Object, e As EventArgs) Handles btn_save_user.Click
        ' The user save writes 65535 to the same address 112 that Save_Factory writes 3855 to,
        ' with no 114 bracket, then waits 100 ms.
        Write_Command(112, 65535)
        Thread.Sleep(100)
        chk_enable_set_zero.Checked = False
        Update_Screen()
    End Sub


    ''' <summary>
    ''' Fills txt_log with eight labelled values read through address 236. Each value is read by
    ''' first writing an index to 236 and then reading 236 back. Indices 0 to 7 form four 32-bit
    ''' values from two 16-bit halves each, and indices 8 to 11 are read as single values. The log
    ''' is refreshed after each line so progress shows during the blocking reads.
    ''' </summary>
    Sub Read_Info()
        txt_log.Text = ""
        Dim txt() As String
        Dim txt_2() As String
        ReDim txt(3)
        ReDim txt_2(3)
        txt(0) = "Count Save"
        txt(1) = "Count Power On"
        txt(2) = "Time Power On (sec)"
        txt(3) = "Time Motor On (sec)"
        txt_2(0) = "Max Voltage (10mV)"
        txt_2(1) = "Max MCU Temper. ('C)"
        txt_2(2) = "Max Motor Current (mA)"
        txt_2(3) = "Max Motor Temper. ('C)"
        Dim i As Integer
        Dim lo, vi As Integer
        For i = 0 To &H3

            ' The even index returns the low half and the odd index the high half. For i = 1 the
            ' indices are 2 and 3; lo = 10 and vi = 2 give vv = 10 + 2 * 65536 = 131082, logged as
            ' "READ 2:Count Power On = 131082".
            Write_Command(236, (i * 2) + &H0)
            lo = Read_Value(236)
            Write_Command(236, (i * 2) + &H1)
            vi = Read_Value(236)
            ' A failed read comes back from Read_Value as -1, so ERROR is logged if either half
            ' failed.
            If lo >= 0 And vi >= 0 Then
                Dim vv As Long
                vv = lo + (vi * &H10000)
                txt_log.Text &= "READ " & (i * 2 + &H0).ToString & ":" & txt(i) & " = " & vv.ToString + vbCrLf
            Else
                txt_log.Text &= "READ " & (i * 2 + &H0).ToString & ":" & txt(i) & " = " & "ERROR" + vbCrLf
            End If
            txt_log.Refresh()
        Next

        For i = 0 To &H3
            Dim addr As Integer
            ' Maps i = 0..3 to indices 8..11, which label the maximum voltage, MCU temperature,
            ' motor current and motor temperature.
            addr = i + &H8
            Write_Command(236, addr)
            Dim vv As Integer
            vv = Read_Value(236)
            If vv >= 0 Then
                txt_log.Text &= "READ " & (addr).ToString & ":" & txt_2(i) & " = " & vv.ToString + vbCrLf
            Else
                txt_log.Text &= "READ " & (addr).ToString & ":" & txt_2(i) & " = " & "ERROR" + vbCrLf
            End If
            txt_log.Refresh()
        Next
    End Sub

    Private Sub btn_read_info_Click(sender As Object, e As EventArgs) Handles btn_read_info.Click
        Read_Info()
    End Sub

    Private Sub btn_clear_info_Click(sender As Object, e As EventArgs) Handles btn_clear_info.Click
        ' Five fixed values are written to address 236 in this order. The trailing comment marks
        ' the last one as clearing the counters and the maxima. Read_Info then shows the values as
        ' they are after the writes.
        Write_Command(236, &H3E9)
        Write_Command(236, &H4E2A)
        Write_Command(236, &H12E)
        Write_Command(236, &H1087)
        Write_Command(236, &HE7CD) 'Clear including voltage and temper and current

        Read_Info()
    End Sub

    Private Sub chk_enable_clear_info_CheckedChanged(sender As Object, e As EventArgs) Handles chk_enable_clear_info.CheckedChanged
        Update_Screen()
    End Sub

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Any exception from the port is discarded so that WriteRead_Params(True) still runs while
        ' the form closes.
        Try
            XSerialPort.DtrEnable = False
        Catch ex As Exception
        End Try

        WriteRead_Params(True)
    End Sub

    ''' <summary>
    ''' Read_Value_S is called up to g_max_read_limit times, and the first non-negative result is
    ''' returned. g_max_read_value keeps the highest attempt number that has ever succeeded; for
    ''' example, a success on the third try raises it to 3 if it was lower. If every attempt fails,
    ''' or the limit is 0 or less, the result is -1.
    ''' </summary>
    Public Function Read_Value(READ_ADDR As Integer) As Integer
        Dim limit As Integer
        limit = g_max_read_limit
        For i = 1 To limit
            Read_Value = Read_Value_S(READ_ADDR)
            If Read_Value >= 0 Then
                If g_max_read_value < i Then
                    g_max_read_value = i
                End If
                Exit Function
            End If
        Next

        Read_Value = -1

    End Function

    ''' <summary>
    ''' Does the same retry and g_max_read_value bookkeeping as the one-argument overload, but
    ''' passes an explicit protocol, servo id and node id to Read_Value_L instead of the selected
    ''' ones.
    ''' </summary>
    Public Function Read_Value(addr As Integer, protocol As xProtocol, servo_id As Integer, node_id As Long) As Integer
        Dim limit As Integer
        limit = g_max_read_limit
        For i = 1 To limit
            Read_Value = Read_Value_L(addr, protocol, servo_id, node_id)
            If Read_Value >= 0 Then
                If g_max_read_value < i Then
                    g_max_read_value = i
                End If
                Exit Function
            End If
        Next

        Read_Value = -1

    End Function

    ''' <summary>
    ''' Passes 0 for both servo id and node id, so only g_selected_protocol comes from the selection
    ''' here.
    ''' </summary>
    Function Read_Value_S(READ_ADDR As Integer) As Integer
        Read_Value_S = Read_Value_L(READ_ADDR, g_selected_protocol, 0, 0)
    End Function

    ''' <summary>
    ''' For each protocol, the steps are: Clear_Comm, a scan whose result is discarded, Clear_Comm
    ''' again, then the read request. After that it polls Read_Value_Scan until it returns a
    ''' non-negative value or more than num_read_max_wait_msec milliseconds have passed. The poll is
    ''' a busy loop on the calling thread. A timeout, or a protocol not matched below, returns -1.
    ''' </summary>
    Function Read_Value_L(addr As Integer, protocol As xProtocol, servo_id As Integer, node_id As Long) As Integer
        If protocol = xProtocol.xCAN20A Then
            Dim flag_read_a As Boolean
            flag_read_a = True

            Dim test_paring1 As c_scan_paring
            test_paring1 = New c_scan_paring
            Clear_Comm()
            Dim v As Integer
            v = test_paring1.Read_Value_Scan(XSerialPort, addr, servo_id, node_id, xProtocol.xCAN20A)

            Clear_Comm()
            ' The first argument to Can_Send_Read_Command_V is 1 here, 2 for CAN 2.0B and 4 for
            ' DroneCAN.
            Can_Send_Read_Command_V(1, 1, addr, 0, servo_id, node_id)

            Dim test_paring As c_scan_paring
            test_paring = New c_scan_paring
            Dim time1 As DateTime = Now
            Do
                Dim v1 As Integer
                v1 = test_paring.Read_Value_Scan(XSerialPort, addr, servo_id, node_id, xProtocol.xCAN20A)
                Dim v_res As Integer
                v_res = v1
                If v_res >= 0 Then
                    Return v_res
                End If
                Dim time2 As DateTime = Now
                Dim delta As Double = (time2 - time1).TotalMilliseconds
                ' The elapsed time is measured from just after the request was sent, so the wait
                ' limit does not include the time spent draining the port.
                If delta > num_read_max_wait_msec.Value Then
                    Exit Do
                End If
            Loop
        End If
        If protocol = xProtocol.xCAN20B Then
            Dim flag_read_a As Boolean
            flag_read_a = True

            Dim test_paring1 As c_scan_paring
            test_paring1 = New c_scan_paring
            Clear_Comm()
            Dim v As Integer
            v = test_paring1.Read_Value_Scan(XSerialPort, addr, servo_id, node_id, xProtocol.xCAN20A)

            Clear_Comm()
            Can_Send_Read_Command_V(2, 1, addr, 0, servo_id, node_id)

            Dim test_paring As c_scan_paring
            test_paring = New c_scan_paring
            Dim time1 As DateTime = Now
            Do
                Dim v1 As Integer
                v1 = test_paring.Read_Value_Scan(XSerialPort, addr, servo_id, node_id, xProtocol.xCAN20B)
                Dim v_res As Integer
                v_res = v1
                If v_res >= 0 Then
                    Return v_res
                End If
                Dim time2 As DateTime = Now
                Dim delta As Double = (time2 - time1).TotalMilliseconds
                If delta > num_read_max_wait_msec.Value Then
                    Exit Do
                End If
            Loop
        End If
        If protocol = xProtocol.xDroneCAN Then
            Dim flag_read_a As Boolean
            flag_read_a = True

            Dim test_paring1 As c_scan_paring
            test_paring1 = New c_scan_paring
            Clear_Comm()
            Dim v As Integer
            v = test_paring1.Read_Value_Scan(XSerialPort, addr, servo_id, node_id, xProtocol.xCAN20A)

            Clear_Comm()
            ' DroneCAN addresses below 4 go through Send_Get_Reg; the rest use the same read
            ' command as the other protocols.
            If addr >= &H4 Then
                Can_Send_Read_Command_V(4, 1, addr, 0, servo_id, node_id)
            Else
                Send_Get_Reg(node_id, servo_id, addr)
            End If

            Dim test_paring As c_scan_paring
            test_paring = New c_scan_paring
            Dim time1 As DateTime = Now
            Do
                Dim v1 As Integer
                v1 = test_paring.Read_Value_Scan(XSerialPort, addr, servo_id, node_id, xProtocol.xDroneCAN)
                Dim v_res As Integer
                v_res = v1
                If v_res >= 0 Then
                    Return v_res
                End If
                Dim time2 As DateTime = Now
                Dim delta As Double = (time2 - time1).TotalMilliseconds
                If delta > num_read_max_wait_msec.Value Then
                    Exit Do
                End If
            Loop
        End If
        Return -1
    End Function

    ''' <summary>
    ''' Copies the clicked row's protocol, servo id and node id into the g_selected globals and
    ''' marks that row's number with "*". Val turns non-numeric text into 0. Protocol text other
    ''' than the two names checked stays CAN 2.0A. Errors are swallowed, and Update_Screen runs in
    ''' every case.
    ''' </summary>
    Private Sub ListServo_Click(sender As Object, e As EventArgs) Handles ListServo.Click
        If ListServo.SelectedIndices.Count <> 1 Then
            Exit Sub
        End If
        Dim index As Integer
        index = ListServo.SelectedIndices(0)
        Dim l_protocol As xProtocol
        l_protocol = xProtocol.xCAN20A
        Dim l_servo_id As Integer
        l_servo_id = 0
        Dim l_node_id As Long
        l_node_id = 0
        Try
            Dim txt As String
            txt = ListServo.Items(index).SubItems(modCAN.s_list_all.index_of_protocol).Text
            If txt = "CAN 2.0B" Then
                l_protocol = xProtocol.xCAN20B
            End If
            If txt = "DroneCAN" Then
                l_protocol = xProtocol.xDroneCAN
            End If
            l_servo_id = Val(ListServo.Items(index).SubItems(modCAN.s_list_all.index_of_servo_id).Text)
            l_node_id = Val(ListServo.Items(index).SubItems(modCAN.s_list_all.index_of_node_id).Text)
            g_selected_node_id = l_node_id
            g_selected_servo_id = l_servo_id
            g_selected_protocol = l_protocol
            For n = 0 To ListServo.Items.Count - 1
                If index = n Then
                    ListServo.Items(n).SubItems(0).Text = (n + 1).ToString & "*"
                Else
                    ListServo.Items(n).SubItems(0).Text = (n + 1).ToString
                End If
            Next
        Catch ex As Exception
        End Try
        Update_Screen()
    End Sub

    ''' <summary>
    ''' Decides whether the selected row can be addressed without ambiguity and writes the verdict
    ''' into the status column. Every row's status is blanked first. A verdict starting with "OK" is
    ''' what ListServo_DoubleClick requires before it opens a window.
    ''' </summary>
    Private Sub ListServo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListServo.SelectedIndexChanged
        g_servo_selected = False
        Dim index As Integer
        Dim l_protocol As xProtocol
        Dim l_servo_id As Integer
        Dim l_node_id As Long
        Dim l_count As Long
        Dim f_read As Boolean
        For i = 0 To modCAN.s_list_all.count - 1
            ListServo.Items(i).SubItems(modCAN.s_list_all.index_of_dis).Text = ""
        Next
        If ListServo.SelectedIndices.Count <> 1 Then
            Exit Sub
        End If
        index = ListServo.SelectedIndices(0)
        l_protocol = xProtocol.xCAN20A
        l_servo_id = 0
        l_node_id = 0
        l_count = 0
        f_read = False
        Try
            Dim txt As String
            txt = ListServo.Items(index).SubItems(modCAN.s_list_all.index_of_protocol).Text
            Dim txt_parts() As String
            ' Only the text before the first "+" is compared with the protocol names.
            txt_parts = Split(txt, "+")
            txt = txt_parts(0)
            Dim s_protocol As String
            s_protocol = txt
            If s_protocol = "CAN 2.0B" Then
                l_protocol = xProtocol.xCAN20B
            End If
            If s_protocol = "DroneCAN" Then
                l_protocol = xProtocol.xDroneCAN
            End If
            l_servo_id = Val(ListServo.Items(index).SubItems(modCAN.s_list_all.index_of_servo_id).Text)
            l_node_id = Val(ListServo.Items(index).SubItems(modCAN.s_list_all.index_of_node_id).Text)
            l_count = Val(ListServo.Items(index).SubItems(modCAN.s_list_all.index_of_count).Text)
            g_selected_node_id = l_node_id
            g_selected_servo_id = l_servo_id
            g_selected_protocol = l_protocol
            f_read = True
        Catch ex As Exception
        End Try
        If f_read Then
            Dim f_ok As Boolean = False
            Dim txt_ng As String = ""
            Dim txt_ok As String = ""
            ' With both ids non-zero the row is accepted without any duplicate check.
            If l_servo_id > 0 And l_node_id > 0 Then
                f_ok = True
                txt_ok = "OK"
            End If
            ' With only a node id, the row is rejected if any other row of the same protocol has
            ' the same data_id2. Each row found this way gets "Disconnect" in its status column.
            If l_servo_id = 0 And l_node_id > 0 Then
                Dim f_dup As Boolean = False
                For j = 0 To modCAN.s_list_all.count - 1
                    Dim f_free As Boolean = True
                    If index <> j Then
                        If l_protocol = modCAN.s_list_all.data_protocol(j) Then
                            If l_node_id = modCAN.s_list_all.data_id2(j) Then
                                f_free = False
                                f_dup = True
                            End If
                        End If
                    End If
                    ListServo.Items(j).SubItems(modCAN.s_list_all.index_of_dis).Text = If(f_free, "", "Disconnect")
                Next
                If Not f_dup Then
                    f_ok = True
                    txt_ok = "OK:n"
                End If
            End If
            ' With only a servo id, the same test is done against data_id1, and a clean result is
            ' marked "OK:s".
            If l_servo_id > 0 And l_node_id = 0 Then
                Dim f_dup As Boolean = False
                For j = 0 To modCAN.s_list_all.count - 1
                    Dim f_free As Boolean = True
                    If index <> j Then
                        If l_protocol = modCAN.s_list_all.data_protocol(j) Then
                            If l_servo_id = modCAN.s_list_all.data_id1(j) Then
                                f_free = False
                                f_dup = True
                            End If
                        End If
                    End If
                    ListServo.Items(j).SubItems(modCAN.s_list_all.index_of_dis).Text = If(f_free, "", "Disconnect")
                Next
                If Not f_dup Then
                    f_ok = True
                    txt_ok = "OK:s"
                End If
            End If
            ' With no ids, the row is accepted if it is the only row in the list or the only row
            ' of its protocol. Otherwise every row of that protocol, the selected one included, is
            ' marked "Disconnect", and the verdict is "Disconnect other".
            If l_servo_id = 0 And l_node_id = 0 Then
                If modCAN.s_list_all.count = 1 Then
                    f_ok = True
                    txt_ok = "OK: Only One"
                Else
                    Dim c_same As Integer = 0
                    For j = 0 To modCAN.s_list_all.count - 1
                        If l_protocol = modCAN.s_list_all.data_protocol(j) Then
                            c_same += 1
                        End If
                    Next
                    If c_same = 1 Then
                        f_ok = True
                        txt_ok = "OK"
                    Else
                        f_ok = False
                        txt_ok = "Disconnect other"
                        For j = 0 To modCAN.s_list_all.count - 1
                            If l_protocol = modCAN.s_list_all.data_protocol(j) Then
                                ListServo.Items(j).SubItems(modCAN.s_list_all.index_of_dis).Text = "Disconnect"
                            End If
                        Next
                    End If
                End If
            End If
            ' g_servo_selected is set whenever the row was parsed, even when the verdict is "NO".
            ' It stays False only when the selection is not a single row or the parse threw.
            g_servo_selected = True
            If Not f_ok Then
                If txt_ng = "" Then
                    txt_ng = "NO"
                End If
            End If
            ListServo.Items(index).SubItems(modCAN.s_list_all.index_of_dis).Text = If(f_ok, txt_ok, txt_ng)
        End If
        Update_Screen()
    End Sub

    ''' <summary>
    ''' Keeps one frmParam per list row. The array grows with ReDim Preserve up to index, and
    ''' c_param_win holds the count of slots. An existing window is reused, not recreated, and gets
    ''' Setup again with the row's current ids.
    ''' </summary>
    Public Sub open_param_win(index As Integer, index_baudrate As Integer)
        If c_param_win < index + 1 Then
            c_param_win = index + 1
            ReDim Preserve a_param_win(index)
        End If
        If a_param_win(index) Is Nothing Then
            a_param_win(index) = New frmParam()
        End If
        With a_param_win(index)
            Dim txt As String
            Dim l_protocol As xProtocol
            l_protocol = xProtocol.xCAN20A
            Dim l_servo_id As Integer
            l_servo_id = 0
            Dim l_node_id As Long
            l_node_id = 0
            Dim l_count As Long
            l_count = 0
            Dim err As Boolean

            err = False
            Try
                txt = ListServo.Items(index).SubItems(modCAN.s_list_all.index_of_protocol).Text
                If txt = "CAN 2.0B" Then
                    l_protocol = xProtocol.xCAN20B
                End If
                If txt = "DroneCAN" Then
                    l_protocol = xProtocol.xDroneCAN
                End If
                l_servo_id = Val(ListServo.Items(index).SubItems(modCAN.s_list_all.index_of_servo_id).Text)
                l_node_id = Val(ListServo.Items(index).SubItems(modCAN.s_list_all.index_of_node_id).Text)
                l_count = Val(ListServo.Items(index).SubItems(modCAN.s_list_all.index_of_count).Text)
            Catch ex As Exception
                MsgBox("Error")
                err = True
            End Try
            If Not err Then
                ' Node ids above 127 are passed to Setup as 0.
                If l_node_id > 127 Then
                    l_node_id = 0
                End If
                .index_of_baudrate = index_baudrate
                .index_of_servo = index
                .Setup(l_protocol, l_servo_id, l_node_id)
                .Show()
                .BringToFront()
            Else
                MsgBox("Servo not ready to unique")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Works like open_param_win but for frmTest windows tracked by c_test_win. It sets fromParam
    ''' to False, passes -1 as the fourth Setup argument, and applies no limit to the node id.
    ''' </summary>
    Public Sub open_test_win(index As Integer, index_baudrate As Integer)
        If c_test_win < index + 1 Then
            c_test_win = index + 1
            ReDim Preserve a_test_win(index)
        End If
        If a_test_win(index) Is Nothing Then
            a_test_win(index) = New frmTest()
        End If
        With a_test_win(index)
            Dim txt As String
            Dim l_protocol As xProtocol
            l_protocol = xProtocol.xCAN20A
            Dim l_servo_id As Integer
            l_servo_id = 0
            Dim l_node_id As Long
            l_node_id = 0
            Dim l_count As Long
            l_count = 0
            Dim err As Boolean

            err = False
            Try
                txt = ListServo.Items(index).SubItems(modCAN.s_list_all.index_of_protocol).Text
                If txt = "CAN 2.0B" Then
                    l_protocol = xProtocol.xCAN20B
                End If
                If txt = "DroneCAN" Then
                    l_protocol = xProtocol.xDroneCAN
                End If
                l_servo_id = Val(ListServo.Items(index).SubItems(modCAN.s_list_all.index_of_servo_id).Text)
                l_node_id = Val(ListServo.Items(index).SubItems(modCAN.s_list_all.index_of_node_id).Text)
                l_count = Val(ListServo.Items(index).SubItems(modCAN.s_list_all.index_of_count).Text)
            Catch ex As Exception
                MsgBox("Error")
                err = True
            End Try
            If Not err Then
                .fromParam = False
                .index_of_baudrate = index_baudrate
                .index_of_servo = index
                .Setup(l_protocol, l_servo_id, l_node_id, -1)
                .Show()
                .BringToFront()
            Else
                MsgBox("Servo not ready to unique")
            End If
        End With
    End Sub

    Private Sub ListServo_DoubleClick(sender As Object, e As EventArgs) Handles ListServo.DoubleClick
        If ListServo.SelectedIndices.Count <> 1 Then
            Exit Sub
        End If
        Dim index As Integer
        index = ListServo.SelectedIndices(0)
        Dim index_baudrate As Integer
        index_baudrate = cb_can_speed.SelectedIndex
        ' Compares the first two characters of the status column, so "OK", "OK:n", "OK:s" and "OK:
        ' Only One" all open a window. The radio buttons choose which kind of window opens.
        If Mid(ListServo.Items(index).SubItems(modCAN.s_list_all.index_of_dis).Text, 1, 2) = "OK" Then
            If rb_func_param.Checked Then
                open_param_win(index, index_baudrate)
            End If
            If rb_func_test.Checked Then
                open_test_win(index, index_baudrate)
            End If
        End If
    End Sub

    Private Sub btn_send_idid_Click(sender As Object, e As EventArgs) Handles btn_send_idid.Click
        ' The array has slots 0 to 26, but 25 bytes are filled and CAN_LEN is set to the filled
        ' count, 25. The message is sent as a long frame with ID 2046.
        Dim a(30 - 4) As Byte
        Dim i As Integer
        i = 0
        a(i) = &H5A : i += 1
        a(i) = &H49 : i += 1
        a(i) = &H44 : i += 1
        a(i) = &H53 : i += 1
        a(i) = &H48 : i += 1
        a(i) = &H43 : i += 1
        a(i) = &H41 : i += 1
        a(i) = &H54 : i += 1
        a(i) = (2 * 7) : i += 1
        a(i) = &H43 : i += 1
        a(i) = &H15 : i += 1
        a(i) = &HF0 : i += 1
        a(i) = &H10 : i += 1
        a(i) = &HC1 : i += 1
        a(i) = &HC5 : i += 1
        a(i) = &H31 : i += 1
        a(i) = &H7 : i += 1
        a(i) = &HA7 : i += 1
        a(i) = &H68 : i += 1
        a(i) = &H5 : i += 1
        a(i) = &H4D : i += 1
        a(i) = &H0 : i += 1
        a(i) = &H0 : i += 1
        a(i) = &H0 : i += 1
        a(i) = &H58 : i += 1
        Dim msg_set As CanMsgC
        msg_set = New CanMsgC
        msg_set.CAN_DATA = a
        msg_set.CAN_LEN = i
        msg_set.fLong = True
        msg_set.SetID(2046)
        Send_CAN_Message_2(msg_set, False)
        Exit Sub
    End Sub


    ''' <summary>
    ''' Builds one data frame of a file transfer with ID 2046. The 12-byte header is made of four
    ''' fixed bytes, the node id as four bytes low first, the low byte of the servo id, and file_pos
    ''' as three bytes low first. Then come L bytes of a_file_data starting at file_pos, so file_pos
    ''' + L - 1 must be a valid index. For example, file_pos = &amp;H012345 is sent as &amp;H45,
    ''' &amp;H23, &amp;H01.
    ''' </summary>
    Public Sub Send_File(ByRef file As file_item, file_pos As Long, L As Long, v_node_id As Long, v_servo_id As Long)
        Dim a(0 To 12 + L - 1) As Byte
        Dim i As Integer
        Dim j As Integer
        Dim ii As Long
        i = 0
        a(i) = &H5A : i += 1
        a(i) = &H53 : i += 1
        a(i) = &H44 : i += 1
        a(i) = &H46 : i += 1
        ' Each step stores the low byte and then shifts right by 8 through integer division.
        ' v_node_id is a by-value parameter, so the caller's value is unchanged.
        a(i) = v_node_id Mod 256
        i += 1
        v_node_id \= 256
        a(i) = v_node_id Mod 256
        i += 1
        v_node_id \= 256
        a(i) = v_node_id Mod 256
        i += 1
        v_node_id \= 256
        a(i) = v_node_id Mod 256
        i += 1
        a(i) = v_servo_id Mod 256 : i += 1

        ii = file_pos
        a(i) = ii Mod 256 : i += 1
        ii \= 256
        a(i) = ii Mod 256 : i += 1
        ii \= 256
        a(i) = ii Mod 256 : i += 1
        ii \= 256
        For j = 0 To L - 1
            a(i) = file.a_file_data(file_pos + j) : i += 1
        Next
        Dim msg_set As CanMsgC
        msg_set = New CanMsgC
        msg_set.CAN_DATA = a
        msg_set.CAN_LEN = i
        msg_set.fLong = True
        ' BRS is set only when FD is also set, because the BRS check sits inside the FD check.
        If g_FD_Update_in_App Then
            msg_set.SetFD(True)
            If g_BRS_Update_in_App Then
                msg_set.SetBRS(True)
            End If
        End If
        msg_set.SetID(2046)
        Send_CAN_Message_2(msg_set, False)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Builds the frame that starts a firmware transfer with ID 2046. It has four fixed bytes, the
    ''' node id as four bytes low first, the low servo byte, the file size as three bytes low first,
    ''' and then file.index as decimal text preceded by its length. Only the low 24 bits of
    ''' c_file_size are sent. For example, index 12 gives the text "12", sent as 2, 49, 50, making
    ''' the frame 13 + 2 = 15 bytes.
    ''' </summary>
    Public Sub Send_Command_FW_Update_Reqeust(ByRef file As file_item, v_node_id As Long, v_servo_id As Long)
        Dim file_length As Long

        file_length = file.c_file_size

        Dim s_index As String
        s_index = file.index.ToString

        Dim a(0 To 13 + s_index.Length - 1) As Byte
        Dim i As Integer
        i = 0
        a(i) = &H5A : i += 1
        a(i) = &H46 : i += 1
        a(i) = &H57 : i += 1
        a(i) = &H55 : i += 1
        a(i) = v_node_id Mod 256
        i += 1
        v_node_id \= 256
        a(i) = v_node_id Mod 256
        i += 1
        v_node_id \= 256
        a(i) = v_node_id Mod 256
        i += 1
        v_node_id \= 256
        a(i) = v_node_id Mod 256
        i += 1
        a(i) = v_servo_id Mod 256 : i += 1

        a(i) = file_length Mod 256 : i += 1
        file_length \= 256
        a(i) = file_length Mod 256 : i += 1
        file_length \= 256
        a(i) = file_length Mod 256 : i += 1
        file_length \= 256
        a(i) = s_index.Length : i += 1
        Dim j As Integer
        For j = 0 To s_index.Length - 1
            a(i) = Asc(s_index(j)) : i += 1
        Next
        Dim msg_set As CanMsgC
        msg_set = New CanMsgC
        msg_set.CAN_DATA = a
        msg_set.CAN_LEN = i
        msg_set.fLong = True
        If g_FD_Update_in_App Then
            msg_set.SetFD(True)
            If g_BRS_Update_in_App Then
                msg_set.SetBRS(True)
            End If
        End If
        msg_set.SetID(2046)
        Send_CAN_Message_2(msg_set, False)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Rebuilds ListUUID from scratch: columns, then one row per entry in list_of_uid. The column
    ''' positions are stored in the index_of_*_of_uuid_list globals for other code to use.
    ''' </summary>
    Public Sub Update_UUID_LIst()
        With ListUUID
            .Clear()
            .View = View.Details
            .Columns.Add("Idx", 30)
            .Columns.Add("UUID", 100)
            index_of_uuid_of_uuid_list = 1
            .Columns.Add("ID1", 30)
            index_of_servo_id_of_uuid_list = 2
            .Columns.Add("ID2", 70)
            index_of_node_id_of_uuid_list = 3
            For index_i = 0 To g_multi_packet.list_of_uid.c_uuid_list - 1
                Dim i As Integer
                i = .Items.Count
                ' The row number is used as the row text, and its zero-based position is used as
                ' the image index.
                .Items.Add((i + 1).ToString, i)
                Dim s1 As String
                s1 = ""
                ' Each UUID is shown as 16 two-digit upper-case hex bytes separated by spaces.
                For index_j = 0 To 16 - 1
                    If index_j > 0 Then
                        s1 &= " "
                    End If
                    s1 &= g_multi_packet.list_of_uid.j(index_i).uuid(index_j).ToString("X2")
                Next
                Dim s3 As String, s4 As String
                s3 = ""
                ' An id is shown only when its f_id flag is set, and left blank otherwise. s4
                ' holds id1 and s3 holds id2, added in that order to match the ID1 and ID2
                ' columns.
                If g_multi_packet.list_of_uid.j(index_i).f_id2 Then
                    s3 = g_multi_packet.list_of_uid.j(index_i).id2.ToString
                End If
                s4 = ""
                If g_multi_packet.list_of_uid.j(index_i).f_id1 Then
                    s4 = g_multi_packet.list_of_uid.j(index_i).id1.ToString
                End If

                .Items(i).SubItems.Add(s1)
                .Items(i).SubItems.Add(s4)
                .Items(i).SubItems.Add(s3)
            Next
        End With
    End Sub

End Class
