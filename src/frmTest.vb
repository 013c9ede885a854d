''' <summary>
''' Test panel for a single servo on a CAN bus. The user picks a protocol and IDs, sets position,
''' turn or unitless ranges, and sends move, set-turn, set-zero and calibration commands through
''' frmMain; two handlers build raw CAN frames instead. Update_Screen is the central recompute: each
''' range, mode or edit-style handler calls it to convert limits between raw positions and degrees,
''' resize the scroll bars and enable controls. Setup preloads the protocol, IDs and mode, and
''' get_comm reads them back before every send. On close the form notifies either frmParam or
''' frmMain, depending on fromParam.
''' </summary>
Public Class frmTest

    ''' <summary>
    ''' Recomputes every derived value and enable state from the current controls. Whichever edit
    ''' style is checked acts as the source and the other side is overwritten. The new limits then
    ''' become the scroll-bar ranges, and those decide which move buttons are enabled.
    ''' </summary>
    Sub Update_Screen()
        Dim is_droneCAN_proto As Boolean

        Dim rb_is_valid As Boolean

        Dim is_servo_mode As Boolean
        Dim is_turn_mode As Boolean
        Dim modify_servo_range As Boolean
        Dim modify_turn_range As Boolean
        Dim new_min As Double
        Dim new_max As Double

        ' The protocol decision is made from the combo's display text, so it must match the exact
        ' strings that Setup writes.
        is_droneCAN_proto = (cb_protocol.Text = "DroneCAN")

        ' When neither mode radio is checked, both modes count as active for the CAN 2.0 protocols
        ' and neither does for DroneCAN.
        rb_is_valid = rb_servo_mode.Checked Or rb_turn_mode.Checked
        If rb_is_valid Then
            is_servo_mode = rb_servo_mode.Checked
            is_turn_mode = rb_turn_mode.Checked
        Else
            is_servo_mode = (cb_protocol.Text <> "DroneCAN")
            is_turn_mode = (cb_protocol.Text <> "DroneCAN")
        End If

        modify_servo_range = False
        modify_turn_range = False
        ' Raw position to degrees, with 8192 as zero and 4096 counts per 90 degrees: 4096 gives
        ' -90, 12288 gives +90.
        If rb_edit_by_position.Checked Then
            If num_a_min.Value < num_a_max.Value Or 1 = 1 Then
                new_min = ((num_a_min.Value - 8192) * 90) / 4096
                ' Clamping the low value to the control's Minimum and the high value to its
                ' Maximum avoids the out-of-range exception NumericUpDown throws on assignment.
                If new_min < num_a_min_deg.Minimum Then new_min = num_a_min_deg.Minimum
                new_max = ((num_a_max.Value - 8192) * 90) / 4096
                If new_max > num_a_max_deg.Maximum Then new_max = num_a_max_deg.Maximum
                ' Assigning Value raises ValueChanged when the number differs, which calls
                ' Update_Screen again while this call is still running.
                num_a_min_deg.Value = new_min
                num_a_max_deg.Value = new_max
                modify_servo_range = True
            End If
            If num_t_min.Value < num_t_max.Value Or 1 = 1 Then
                ' The turn range has no 8192 offset, so 0 maps to 0 degrees and -4096 maps to -90.
                new_min = ((num_t_min.Value) * 90) / 4096
                If new_min < num_t_min_deg.Minimum Then new_min = num_t_min_deg.Minimum
                new_max = ((num_t_max.Value) * 90) / 4096
                If new_max > num_t_max_deg.Maximum Then new_max = num_t_max_deg.Maximum
                num_t_min_deg.Value = new_min
                num_t_max_deg.Value = new_max
                modify_turn_range = True
            End If
        End If

        ' Inverse mapping, degrees to raw: 45 degrees gives 45*4096/90+8192 = 10240 for servo
        ' mode, and 2048 for turn mode.
        If rb_edit_by_deg.Checked Then
            If num_a_min_deg.Value < num_a_max_deg.Value Or 1 = 1 Then
                new_min = ((num_a_min_deg.Value * 4096) / 90) + 8192
                If new_min < num_a_min.Minimum Then new_min = num_a_min.Minimum
                new_max = ((num_a_max_deg.Value * 4096) / 90) + 8192
                If new_max > num_a_max.Maximum Then new_max = num_a_max.Maximum
                num_a_min.Value = new_min
                num_a_max.Value = new_max
                modify_servo_range = True
            End If
            If num_t_min_deg.Value < num_t_max_deg.Value Or 1 = 1 Then
                new_min = ((num_t_min_deg.Value * 4096) / 90)
                If new_min < num_t_min.Minimum Then new_min = num_t_min.Minimum
                new_max = ((num_t_max_deg.Value * 4096) / 90)
                If new_max > num_t_max.Maximum Then new_max = num_t_max.Maximum
                num_t_min.Value = new_min
                num_t_max.Value = new_max
                modify_turn_range = True
            End If
        End If

        ' The scroll bars always span the current numeric limits, so dragging can only send values
        ' inside them.
        hs_pos_servo_mode.Minimum = num_a_min.Value
        hs_pos_servo_mode.Maximum = num_a_max.Value
        hs_pos_turn_mode.Minimum = num_t_min.Value
        hs_pos_turn_mode.Maximum = num_t_max.Value

        ' Only the side selected as the source stays editable, so the user cannot type into a
        ' field this method would overwrite.
        num_a_min.Enabled = rb_edit_by_position.Checked
        num_a_max.Enabled = rb_edit_by_position.Checked
        num_a_min_deg.Enabled = rb_edit_by_deg.Checked
        num_a_max_deg.Enabled = rb_edit_by_deg.Checked

        num_t_min.Enabled = rb_edit_by_position.Checked
        num_t_max.Enabled = rb_edit_by_position.Checked
        num_t_min_deg.Enabled = rb_edit_by_deg.Checked
        num_t_max_deg.Enabled = rb_edit_by_deg.Checked

        ' The servo move controls are enabled only when this pass recomputed the servo range in
        ' either edit style.
        If modify_servo_range Then
            btn_a_Left.Enabled = True
            btn_a_Center.Enabled = True
            btn_a_Right.Enabled = True
            hs_pos_servo_mode.Enabled = True
        Else
            btn_a_Left.Enabled = False
            btn_a_Center.Enabled = False
            btn_a_Right.Enabled = False
            hs_pos_servo_mode.Enabled = False
        End If

        If modify_turn_range Then
            btn_t_left.Enabled = True
            btn_t_center.Enabled = True
            btn_t_right.Enabled = True
            hs_pos_turn_mode.Enabled = True
        Else
            btn_t_left.Enabled = False
            btn_t_center.Enabled = False
            btn_t_right.Enabled = False
            hs_pos_turn_mode.Enabled = False
        End If


        ' The unitless scroll bar works in integer steps of 1/10000: limits of -1.0 and 1.0 become
        ' -10000 and 10000. The bar and its buttons are disabled unless min is below max.
        If num_u_min.Value < num_u_max.Value Then

            Dim low_limit As Double
            Dim high_limit As Double

            low_limit = num_u_min.Value
            high_limit = num_u_max.Value
            hs_pos_u.Minimum = low_limit * 10000
            hs_pos_u.Maximum = high_limit * 10000
            btn_u_left.Enabled = True
            btn_u_center.Enabled = True
            btn_u_right.Enabled = True
            hs_pos_u.Enabled = True
        Else
            btn_u_left.Enabled = False
            btn_u_center.Enabled = False
            btn_u_right.Enabled = False
            hs_pos_u.Enabled = False
        End If


        ' These group enables replace whatever Setup set, each time this method runs.
        gb_uavcan.Enabled = is_droneCAN_proto
        gb_servo.Enabled = is_servo_mode
        gb_turn.Enabled = is_turn_mode


        ' The calibration group is shown only when frmMain's flag is set at the time of this call.
        If frmMain.f_pot_cali_enable Then
            gb_pot_cali.Visible = True
        Else
            gb_pot_cali.Visible = False
        End If



    End Sub

    ''' <summary>
    ''' Preloads the form from the caller. A run_mode below 0 hides the mode radios, 0 selects turn
    ''' mode and 1 selects servo mode; any other value leaves the radios as they are. Checking
    ''' rb_servo_mode raises its CheckedChanged, which runs Update_Screen.
    ''' </summary>
    Sub Setup(ByVal protocol As modCANprotocol.xProtocol, ByVal servo_id As Long, ByVal node_id As Long, ByVal run_mode As Integer)
        If run_mode < 0 Then
            rb_servo_mode.Visible = False
            rb_turn_mode.Visible = False
            gb_servo.Enabled = False
            gb_turn.Enabled = False
        End If
        If run_mode = 0 Then
            rb_turn_mode.Checked = True
            rb_servo_mode.Checked = False
            rb_servo_mode.Visible = True
            rb_turn_mode.Visible = True
            gb_servo.Enabled = False
            gb_turn.Enabled = True
        End If
        If run_mode = 1 Then
            rb_turn_mode.Checked = False
            rb_servo_mode.Checked = True
            rb_servo_mode.Visible = True
            rb_turn_mode.Visible = True
            gb_servo.Enabled = True
            gb_turn.Enabled = False
        End If


        ' A protocol outside these three leaves the combo text unchanged.
        If protocol = modCANprotocol.xProtocol.xCAN20A Then cb_protocol.Text = "CAN 2.0A"
        If protocol = modCANprotocol.xProtocol.xCAN20B Then cb_protocol.Text = "CAN 2.0B"
        If protocol = modCANprotocol.xProtocol.xDroneCAN Then cb_protocol.Text = "DroneCAN"

        ' An id outside the control's range throws; the exception is swallowed and the control
        ' keeps its previous value.
        Try
            num_node_id.Value = node_id
        Catch ex As Exception

        End Try

        Try
            ' Only the low byte is kept: 0x123 becomes 0x23.
            num_servo_id.Value = servo_id And &HFF
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reads the current IDs and protocol into the caller's variables. If the combo text matches
    ''' none of the three strings, protocol stays as passed, which for the callers here is their
    ''' uninitialized local.
    ''' </summary>
    Sub get_comm(ByRef protocol As modCANprotocol.xProtocol, ByRef servo_id As Integer, ByRef node_id As Long)
        node_id = num_node_id.Value
        servo_id = num_servo_id.Value
        If cb_protocol.Text = "CAN 2.0A" Then protocol = modCANprotocol.xProtocol.xCAN20A
        If cb_protocol.Text = "CAN 2.0B" Then protocol = modCANprotocol.xProtocol.xCAN20B
        If cb_protocol.Text = "DroneCAN" Then protocol = modCANprotocol.xProtocol.xDroneCAN
    End Sub

    ''' <summary>
    ''' Sent to frmMain.close_test_win when the form closes without fromParam; -1 until the opener
    ''' assigns it.
    ''' </summary>
    Public index_of_servo As Long = -1
    Public index_of_baudrate As Integer = -1

    ''' <summary>
    ''' When True, x_frmParam must be set, because FormClosing dereferences it and FormClosed then
    ''' skips the frmMain notification.
    ''' </summary>
    Public fromParam As Boolean = False
    Public x_frmParam As frmParam

    ''' <summary>
    ''' Runs the first recompute so the derived fields and enables match the values Setup placed.
    ''' </summary>
    Private Sub frmTest_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Update_Screen()
    End Sub

    Private Sub frmTest_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If Not fromParam Then
            frmMain.close_test_win(index_of_servo)
        End If
    End Sub

    ''' <summary>
    ''' Sends num_turn's value with command code 36 to the configured servo.
    ''' </summary>
    Private Sub btn_set_turn_Click(sender As Object, e As EventArgs) Handles btn_set_turn.Click
        Dim new_turn As Long
        Dim protocol As modCANprotocol.xProtocol
        Dim servo_id As Integer
        Dim node_id As Long


        new_turn = num_turn.Value
        get_comm(protocol, servo_id, node_id)

        frmMain.Write_Command(36, new_turn, protocol, servo_id, node_id)

    End Sub

    ''' <summary>
    ''' Sends 8192, the same value Update_Screen maps to 0 degrees, and moves the scroll bar to
    ''' match.
    ''' </summary>
    Private Sub btn_Center_Click(sender As Object, e As EventArgs) Handles btn_a_Center.Click
        Dim new_center As Long
        Dim protocol As modCANprotocol.xProtocol
        Dim servo_id As Integer
        Dim node_id As Long

        new_center = 8192

        get_comm(protocol, servo_id, node_id)
        frmMain.Write_Command(30, new_center, protocol, servo_id, node_id)
        ' Setting a scroll-bar Value outside its range throws; this is ignored, so the command is
        ' still sent and the bar stays where it was.
        Try
            hs_pos_servo_mode.Value = new_center
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sends the upper servo limit, which Update_Screen also uses as the scroll bar's Maximum.
    ''' </summary>
    Private Sub btn_Right_Click(sender As Object, e As EventArgs) Handles btn_a_Right.Click
        Dim new_pos As Long
        Dim protocol As modCANprotocol.xProtocol
        Dim servo_id As Integer
        Dim node_id As Long

        new_pos = num_a_max.Value

        get_comm(protocol, servo_id, node_id)
        frmMain.Write_Command(30, new_pos, protocol, servo_id, node_id)
        Try
            hs_pos_servo_mode.Value = new_pos
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sends the lower servo limit, the scroll bar's Minimum.
    ''' </summary>
    Private Sub btn_Left_Click(sender As Object, e As EventArgs) Handles btn_a_Left.Click
        Dim new_pos As Long
        Dim protocol As modCANprotocol.xProtocol
        Dim servo_id As Integer
        Dim node_id As Long

        new_pos = num_a_min.Value

        get_comm(protocol, servo_id, node_id)
        frmMain.Write_Command(30, new_pos, protocol, servo_id, node_id)
        Try
            hs_pos_servo_mode.Value = new_pos
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each Scroll event sends one command, so a drag produces a stream of position writes.
    ''' </summary>
    Private Sub hs_pos_servo_mode_Scroll(sender As Object, e As ScrollEventArgs) Handles hs_pos_servo_mode.Scroll
        Dim new_pos As Long
        Dim protocol As modCANprotocol.xProtocol
        Dim servo_id As Integer
        Dim node_id As Long

        new_pos = hs_pos_servo_mode.Value

        get_comm(protocol, servo_id, node_id)
        frmMain.Write_Command(30, new_pos, protocol, servo_id, node_id)

    End Sub

    ''' <summary>
    ''' Any limit change triggers a full recompute of conversions and enables.
    ''' </summary>
    Private Sub num_a_min_ValueChanged(sender As Object, e As EventArgs) Handles num_a_min.ValueChanged
        Update_Screen()
    End Sub

    Private Sub num_a_max_ValueChanged(sender As Object, e As EventArgs) Handles num_a_max.ValueChanged
        Update_Screen()
    End Sub

    Private Sub num_t_min_ValueChanged(sender As Object, e As EventArgs) Handles num_t_min.ValueChanged
        Update_Screen()
    End Sub

    Private Sub num_t_max_ValueChanged(sender As Object, e As EventArgs) Handles num_t_max.ValueChanged
        Update_Screen()
    End Sub

    Private Sub num_u_min_ValueChanged(sender As Object, e As EventArgs) Handles num_u_min.ValueChanged
        Update_Screen()
    End Sub

    Private Sub num_u_max_ValueChanged(sender As Object, e As EventArgs) Handles num_u_max.ValueChanged
        Update_Screen()
    End Sub

    ''' <summary>
    ''' Turn-mode moves use the same command code 30 as servo mode; only the value range differs.
    ''' </summary>
    Private Sub btn_t_left_Click(sender As Object, e As EventArgs) Handles btn_t_left.Click
        Dim new_speed As Long
        Dim protocol As modCANprotocol.xProtocol
        Dim servo_id As Integer
        Dim node_id As Long

        new_speed = num_t_min.Value

        get_comm(protocol, servo_id, node_id)
        frmMain.Write_Command(30, new_speed, protocol, servo_id, node_id)
        Try
            hs_pos_turn_mode.Value = new_speed
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Turn-mode center is 0, not 8192, matching the unoffset turn conversion.
    ''' </summary>
    Private Sub btn_t_center_Click(sender As Object, e As EventArgs) Handles btn_t_center.Click
        Dim new_speed As Long
        Dim protocol As modCANprotocol.xProtocol
        Dim servo_id As Integer
        Dim node_id As Long

        new_speed = 0

        get_comm(protocol, servo_id, node_id)
        frmMain.Write_Command(30, new_speed, protocol, servo_id, node_id)
        Try
            hs_pos_turn_mode.Value = new_speed
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btn_t_right_Click(sender As Object, e As EventArgs) Handles btn_t_right.Click
        Dim new_speed As Long
        Dim protocol As modCANprotocol.xProtocol
        Dim servo_id As Integer
        Dim node_id As Long

        new_speed = num_t_max.Value

        get_comm(protocol, servo_id, node_id)
        frmMain.Write_Command(30, new_speed, protocol, servo_id, node_id)
        Try
            hs_pos_turn_mode.Value = new_speed
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Like the servo scroll bar, this sends on every Scroll event.
    ''' </summary>
    Private Sub hs_pos_turn_mode_Scroll(sender As Object, e As ScrollEventArgs) Handles hs_pos_turn_mode.Scroll
        Dim new_speed As Long
        Dim protocol As modCANprotocol.xProtocol
        Dim servo_id As Integer
        Dim node_id As Long

        new_speed = hs_pos_turn_mode.Value

        get_comm(protocol, servo_id, node_id)
        frmMain.Write_Command(30, new_speed, protocol, servo_id, node_id)

    End Sub

    ''' <summary>
    ''' Unitless moves go through the DroneCAN array call, addressed only by servo_id. The value is
    ''' narrowed from Double to Single.
    ''' </summary>
    Private Sub btn_u_left_Click(sender As Object, e As EventArgs) Handles btn_u_left.Click
        Dim new_test As Double
        Dim new_pos As Single
        Dim protocol As modCANprotocol.xProtocol
        Dim servo_id As Integer
        Dim node_id As Long

        new_test = num_u_min.Value
        new_pos = new_test

        get_comm(protocol, servo_id, node_id)
        frmMain.Write_DroneCAN_ArrayCommand_Unitless(0, new_pos, servo_id)


        ' Scaled by 10000 to match the bar's integer range: -0.5 becomes -5000.
        Try
            hs_pos_u.Value = new_test * 10000
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Center is 0.0 in unitless units, which is bar position 0.
    ''' </summary>
    Private Sub btn_u_center_Click(sender As Object, e As EventArgs) Handles btn_u_center.Click
        Dim new_test As Double
        Dim new_pos As Single
        Dim protocol As modCANprotocol.xProtocol
        Dim servo_id As Integer
        Dim node_id As Long

        new_test = 0.0
        new_pos = new_test

        get_comm(protocol, servo_id, node_id)
        frmMain.Write_DroneCAN_ArrayCommand_Unitless(0, new_pos, servo_id)


        Try
            hs_pos_u.Value = new_test * 10000
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btn_u_right_Click(sender As Object, e As EventArgs) Handles btn_u_right.Click
        Dim new_test As Double
        Dim new_pos As Single
        Dim protocol As modCANprotocol.xProtocol
        Dim servo_id As Integer
        Dim node_id As Long

        new_test = num_u_max.Value
        new_pos = new_test

        get_comm(protocol, servo_id, node_id)
        frmMain.Write_DroneCAN_ArrayCommand_Unitless(0, new_pos, servo_id)


        Try
            hs_pos_u.Value = new_test * 10000
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reverses the 10000 scaling: bar position 2500 sends 0.25.
    ''' </summary>
    Private Sub hs_pos_u_Scroll(sender As Object, e As ScrollEventArgs) Handles hs_pos_u.Scroll
        Dim temp_test As Double
        Dim new_pos As Single
        Dim protocol As modCANprotocol.xProtocol
        Dim servo_id As Integer
        Dim node_id As Long

        temp_test = hs_pos_u.Value
        new_pos = temp_test / 10000

        get_comm(protocol, servo_id, node_id)
        frmMain.Write_DroneCAN_ArrayCommand_Unitless(0, new_pos, servo_id)

    End Sub

    ''' <summary>
    ''' Clears frmParam's reference to this form before it closes, so frmParam no longer holds a
    ''' closed form.
    ''' </summary>
    Private Sub frmTest_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If fromParam Then
            x_frmParam.xTestForm = Nothing
        End If
    End Sub

    Private Sub rb_servo_mode_CheckedChanged(sender As Object, e As EventArgs) Handles rb_servo_mode.CheckedChanged
        Update_Screen()
    End Sub

    Private Sub rb_edit_by_position_CheckedChanged(sender As Object, e As EventArgs) Handles rb_edit_by_position.CheckedChanged
        Update_Screen()
    End Sub

    Private Sub rb_edit_by_deg_CheckedChanged(sender As Object, e As EventArgs) Handles rb_edit_by_deg.CheckedChanged
        Update_Screen()
    End Sub

    Private Sub num_a_min_deg_ValueChanged(sender As Object, e As EventArgs) Handles num_a_min_deg.ValueChanged
        Update_Screen()
    End Sub

    Private Sub num_a_max_deg_ValueChanged(sender As Object, e As EventArgs) Handles num_a_max_deg.ValueChanged
        Update_Screen()
    End Sub

    Private Sub num_t_min_deg_ValueChanged(sender As Object, e As EventArgs) Handles num_t_min_deg.ValueChanged
        Update_Screen()
    End Sub

    Private Sub num_t_max_deg_ValueChanged(sender As Object, e As EventArgs) Handles num_t_max_deg.ValueChanged
        Update_Screen()
    End Sub

    ''' <summary>
    ''' The timer period follows the numeric control directly.
    ''' </summary>
    Private Sub num_simple_test_interval_msec_ValueChanged(sender As Object, e As EventArgs) Handles num_simple_test_interval_msec.ValueChanged
        timer_simple_test.Interval = num_simple_test_interval_msec.Value
    End Sub

    ''' <summary>
    ''' The checkbox starts and stops the cyclic test.
    ''' </summary>
    Private Sub chk_simple_test_CheckedChanged(sender As Object, e As EventArgs) Handles chk_simple_test.CheckedChanged
        timer_simple_test.Enabled = chk_simple_test.Checked
    End Sub

    ''' <summary>
    ''' Counts completed test cycles; shown in txt_run_counter and capped at 999999999.
    ''' </summary>
    Private run_counter As ULong = 0

    ''' <summary>
    ''' Each tick advances the status combo by one item and performs the move named by that item.
    ''' </summary>
    Private Sub timer_simple_test_Tick(sender As Object, e As EventArgs) Handles timer_simple_test.Tick
        Dim new_index As Integer

        new_index = cb_simple_test_status.SelectedIndex
        ' Wraps around the list: from SelectedIndex -1 the first tick selects item 0, and after
        ' the last item it returns to 0.
        new_index = (new_index + 1) Mod cb_simple_test_status.Items.Count
        cb_simple_test_status.SelectedIndex = new_index

        ' Returning to item 0 marks one full cycle.
        If new_index = 0 Then
            If run_counter < 999999999 Then run_counter += 1
            txt_run_counter.Text = run_counter.ToString
        End If

        ' Moves are issued via PerformClick, which does nothing for a disabled button. A range the
        ' form has disabled therefore sends nothing. DroneCAN uses the unitless buttons, the other
        ' protocols the button set of the checked mode.
        Select Case cb_simple_test_status.Text
            Case "Left"
                If cb_protocol.Text = "DroneCAN" Then
                    btn_u_left.PerformClick()
                Else
                    If rb_servo_mode.Checked Then btn_a_Left.PerformClick()
                    If rb_turn_mode.Checked Then btn_t_left.PerformClick()
                End If
            Case "Right"
                If cb_protocol.Text = "DroneCAN" Then
                    btn_u_right.PerformClick()
                Else
                    If rb_servo_mode.Checked Then btn_a_Right.PerformClick()
                    If rb_turn_mode.Checked Then btn_t_right.PerformClick()
                End If

            Case "Center"
                If cb_protocol.Text = "DroneCAN" Then
                    btn_u_center.PerformClick()
                Else
                    If rb_servo_mode.Checked Then btn_a_Center.PerformClick()
                    If rb_turn_mode.Checked Then btn_t_center.PerformClick()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Sends the five-step set-zero sequence in the order required by the inline notes; the last
    ''' two steps undo the address and access settings.
    ''' </summary>
    Private Sub btn_set_zero_Click(sender As Object, e As EventArgs) Handles btn_set_zero.Click
        Dim protocol As modCANprotocol.xProtocol
        Dim servo_id As Integer
        Dim node_id As Long

        get_comm(protocol, servo_id, node_id)
        ' Stops before sending anything when either ID is zero.
        If servo_id = 0 Or node_id = 0 Then
            MsgBox("Invalid ID: Servo ID = 0 or Node ID = 0")
            Exit Sub

        End If
        frmMain.Write_Command(70, 512, protocol, servo_id, node_id)  'Start Accessing
        frmMain.Write_Command(114, 20052, protocol, servo_id, node_id)       'Set Address
        frmMain.Write_Command(174, 1, protocol, servo_id, node_id)     'Do Set Zero
        frmMain.Write_Command(114, 0, protocol, servo_id, node_id)      'Set Address (May Not Need)
        frmMain.Write_Command(70, 0, protocol, servo_id, node_id)     'Stop Accessing
        ' Shown after the writes; this handler sends no save command itself.
        MsgBox("You need save after Set Zero.")
    End Sub

    ''' <summary>
    ''' The set-zero button is enabled only while this checkbox is checked.
    ''' </summary>
    Private Sub chk_enable_zero_CheckedChanged(sender As Object, e As EventArgs) Handles chk_enable_zero.CheckedChanged
        btn_set_zero.Enabled = chk_enable_zero.Checked
    End Sub

    ''' <summary>
    ''' Writes three fixed values with command code 114 in order, pausing via delay_msec(10) after
    ''' each.
    ''' </summary>
    Private Sub btn_pot_cali_unlock_Click(sender As Object, e As EventArgs) Handles btn_pot_cali_unlock.Click
        Dim protocol As modCANprotocol.xProtocol
        Dim servo_id As Integer
        Dim node_id As Long

        get_comm(protocol, servo_id, node_id)
        frmMain.Write_Command(114, &H9C9C, protocol, servo_id, node_id)

        delay_msec(10)

        frmMain.Write_Command(114, &H9C51, protocol, servo_id, node_id)
        delay_msec(10)

        frmMain.Write_Command(114, &H9C85, protocol, servo_id, node_id)
        delay_msec(10)

    End Sub

    ''' <summary>
    ''' Sends the fixed value &amp;HF08 with command code 112, then waits delay_msec(10).
    ''' </summary>
    Private Sub btn_start_pot_cali_Click(sender As Object, e As EventArgs) Handles btn_start_pot_cali.Click
        Dim protocol As modCANprotocol.xProtocol
        Dim servo_id As Integer
        Dim node_id As Long

        get_comm(protocol, servo_id, node_id)

        Dim param_code As Long

        param_code = &HF00
        frmMain.Write_Command(112, &HF08, protocol, servo_id, node_id)
        delay_msec(10)

    End Sub

    ''' <summary>
    ''' Sends &amp;HF09 with command code 112, followed by the longest wait of the calibration
    ''' buttons, delay_msec(1000).
    ''' </summary>
    Private Sub btn_end_pot_cali_Click(sender As Object, e As EventArgs) Handles btn_end_pot_cali.Click
        Dim protocol As modCANprotocol.xProtocol
        Dim servo_id As Integer
        Dim node_id As Long

        get_comm(protocol, servo_id, node_id)

        frmMain.Write_Command(112, &HF09, protocol, servo_id, node_id)
        delay_msec(1000)

    End Sub

    ''' <summary>
    ''' Sends &amp;HF03 with command code 112, then waits delay_msec(100).
    ''' </summary>
    Private Sub btn_pot_cali_erase_Click(sender As Object, e As EventArgs) Handles btn_pot_cali_erase.Click
        Dim protocol As modCANprotocol.xProtocol
        Dim servo_id As Integer
        Dim node_id As Long


        get_comm(protocol, servo_id, node_id)

        frmMain.Write_Command(112, &HF03, protocol, servo_id, node_id)
        delay_msec(100)

    End Sub


    ''' <summary>
    ''' Builds an 11-byte frame by hand and sends it with Send_CAN_Message: the ASCII tag ZPST,
    ''' node_id (4 bytes, low first), servo_id (1 byte) and a 16-bit value (low first). The IDs
    ''' travel in the payload.
    ''' </summary>
    Private Sub btn_send_msg_ZPST_Click(sender As Object, e As EventArgs) Handles btn_send_msg_ZPST.Click
        Dim tempCAN As CanMsgC
        Dim CAN_DATA(0 To 10) As Byte
        Dim Len As Integer

        Dim protocol As modCANprotocol.xProtocol
        Dim servo_id As Integer
        Dim node_id As Long
        Dim value As Long


        get_comm(protocol, servo_id, node_id)

        value = num_pot_cali_ext_pos.Value
        ' Normalizes to 0..&HFFFF so the later division and masking see a non-negative value: -1
        ' becomes 65535 (bytes FF FF), and 70000 becomes 4464.
        While (value < 0)
            value = value + &H10000
        End While
        While (value > &HFFFF&)
            value = value - &H10000
        End While


        ' Len tracks the next free index; the final count of 11 fills CAN_DATA(0 To 10) exactly.
        Len = 0
        CAN_DATA(Len) = 90 'Z
        Len = Len + 1
        CAN_DATA(Len) = 80 'P
        Len = Len + 1
        CAN_DATA(Len) = 83 'S
        Len = Len + 1
        CAN_DATA(Len) = 84 'T
        Len = Len + 1


        ' Little-endian via integer division: node_id &H12345 gives bytes 45 23 01 00.
        CAN_DATA(Len) = node_id And &HFF
        Len = Len + 1
        CAN_DATA(Len) = (node_id \ &H100) And &HFF
        Len = Len + 1
        CAN_DATA(Len) = (node_id \ &H10000) And &HFF
        Len = Len + 1
        CAN_DATA(Len) = (node_id \ &H1000000) And &HFF
        Len = Len + 1

        CAN_DATA(Len) = servo_id And &HFF
        Len = Len + 1


        ' Low byte first: 4464 (&H1170) gives 70 11.
        CAN_DATA(Len) = value And &HFF
        Len = Len + 1
        CAN_DATA(Len) = (value \ 256) And &HFF
        Len = Len + 1

        ' The whole array is assigned, and CAN_LEN gives the number of bytes used.
        tempCAN = New CanMsgC
        tempCAN.CAN_DATA = CAN_DATA
        tempCAN.CAN_LEN = Len
        tempCAN.fLong = True
        tempCAN.SetID(&H7FE)
        Send_CAN_Message(tempCAN)


    End Sub

    ''' <summary>
    ''' Same layout as ZPST but with tag ZPGS, and two 16-bit fields (start index, then count) in
    ''' place of one. 13 bytes fill CAN_DATA(0 To 12).
    ''' </summary>
    Private Sub btn_send_msg_ZPGS_Click(sender As Object, e As EventArgs) Handles btn_send_msg_ZPGS.Click
        Dim tempCAN As CanMsgC
        Dim CAN_DATA(0 To 12) As Byte
        Dim Len As Integer

        Dim protocol As modCANprotocol.xProtocol
        Dim servo_id As Integer
        Dim node_id As Long
        Dim value As Long
        Dim other As Boolean



        get_comm(protocol, servo_id, node_id)


        Len = 0
        CAN_DATA(Len) = 90 'Z
        Len = Len + 1
        CAN_DATA(Len) = 80 'P
        Len = Len + 1
        CAN_DATA(Len) = 71 'G
        Len = Len + 1
        CAN_DATA(Len) = 83 'S
        Len = Len + 1


        CAN_DATA(Len) = node_id And &HFF
        Len = Len + 1
        CAN_DATA(Len) = (node_id \ &H100) And &HFF
        Len = Len + 1
        CAN_DATA(Len) = (node_id \ &H10000) And &HFF
        Len = Len + 1
        CAN_DATA(Len) = (node_id \ &H1000000) And &HFF
        Len = Len + 1

        CAN_DATA(Len) = servo_id And &HFF

        Len = Len + 1


        ' The start index is split low byte first: 300 gives 2C 01.
        value = num_pot_cali_start_index.Value
        other = True
        CAN_DATA(Len) = value And &HFF
        Len = Len + 1
        CAN_DATA(Len) = (value \ 256) And &HFF
        Len = Len + 1

        value = num_pot_cali_count.Value
        other = True
        CAN_DATA(Len) = value And &HFF
        Len = Len + 1
        CAN_DATA(Len) = (value \ 256) And &HFF
        Len = Len + 1

        ' Sent on the same identifier, &H7FE, as the ZPST frame.
        tempCAN = New CanMsgC
        tempCAN.CAN_DATA = CAN_DATA
        tempCAN.CAN_LEN = Len
        tempCAN.fLong = True
        tempCAN.SetID(&H7FE)
        Send_CAN_Message(tempCAN)

    End Sub

End Class
