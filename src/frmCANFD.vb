' Builds byte commands for a CAN FD device and sends them as long messages on CAN id 0x7FE through
' SendMultipacket2. Each command starts with four fixed header bytes, then one byte from num_id1,
' then num_id2 as four little-endian bytes, then a payload that depends on the command. Setting
' custom parameters reads the textboxes through get_value_from_textbox and sends only if every box
' was accepted. It can then start a timer-driven confirm sequence held in g_CANFD_auto_confirm. A
' second timer refreshes the baud-rate summary and copies read-back values into the textboxes when
' g_read_exist is set.
Imports System.IO.Ports
Imports System.Threading
Public Class frmCANFD

    ''' <summary>
    ''' Callers set this True before a batch of get_value_from_textbox calls, and any rejected box
    ''' clears it, so it ends up as the AND of the whole batch.
    ''' </summary>
    Private g_textbox_ok As Boolean = False
    ''' <summary>
    ''' Field names are appended with no separator; only the set-custom-parameter handler resets it.
    ''' </summary>
    Private g_error_msg As String = ""
    ''' <summary>
    ''' Each baud-selection click creates a new list form, and the form is disposed at the end of
    ''' that click.
    ''' </summary>
    Dim frm_baud As frmBaudRateList
    ''' <summary>
    ''' Every command in this form goes out through this wrapper, so the transport can be changed in
    ''' one place.
    ''' </summary>
    Sub SendMultipacket2(ByRef zMsg As CanMsgC)
        SendMultipacket1(zMsg)
    End Sub
    ''' <summary>
    ''' The frame is 9 bytes: the header, num_id1, then num_id2 low byte first. For example, num_id2
    ''' = 0x01020304 is sent as 04 03 02 01.
    ''' </summary>
    Private Sub btn_get_clock_list_Click(sender As System.Object, e As System.EventArgs) Handles btn_get_clock_list.Click
        Dim msg(9) As Byte

        Dim iix As Int32
        iix = 0
        msg(iix) = &H5A
        iix += 1
        msg(iix) = &H63
        iix += 1
        msg(iix) = &H47
        iix += 1
        msg(iix) = &H4C
        iix += 1

        ' Only the low byte of num_id1 is sent, so 300 goes out as 44.
        msg(iix) = (num_id1.Value) And &HFF
        iix += 1
        msg(iix) = (num_id2.Value) And &HFF
        iix += 1
        msg(iix) = ((num_id2.Value) \ 256) And &HFF
        iix += 1
        msg(iix) = ((num_id2.Value) \ 256 \ 256) And &HFF
        iix += 1
        msg(iix) = ((num_id2.Value) \ 256 \ 256 \ 256) And &HFF
        iix += 1


        Dim zMsg As New CanMsgC
        zMsg.CAN_DATA = msg
        ' iix equals the number of bytes written (9), so the tenth array element stays zero and is
        ' not sent.
        zMsg.CAN_LEN = iix
        zMsg.SetID(&H7FE)
        zMsg.fLong = True


        SendMultipacket2(zMsg)

    End Sub
    ''' <summary>
    ''' Returns Val of the text, or 0 when the box is empty. Val reads up to the first non-numeric
    ''' character, so "12abc" gives 12, and a fractional result is rounded when stored in the
    ''' Integer. Accepted boxes turn blue and rejected ones red. The function never sets
    ''' g_textbox_ok back to True.
    ''' </summary>
    Function get_value_from_textbox(ByRef T As TextBox, s_msg As String) As Integer
        Dim v As Integer
        v = 0
        Dim ok As Boolean = False
        If T.Text = "" Then
            g_textbox_ok = False
            g_error_msg += s_msg
        Else

            Try
                v = Val(T.Text)
                ok = True
            Catch ex As Exception
                g_textbox_ok = False
                g_error_msg += s_msg
            End Try
        End If
        If ok = True Then
            T.BackColor = Color.Blue
            T.ForeColor = Color.White
        Else
            T.BackColor = Color.Red
            T.ForeColor = Color.White

        End If

        Return v
    End Function
    ''' <summary>
    ''' After the 9-byte header come CLK, Npre, NQ1, NQ2, Dpre, DQ1 and DQ2 (one byte each),
    ''' WaitTime (two bytes, low first), then the fEnable and fReturn flags. That makes 20 bytes in
    ''' msg(0..19).
    ''' </summary>
    Private Sub btn_set_custom_can_param_Click(sender As System.Object, e As System.EventArgs) Handles btn_set_custom_can_param.Click
        g_textbox_ok = True
        g_error_msg = ""
        Dim msg(20) As Byte

        Dim iix As Int32
        iix = 0
        msg(iix) = &H5A
        iix += 1
        msg(iix) = &H63
        iix += 1
        msg(iix) = &H53
        iix += 1
        msg(iix) = &H50
        iix += 1

        msg(iix) = (num_id1.Value) And &HFF
        iix += 1
        msg(iix) = (num_id2.Value) And &HFF
        iix += 1
        msg(iix) = ((num_id2.Value) \ 256) And &HFF
        iix += 1
        msg(iix) = ((num_id2.Value) \ 256 \ 256) And &HFF
        iix += 1
        msg(iix) = ((num_id2.Value) \ 256 \ 256 \ 256) And &HFF
        iix += 1

        msg(iix) = get_value_from_textbox(textbox_CLK, "CLK") And &HFF
        iix += 1
        msg(iix) = get_value_from_textbox(textbox_Npre, "Npre") And &HFF
        iix += 1
        msg(iix) = get_value_from_textbox(textbox_NQ1, "NQ1") And &HFF
        iix += 1
        msg(iix) = get_value_from_textbox(textbox_NQ2, "NQ2") And &HFF
        iix += 1

        msg(iix) = get_value_from_textbox(textbox_Dpre, "Dpre") And &HFF
        iix += 1
        msg(iix) = get_value_from_textbox(textbox_DQ1, "DQ1") And &HFF
        iix += 1
        msg(iix) = get_value_from_textbox(textbox_DQ2, "DQ2") And &HFF
        iix += 1

        ' WaitTime is split little-endian: 1000 is sent as E8 03.
        msg(iix) = get_value_from_textbox(textbox_waittime, "WaitTime") And &HFF
        iix += 1
        ' This second read of the same box repeats the coloring and, if the box is rejected,
        ' appends "WaitTime" to the error text a second time.
        msg(iix) = (get_value_from_textbox(textbox_waittime, "WaitTime") \ 256) And &HFF
        iix += 1

        If chk_fEnable.Checked = True Then
            msg(iix) = 1
            iix += 1
        Else
            msg(iix) = 0
            iix += 1
        End If
        If chk_fReturn.Checked = True Then
            msg(iix) = 1
            iix += 1
        Else
            msg(iix) = 0
            iix += 1
        End If

        ' If any box was rejected, nothing is sent and the auto-confirm sequence is not started.
        If g_textbox_ok = True Then

            Dim zMsg As New CanMsgC
            zMsg.CAN_DATA = msg
            zMsg.CAN_LEN = iix
            zMsg.SetID(&H7FE)
            zMsg.fLong = True


            SendMultipacket2(zMsg)

            If chk_CANFD_auto_confirm.Checked = True Then
                ' The sequence starts only when both fEnable and fReturn are checked. T0 becomes
                ' the reference for the 5-second timeout in state 1.
                If (chk_fEnable.Checked = True And chk_fReturn.Checked = True) Then
                    timer_CANFD_auto_confirm.Enabled = True
                    T0_CANFD_AutoConfirm = Now
                    g_CANFD_auto_confirm = 1
                    btn_CANFD_AutoConfirm_Fail.Visible = False
                    btn_CANFD_auto_confirm_processing.Visible = True
                    btn_CANFD_auto_confirm_processing.Text = "Start"

                    btn_CANFD_AutoConfirm_Ok.Visible = False

                    add_sys_log("CAN Custom Paramter: Start")
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' The frame is the 9-byte header and ids plus a single 0/1 flag, 10 bytes in total.
    ''' </summary>
    Private Sub btn_set_fenable_Click(sender As System.Object, e As System.EventArgs) Handles btn_set_fenable.Click
        Dim msg(10) As Byte

        Dim iix As Int32
        iix = 0
        msg(iix) = &H5A
        iix += 1
        msg(iix) = &H63
        iix += 1
        msg(iix) = &H53
        iix += 1
        msg(iix) = &H45
        iix += 1

        msg(iix) = (num_id1.Value) And &HFF
        iix += 1
        msg(iix) = (num_id2.Value) And &HFF
        iix += 1
        msg(iix) = ((num_id2.Value) \ 256) And &HFF
        iix += 1
        msg(iix) = ((num_id2.Value) \ 256 \ 256) And &HFF
        iix += 1
        msg(iix) = ((num_id2.Value) \ 256 \ 256 \ 256) And &HFF
        iix += 1


        If chk_send_fenable_fenable.Checked = True Then
            msg(iix) = 1
            iix += 1
        Else
            msg(iix) = 0
            iix += 1
        End If

        Dim zMsg As New CanMsgC
        zMsg.CAN_DATA = msg
        zMsg.CAN_LEN = iix
        zMsg.SetID(&H7FE)
        zMsg.fLong = True


        SendMultipacket2(zMsg)
    End Sub

    ''' <summary>
    ''' The fields are cleared first so that values read back later through the update timer visibly
    ''' replace them.
    ''' </summary>
    Private Sub btn_get_custom_can_param_Click(sender As System.Object, e As System.EventArgs) Handles btn_get_custom_can_param.Click
        textbox_CLK.Text = ""
        textbox_Npre.Text = ""
        textbox_NQ1.Text = ""
        textbox_NQ2.Text = ""

        textbox_Dpre.Text = ""
        textbox_DQ1.Text = ""
        textbox_DQ2.Text = ""

        textbox_waittime.Text = ""
        chk_fEnable.Checked = False
        chk_fReturn.Checked = False

        Dim msg(9) As Byte

        Dim iix As Int32
        iix = 0
        msg(iix) = &H5A
        iix += 1
        msg(iix) = &H63
        iix += 1
        msg(iix) = &H47
        iix += 1
        msg(iix) = &H50
        iix += 1

        msg(iix) = (num_id1.Value) And &HFF
        iix += 1
        msg(iix) = (num_id2.Value) And &HFF
        iix += 1
        msg(iix) = ((num_id2.Value) \ 256) And &HFF
        iix += 1
        msg(iix) = ((num_id2.Value) \ 256 \ 256) And &HFF
        iix += 1
        msg(iix) = ((num_id2.Value) \ 256 \ 256 \ 256) And &HFF
        iix += 1


        Dim zMsg As New CanMsgC
        zMsg.CAN_DATA = msg
        zMsg.CAN_LEN = iix
        zMsg.SetID(&H7FE)
        zMsg.fLong = True


        SendMultipacket2(zMsg)
    End Sub

    Private Sub btn_send_confirm_custom_param_Click(sender As System.Object, e As System.EventArgs) Handles btn_send_confirm_custom_param.Click
        Dim id2 As Int64
        Dim id1 As Int64
        id2 = num_id2.Value
        id1 = num_id1.Value
        Dim nfd As Boolean
        nfd = chk_FDnBRS_send_confirm_custom_param.Checked
        ' The ids are passed as id2 first, then id1. nfd comes straight from the FD checkbox.
        Send_CANFD_Confirm(id2, id1, nfd)
    End Sub

    ''' <summary>
    ''' Hands the three nominal textboxes and the CLK value to the list form, with the bounds 125
    ''' and 1000. If CLK is 0 or below, no list is shown, but the form is still disposed.
    ''' </summary>
    Private Sub btn_sel_norminal_baudrate_Click(sender As System.Object, e As System.EventArgs) Handles btn_sel_norminal_baudrate.Click
        g_textbox_ok = True
        frm_baud = New frmBaudRateList
        Dim clk_mhz As Int32
        clk_mhz = 0
        Try
            ' get_value_from_textbox catches its own parse failures, so this Try only adds a
            ' message box for errors thrown outside that function.
            clk_mhz = get_value_from_textbox(textbox_CLK, "CLK")
        Catch ex As Exception
            MsgBox("Check CLK Value")
        End Try

        If clk_mhz > 0 Then
            frm_baud.a_pre = textbox_Npre
            frm_baud.a_q1 = textbox_NQ1
            frm_baud.a_q2 = textbox_NQ2
            frm_baud.Make(clk_mhz, 125, 1000)
            frm_baud.ShowDialog()
        End If
        frm_baud.Dispose()
    End Sub

    ''' <summary>
    ''' This is the same flow as the nominal picker, but it uses the data-phase textboxes and the
    ''' bounds 1000 and 12000.
    ''' </summary>
    Private Sub btn_sel_data_baudrate_Click(sender As System.Object, e As System.EventArgs) Handles btn_sel_data_baudrate.Click
        g_textbox_ok = True
        frm_baud = New frmBaudRateList
        Dim clk_mhz As Int32
        clk_mhz = 0
        Try
            clk_mhz = get_value_from_textbox(textbox_CLK, "CLK")
        Catch ex As Exception
            MsgBox("Check CLK Value")
        End Try

        If clk_mhz > 0 Then
            frm_baud.a_pre = textbox_Dpre
            frm_baud.a_q1 = textbox_DQ1
            frm_baud.a_q2 = textbox_DQ2
            frm_baud.Make(clk_mhz, 1000, 12000)
            frm_baud.ShowDialog()
        End If
        frm_baud.Dispose()
    End Sub
    Sub Update_Screen()
        Dim fd As Boolean
        Dim brs As Boolean
        fd = chk_FDnBRS_send_confirm_custom_param.Checked
        brs = False


        ' The confirm button is disabled only when FD is checked and g_ok_peak is False. In every
        ' other combination it stays enabled.
        btn_send_confirm_custom_param.Enabled = Not (fd And Not g_ok_peak)

    End Sub

    ''' <summary>
    ''' Recomputes the nominal and data rates and their percentages from the raw textbox text
    ''' through GetBaudrate. The result looks like "N=x, y.yy%, " on one line and "D=…" on the next.
    ''' Empty boxes count as 0 through Val.
    ''' </summary>
    Public Sub Update_Param()
        Dim ok As Boolean

        ok = True
        Dim br_n As Int32
        Dim br_per_n As Double
        Dim br_d As Int32
        Dim br_per_d As Double
        br_n = 0
        br_per_n = 0
        br_d = 0
        br_per_d = 0
        Dim s As String
        s = ""
        Try

            GetBaudrate(br_n, br_per_n, Val(textbox_CLK.Text), Val(textbox_Npre.Text), Val(textbox_NQ1.Text), Val(textbox_NQ2.Text))
            GetBaudrate(br_d, br_per_d, Val(textbox_CLK.Text), Val(textbox_Dpre.Text), Val(textbox_DQ1.Text), Val(textbox_DQ2.Text))
            s = "N=" + br_n.ToString + ", " + br_per_n.ToString("0.00") + "%, "
            s &= vbCrLf
            s &= "D=" + br_d.ToString + ", " + br_per_d.ToString("0.00") + "%"
        Catch ex As Exception
            ' Any exception from GetBaudrate or the formatting replaces the whole summary with
            ' this message.
            s = "Error in Parameters"
        End Try
        text_baudrate.Text = s

    End Sub
    Private Sub frmCANFD_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        g_read_CLK = 0
        ' The fail button's original caption is saved so the timer can append an error code to it
        ' without stacking codes on repeated failures.
        s_autoconfirm_fail_button_text = btn_CANFD_AutoConfirm_Fail.Text
        timer_update_param.Enabled = True
        Update_Screen()

    End Sub

    Private Sub chk_FD_send_confirm_custom_param_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chk_FDnBRS_send_confirm_custom_param.CheckedChanged
        Update_Screen()
    End Sub
    ''' <summary>
    ''' While the sequence is in state n, each tick overwrites Tn. The next state therefore measures
    ''' its delay from the last tick spent in the previous state.
    ''' </summary>
    Dim T0_CANFD_AutoConfirm As Date = Now
    Dim T1_CANFD_AutoConfirm As Date = Now
    Dim T2_CANFD_AutoConfirm As Date = Now
    Dim T3_CANFD_AutoConfirm As Date = Now
    Dim T4_CANFD_AutoConfirm As Date = Now
    Dim T5_CANFD_AutoConfirm As Date = Now
    Dim s_autoconfirm_fail_button_text As String = ""
    ''' <summary>
    ''' Runs one step of the confirm sequence per tick. State 1 fails to -1 after 5000 ms from T0.
    ''' State 2 waits 2000 ms, sends reset, and moves to 3. State 3 waits 2000 ms, sends the FD+BRS
    ''' confirm, and moves to 4. State 4 fails to -4 after 5000 ms. State 5 shows OK. The tick
    ''' itself never moves the state from 1 to 2 or from 4 to 5.
    ''' </summary>
    Private Sub timer_CANFD_auto_confirm_Tick(sender As System.Object, e As System.EventArgs) Handles timer_CANFD_auto_confirm.Tick
        Dim ok_to_next As Boolean
        ' The default is to keep running for as long as the timer is enabled. Terminal and failed
        ' states clear this so that the final line stops the timer.
        ok_to_next = timer_CANFD_auto_confirm.Enabled
        Dim s As String
        s = ""

        Select Case g_CANFD_auto_confirm
            Case 0
                ok_to_next = False
                s = "None"
            Case 1
                '1. send Custom
                T1_CANFD_AutoConfirm = Now

                Dim dT As TimeSpan
                dT = T1_CANFD_AutoConfirm - T0_CANFD_AutoConfirm
                s = "Sent, Wait"
                If dT.TotalMilliseconds >= 5000 Then '5sec timeout
                    add_sys_log("CAN Custom Paramter: Timeout")
                    ' Negating the state records which step failed: -1 here, -4 in state 4.
                    ' Negative values match no Case, and they also make the fail button visible.
                    g_CANFD_auto_confirm = -g_CANFD_auto_confirm
                    s = "Time out"
                    ok_to_next = False

                End If
            Case 2
                T2_CANFD_AutoConfirm = Now
                Dim dT As TimeSpan
                dT = T2_CANFD_AutoConfirm - T1_CANFD_AutoConfirm
                s = "Wait for Reset"
                If dT.TotalMilliseconds >= 2000 Then
                    add_sys_log("CAN Custom Paramter: ZrRP 도착, Reset 명령 발신")
                    s = "Send Reset command"
                    SendResetCommand_V1_1(num_id2.Value, num_id1.Value)
                    g_CANFD_auto_confirm = 3

                End If
            Case 3
                T3_CANFD_AutoConfirm = Now
                Dim dT As TimeSpan
                dT = T3_CANFD_AutoConfirm - T2_CANFD_AutoConfirm

                If dT.TotalMilliseconds >= 2000 Then
                    add_sys_log("CAN Custom Paramter: Send Confirm in FD+BRS")
                    Send_CANFD_Confirm(num_id2.Value, num_id1.Value, True)
                    g_CANFD_auto_confirm = 4
                End If
            Case 4
                T4_CANFD_AutoConfirm = Now
                Dim dT As TimeSpan
                dT = T4_CANFD_AutoConfirm - T3_CANFD_AutoConfirm

                If dT.TotalMilliseconds >= 5000 Then '5sec timeout
                    add_sys_log("CAN Custom Paramter: Timeout: ZrRP")
                    g_CANFD_auto_confirm = -g_CANFD_auto_confirm
                    ok_to_next = False

                End If
            Case 5
                add_sys_log("CAN Custom Paramter: Done")
                btn_CANFD_AutoConfirm_Ok.Visible = True
                ok_to_next = False
        End Select
        btn_CANFD_auto_confirm_processing.Text = "Process: " & g_CANFD_auto_confirm.ToString
        ' The progress button is hidden whenever the sequence stops, whether it succeeded or
        ' failed.
        btn_CANFD_auto_confirm_processing.Visible = ok_to_next
        btn_CANFD_AutoConfirm_Fail.Visible = g_CANFD_auto_confirm < 0
        If g_CANFD_auto_confirm < 0 Then
            ' The caption is rebuilt from the saved original text, for example original plus a new
            ' line plus "Err (-4)".
            btn_CANFD_AutoConfirm_Fail.Text = s_autoconfirm_fail_button_text & vbCrLf & "Err (" & g_CANFD_auto_confirm.ToString & ")"

        End If
        timer_CANFD_auto_confirm.Enabled = ok_to_next

    End Sub

    Private Sub btn_test_send_reset_command_Click(sender As System.Object, e As System.EventArgs) Handles btn_test_send_reset_command.Click
        ' Sends the same reset as state 2 of the sequence, with the ids in the same id2, id1
        ' order.
        SendResetCommand_V1_1(num_id2.Value, num_id1.Value)
    End Sub


    Private Sub timer_update_param_Tick(sender As System.Object, e As System.EventArgs) Handles timer_update_param.Tick
        ' The summary is computed before the read-back copy below, so freshly read values show up
        ' in it on the following tick.
        Update_Param()
        If g_read_exist Then
            textbox_CLK.Text = g_read_CLK
            textbox_Npre.Text = g_read_Npre
            textbox_NQ1.Text = g_read_NQ1
            textbox_NQ2.Text = g_read_NQ2

            textbox_Dpre.Text = g_read_Dpre
            textbox_DQ1.Text = g_read_DQ1
            textbox_DQ2.Text = g_read_DQ2

            textbox_waittime.Text = g_read_WaitTime
            chk_fEnable.Checked = g_read_fEnable
            chk_fReturn.Checked = g_read_fReturn
            ' Clearing the flag makes the copy happen once per read, so later user edits are not
            ' overwritten on every tick.
            g_read_exist = False

        End If

    End Sub

End Class
