''' <summary>
''' Lets the user edit the terminal CAN ID and the start/end pairs of five ID ranges, which are held
''' in shared variables and arrays outside this form. Load copies those shared values into the
''' numeric controls. Every ValueChanged handler calls UpdateRange, so the hex range labels follow
''' each edit. OK writes the control values back and then calls WriteRead_Params(True). Cancel
''' closes without writing anything back, so the shared values stay as they were.
''' </summary>
Public Class frmSetup1
    ''' <summary>
    ''' Rebuilds all six range labels from the current control values. Because it reads every
    ''' control, it can run at any moment, including partway through Load.
    ''' </summary>
    Sub UpdateRange()
        Dim ID_20A_Start As ULong = CULng(numTerminal_ID.Value * 65536)
        lbl_can_20a_range.Text = "0x" & Hex3(CUShort(num_start_can_20a.Value)) & " ~ 0x" & Hex3(CUShort(num_end_can_20a.Value))
        lbl_can_20b_range.Text = "0x" & Hex8(CUInt(num_start_can_20b.Value)) & " ~ 0x" & Hex8(CUInt(num_end_can_20b.Value))
        lbl_servo_id_range.Text = "0x" & Hex8(CUInt(num_start_servo_id.Value)) & " ~ 0x" & Hex8(CUInt(num_end_servo_id.Value))
        lbl_node_id_range.Text = "0x" & Hex2(CByte(num_start_node_id.Value)) & " ~ 0x" & Hex2(CByte(num_end_node_id.Value))
        lbl_actuator_id_range.Text = "0x" & Hex2(CByte(num_start_actuator_id.Value)) & " ~ 0x" & Hex2(CByte(num_end_actuator_id.Value))
        lbl_Terminal_ID_Range.Text = "0x" & Hex8(CUInt(ID_20A_Start)) & " ~ 0x" & Hex8(CUInt(ID_20A_Start + 65535))
    End Sub

    Private Sub numTerminal_ID_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numTerminal_ID.ValueChanged
        UpdateRange()
    End Sub

    Private Sub frmSetup1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each assignment below can raise ValueChanged and run UpdateRange while later controls
        ' still hold their old values.
        numTerminal_ID.Value = ID_Upper_Terminal_CAN_ID

        num_start_can_20a.Value = IDs_CAN_20A(0)
        num_end_can_20a.Value = IDs_CAN_20A(1)

        num_start_can_20b.Value = IDs_CAN_20B(0)
        num_end_can_20b.Value = IDs_CAN_20B(1)

        num_start_servo_id.Value = IDs_CAN_Servo(0)
        num_end_servo_id.Value = IDs_CAN_Servo(1)

        num_start_node_id.Value = IDs_CAN_Node(0)
        num_end_node_id.Value = IDs_CAN_Node(1)

        num_start_actuator_id.Value = IDs_CAN_Actuator(0)
        num_end_actuator_id.Value = IDs_CAN_Actuator(1)

        ' Both radio buttons are set from the one flag, so exactly one of them is checked.
        rb_rule_servo_id_first.Checked = F_Rule_Servo_First
        rb_rule_together.Checked = Not F_Rule_Servo_First

        ' This final call makes the labels match the loaded values. It is needed because
        ' ValueChanged does not fire when a loaded value equals the control's current value.
        UpdateRange()
    End Sub

    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        ' Index 0 of each array holds the range start and index 1 holds the range end, matching
        ' the order used in Load.
        ID_Upper_Terminal_CAN_ID = CULng(numTerminal_ID.Value)

        IDs_CAN_20A(0) = CULng(num_start_can_20a.Value)
        IDs_CAN_20A(1) = CULng(num_end_can_20a.Value)

        IDs_CAN_20B(0) = CULng(num_start_can_20b.Value)
        IDs_CAN_20B(1) = CULng(num_end_can_20b.Value)

        IDs_CAN_Servo(0) = CULng(num_start_servo_id.Value)
        IDs_CAN_Servo(1) = CULng(num_end_servo_id.Value)

        IDs_CAN_Node(0) = CULng(num_start_node_id.Value)
        IDs_CAN_Node(1) = CULng(num_end_node_id.Value)

        IDs_CAN_Actuator(0) = CULng(num_start_actuator_id.Value)
        IDs_CAN_Actuator(1) = CULng(num_end_actuator_id.Value)

        ' Only the servo-first button is read. A checked "together" button is stored as False.
        F_Rule_Servo_First = rb_rule_servo_id_first.Checked

        ' This call comes after every shared value has been assigned from the controls, and before
        ' the form closes.
        WriteRead_Params(True)
        Me.Close()
    End Sub

    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each range control has its own handler of this form, and each one simply refreshes all the
    ''' labels.
    ''' </summary>
    Private Sub num_start_can_20a_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_start_can_20a.ValueChanged
        UpdateRange()
    End Sub

    Private Sub num_end_can_20a_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_end_can_20a.ValueChanged
        UpdateRange()
    End Sub

    Private Sub num_start_can_20b_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_start_can_20b.ValueChanged
        UpdateRange()
    End Sub

    Private Sub num_end_can_20b_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_end_can_20b.ValueChanged
        UpdateRange()
    End Sub

    Private Sub num_start_node_id_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_start_node_id.ValueChanged
        UpdateRange()
    End Sub

    Private Sub num_end_node_id_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_end_node_id.ValueChanged
        UpdateRange()
    End Sub

    Private Sub num_start_servo_id_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_start_servo_id.ValueChanged
        UpdateRange()
    End Sub

    Private Sub num_end_servo_id_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_end_servo_id.ValueChanged
        UpdateRange()
    End Sub

    Private Sub num_start_actuator_id_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_start_actuator_id.ValueChanged
        UpdateRange()
    End Sub

    Private Sub num_end_actuator_id_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_end_actuator_id.ValueChanged
        UpdateRange()
    End Sub

End Class
