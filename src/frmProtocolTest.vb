''' <summary>
''' Builds CAN protocol test commands from the form's numeric and text inputs and sends them, one
''' command per button. A timer keeps calling Update_Screen, which turns the checked command radio
''' button into the set of visible fields and buttons, and stores in g_need_value whether the
''' multi-address list must carry values. Check_Many_Data_Box parses that list into the shared
''' z_addr, z_value and count_values, which the V1.5 buttons read later. Each click handler wraps a
''' builder's bytes in a CanMsgC and passes it to Send_CAN_Message, Send_CAN_Message_0 or
''' Test_CAN_Message. When g_protocol_auto_test is set, ZIDS runs a backup, change, verify and
''' restore sequence instead, and several checkboxes copy their state into global override flags.
''' </summary>
Public Class frmProtocolTest

    ' Variables
    Public index_of_servo As Long = -1
    Public index_of_baudrate As Integer = -1
    ''' <summary>
    ''' When True, FormClosing writes through x_frmParam, so x_frmParam must be assigned before the
    ''' form closes whenever this flag is set.
    ''' </summary>
    Public fromParam As Boolean = False  ' Param에서 띄우지 않음, 독립 모드
    Public x_frmParam As frmParam

    ''' <summary>
    ''' Set by each Update_Screen pass; True only when ZKWX1 or ZKWX2 is selected.
    ''' Check_Many_Data_Box passes it to the parser and uses it to decide whether each entry is
    ''' shown with its value.
    ''' </summary>
    Private g_need_value As Boolean

    Public Sub Setup(ByVal protocol As modCANprotocol.xProtocol,
                     ByVal servo_id As Long,
                     ByVal node_id As Long,
                     ByVal run_mode As Integer)
        ' The ID fields start at the servo the form is opened for; a value out of a field's range
        ' leaves that field as it is.
        Try
            ' The three assignments share one Try, so an out-of-range protocol also skips servo_id
            ' and node_id, and a bad servo_id skips node_id. The empty Catch keeps Setup from ever
            ' throwing.
            num_can_mode.Value = protocol
            num_id1.Value = servo_id
            num_id2.Value = node_id
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each flag starts False, and every checked radio button turns on only the flags its command
    ''' needs. The If blocks are independent, so flags from more than one checked button would
    ''' combine. After that, the flags are copied onto the controls' Visible and Enabled properties.
    ''' The method runs on every timer tick, so control state always follows the current inputs
    ''' within one tick.
    ''' </summary>
    Private Sub Update_Screen()
        Dim f_can_2_0B As Boolean = False
        Dim f_addr_needed As Boolean = False
        Dim f_addr2_needed As Boolean = False
        Dim f_data1_needed As Boolean = False
        Dim f_data2_needed As Boolean = False
        Dim f_bit_needed As Boolean = False
        Dim f_bits_needed As Boolean = False
        Dim f_can_id_visible As Boolean = False
        Dim f_can_mode_visible As Boolean = False
        Dim f_can_id_and_mode_visible As Boolean = False 'LocalOK2
        Dim f_idx_visible As Boolean = False
        Dim f_cnt_visible As Boolean = False
        Dim f_need_value As Boolean = False
        Dim f_write_and_read_mode_visible As Boolean = False

        ' V1.1: get/set by uid
        Dim f_V1_1_ZIDS As Boolean = False
        Dim f_V1_1_ZGUu_get_uid_by_id As Boolean = False
        Dim f_V1_1_ZSuu As Boolean = False
        Dim f_V1_1_ZGuu_get_reg_by_uid As Boolean = False
        Dim f_V1_1_ZSXid_get_set_by_id As Boolean = False
        Dim f_V1_1_ZGid_get_reg_by_id As Boolean = False

        ' V1.2: read/write 10 bit addr
        Dim f_V1_2_write_10_bit_addr_1_data As Boolean = False
        Dim f_V1_2_write_10_bit_addr_2_data As Boolean = False
        Dim f_V1_2_read_10_bit_addr_1_data As Boolean = False
        Dim f_V1_2_read_10_bit_addr_2_data As Boolean = False

        ' V1.5: read/write n reg
        Dim f_V1_5_ZKWX1 As Boolean = False
        Dim f_V1_5_ZKWX2 As Boolean = False
        Dim f_V1_5_ZKR1 As Boolean = False
        Dim f_V1_5_ZKR2 As Boolean = False

        ' V1.3
        Dim f_VV1_3_write_1_data_by_uid As Boolean = False
        Dim f_VV1_3_write_2_data_by_uid As Boolean = False
        Dim f_VV1_3_read_1_data_by_uid As Boolean = False
        Dim f_VV1_3_read_2_data_by_uid As Boolean = False
        Dim f_VV1_3_get_all_uid As Boolean = False
        Dim f_VV1_3_get_uid_by_id As Boolean = False



        Dim f_show_all_uid_fields As Boolean = False
        Dim f_uuid_ok As Boolean = False

        If rb_ZIDS.Checked Then
            f_V1_1_ZIDS = True
            f_idx_visible = True

            ' In ZIDS the ID1 field shows only while cb_ID1 is checked, and CAN mode needs both
            ' checkboxes. For example, unchecking cb_ID1 hides num_id1 and num_can_mode, so the
            ' manual ZIDS click sends -1 for both.
            f_can_id_visible = cb_ID1.Checked
            f_can_mode_visible = cb_CAN_Mode.Checked And cb_ID1.Checked


            f_show_all_uid_fields = True
            ' ZIDS is the only mode that sets this flag, so cb_ID1 and cb_CAN_Mode appear in no
            ' other mode.
            f_can_id_and_mode_visible = True 'LocalOK2
        End If

        If rb_ZGUu_get_uid_by_id.Checked Then
            f_V1_1_ZGUu_get_uid_by_id = True
            f_idx_visible = True

            f_can_id_visible = True
        End If

        If rb_ZSuu.Checked Then
            f_V1_1_ZSuu = True : f_show_all_uid_fields = True
            f_addr_needed = True : f_data1_needed = True
            f_bit_needed = True : f_bits_needed = True
            f_write_and_read_mode_visible = True
        End If

        If rb_ZGuu_get_reg_by_uid.Checked Then
            f_V1_1_ZGuu_get_reg_by_uid = True
            f_show_all_uid_fields = True : f_addr_needed = True
            f_bit_needed = True : f_bits_needed = True
        End If

        If rb_ZSXid.Checked Then
            f_V1_1_ZSXid_get_set_by_id = True : f_addr_needed = True
            f_data1_needed = True
            f_bit_needed = True : f_bits_needed = True
            f_write_and_read_mode_visible = True
            f_idx_visible = True : f_can_id_visible = True
        End If

        If rb_ZGid.Checked Then
            f_V1_1_ZGid_get_reg_by_id = True : f_addr_needed = True
            f_bit_needed = True : f_bits_needed = True
            f_idx_visible = True : f_can_id_visible = True
        End If

        If rb_V1_2_write_10_bit_addr_1_data.Checked Then
            f_V1_2_write_10_bit_addr_1_data = True
            f_can_id_visible = True : f_addr_needed = True
            f_data1_needed = True
            f_write_and_read_mode_visible = True
        End If

        If rb_V1_2_write_10_bit_addr_2_data.Checked Then
            f_V1_2_write_10_bit_addr_2_data = True
            f_can_id_visible = True : f_addr_needed = True
            f_data1_needed = True
            f_addr2_needed = True
            f_data2_needed = True
            f_write_and_read_mode_visible = True
        End If

        If rb_V1_2_read_10_bit_addr_1_data.Checked Then
            f_V1_2_read_10_bit_addr_1_data = True
            f_can_id_visible = True : f_addr_needed = True
        End If

        If rb_V1_2_read_10_bit_addr_2_data.Checked Then
            f_V1_2_read_10_bit_addr_2_data = True
            f_can_id_visible = True : f_addr_needed = True
            f_addr2_needed = True
        End If

        If rb_v1_5_ZKWX1.Checked Then
            f_V1_5_ZKWX1 = True
            f_can_id_visible = True : f_cnt_visible = True
            f_need_value = True : f_write_and_read_mode_visible = True
        End If

        If rb_v1_5_ZKWX2.Checked Then
            f_V1_5_ZKWX2 = True
            f_can_id_visible = True : f_cnt_visible = True
            f_need_value = True : f_write_and_read_mode_visible = True
        End If

        If rb_V1_5_ZKR1.Checked Then
            f_V1_5_ZKR1 = True
            f_can_id_visible = True : f_cnt_visible = True
        End If

        If rb_V1_5_ZKR2.Checked Then
            f_V1_5_ZKR2 = True
            f_can_id_visible = True : f_cnt_visible = True
        End If

        If rb_V1_3_write_1_data_by_uid.Checked Then
            f_VV1_3_write_1_data_by_uid = True
            f_show_all_uid_fields = True : f_addr_needed = True
            f_data1_needed = True : f_write_and_read_mode_visible = True
        End If

        If rb_V1_3_write_2_data_by_uid.Checked Then
            f_VV1_3_write_2_data_by_uid = True
            f_show_all_uid_fields = True : f_addr_needed = True
            f_data1_needed = True
            f_addr2_needed = True
            f_data2_needed = True : f_write_and_read_mode_visible = True
        End If

        If rb_V1_3_read_1_data_by_uid.Checked Then
            f_VV1_3_read_1_data_by_uid = True
            f_show_all_uid_fields = True : f_addr_needed = True
        End If

        If rb_V1_3_read_2_data_by_uid.Checked Then
            f_VV1_3_read_2_data_by_uid = True
            f_show_all_uid_fields = True
            f_addr_needed = True
            f_addr2_needed = True
        End If

        If rb_V1_3_get_all_uid.Checked Then
            f_VV1_3_get_all_uid = True
        End If

        If rb_V1_3_get_uid_by_id.Checked Then
            f_VV1_3_get_uid_by_id = True
            f_idx_visible = True : f_can_id_visible = True
        End If

        ' The UID is parsed only for modes that show the UID fields, so f_uuid_ok stays False
        ' elsewhere. An empty or unparsable text_uid leaves btn_ZIDS and btn_ZSuu visible but
        ' disabled.
        If f_show_all_uid_fields Then
            Dim x_uid1 As Byte() = get_uuid_from_text_input(text_uid.Text)
            If x_uid1 Is Nothing Then
                ' Case: <Error>
            Else
                ' Parsed ok
                f_uuid_ok = True
            End If
        End If

        'LocalOK2
        btn_ZIDS.Visible = f_V1_1_ZIDS
        btn_ZIDS.Enabled = f_uuid_ok

        btn_ZGUu_get_UID_by_id.Visible = f_V1_1_ZGUu_get_uid_by_id
        ' This command takes IDs, not a UID, so the button is enabled whenever it is shown.
        btn_ZGUu_get_UID_by_id.Enabled = True

        btn_ZSuu.Visible = f_V1_1_ZSuu
        btn_ZSuu.Enabled = f_uuid_ok

        btn_ZGuu_get_reg_by_uid.Visible = f_V1_1_ZGuu_get_reg_by_uid
        btn_ZGuu_get_reg_by_uid.Enabled = f_V1_1_ZGuu_get_reg_by_uid

        btn_ZSXid.Visible = f_V1_1_ZSXid_get_set_by_id
        btn_ZSXid.Enabled = f_V1_1_ZSXid_get_set_by_id

        btn_ZGid.Visible = f_V1_1_ZGid_get_reg_by_id
        btn_ZGid.Enabled = f_V1_1_ZGid_get_reg_by_id

        btn_V1_2_write_10_bit_addr_1_data.Visible = f_V1_2_write_10_bit_addr_1_data
        btn_V1_2_write_10_bit_addr_2_data.Visible = f_V1_2_write_10_bit_addr_2_data

        btn_V1_2_read_10_bit_addr_1_data.Visible = f_V1_2_read_10_bit_addr_1_data
        btn_V1_2_read_10_bit_addr_2_data.Visible = f_V1_2_read_10_bit_addr_2_data

        btn_V1_5_ZKWX1.Visible = f_V1_5_ZKWX1
        btn_V1_5_ZKWX2.Visible = f_V1_5_ZKWX2

        btn_V1_5_ZKR1.Visible = f_V1_5_ZKR1
        btn_V1_5_ZKR2.Visible = f_V1_5_ZKR2

        ' All four V1.5 buttons depend on count_values from the last Check_Many_Data_Box run. "No
        ' Data" (0) and "Convert Error" (negative) both disable them.
        btn_V1_5_ZKWX1.Enabled = count_values > 0
        btn_V1_5_ZKWX2.Enabled = count_values > 0
        btn_V1_5_ZKR1.Enabled = count_values > 0
        btn_V1_5_ZKR2.Enabled = count_values > 0

        btn_V1_3_write_1_data_by_uid.Visible = f_VV1_3_write_1_data_by_uid
        btn_V1_3_read_1_data_by_uid.Visible = f_VV1_3_read_1_data_by_uid

        btn_V1_3_write_2_data_by_uid.Visible = f_VV1_3_write_2_data_by_uid
        btn_V1_3_read_2_data_by_uid.Visible = f_VV1_3_read_2_data_by_uid

        btn_V1_3_get_all_uid.Visible = f_VV1_3_get_all_uid
        btn_V1_3_get_uid_by_id.Visible = f_VV1_3_get_uid_by_id

        num_id2.Visible = f_idx_visible : lbl_id2.Visible = f_idx_visible
        lbl_id1.Visible = f_can_id_visible


        num_id1.Visible = f_can_id_visible

        lbl_CAN_MODE.Visible = f_can_mode_visible
        num_can_mode.Visible = f_can_mode_visible

        ' cb_CAN_Mode also needs f_can_id_visible, which in ZIDS follows cb_ID1. The CAN mode
        ' checkbox therefore disappears as soon as ID1 is unchecked.
        cb_ID1.Visible = f_idx_visible And f_can_id_and_mode_visible
        cb_CAN_Mode.Visible = f_can_id_visible And f_can_id_and_mode_visible

        lbl_uuid_text.Visible = f_show_all_uid_fields
        text_uid.Visible = f_show_all_uid_fields

        lbl_uuid_parsed.Visible = f_show_all_uid_fields
        text_uid_parsed.Visible = f_show_all_uid_fields

        lbl_addr1.Visible = f_addr_needed
        num_addr1.Visible = f_addr_needed


        lbl_addr2.Visible = f_addr2_needed
        num_addr2.Visible = f_addr2_needed

        lbl_data1.Visible = f_data1_needed
        num_data1.Visible = f_data1_needed
        lbl_data2.Visible = f_data2_needed
        num_data2.Visible = f_data2_needed

        lbl_bit.Visible = f_bit_needed
        num_bit.Visible = f_bit_needed
        lbl_bits.Visible = f_bits_needed
        num_bits.Visible = f_bits_needed

        ' write, read mode
        cb_write_and_read.Visible = f_write_and_read_mode_visible

        ' 2.0b
        cb_can_20B.Visible = f_can_2_0B

        ' Many data / many parse
        lbl_many_data.Visible = f_cnt_visible
        lbl_parsed_many_data.Visible = f_cnt_visible
        text_many_data.Visible = f_cnt_visible
        text_parsed_many_data.Visible = f_cnt_visible

        ' Published for Check_Many_Data_Box, which may run between timer ticks from the text and
        ' radio events.
        g_need_value = f_need_value

    End Sub


    Private Sub frmProtocolTest_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' From here on the timer drives Update_Screen. The V1.5 radio handlers also call it
        ' directly so the layout changes at once rather than on the next tick.
        timer_update_screen.Enabled = True
    End Sub

    Private Sub timer_update_screen_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer_update_screen.Tick
        Update_Screen()
    End Sub

    ''' <summary>
    ''' The UID must parse, or a message is shown and nothing is sent. The rest of the handler
    ''' follows either the automatic test sequence or a single command built from the visible
    ''' fields.
    ''' </summary>
    Private Sub btn_ZIDS_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_ZIDS.Click
        ' uuid parse
        Dim x_uid1 As Byte() = get_uuid_from_text_input(text_uid.Text)
        If x_uid1 Is Nothing Then
            MsgBox("UID 세팅 필요, ZUAL 등으로 서보의 UID를 확인하여 설정하십시오.")
            Exit Sub
        End If

        ' Setup
        If g_protocol_auto_test Then
            ' 2감수 : 2020/02/22
            ' 자동 테스트
            ' 1) 8 8 X
            ' 2) 16 8 X
            ' 3) 32 16 X
            ' 4) 64 16 X

            Dim start_time As DateTime = Now

            ' The level(1) and level(-1) calls on g_multi_packet come in pairs around each send or
            ' check step; keep them balanced when adding steps.
            g_multi_packet.set_level(1)

            add_sys_log("++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++")
            add_sys_log(">>> ZIDS")

            add_sys_log("Step0: Backup")
            ' The parsed UID is registered with g_multi_packet before the backup read, so the
            ' reads that follow concern this UID.
            g_multi_packet.UUID_reg_by_UUID.SetUID(x_uid1, 0, 16)

            Dim backup_rbi As New c_read_ids_by_uuid
            Dim backup_rbi_ok As Boolean = True
            Dim can_id_b_control As Boolean = True
            With backup_rbi
                .aa = g_multi_packet
                g_multi_packet.level(1)
                ' read returning True is treated as a timeout. A failed backup sets backup_rbi_ok
                ' False, which skips all three stages below.
                If .read(2000, False, False) Then
                    ' timeout
                    add_sys_log("Step0: backup: timeout")
                    backup_rbi_ok = False
                End If
                g_multi_packet.level(-1)
            End With


            Dim sum_err_stage As String = ""

            ' There are three stages with the same four steps: i0 = 0 plain CAN, 1 FD, 2 FD with
            ' BRS. For example, i0 = 2 gives f_can_fd = True and f_can_brs = True.
            For i0 = 0 To 2
                If backup_rbi_ok Then

                    'LocalOK : Global
                    Dim type_str As String = ""
                    If i0 = 0 Then type_str = "CAN"
                    If i0 = 1 Then type_str = "FD"
                    If i0 = 2 Then type_str = "FD/BRS"
                    add_sys_log("Stage: CAN Data Type = " & type_str)

                    Dim f_can_fd As Boolean = i0 >= 1
                    Dim f_can_brs As Boolean = i0 >= 2

                    ' 1)
                    Dim f1 As Boolean = True
                    g_multi_packet.level(1)
                    add_sys_log("Step1: Set Init ID2=8, ID1=8, CAN_MODE=0")
                    ' Step 1 resets the device to ID2 = 8, ID1 = 8, CAN mode 0. It is sent through
                    ' Send_CAN_Message without SetFD or SetBRS, whereas steps 2 to 4 set both
                    ' flags from the stage and use Send_CAN_Message_0.
                    Dim zids_command1 As Byte() = Get_Command_IDs_By_UUID(x_uid1, 8, 8, 0)
                    Dim can_msg1 As New CanMsgC()
                    can_msg1.SetID(2046) : can_msg1.fLong = True
                    can_msg1.CAN_DATA = zids_command1
                    can_msg1.CAN_LEN = zids_command1.Length
                    Send_CAN_Message(can_msg1)

                    ' Each step waits 3 s and then allows up to 2 s for the read-back, so one
                    ' stage takes at least 12 s plus its read time.
                    delay_msec1(3000)
                    g_multi_packet.level(-1)

                    Dim z_read1 As New c_read_ids_by_uuid
                    With z_read1
                        .aa = g_multi_packet
                        If .read(2000, f_can_fd, f_can_brs) Then
                            ' timeout
                            add_sys_log("Step1: timeout")
                        End If
                    End With

                    ' 2)
                    Dim f2 As Boolean = True
                    g_multi_packet.level(1)

                    add_sys_log("Step2: Set ID2=16")
                    ' -1 is passed for fields this step does not set; the same triple is later
                    ' given to check. The manual path also uses -1, for hidden fields.
                    Dim zids_command2 As Byte() = Get_Command_IDs_By_UUID(x_uid1, 16, -1, -1)
                    Dim can_msg2 As New CanMsgC()
                    can_msg2.SetID(2046) : can_msg2.SetFD(f_can_fd) : can_msg2.SetBRS(f_can_brs)
                    can_msg2.fLong = True
                    can_msg2.CAN_DATA = zids_command2
                    can_msg2.CAN_LEN = zids_command2.Length
                    Send_CAN_Message_0(can_msg2)

                    delay_msec1(3000)
                    g_multi_packet.level(-1)

                    Dim z_read2 As New c_read_ids_by_uuid
                    With z_read2
                        .aa = g_multi_packet
                        If .read(2000, f_can_fd, f_can_brs) Then
                            ' timeout
                            add_sys_log("Step2: timeout")
                        End If
                    End With


                    ' 3)
                    Dim f3 As Boolean = True
                    g_multi_packet.level(1)

                    add_sys_log("Step3: Set ID2=32, ID1=16")
                    Dim zids_command3 As Byte() = Get_Command_IDs_By_UUID(x_uid1, 32, 16, -1)
                    Dim can_msg3 As New CanMsgC()
                    can_msg3.SetID(2046) : can_msg3.SetFD(f_can_fd) : can_msg3.SetBRS(f_can_brs)
                    can_msg3.fLong = True
                    can_msg3.CAN_DATA = zids_command3
                    can_msg3.CAN_LEN = zids_command3.Length
                    Send_CAN_Message_0(can_msg3)

                    delay_msec1(3000)
                    g_multi_packet.level(-1)

                    Dim z_read3 As New c_read_ids_by_uuid
                    With z_read3
                        .aa = g_multi_packet
                        If .read(2000, f_can_fd, f_can_brs) Then
                            ' timeout
                            add_sys_log("Step3: timeout")
                        End If
                    End With


                    ' 4)
                    Dim f4 As Boolean = True
                    g_multi_packet.level(1)

                    add_sys_log("Step4: Set ID2=64, ID1=32, CAN_MODE=1")
                    Dim zids_command4 As Byte() = Get_Command_IDs_By_UUID(x_uid1, 64, 32, 1)
                    Dim can_msg4 As New CanMsgC()
                    can_msg4.SetID(2046) : can_msg4.SetFD(f_can_fd) : can_msg4.SetBRS(f_can_brs)
                    can_msg4.fLong = True
                    can_msg4.CAN_DATA = zids_command4
                    can_msg4.CAN_LEN = zids_command4.Length
                    Send_CAN_Message_0(can_msg4)

                    delay_msec1(3000)
                    g_multi_packet.level(-1)


                    Dim z_read4 As New c_read_ids_by_uuid
                    With z_read4
                        .aa = g_multi_packet
                        If .read(2000, f_can_fd, f_can_brs) Then
                            ' timeout
                            add_sys_log("Step4: timeout")
                        End If
                    End With

                    ' Check
                    add_sys_log("Result:")
                    ' Each read result is compared with the values its step sent, and the number
                    ' of every failed step is appended to stage_err_str.
                    Dim stage_err_str As String

                    g_multi_packet.level(1)

                    add_sys_log("Step1: ID2=" & z_read1.id2 & ", ID1=" & z_read1.id1 & ", CAN_MODE=" & z_read1.can_mode)
                    add_sys_log("Step2: ID2=" & z_read2.id2 & ", ID1=" & z_read2.id1 & ", CAN_MODE=" & z_read2.can_mode)
                    add_sys_log("Step3: ID2=" & z_read3.id2 & ", ID1=" & z_read3.id1 & ", CAN_MODE=" & z_read3.can_mode)
                    add_sys_log("Step4: ID2=" & z_read4.id2 & ", ID1=" & z_read4.id1 & ", CAN_MODE=" & z_read4.can_mode)

                    Dim str1 As String = ""
                    stage_err_str = ""

                    ' Worked example: if steps 2 and 4 fail in the FD stage (i0 = 1),
                    ' stage_err_str becomes "2,4," and the stage result logs that string.
                    If z_read1.check(8, 8, 0) Then
                        str1 = "Step1: 준비 OK"
                    Else
                        str1 = "Step1: 설정 에러"
                        stage_err_str &= "1,"
                    End If
                    add_sys_log(str1)

                    If z_read2.check(16, -1, -1) Then
                        str1 = "Step2: ID2 변경 OK"
                    Else
                        str1 = "Step2: ID2 변경 에러"
                        stage_err_str &= "2,"
                    End If
                    add_sys_log(str1)

                    If z_read3.check(32, 16, -1) Then
                        str1 = "Step3: ID2, ID1 변경 OK"
                    Else
                        str1 = "Step3: ID2, ID1 변경 에러"
                        stage_err_str &= "3,"
                    End If
                    add_sys_log(str1)

                    If z_read4.check(64, 32, 1) Then
                        str1 = "Step4: ID2, ID1, CAN_MDOE 변경 OK"
                    Else
                        str1 = "Step4: ID2, ID1, CAN_MDOE 변경 에러"
                        stage_err_str &= "4,"
                    End If
                    add_sys_log(str1)

                    g_multi_packet.level(-1)
                    add_sys_log("Stage Result: " & If(stage_err_str = "", "OK", stage_err_str))


                    ' Stage indexes are concatenated with no separator; failures in stages 0 and 2
                    ' give a total result of "S0S2".
                    If stage_err_str <> "" Then
                        sum_err_stage &= "S" & i0
                    End If
                End If
            Next

            add_sys_log("Total Result: " & If(sum_err_stage = "", "OK", sum_err_stage))

            Dim recovery_rbi_ok As Boolean = True
            add_sys_log("Fin: restore")

            g_multi_packet.level(1)
            ' Writes back the ID2, ID1 and CAN mode read in the backup step. It uses the default
            ' frame flags and the same 3 s wait as the test steps.
            Dim recovery_command1 As Byte() = Get_Command_IDs_By_UUID(x_uid1, backup_rbi.id2, backup_rbi.id1, backup_rbi.can_mode)
            Dim recovery_can_msg1 As New CanMsgC()
            recovery_can_msg1.SetID(2046)
            recovery_can_msg1.fLong = True
            recovery_can_msg1.CAN_DATA = recovery_command1
            recovery_can_msg1.CAN_LEN = recovery_command1.Length
            Send_CAN_Message_0(recovery_can_msg1)
            delay_msec1(3000)
            g_multi_packet.level(-1)


            Dim end_time As DateTime = Now
            Dim diff As TimeSpan = end_time - start_time
            ' The reported time covers everything from the backup read through the restore wait.
            add_sys_log("Time = " & diff.TotalSeconds.ToString("0.0") & " sec")


            add_sys_log("--------------------------------------------------------------")
            add_sys_log("<<< ZIDS")

            ' UID 탐생 진행
            frmMain.btn_Scan.PerformClick()

        Else

            ' 기존 방식
            ' ID1, ID2, CAN_MODE 설정

            ' Settings
            Dim c_id2 As Long = -1
            Dim c_id1 As Long = -1
            Dim c_mode As Long = -1

            ' ID2 always comes from num_id2. ID1 is taken only while its field is visible, and CAN
            ' mode only while both are visible; otherwise each stays -1. For example, with cb_ID1
            ' checked and cb_CAN_Mode unchecked, the call gets (id2, id1, -1).
            c_id2 = num_id2.Value
            If num_id1.Visible = True Then
                c_id1 = num_id1.Value

                If num_can_mode.Visible = True Then
                    c_mode = num_can_mode.Value
                End If
            End If


            ' 일반 코드
            Dim c_command As Byte() = Get_Command_IDs_By_UUID(x_uid1, c_id2, c_id1, c_mode)
            Dim c_canmsg As New CanMsgC()
            c_canmsg.CAN_DATA = c_command
            c_canmsg.CAN_LEN = c_command.Length
            c_canmsg.fLong = True
            c_canmsg.SetID(2046)
            ' The manual ZIDS command passes False to Test_CAN_Message whatever the auto-test
            ' setting.
            Test_CAN_Message(c_canmsg, False)
        End If

    End Sub


    ''' <summary>
    ''' Gives immediate feedback on the UID text. Update_Screen parses the same text again on its
    ''' own to decide whether the UID buttons are enabled.
    ''' </summary>
    Private Sub text_uid_TextChanged(sender As Object, e As EventArgs) Handles text_uid.TextChanged
        Dim uid_input As String = text_uid.Text
        Dim uid_byte_array() As Byte = get_uuid_from_text_input(uid_input)

        If uid_byte_array Is Nothing Then
            text_uid_parsed.Text = "<ERROR>"
        Else
            text_uid_parsed.Text = get_string_from_byte_arrayA(uid_byte_array)
        End If
    End Sub

    ''' <summary>
    ''' Both IDs are visible in this mode. The request needs no UID and is sent at ID 2046 as a long
    ''' message.
    ''' </summary>
    Private Sub btn_ZGUu_get_UID_by_id_Click(sender As Object, e As EventArgs) Handles btn_ZGUu_get_UID_by_id.Click

        Dim id2 As Long = num_id2.Value
        Dim id1 As Long = num_id1.Value

        Dim c_command As Byte() = Get_ZGUu_V1_1_GetUID(id2, id1)
        Dim c_canmsg As New CanMsgC()
        c_canmsg.CAN_DATA = c_command
        c_canmsg.CAN_LEN = c_command.Length
        c_canmsg.SetID(2046) : c_canmsg.fLong = True
        Test_CAN_Message(c_canmsg, g_protocol_auto_test)

    End Sub


    ''' <summary>
    ''' Clears the parent parameter form's reference to this form so that form no longer uses a
    ''' closed instance.
    ''' </summary>
    Private Sub frmProtocolTest_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If fromParam Then
            x_frmParam.xProtocolTestForm = Nothing  ' 함수 콜백 내림
        End If
    End Sub


    ''' <summary>
    ''' An unparsable UID returns silently here, unlike ZIDS, which shows a message. The write goes
    ''' out through Send_CAN_Message, not Test_CAN_Message.
    ''' </summary>
    Private Sub btn_ZSuu_Click(sender As Object, e As EventArgs) Handles btn_ZSuu.Click
        Dim uuid16() As Byte = get_uuid_from_text_input(text_uid.Text)
        If uuid16 Is Nothing Then
            Exit Sub
        End If

        Dim addr As Long = num_addr1.Value
        Dim bit As Long = num_bit.Value
        Dim bits As Long = num_bits.Value
        Dim data_value As Long = num_data1.Value

        Dim f_write_and_read_mode As Boolean = cb_write_and_read.Checked

        Dim c_command As Byte() = Get_ZSXuu_V1_1(uuid16, addr, bit, bits, data_value, f_write_and_read_mode)
        Dim c_canmsg As New CanMsgC()
        c_canmsg.CAN_DATA = c_command
        c_canmsg.CAN_LEN = c_command.Length
        c_canmsg.SetID(2046) : c_canmsg.fLong = True
        Send_CAN_Message(c_canmsg)
    End Sub

    Private Sub btn_ZGuu_get_reg_by_uid_Click(sender As Object, e As EventArgs) Handles btn_ZGuu_get_reg_by_uid.Click
        Dim uuid16() As Byte = get_uuid_from_text_input(text_uid.Text)
        If uuid16 Is Nothing Then
            Exit Sub
        End If

        ' num_id2 and num_id1 are not shown in this mode, so whatever values they last held are
        ' passed to the builder.
        Dim id2 As Long = num_id2.Value
        Dim id1 As Long = num_id1.Value
        Dim addr As Long = num_addr1.Value
        Dim bit As Long = num_bit.Value
        Dim bits As Long = num_bits.Value

        Dim c_command As Byte() = Get_ZGuu_V1_1(uuid16, id2, id1, addr, bit, bits)
        Dim c_canmsg As New CanMsgC()
        c_canmsg.CAN_DATA = c_command
        c_canmsg.CAN_LEN = c_command.Length
        c_canmsg.SetID(2046) : c_canmsg.fLong = True
        Test_CAN_Message(c_canmsg, g_protocol_auto_test)
    End Sub

    ''' <summary>
    ''' Writes by ID with the same address, bit, bits and data fields as the UID write, plus the
    ''' write-and-read flag.
    ''' </summary>
    Private Sub btn_ZSXid_Click(sender As Object, e As EventArgs) Handles btn_ZSXid.Click
        Dim id2 As Long = num_id2.Value
        Dim id1 As Long = num_id1.Value
        Dim addr As Long = num_addr1.Value
        Dim bit As Long = num_bit.Value
        Dim bits As Long = num_bits.Value
        Dim data_value As Long = num_data1.Value

        Dim f_write_and_read_mode As Boolean = cb_write_and_read.Checked

        Dim c_command As Byte() = Get_ZSid_V1_1(id2, id1, addr, bit, bits, data_value, f_write_and_read_mode)
        Dim c_canmsg As New CanMsgC()
        c_canmsg.CAN_DATA = c_command
        c_canmsg.CAN_LEN = c_command.Length
        c_canmsg.SetID(2046) : c_canmsg.fLong = True
        Send_CAN_Message(c_canmsg)
    End Sub


    ''' <summary>
    ''' Reads by ID. The request goes through Test_CAN_Message together with the auto-test flag.
    ''' </summary>
    Private Sub btn_ZGid_Click(sender As Object, e As EventArgs) Handles btn_ZGid.Click
        Dim id2 As Long = num_id2.Value
        Dim id1 As Long = num_id1.Value
        Dim addr As Long = num_addr1.Value
        Dim bit As Long = num_bit.Value
        Dim bits As Long = num_bits.Value

        Dim c_command As Byte() = Get_ZGid_V1_1(id2, id1, addr, bit, bits)
        Dim c_canmsg As New CanMsgC()
        c_canmsg.CAN_DATA = c_command
        c_canmsg.CAN_LEN = c_command.Length
        c_canmsg.SetID(2046) : c_canmsg.fLong = True
        Test_CAN_Message(c_canmsg, g_protocol_auto_test)
    End Sub

    Private Sub btn_V1_2_write_10_bit_addr_1_data_Click(sender As Object, e As EventArgs) Handles btn_V1_2_write_10_bit_addr_1_data.Click
        Dim id1 As Long = num_id1.Value
        Dim addr As Long = num_addr1.Value
        Dim data1 As Long = num_data1.Value
        Dim f_write_and_read_mode As Boolean = cb_write_and_read.Checked

        ' The V1.2 builders return a ready CanMsgC. Its ID comes from g_selected_node_id, and its
        ' B flag is set when the selected protocol is CAN 2.0B, rather than the fixed 2046 used by
        ' the other handlers.
        Dim a1 As CanMsgC = Get_V1_2_Write_1_Data(id1, addr, data1, f_write_and_read_mode)
        a1.SetID(g_selected_node_id) : a1.SetB(g_selected_protocol = xProtocol.xCAN20B)
        Test_CAN_Message(a1, False)
    End Sub

    Private Sub btn_V1_2_write_10_bit_addr_2_data_Click(sender As Object, e As EventArgs) Handles btn_V1_2_write_10_bit_addr_2_data.Click

        Dim id1 As Long = num_id1.Value
        Dim addr As Long = num_addr1.Value
        Dim data1 As Long = num_data1.Value
        Dim addr2 As Long = num_addr2.Value
        Dim data2 As Long = num_data2.Value
        Dim f_write_and_read_mode As Boolean = cb_write_and_read.Checked


        ' The pair is reordered so addr is the smaller address, and the data values are swapped
        ' with their addresses. For example, addr 100 = 5 and addr2 40 = 7 become addr 40 = 7 and
        ' addr2 100 = 5, with diff 60.
        Dim diff As Long = addr2 - addr
        If diff < 0 Then
            diff = -diff
            Dim t1 As Long = addr
            addr = addr2
            addr2 = t1

            Dim t2 As Long = data1
            data1 = data2
            data2 = t2
        End If

        ' Three rules must hold: the larger address is below 1024, the addresses differ, and the
        ' gap is at most 64. A message box reports any failure, and nothing is sent.
        If addr2 >= 1024 Then
            MsgBox("큰 주소가 1024 보다 작아야 합니다")
            Exit Sub
        End If

        If diff = 0 Then
            MsgBox("두 주소가 같으면 안됩니다")
            Exit Sub
        End If

        If diff > 64 Then
            MsgBox("두 주소의 차이가 64 이하이어야 합니다.")
            Exit Sub

        End If

        ' The gap is encoded as diff - 1, so the allowed gaps 1 to 64 become 0 to 63; the example
        ' gap of 60 is sent as 59.
        Dim a2 As CanMsgC = Get_V1_2_Write_2_Data(id1, addr, diff - 1, data1, data2, f_write_and_read_mode)
        a2.SetID(g_selected_node_id) : a2.SetB(g_selected_protocol = xProtocol.xCAN20B)
        Test_CAN_Message(a2, False)

    End Sub

    Private Sub btn_V1_2_read_10_bit_addr_1_data_Click(sender As Object, e As EventArgs) Handles btn_V1_2_read_10_bit_addr_1_data.Click
        Dim id1 As Long = num_id1.Value
        Dim addr As Long = num_addr1.Value

        Dim a1 As CanMsgC = Get_V1_2_Read_1_Data(id1, addr)
        a1.SetID(g_selected_node_id) : a1.SetB(g_selected_protocol = xProtocol.xCAN20B)
        Test_CAN_Message(a1, g_protocol_auto_test)
    End Sub

    Private Sub btn_V1_2_read_10_bit_addr_2_data_Click(sender As Object, e As EventArgs) Handles btn_V1_2_read_10_bit_addr_2_data.Click
        Dim id1 As Long = num_id1.Value
        Dim addr As Long = num_addr1.Value
        Dim addr2 As Long = num_addr2.Value


        ' Same ordering and limits as the two-address write, but with no data values to swap.
        Dim diff As Long = addr2 - addr
        If diff < 0 Then
            diff = -diff
            Dim t1 As Long = addr
            addr = addr2
            addr2 = t1

        End If

        If addr2 >= 1024 Then
            MsgBox("큰 주소가 1024 보다 작아야 합니다")
            Exit Sub
        End If

        If diff = 0 Then
            MsgBox("두 주소가 같으면 안됩니다")
            Exit Sub
        End If

        If diff > 64 Then
            MsgBox("두 주소의 차이가 64 이하이어야 합니다.")
            Exit Sub

        End If

        ' As in the write, the second address travels as an offset of diff - 1 from the smaller
        ' one.
        Dim a2 As CanMsgC = Get_V1_2_Read_2_Data(id1, addr, diff - 1)
        a2.SetID(g_selected_node_id) : a2.SetB(g_selected_protocol = xProtocol.xCAN20B)
        Test_CAN_Message(a2, g_protocol_auto_test)
    End Sub

    ' V1.5: ZKWX1: Write N Data from (ADDR_8, ADDR_8, ADDR_8...)
    ' V1.5: ZKWX2: Write N Data from (ADDR_16, +1, +1...)
    ' V1.5: ZKR1: Read N Data from (ADDR_8, ADDR_8, ADDR_8...)
    ' V1.5: ZKR2: Read N Data from (ADDR_16, +1, +1...)

    ' comma string parse
    Private z_addr() As Integer = New Integer(100) {}
    ''' <summary>
    ''' The buffers have indexes 0 to 100, which is 101 entries. Check_Many_Data_Box reallocates
    ''' them on every parse, and the V1.5 click handlers read them later.
    ''' </summary>
    Private z_value() As Integer = New Integer(100) {}
    Private zf_values() As Boolean = New Boolean(100) {}
    Private zf_value As Boolean

    ''' <summary>
    ''' Holds the entry count from the last parse: 0 for no data, negative for a conversion error.
    ''' It both enables the V1.5 buttons and sets the count they send.
    ''' </summary>
    Private count_values As Integer = 0
    ' 확인 1
    Public Sub Check_Many_Data_Box()

        z_addr = New Integer(100) {}
        z_value = New Integer(100) {}
        zf_values = New Boolean(100) {}

        Dim input_s As String = text_many_data.Text
        Dim cnt As Integer = get_addr_and_values(input_s, z_addr, z_value, zf_values, zf_value, g_need_value)
        Dim o_str As String = "???"
        If cnt > 0 Then

            o_str = ""
            For i As Integer = 0 To cnt - 1
                If (g_need_value And zf_values(i)) Or Not g_need_value Then
                    If o_str <> "" Then
                        o_str &= ","
                    End If
                    o_str &= z_addr(i).ToString()
                    If g_need_value Then
                        If zf_values(i) Then
                            o_str &= "=" & z_value(i).ToString()
                        End If
                    End If

                End If
            Next
        End If
        ' A False zf_value adds a value-error note to the list. A count of 0 or below then
        ' replaces the whole text, note included.
        If zf_value Then
        Else
            o_str &= " [값 오류 있음]"
        End If
        If cnt = 0 Then
            o_str = "No Data"
        End If
        If cnt < 0 Then
            o_str = "Convert Error"
        End If

        o_str &= " >> Count=" & cnt.ToString()

        count_values = cnt

        text_parsed_many_data.Text = o_str


    End Sub

    Private Sub text_many_data_TextChanged(sender As Object, e As EventArgs) Handles text_many_data.TextChanged
        ' The preview and count follow every keystroke, so the V1.5 buttons always use the text as
        ' last edited.
        Check_Many_Data_Box()
    End Sub

    Private Sub rb_v1_5_ZKWX1_CheckedChanged(sender As Object, e As EventArgs) Handles rb_v1_5_ZKWX1.CheckedChanged
        ' WX1: check addr, value
        Update_Screen()
        Check_Many_Data_Box()
    End Sub

    Private Sub rb_v1_5_ZKWX2_CheckedChanged(sender As Object, e As EventArgs) Handles rb_v1_5_ZKWX2.CheckedChanged
        Update_Screen()
        Check_Many_Data_Box()
        ' WX2: check addr, value
    End Sub

    Private Sub rb_V1_5_ZKR1_CheckedChanged(sender As Object, e As EventArgs) Handles rb_V1_5_ZKR1.CheckedChanged
        ' R1: check addr only
        Check_Many_Data_Box()
        Update_Screen()
    End Sub

    Private Sub rb_V1_5_ZKR2_CheckedChanged(sender As Object, e As EventArgs) Handles rb_V1_5_ZKR2.CheckedChanged
        ' R2: check addr only
        Check_Many_Data_Box()
        Update_Screen()
    End Sub


    Private Sub btn_V1_5_ZKWX1_Click(sender As Object, e As EventArgs) Handles btn_V1_5_ZKWX1.Click
        Dim id2 As Long = num_id2.Value
        Dim id1 As Long = num_id1.Value
        Dim f_write_and_read_mode As Boolean = cb_write_and_read.Checked

        If count_values > 0 Then
            ' count_values is sent as a Byte alongside the whole buffers, and the builder gets the
            ' count to know how many entries to use. CByte throws for counts above 255.
            Dim z_cmd As Byte() = Get_ZKWX1(id2, id1, z_addr, z_value, CByte(count_values), f_write_and_read_mode)
            Dim x_canmsg As New CanMsgC
            x_canmsg.CAN_DATA = z_cmd
            x_canmsg.CAN_LEN = z_cmd.Length
            x_canmsg.SetID(2046) : x_canmsg.fLong = True
            Send_CAN_Message(x_canmsg)
        Else
            MsgBox("전송할 주소와 데이터를 입력하십시오")
            Exit Sub
        End If
    End Sub

    Private Sub btn_V1_5_ZKWX2_Click(sender As Object, e As EventArgs) Handles btn_V1_5_ZKWX2.Click
        Dim id2 As Long = num_id2.Value
        Dim id1 As Long = num_id1.Value
        Dim f_write_and_read_mode As Boolean = cb_write_and_read.Checked

        ' Same as ZKWX1, but built by Get_ZKWX2 from the same address and value buffers.
        If count_values > 0 Then
            Dim z_cmd As Byte() = Get_ZKWX2(id2, id1, z_addr, z_value, CByte(count_values), f_write_and_read_mode)
            Dim x_canmsg As New CanMsgC
            x_canmsg.CAN_DATA = z_cmd
            x_canmsg.CAN_LEN = z_cmd.Length
            x_canmsg.SetID(2046) : x_canmsg.fLong = True
            Send_CAN_Message(x_canmsg)
        Else
            MsgBox("전송할 주소와 데이터를 입력하십시오")
            Exit Sub
        End If
    End Sub

    Private Sub btn_V1_5_ZKR1_Click(sender As Object, e As EventArgs) Handles btn_V1_5_ZKR1.Click
        Dim id2 As Long = num_id2.Value
        Dim id1 As Long = num_id1.Value

        If count_values > 0 Then
            ' Reads need only the addresses; z_value is not passed, and the request goes through
            ' Test_CAN_Message.
            Dim z_cmd As Byte() = Get_ZKR1(id2, id1, z_addr, CByte(count_values))
            Dim x_canmsg As New CanMsgC
            x_canmsg.CAN_DATA = z_cmd
            x_canmsg.CAN_LEN = z_cmd.Length
            x_canmsg.SetID(2046) : x_canmsg.fLong = True
            Test_CAN_Message(x_canmsg, g_protocol_auto_test)
        Else
            MsgBox("전송할 주소와 데이터를 입력하십시오")
            Exit Sub
        End If
    End Sub

    Private Sub btn_V1_5_ZKR2_Click(sender As Object, e As EventArgs) Handles btn_V1_5_ZKR2.Click
        Dim id2 As Long = num_id2.Value
        Dim id1 As Long = num_id1.Value

        If count_values > 0 Then
            ' Same as ZKR1, but built by Get_ZKR2.
            Dim z_cmd As Byte() = Get_ZKR2(id2, id1, z_addr, CByte(count_values))
            Dim x_canmsg As New CanMsgC
            x_canmsg.CAN_DATA = z_cmd
            x_canmsg.CAN_LEN = z_cmd.Length
            x_canmsg.SetID(2046) : x_canmsg.fLong = True
            Test_CAN_Message(x_canmsg, g_protocol_auto_test)
        Else
            MsgBox("전송할 주소와 데이터를 입력하십시오")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Writes one value by UID. An unparsable UID returns without a message.
    ''' </summary>
    Private Sub btn_V1_3_write_by_uid_Click(sender As Object, e As EventArgs) Handles btn_V1_3_write_1_data_by_uid.Click
        Dim uuid16() As Byte = get_uuid_from_text_input(text_uid.Text)
        If uuid16 Is Nothing Then
            Exit Sub
        End If

        Dim addr1 As Long = num_addr1.Value
        Dim data1 As Long = num_data1.Value
        Dim f_write_and_read_mode As Boolean = cb_write_and_read.Checked

        Dim c_command As Byte() = Get_Write_1_data_by_UID_V1_3(uuid16, addr1, data1, f_write_and_read_mode)
        Dim c_canmsg As New CanMsgC()
        c_canmsg.CAN_DATA = c_command
        c_canmsg.CAN_LEN = c_command.Length
        c_canmsg.SetID(2046) : c_canmsg.fLong = True
        Send_CAN_Message(c_canmsg)
    End Sub

    ''' <summary>
    ''' The two address and data pairs are passed as entered, with none of the ordering or range
    ''' checks the V1.2 two-address write applies.
    ''' </summary>
    Private Sub btn_V1_3_write_2_data_by_uid_Click(sender As Object, e As EventArgs) Handles btn_V1_3_write_2_data_by_uid.Click
        Dim uuid16() As Byte = get_uuid_from_text_input(text_uid.Text)
        If uuid16 Is Nothing Then
            Exit Sub
        End If

        Dim addr1 As Long = num_addr1.Value
        Dim data1 As Long = num_data1.Value
        Dim addr2 As Long = num_addr2.Value
        Dim data2 As Long = num_data2.Value
        Dim f_write_and_read_mode As Boolean = cb_write_and_read.Checked

        Dim c_command As Byte() = Get_Write_2_data_by_UID_V1_3(uuid16, addr1, data1, addr2, data2, f_write_and_read_mode)
        Dim c_canmsg As New CanMsgC()
        c_canmsg.CAN_DATA = c_command
        c_canmsg.CAN_LEN = c_command.Length
        c_canmsg.SetID(2046) : c_canmsg.fLong = True
        Send_CAN_Message(c_canmsg)
    End Sub

    ''' <summary>
    ''' Reads one address by UID. The request goes through Test_CAN_Message together with the
    ''' auto-test flag.
    ''' </summary>
    Private Sub btn_V1_3_read_1_data_by_uid_Click(sender As Object, e As EventArgs) Handles btn_V1_3_read_1_data_by_uid.Click
        Dim uuid16() As Byte = get_uuid_from_text_input(text_uid.Text)
        If uuid16 Is Nothing Then
            Exit Sub
        End If

        Dim addr1 As Long = num_addr1.Value

        Dim c_command As Byte() = Get_Read_1_data_by_UID_V1_3(uuid16, addr1)
        Dim c_canmsg As New CanMsgC()
        c_canmsg.CAN_DATA = c_command
        c_canmsg.CAN_LEN = c_command.Length
        c_canmsg.SetID(2046) : c_canmsg.fLong = True
        Test_CAN_Message(c_canmsg, g_protocol_auto_test)
    End Sub


    ''' <summary>
    ''' Reads two addresses by UID, with no ordering or range checks on them.
    ''' </summary>
    Private Sub btn_V1_3_read_2_data_by_uid_Click(sender As Object, e As EventArgs) Handles btn_V1_3_read_2_data_by_uid.Click
        Dim uuid16() As Byte = get_uuid_from_text_input(text_uid.Text)
        If uuid16 Is Nothing Then
            Exit Sub
        End If

        Dim addr1 As Long = num_addr1.Value
        Dim addr2 As Long = num_addr2.Value

        Dim c_command As Byte() = Get_Read_2_data_by_UID_V1_3(uuid16, addr1, addr2)
        Dim c_canmsg As New CanMsgC()
        c_canmsg.CAN_DATA = c_command
        c_canmsg.CAN_LEN = c_command.Length
        c_canmsg.SetID(2046) : c_canmsg.fLong = True
        Test_CAN_Message(c_canmsg, g_protocol_auto_test)
    End Sub

    Private Sub btn_V1_3_get_all_uid_Click(sender As Object, e As EventArgs) Handles btn_V1_3_get_all_uid.Click
        Dim c_command As Byte() = Get_ZUAL_V1_3()
        Dim c_canmsg As New CanMsgC()
        c_canmsg.CAN_DATA = c_command
        c_canmsg.CAN_LEN = c_command.Length
        c_canmsg.SetID(2046) : c_canmsg.fLong = True
        Test_CAN_Message(c_canmsg, g_protocol_auto_test)

        ' With chk_get_UUID checked, timer_get_uuid starts polling g_ZUVD_uid so a UID reply can
        ' fill text_uid.
        If chk_get_UUID.Checked Then
            timer_get_uuid.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Asks for the UID of the device at the given ID2 and ID1.
    ''' </summary>
    Private Sub btn_V1_3_get_uid_by_id_Click(sender As Object, e As EventArgs) Handles btn_V1_3_get_uid_by_id.Click
        Dim id2 As Long = num_id2.Value
        Dim id1 As Long = num_id1.Value

        Dim c_command As Byte() = Get_ZUGD_V1_3(id2, id1)
        Dim c_canmsg As New CanMsgC()
        c_canmsg.CAN_DATA = c_command
        c_canmsg.CAN_LEN = c_command.Length
        c_canmsg.SetID(2046) : c_canmsg.fLong = True
        Test_CAN_Message(c_canmsg, g_protocol_auto_test)
    End Sub


    Private Sub chk_FDBRS_override_CheckedChanged(sender As Object, e As EventArgs) Handles chk_FDBRS_override.CheckedChanged
        ' The override handlers below only copy control state into globals. Each global changes
        ' only when its control's event fires.
        g_FDBRS_overide = chk_FDBRS_override.Checked
    End Sub

    Private Sub chk_FD_CheckedChanged(sender As Object, e As EventArgs) Handles chk_FD.CheckedChanged
        ' Visibility is checked only when the box changes. Hiding it later leaves f_FD_over at its
        ' last value.
        f_FD_over = chk_FD.Checked And chk_FD.Visible
    End Sub

    Private Sub chk_BRS_CheckedChanged(sender As Object, e As EventArgs) Handles chk_BRS.CheckedChanged
        ' Same rule as chk_FD: visibility is read only at the time of the change.
        f_BRS_over = chk_BRS.Checked And chk_BRS.Visible
    End Sub

    Private Sub num_can_id_ValueChanged(sender As Object, e As EventArgs) Handles num_can_id_over.ValueChanged
        v_CAN_ID_over = num_can_id_over.Value
    End Sub

    Private Sub chk_B_override_CheckedChanged(sender As Object, e As EventArgs) Handles chk_B_override.CheckedChanged
        g_B_override = chk_B_override.Checked
    End Sub

    Private Sub chk_B_over_CheckedChanged(sender As Object, e As EventArgs) Handles chk_B_over.CheckedChanged
        f_B_over = chk_B_over.Checked
    End Sub

    Private Sub chk_CAN_ID_override_CheckedChanged(sender As Object, e As EventArgs) Handles chk_CAN_ID_override.CheckedChanged
        g_CAN_ID_override = chk_CAN_ID_override.Checked
    End Sub

    Private Sub chk_Short_Long_override_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Short_Long_override.CheckedChanged
        g_Short_Long_override = chk_Short_Long_override.Checked
    End Sub

    Private Sub rb_short_msg_CheckedChanged(sender As Object, e As EventArgs) Handles rb_short_msg.CheckedChanged
        ' Both radio handlers write the same variable and agree: short gives 0 and long gives 1,
        ' whichever event fires last.
        v_Short_Long_over = If(rb_short_msg.Checked, 0, 1)
    End Sub

    Private Sub rb_long_msg_CheckedChanged(sender As Object, e As EventArgs) Handles rb_long_msg.CheckedChanged
        v_Short_Long_over = If(rb_long_msg.Checked, 1, 0)
    End Sub

    Private Sub chk_protocol_auto_test_CheckedChanged(sender As Object, e As EventArgs) Handles chk_protocol_auto_test.CheckedChanged
        ' This flag selects the automatic ZIDS sequence and is passed into Test_CAN_Message by the
        ' read handlers.
        g_protocol_auto_test = chk_protocol_auto_test.Checked
    End Sub

    Private Sub chk_get_UUID_CheckedChanged(sender As Object, e As EventArgs) Handles chk_get_UUID.CheckedChanged
        ' Checking the box starts polling; unchecking it does not stop the timer here, but the
        ' tick stops itself once a UID arrives.
        If chk_get_UUID.Checked Then
            timer_get_uuid.Enabled = True
        End If
    End Sub

    Private Sub timer_get_uuid_Tick(sender As Object, e As EventArgs) Handles timer_get_uuid.Tick
        ' A non-empty g_ZUVD_uid counts as a received UID. It is moved into text_uid, which
        ' triggers the parse preview, then cleared so it is not applied twice. The checkbox and
        ' timer are then turned off.
        If g_ZUVD_uid <> "" Then
            ' Got uid packet

            text_uid.Text = g_ZUVD_uid
            g_ZUVD_uid = ""
            chk_get_UUID.Checked = False
            timer_get_uuid.Enabled = False

        End If
    End Sub

    Private Sub btn_V1_9_Click(sender As Object, e As EventArgs) Handles btn_V1_9.Click
        ' Shows the form's default instance, or brings it forward if it is already open.
        frmProtocolV1_9.Show()
        frmProtocolV1_9.BringToFront()
    End Sub

    Private Sub btn_V2_1_Click(sender As Object, e As EventArgs) Handles btn_V2_1.Click
        frmProtocolV2_1.Show()
        frmProtocolV2_1.BringToFront()
    End Sub

    Private Sub btn_V2_2_Click(sender As Object, e As EventArgs) Handles btn_V2_2.Click
        frmProtocolV2_2.Show()
        frmProtocolV2_2.BringToFront()
    End Sub
    ''' <summary>
    ''' A UID seek with the first num_send_len bytes of the UID in text_uid and the magic key, as
    ''' frmMain's seek builds it; txt_crc shows the CRC16 the long-message code computes for it.
    ''' </summary>
    Private Sub btn_send_seek_uid_Click(sender As Object, e As EventArgs) Handles btn_send_seek_uid.Click
        Dim uid() As Byte = get_uuid_from_text_input(text_uid.Text)
        If uid Is Nothing Then Exit Sub
        ' Take returns at most the bytes the UID has, so a num_send_len above the UID length sends
        ' the whole UID. The CRC starts at &HFFFF and covers CAN_DATA from index 0 for CAN_LEN
        ' bytes.
        Dim M As CanMsgC = Get_Seek_Command_Msg(CByte(num_magic.Value), uid.Take(CInt(num_send_len.Value)).ToList())
        txt_crc.Text = "CRC16 = " & Hex4(New Crc16().crc16_array(&HFFFFUS, M.CAN_DATA, 0, M.CAN_LEN))
        Send_CAN_Message_0(M)
    End Sub
End Class
