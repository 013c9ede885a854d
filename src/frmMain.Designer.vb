Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btn_reset = New System.Windows.Forms.Button()
        Me.SerialPort_Test = New System.IO.Ports.SerialPort(Me.components)
        Me.timer_update_screen = New System.Windows.Forms.Timer(Me.components)
        Me.btn_setup1 = New System.Windows.Forms.Button()
        Me.text_setup = New System.Windows.Forms.TextBox()
        Me.btn_Left = New System.Windows.Forms.Button()
        Me.btn_Center = New System.Windows.Forms.Button()
        Me.btn_Right = New System.Windows.Forms.Button()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.cb_SerialPort = New System.Windows.Forms.ComboBox()
        Me.cb_SerialBaudRate = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.timer_Update_SerialPorts = New System.Windows.Forms.Timer(Me.components)
        Me.XSerialPort = New System.IO.Ports.SerialPort(Me.components)
        Me.text_log = New System.Windows.Forms.TextBox()
        Me.lbl_target_servo_id = New System.Windows.Forms.Label()
        Me.num_target_servo_id = New System.Windows.Forms.NumericUpDown()
        Me.num_target_node_id = New System.Windows.Forms.NumericUpDown()
        Me.lbl_target_node_id = New System.Windows.Forms.Label()
        Me.num_ui_node_id = New System.Windows.Forms.NumericUpDown()
        Me.lbl_ui_node_id = New System.Windows.Forms.Label()
        Me.btn_Scan = New System.Windows.Forms.Button()
        Me.group_select_protocol = New System.Windows.Forms.GroupBox()
        Me.chk_use_stream_off = New System.Windows.Forms.CheckBox()
        Me.rb_protocol_DroneCAN = New System.Windows.Forms.RadioButton()
        Me.rb_protocol_CAN_20B = New System.Windows.Forms.RadioButton()
        Me.rb_protocol_CAN_20A = New System.Windows.Forms.RadioButton()
        Me.chk_all_uid = New System.Windows.Forms.CheckBox()
        Me.cb_can_speed = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_log = New System.Windows.Forms.TextBox()
        Me.btn_Load_Param_File = New System.Windows.Forms.Button()
        Me.openfile_loadparam = New System.Windows.Forms.OpenFileDialog()
        Me.text_load_param = New System.Windows.Forms.TextBox()
        Me.btn_Write_Param = New System.Windows.Forms.Button()
        Me.chk_Enable_Write_Factory = New System.Windows.Forms.CheckBox()
        Me.group_default_protocol = New System.Windows.Forms.GroupBox()
        Me.rb_default_dronecan = New System.Windows.Forms.RadioButton()
        Me.rb_default_can_20b = New System.Windows.Forms.RadioButton()
        Me.rb_default_can_20a = New System.Windows.Forms.RadioButton()
        Me.cb_default_speed = New System.Windows.Forms.ComboBox()
        Me.chk_lock_level_2 = New System.Windows.Forms.CheckBox()
        Me.btn_read_param = New System.Windows.Forms.Button()
        Me.btn_ok = New System.Windows.Forms.Button()
        Me.btn_ng = New System.Windows.Forms.Button()
        Me.btn_run = New System.Windows.Forms.Button()
        Me.chk_verify_factory = New System.Windows.Forms.CheckBox()
        Me.btn_save_param_to_file = New System.Windows.Forms.Button()
        Me.save_param_to_file_dialog = New System.Windows.Forms.SaveFileDialog()
        Me.btn_motor_free = New System.Windows.Forms.Button()
        Me.btn_set_zero = New System.Windows.Forms.Button()
        Me.chk_enable_set_zero = New System.Windows.Forms.CheckBox()
        Me.btn_start_motor = New System.Windows.Forms.Button()
        Me.track_pos = New System.Windows.Forms.TrackBar()
        Me.btn_save_factory = New System.Windows.Forms.Button()
        Me.btn_read_info = New System.Windows.Forms.Button()
        Me.btn_clear_info = New System.Windows.Forms.Button()
        Me.chk_enable_clear_info = New System.Windows.Forms.CheckBox()
        Me.chk_write_with_zero_now = New System.Windows.Forms.CheckBox()
        Me.num_read_max_wait_msec = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ListServo = New System.Windows.Forms.ListView()
        Me.btn_send_idid = New System.Windows.Forms.Button()
        Me.ListUUID = New System.Windows.Forms.ListView()
        Me.timer_update_uuid_list = New System.Windows.Forms.Timer(Me.components)
        Me.ListFile = New System.Windows.Forms.ListView()
        Me.timer_update_file_list = New System.Windows.Forms.Timer(Me.components)
        Me.btn_test_scan = New System.Windows.Forms.Button()
        Me.lbl_servo_list = New System.Windows.Forms.Label()
        Me.lbl_uid_list = New System.Windows.Forms.Label()
        Me.lbl_file_list = New System.Windows.Forms.Label()
        Me.btn_show_log = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.num_can_id_fw_update_via_bootloader = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chk_view_log = New System.Windows.Forms.CheckBox()
        Me.btn_save_user = New System.Windows.Forms.Button()
        Me.rb_func_param = New System.Windows.Forms.RadioButton()
        Me.rb_func_test = New System.Windows.Forms.RadioButton()
        Me.chk_factory_mode = New System.Windows.Forms.CheckBox()
        Me.btn_dtr_enable = New System.Windows.Forms.Button()
        Me.btn_dtr_disable = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.num_scan_wait_msec = New System.Windows.Forms.NumericUpDown()
        Me.timer_read_test = New System.Windows.Forms.Timer(Me.components)
        Me.btn_test_read_start = New System.Windows.Forms.Button()
        Me.btn_test_read_stop = New System.Windows.Forms.Button()
        Me.btn_report_on = New System.Windows.Forms.Button()
        Me.btn_report_off = New System.Windows.Forms.Button()
        Me.btn_write_reg_by_uid_v1_1 = New System.Windows.Forms.Button()
        Me.btn_read_reg_by_uid_v1_1 = New System.Windows.Forms.Button()
        Me.text_uid = New System.Windows.Forms.TextBox()
        Me.timer_flush_serial_read = New System.Windows.Forms.Timer(Me.components)
        Me.btn_send_serial = New System.Windows.Forms.Button()
        Me.txt_serial_send = New System.Windows.Forms.TextBox()
        Me.txt_serial_result = New System.Windows.Forms.TextBox()
        Me.chk_send_repeat = New System.Windows.Forms.CheckBox()
        Me.timer_send = New System.Windows.Forms.Timer(Me.components)
        Me.chk_serial_direct = New System.Windows.Forms.CheckBox()
        Me.chk_3pin_pwm_test = New System.Windows.Forms.CheckBox()
        Me.timer_3pin_pwm_test = New System.Windows.Forms.Timer(Me.components)
        Me.chk_485 = New System.Windows.Forms.CheckBox()
        Me.chk_4pin_pwm_test = New System.Windows.Forms.CheckBox()
        Me.timer_4pin_pwm_test = New System.Windows.Forms.Timer(Me.components)
        Me.txt_crc8 = New System.Windows.Forms.TextBox()
        Me.btn_test_crc8 = New System.Windows.Forms.Button()
        Me.panel_motor_control = New System.Windows.Forms.Panel()
        Me.num_serial_read_timeout_msec = New System.Windows.Forms.NumericUpDown()
        Me.lbl_test_read_max_wait_msec = New System.Windows.Forms.Label()
        Me.chk_3pin_tx_inv = New System.Windows.Forms.CheckBox()
        Me.chk_3pin_rx_inv = New System.Windows.Forms.CheckBox()
        Me.chk_3pin_break = New System.Windows.Forms.CheckBox()
        Me.chk_3pin_tx_on = New System.Windows.Forms.CheckBox()
        Me.chk_3pin_tx_off = New System.Windows.Forms.CheckBox()
        Me.btn_connect_9xxx = New System.Windows.Forms.Button()
        Me.num_test_step = New System.Windows.Forms.NumericUpDown()
        Me.chk_auto_test = New System.Windows.Forms.CheckBox()
        Me.timer_extreme_test = New System.Windows.Forms.Timer(Me.components)
        Me.num_extreme_test_interval_msec = New System.Windows.Forms.NumericUpDown()
        Me.chk_9xxx = New System.Windows.Forms.CheckBox()
        Me.chk_connect_57 = New System.Windows.Forms.CheckBox()
        Me.timer_57_connecting = New System.Windows.Forms.Timer(Me.components)
        Me.btn_connected = New System.Windows.Forms.Button()
        Me.chk_read = New System.Windows.Forms.CheckBox()
        Me.timer_read = New System.Windows.Forms.Timer(Me.components)
        Me.btn_pin3_pwm_input = New System.Windows.Forms.Button()
        Me.chk_pin3_pwm_input_report = New System.Windows.Forms.CheckBox()
        Me.num_pin3_pwm_input_report_period_msec = New System.Windows.Forms.NumericUpDown()
        Me.num_pin4_pwm_input_report_period_msec = New System.Windows.Forms.NumericUpDown()
        Me.chk_pin4_pwm_input_report = New System.Windows.Forms.CheckBox()
        Me.btn_pin4_pwm_input = New System.Windows.Forms.Button()
        Me.num_pot_data_count = New System.Windows.Forms.NumericUpDown()
        Me.lbl_pot_data_count = New System.Windows.Forms.Label()
        Me.btn_read_pot_data = New System.Windows.Forms.Button()
        Me.panel_pot_data = New System.Windows.Forms.Panel()
        Me.panel_pot_calibration = New System.Windows.Forms.Panel()
        Me.num_pot_cali_timeout_sec = New System.Windows.Forms.NumericUpDown()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.btn_pot_cali_timeout = New System.Windows.Forms.Button()
        Me.btn_pot_cali_xxx = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.btn_pot_cali_run = New System.Windows.Forms.Button()
        Me.num_pot_cali_gear_info = New System.Windows.Forms.NumericUpDown()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.btn_pot_cali_ng = New System.Windows.Forms.Button()
        Me.chk_with_stopper = New System.Windows.Forms.CheckBox()
        Me.btn_pot_cali_ok = New System.Windows.Forms.Button()
        Me.btn_start_pot_cali_auto = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btn_set_pot_cali_points_center = New System.Windows.Forms.Button()
        Me.num_pot_cali_point_16384 = New System.Windows.Forms.NumericUpDown()
        Me.btn_pot_cali_points_set_pos = New System.Windows.Forms.Button()
        Me.btn_end_pot_cali_points = New System.Windows.Forms.Button()
        Me.num_pot_cali_point_deg = New System.Windows.Forms.NumericUpDown()
        Me.lbl_pot_cali_deg = New System.Windows.Forms.Label()
        Me.btn_start_pot_cali_points = New System.Windows.Forms.Button()
        Me.btn_pot_calibration = New System.Windows.Forms.Button()
        Me.chk_HLS12 = New System.Windows.Forms.CheckBox()
        Me.chk_Len_Gear = New System.Windows.Forms.CheckBox()
        Me.gb_HLS12_mm = New System.Windows.Forms.GroupBox()
        Me.rb_HLS12_mm_100 = New System.Windows.Forms.RadioButton()
        Me.rb_HLS12_mm_50 = New System.Windows.Forms.RadioButton()
        Me.rb_HLS12_mm_30 = New System.Windows.Forms.RadioButton()
        Me.gb_HLS12_gear = New System.Windows.Forms.GroupBox()
        Me.rb_HLS12_gear_380 = New System.Windows.Forms.RadioButton()
        Me.rb_HLS12_gear_210 = New System.Windows.Forms.RadioButton()
        Me.rb_HLS12_gear_100 = New System.Windows.Forms.RadioButton()
        Me.rb_HLS12_gear_50 = New System.Windows.Forms.RadioButton()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.timer_seek_uid = New System.Windows.Forms.Timer(Me.components)
        Me.btn_send_seek_uid = New System.Windows.Forms.Button()
        Me.num_magic_v1_3 = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.num_seek_uid_len = New System.Windows.Forms.NumericUpDown()
        Me.btn_can_fd = New System.Windows.Forms.Button()
        Me.btn_protocol_test = New System.Windows.Forms.Button()
        Me.timer_pot_cali = New System.Windows.Forms.Timer(Me.components)
        Me.btn_pot_calibration_clear = New System.Windows.Forms.Button()
        Me.btnPeakCAN = New System.Windows.Forms.Button()
        Me.btn_uid_search_start = New System.Windows.Forms.Button()
        Me.btn_uid_search_next = New System.Windows.Forms.Button()
        Me.timer_search_uid = New System.Windows.Forms.Timer(Me.components)
        Me.btn_uid_search_auto = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.num_uid_search_send_count = New System.Windows.Forms.NumericUpDown()
        Me.timer_read_serial_fast = New System.Windows.Forms.Timer(Me.components)
        Me.Label9 = New System.Windows.Forms.Label()
        Me.num_search_wait_msec = New System.Windows.Forms.NumericUpDown()
        Me.chk_uid_search = New System.Windows.Forms.CheckBox()
        Me.chk_auto_uid_seek_test = New System.Windows.Forms.CheckBox()
        Me.timer_auto_uid_seek_test = New System.Windows.Forms.Timer(Me.components)
        Me.btn_test_long_msg = New System.Windows.Forms.Button()
        Me.btn_reset_dpc_can = New System.Windows.Forms.Button()
        Me.timer_reset_dpc_can = New System.Windows.Forms.Timer(Me.components)
        Me.chk_stay_connected = New System.Windows.Forms.CheckBox()
        Me.timer_stay_connected = New System.Windows.Forms.Timer(Me.components)
        Me.timer_Hz = New System.Windows.Forms.Timer(Me.components)
        Me.timer_check_dpc_20 = New System.Windows.Forms.Timer(Me.components)
        Me.btn_get_dpc_conf = New System.Windows.Forms.Button()
        Me.btn_set_report_on = New System.Windows.Forms.Button()
        Me.btn_set_report_off = New System.Windows.Forms.Button()
        Me.btn_set_can_speed = New System.Windows.Forms.Button()
        Me.chk_trim_and_zero = New System.Windows.Forms.CheckBox()
        Me.panel_trim_and_zero = New System.Windows.Forms.Panel()
        Me.btn_trim_zero_end = New System.Windows.Forms.Button()
        Me.btn_trim_zero_start = New System.Windows.Forms.Button()
        Me.btn_trim_p2 = New System.Windows.Forms.Button()
        Me.btn_trim_p1 = New System.Windows.Forms.Button()
        Me.btn_trim_m1 = New System.Windows.Forms.Button()
        Me.btn_trim_m2 = New System.Windows.Forms.Button()
        Me.timer_trim_and_zero_read_position = New System.Windows.Forms.Timer(Me.components)
        Me.chk_resume_after_scan = New System.Windows.Forms.CheckBox()
        Me.chk_BRS = New System.Windows.Forms.CheckBox()
        Me.chk_FD = New System.Windows.Forms.CheckBox()
        Me.num_p_gain = New System.Windows.Forms.NumericUpDown()
        Me.lbl_p_gain = New System.Windows.Forms.Label()
        Me.lbl_i_gain = New System.Windows.Forms.Label()
        Me.num_i_gain = New System.Windows.Forms.NumericUpDown()
        Me.lbl_d_gain = New System.Windows.Forms.Label()
        Me.num_d_gain = New System.Windows.Forms.NumericUpDown()
        Me.num_dpc20_pwm_sweep_test_min = New System.Windows.Forms.NumericUpDown()
        Me.chk_test_sweep_dpc20 = New System.Windows.Forms.CheckBox()
        Me.num_dpc20_pwm_sweep_test_interval = New System.Windows.Forms.NumericUpDown()
        Me.num_dpc20_pwm_sweep_test_max = New System.Windows.Forms.NumericUpDown()
        Me.lbl_dpc20_sweep_test_min = New System.Windows.Forms.Label()
        Me.lbl_dpc20_sweep_test_max = New System.Windows.Forms.Label()
        Me.lbl_dpc20_sweep_test_interval = New System.Windows.Forms.Label()
        Me.lbl_dpc20_sweep_test_var = New System.Windows.Forms.Label()
        Me.num_dpc20_pwm_sweep_test_var = New System.Windows.Forms.NumericUpDown()
        Me.lbl_dpc20_sweep_test_now = New System.Windows.Forms.Label()
        Me.num_dpc20_pwm_sweep_test_now = New System.Windows.Forms.NumericUpDown()
        Me.timer_dpc20_sweep_test = New System.Windows.Forms.Timer(Me.components)
        Me.chk_dpc20_sweep_test_direction = New System.Windows.Forms.CheckBox()
        Me.chk_dpc20_sweep_test_in_pwm = New System.Windows.Forms.CheckBox()
        Me.panel_dpc20_sweep_test = New System.Windows.Forms.Panel()
        Me.btn_send_lcd_param = New System.Windows.Forms.Button()
        Me.panel_lcd_param = New System.Windows.Forms.Panel()
        Me.btn_pwm_capture_on = New System.Windows.Forms.Button()
        Me.btn_pwm_capture_off = New System.Windows.Forms.Button()
        Me.lbl_c_gain = New System.Windows.Forms.Label()
        Me.num_c_gain = New System.Windows.Forms.NumericUpDown()
        Me.num_dpc20_a5 = New System.Windows.Forms.NumericUpDown()
        Me.chk_dpc20_r5 = New System.Windows.Forms.CheckBox()
        Me.num_dpc20_v5 = New System.Windows.Forms.NumericUpDown()
        Me.num_dpc20_a4 = New System.Windows.Forms.NumericUpDown()
        Me.chk_dpc20_r4 = New System.Windows.Forms.CheckBox()
        Me.num_dpc20_v4 = New System.Windows.Forms.NumericUpDown()
        Me.num_dpc20_a3 = New System.Windows.Forms.NumericUpDown()
        Me.chk_dpc20_r3 = New System.Windows.Forms.CheckBox()
        Me.num_dpc20_v3 = New System.Windows.Forms.NumericUpDown()
        Me.num_dpc20_a2 = New System.Windows.Forms.NumericUpDown()
        Me.chk_dpc20_r2 = New System.Windows.Forms.CheckBox()
        Me.num_dpc20_v2 = New System.Windows.Forms.NumericUpDown()
        Me.num_dpc20_a1 = New System.Windows.Forms.NumericUpDown()
        Me.chk_dpc20_r1 = New System.Windows.Forms.CheckBox()
        Me.num_dpc20_v1 = New System.Windows.Forms.NumericUpDown()
        Me.btn_load_p = New System.Windows.Forms.Button()
        Me.openfile_loadP = New System.Windows.Forms.OpenFileDialog()
        CType(Me.num_target_servo_id, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_target_node_id, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_ui_node_id, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.group_select_protocol.SuspendLayout()
        Me.group_default_protocol.SuspendLayout()
        CType(Me.track_pos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_read_max_wait_msec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_can_id_fw_update_via_bootloader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_scan_wait_msec, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panel_motor_control.SuspendLayout()
        CType(Me.num_serial_read_timeout_msec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_test_step, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_extreme_test_interval_msec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_pin3_pwm_input_report_period_msec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_pin4_pwm_input_report_period_msec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_pot_data_count, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panel_pot_data.SuspendLayout()
        Me.panel_pot_calibration.SuspendLayout()
        CType(Me.num_pot_cali_timeout_sec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_pot_cali_gear_info, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_pot_cali_point_16384, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_pot_cali_point_deg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_HLS12_mm.SuspendLayout()
        Me.gb_HLS12_gear.SuspendLayout()
        CType(Me.num_magic_v1_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_seek_uid_len, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_uid_search_send_count, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_search_wait_msec, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panel_trim_and_zero.SuspendLayout()
        CType(Me.num_p_gain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_i_gain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_d_gain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_dpc20_pwm_sweep_test_min, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_dpc20_pwm_sweep_test_interval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_dpc20_pwm_sweep_test_max, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_dpc20_pwm_sweep_test_var, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_dpc20_pwm_sweep_test_now, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panel_dpc20_sweep_test.SuspendLayout()
        Me.panel_lcd_param.SuspendLayout()
        CType(Me.num_c_gain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_dpc20_a5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_dpc20_v5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_dpc20_a4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_dpc20_v4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_dpc20_a3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_dpc20_v3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_dpc20_a2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_dpc20_v2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_dpc20_a1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_dpc20_v1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_reset
        '
        Me.btn_reset.Location = New System.Drawing.Point(1579, 15)
        Me.btn_reset.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_reset.Name = "btn_reset"
        Me.btn_reset.Size = New System.Drawing.Size(81, 36)
        Me.btn_reset.TabIndex = 35
        Me.btn_reset.Text = "Reset"
        Me.btn_reset.UseVisualStyleBackColor = True
        Me.btn_reset.Visible = False
        '
        'SerialPort_Test
        '
        Me.SerialPort_Test.BaudRate = 115200
        '
        'timer_update_screen
        '
        '
        'btn_setup1
        '
        Me.btn_setup1.Location = New System.Drawing.Point(1377, 15)
        Me.btn_setup1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_setup1.Name = "btn_setup1"
        Me.btn_setup1.Size = New System.Drawing.Size(81, 36)
        Me.btn_setup1.TabIndex = 36
        Me.btn_setup1.Text = "Setup"
        Me.btn_setup1.UseVisualStyleBackColor = True
        Me.btn_setup1.Visible = False
        '
        'text_setup
        '
        Me.text_setup.Enabled = False
        Me.text_setup.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.text_setup.Location = New System.Drawing.Point(1377, 59)
        Me.text_setup.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.text_setup.Multiline = True
        Me.text_setup.Name = "text_setup"
        Me.text_setup.Size = New System.Drawing.Size(283, 198)
        Me.text_setup.TabIndex = 37
        Me.text_setup.Visible = False
        '
        'btn_Left
        '
        Me.btn_Left.Location = New System.Drawing.Point(281, 154)
        Me.btn_Left.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_Left.Name = "btn_Left"
        Me.btn_Left.Size = New System.Drawing.Size(67, 28)
        Me.btn_Left.TabIndex = 38
        Me.btn_Left.Text = "Left"
        Me.btn_Left.UseVisualStyleBackColor = True
        '
        'btn_Center
        '
        Me.btn_Center.Location = New System.Drawing.Point(355, 154)
        Me.btn_Center.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_Center.Name = "btn_Center"
        Me.btn_Center.Size = New System.Drawing.Size(67, 28)
        Me.btn_Center.TabIndex = 39
        Me.btn_Center.Text = "Center"
        Me.btn_Center.UseVisualStyleBackColor = True
        '
        'btn_Right
        '
        Me.btn_Right.Location = New System.Drawing.Point(430, 154)
        Me.btn_Right.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_Right.Name = "btn_Right"
        Me.btn_Right.Size = New System.Drawing.Size(67, 28)
        Me.btn_Right.TabIndex = 40
        Me.btn_Right.Text = "Right"
        Me.btn_Right.UseVisualStyleBackColor = True
        '
        'btnOpen
        '
        Me.btnOpen.Location = New System.Drawing.Point(159, 28)
        Me.btnOpen.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(81, 36)
        Me.btnOpen.TabIndex = 41
        Me.btnOpen.Text = "Open"
        Me.btnOpen.UseVisualStyleBackColor = True
        '
        'cb_SerialPort
        '
        Me.cb_SerialPort.FormattingEnabled = True
        Me.cb_SerialPort.Location = New System.Drawing.Point(14, 34)
        Me.cb_SerialPort.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cb_SerialPort.Name = "cb_SerialPort"
        Me.cb_SerialPort.Size = New System.Drawing.Size(138, 23)
        Me.cb_SerialPort.TabIndex = 42
        '
        'cb_SerialBaudRate
        '
        Me.cb_SerialBaudRate.FormattingEnabled = True
        Me.cb_SerialBaudRate.Items.AddRange(New Object() {"115200"})
        Me.cb_SerialBaudRate.Location = New System.Drawing.Point(14, 81)
        Me.cb_SerialBaudRate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cb_SerialBaudRate.Name = "cb_SerialBaudRate"
        Me.cb_SerialBaudRate.Size = New System.Drawing.Size(138, 23)
        Me.cb_SerialBaudRate.TabIndex = 43
        Me.cb_SerialBaudRate.Text = "115200"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 15)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "Port:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 15)
        Me.Label2.TabIndex = 45
        Me.Label2.Text = "Baudrate:"
        '
        'btnClose
        '
        Me.btnClose.Enabled = False
        Me.btnClose.Location = New System.Drawing.Point(159, 75)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(81, 36)
        Me.btnClose.TabIndex = 46
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'timer_Update_SerialPorts
        '
        '
        'XSerialPort
        '
        Me.XSerialPort.BaudRate = 115200
        Me.XSerialPort.ReadBufferSize = 1024000
        Me.XSerialPort.ReadTimeout = 1
        Me.XSerialPort.WriteBufferSize = 1024
        Me.XSerialPort.WriteTimeout = 100
        '
        'text_log
        '
        Me.text_log.Enabled = False
        Me.text_log.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.text_log.Location = New System.Drawing.Point(14, 119)
        Me.text_log.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.text_log.Multiline = True
        Me.text_log.Name = "text_log"
        Me.text_log.Size = New System.Drawing.Size(226, 56)
        Me.text_log.TabIndex = 47
        '
        'lbl_target_servo_id
        '
        Me.lbl_target_servo_id.AutoSize = True
        Me.lbl_target_servo_id.Location = New System.Drawing.Point(1375, 268)
        Me.lbl_target_servo_id.Name = "lbl_target_servo_id"
        Me.lbl_target_servo_id.Size = New System.Drawing.Size(114, 15)
        Me.lbl_target_servo_id.TabIndex = 48
        Me.lbl_target_servo_id.Text = "Target Servo ID:"
        Me.lbl_target_servo_id.Visible = False
        '
        'num_target_servo_id
        '
        Me.num_target_servo_id.Location = New System.Drawing.Point(1377, 286)
        Me.num_target_servo_id.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_target_servo_id.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.num_target_servo_id.Name = "num_target_servo_id"
        Me.num_target_servo_id.Size = New System.Drawing.Size(107, 25)
        Me.num_target_servo_id.TabIndex = 49
        Me.num_target_servo_id.Visible = False
        '
        'num_target_node_id
        '
        Me.num_target_node_id.Hexadecimal = True
        Me.num_target_node_id.Location = New System.Drawing.Point(1377, 335)
        Me.num_target_node_id.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_target_node_id.Maximum = New Decimal(New Integer() {536870911, 0, 0, 0})
        Me.num_target_node_id.Name = "num_target_node_id"
        Me.num_target_node_id.Size = New System.Drawing.Size(107, 25)
        Me.num_target_node_id.TabIndex = 51
        Me.num_target_node_id.Visible = False
        '
        'lbl_target_node_id
        '
        Me.lbl_target_node_id.AutoSize = True
        Me.lbl_target_node_id.Location = New System.Drawing.Point(1375, 316)
        Me.lbl_target_node_id.Name = "lbl_target_node_id"
        Me.lbl_target_node_id.Size = New System.Drawing.Size(107, 15)
        Me.lbl_target_node_id.TabIndex = 50
        Me.lbl_target_node_id.Text = "T Node ID: hex"
        Me.lbl_target_node_id.Visible = False
        '
        'num_ui_node_id
        '
        Me.num_ui_node_id.Location = New System.Drawing.Point(1377, 384)
        Me.num_ui_node_id.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_ui_node_id.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.num_ui_node_id.Name = "num_ui_node_id"
        Me.num_ui_node_id.Size = New System.Drawing.Size(107, 25)
        Me.num_ui_node_id.TabIndex = 53
        Me.num_ui_node_id.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_ui_node_id.Visible = False
        '
        'lbl_ui_node_id
        '
        Me.lbl_ui_node_id.AutoSize = True
        Me.lbl_ui_node_id.Location = New System.Drawing.Point(1375, 365)
        Me.lbl_ui_node_id.Name = "lbl_ui_node_id"
        Me.lbl_ui_node_id.Size = New System.Drawing.Size(92, 15)
        Me.lbl_ui_node_id.TabIndex = 52
        Me.lbl_ui_node_id.Text = "(ui) Node ID:"
        Me.lbl_ui_node_id.Visible = False
        '
        'btn_Scan
        '
        Me.btn_Scan.Location = New System.Drawing.Point(135, 56)
        Me.btn_Scan.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_Scan.Name = "btn_Scan"
        Me.btn_Scan.Size = New System.Drawing.Size(81, 36)
        Me.btn_Scan.TabIndex = 54
        Me.btn_Scan.Text = "Scan"
        Me.btn_Scan.UseVisualStyleBackColor = True
        '
        'group_select_protocol
        '
        Me.group_select_protocol.Controls.Add(Me.chk_use_stream_off)
        Me.group_select_protocol.Controls.Add(Me.rb_protocol_DroneCAN)
        Me.group_select_protocol.Controls.Add(Me.rb_protocol_CAN_20B)
        Me.group_select_protocol.Controls.Add(Me.rb_protocol_CAN_20A)
        Me.group_select_protocol.Controls.Add(Me.btn_Scan)
        Me.group_select_protocol.Location = New System.Drawing.Point(258, 10)
        Me.group_select_protocol.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.group_select_protocol.Name = "group_select_protocol"
        Me.group_select_protocol.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.group_select_protocol.Size = New System.Drawing.Size(227, 142)
        Me.group_select_protocol.TabIndex = 55
        Me.group_select_protocol.TabStop = False
        Me.group_select_protocol.Text = "Protocol"
        '
        'chk_use_stream_off
        '
        Me.chk_use_stream_off.AutoSize = True
        Me.chk_use_stream_off.Location = New System.Drawing.Point(7, 95)
        Me.chk_use_stream_off.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_use_stream_off.Name = "chk_use_stream_off"
        Me.chk_use_stream_off.Size = New System.Drawing.Size(197, 19)
        Me.chk_use_stream_off.TabIndex = 143
        Me.chk_use_stream_off.Text = "Use Stream Off (EditReg)"
        Me.chk_use_stream_off.UseVisualStyleBackColor = True
        '
        'rb_protocol_DroneCAN
        '
        Me.rb_protocol_DroneCAN.AutoSize = True
        Me.rb_protocol_DroneCAN.Location = New System.Drawing.Point(7, 66)
        Me.rb_protocol_DroneCAN.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_protocol_DroneCAN.Name = "rb_protocol_DroneCAN"
        Me.rb_protocol_DroneCAN.Size = New System.Drawing.Size(95, 19)
        Me.rb_protocol_DroneCAN.TabIndex = 58
        Me.rb_protocol_DroneCAN.Text = "DroneCAN"
        Me.rb_protocol_DroneCAN.UseVisualStyleBackColor = True
        '
        'rb_protocol_CAN_20B
        '
        Me.rb_protocol_CAN_20B.AutoSize = True
        Me.rb_protocol_CAN_20B.Location = New System.Drawing.Point(7, 43)
        Me.rb_protocol_CAN_20B.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_protocol_CAN_20B.Name = "rb_protocol_CAN_20B"
        Me.rb_protocol_CAN_20B.Size = New System.Drawing.Size(92, 19)
        Me.rb_protocol_CAN_20B.TabIndex = 57
        Me.rb_protocol_CAN_20B.Text = "CAN 2.0B"
        Me.rb_protocol_CAN_20B.UseVisualStyleBackColor = True
        '
        'rb_protocol_CAN_20A
        '
        Me.rb_protocol_CAN_20A.AutoSize = True
        Me.rb_protocol_CAN_20A.Checked = True
        Me.rb_protocol_CAN_20A.Location = New System.Drawing.Point(7, 21)
        Me.rb_protocol_CAN_20A.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_protocol_CAN_20A.Name = "rb_protocol_CAN_20A"
        Me.rb_protocol_CAN_20A.Size = New System.Drawing.Size(91, 19)
        Me.rb_protocol_CAN_20A.TabIndex = 56
        Me.rb_protocol_CAN_20A.TabStop = True
        Me.rb_protocol_CAN_20A.Text = "CAN 2.0A"
        Me.rb_protocol_CAN_20A.UseVisualStyleBackColor = True
        '
        'chk_all_uid
        '
        Me.chk_all_uid.AutoSize = True
        Me.chk_all_uid.Location = New System.Drawing.Point(325, 0)
        Me.chk_all_uid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_all_uid.Name = "chk_all_uid"
        Me.chk_all_uid.Size = New System.Drawing.Size(52, 19)
        Me.chk_all_uid.TabIndex = 144
        Me.chk_all_uid.Text = "UID"
        Me.chk_all_uid.UseVisualStyleBackColor = True
        '
        'cb_can_speed
        '
        Me.cb_can_speed.FormattingEnabled = True
        Me.cb_can_speed.Items.AddRange(New Object() {"1000", "800", "750", "500", "400", "250", "200", "150", "125"})
        Me.cb_can_speed.Location = New System.Drawing.Point(375, 43)
        Me.cb_can_speed.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cb_can_speed.Name = "cb_can_speed"
        Me.cb_can_speed.Size = New System.Drawing.Size(98, 23)
        Me.cb_can_speed.TabIndex = 56
        Me.cb_can_speed.Text = "1000"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(375, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(102, 15)
        Me.Label3.TabIndex = 57
        Me.Label3.Text = "Speed: (kbps)"
        '
        'txt_log
        '
        Me.txt_log.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txt_log.Location = New System.Drawing.Point(190, 224)
        Me.txt_log.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txt_log.Multiline = True
        Me.txt_log.Name = "txt_log"
        Me.txt_log.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_log.Size = New System.Drawing.Size(701, 470)
        Me.txt_log.TabIndex = 58
        '
        'btn_Load_Param_File
        '
        Me.btn_Load_Param_File.Location = New System.Drawing.Point(504, 15)
        Me.btn_Load_Param_File.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_Load_Param_File.Name = "btn_Load_Param_File"
        Me.btn_Load_Param_File.Size = New System.Drawing.Size(142, 36)
        Me.btn_Load_Param_File.TabIndex = 60
        Me.btn_Load_Param_File.Text = "Load Param File"
        Me.btn_Load_Param_File.UseVisualStyleBackColor = True
        Me.btn_Load_Param_File.Visible = False
        '
        'openfile_loadparam
        '
        Me.openfile_loadparam.FileName = "*.csv"
        '
        'text_load_param
        '
        Me.text_load_param.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.text_load_param.Location = New System.Drawing.Point(711, 224)
        Me.text_load_param.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.text_load_param.Multiline = True
        Me.text_load_param.Name = "text_load_param"
        Me.text_load_param.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.text_load_param.Size = New System.Drawing.Size(183, 416)
        Me.text_load_param.TabIndex = 61
        '
        'btn_Write_Param
        '
        Me.btn_Write_Param.Enabled = False
        Me.btn_Write_Param.Location = New System.Drawing.Point(504, 79)
        Me.btn_Write_Param.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_Write_Param.Name = "btn_Write_Param"
        Me.btn_Write_Param.Size = New System.Drawing.Size(142, 36)
        Me.btn_Write_Param.TabIndex = 62
        Me.btn_Write_Param.Text = "Write Param"
        Me.btn_Write_Param.UseVisualStyleBackColor = True
        Me.btn_Write_Param.Visible = False
        '
        'chk_Enable_Write_Factory
        '
        Me.chk_Enable_Write_Factory.AutoSize = True
        Me.chk_Enable_Write_Factory.Enabled = False
        Me.chk_Enable_Write_Factory.Location = New System.Drawing.Point(504, 56)
        Me.chk_Enable_Write_Factory.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_Enable_Write_Factory.Name = "chk_Enable_Write_Factory"
        Me.chk_Enable_Write_Factory.Size = New System.Drawing.Size(116, 19)
        Me.chk_Enable_Write_Factory.TabIndex = 63
        Me.chk_Enable_Write_Factory.Text = "Enable: Write"
        Me.chk_Enable_Write_Factory.UseVisualStyleBackColor = True
        Me.chk_Enable_Write_Factory.Visible = False
        '
        'group_default_protocol
        '
        Me.group_default_protocol.Controls.Add(Me.rb_default_dronecan)
        Me.group_default_protocol.Controls.Add(Me.rb_default_can_20b)
        Me.group_default_protocol.Controls.Add(Me.rb_default_can_20a)
        Me.group_default_protocol.Location = New System.Drawing.Point(653, 15)
        Me.group_default_protocol.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.group_default_protocol.Name = "group_default_protocol"
        Me.group_default_protocol.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.group_default_protocol.Size = New System.Drawing.Size(115, 102)
        Me.group_default_protocol.TabIndex = 59
        Me.group_default_protocol.TabStop = False
        Me.group_default_protocol.Text = "Default"
        Me.group_default_protocol.Visible = False
        '
        'rb_default_dronecan
        '
        Me.rb_default_dronecan.AutoSize = True
        Me.rb_default_dronecan.Location = New System.Drawing.Point(7, 80)
        Me.rb_default_dronecan.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_default_dronecan.Name = "rb_default_dronecan"
        Me.rb_default_dronecan.Size = New System.Drawing.Size(95, 19)
        Me.rb_default_dronecan.TabIndex = 58
        Me.rb_default_dronecan.Text = "DroneCAN"
        Me.rb_default_dronecan.UseVisualStyleBackColor = True
        '
        'rb_default_can_20b
        '
        Me.rb_default_can_20b.AutoSize = True
        Me.rb_default_can_20b.Location = New System.Drawing.Point(7, 52)
        Me.rb_default_can_20b.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_default_can_20b.Name = "rb_default_can_20b"
        Me.rb_default_can_20b.Size = New System.Drawing.Size(92, 19)
        Me.rb_default_can_20b.TabIndex = 57
        Me.rb_default_can_20b.Text = "CAN 2.0B"
        Me.rb_default_can_20b.UseVisualStyleBackColor = True
        '
        'rb_default_can_20a
        '
        Me.rb_default_can_20a.AutoSize = True
        Me.rb_default_can_20a.Checked = True
        Me.rb_default_can_20a.Location = New System.Drawing.Point(7, 25)
        Me.rb_default_can_20a.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_default_can_20a.Name = "rb_default_can_20a"
        Me.rb_default_can_20a.Size = New System.Drawing.Size(91, 19)
        Me.rb_default_can_20a.TabIndex = 56
        Me.rb_default_can_20a.TabStop = True
        Me.rb_default_can_20a.Text = "CAN 2.0A"
        Me.rb_default_can_20a.UseVisualStyleBackColor = True
        '
        'cb_default_speed
        '
        Me.cb_default_speed.FormattingEnabled = True
        Me.cb_default_speed.Items.AddRange(New Object() {"1000", "800", "750", "500", "400", "250", "200", "150", "125"})
        Me.cb_default_speed.Location = New System.Drawing.Point(670, 122)
        Me.cb_default_speed.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cb_default_speed.Name = "cb_default_speed"
        Me.cb_default_speed.Size = New System.Drawing.Size(98, 23)
        Me.cb_default_speed.TabIndex = 64
        Me.cb_default_speed.Text = "1000"
        Me.cb_default_speed.Visible = False
        '
        'chk_lock_level_2
        '
        Me.chk_lock_level_2.AutoSize = True
        Me.chk_lock_level_2.Checked = True
        Me.chk_lock_level_2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_lock_level_2.Location = New System.Drawing.Point(525, 140)
        Me.chk_lock_level_2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_lock_level_2.Name = "chk_lock_level_2"
        Me.chk_lock_level_2.Size = New System.Drawing.Size(114, 19)
        Me.chk_lock_level_2.TabIndex = 65
        Me.chk_lock_level_2.Text = "Lock Level 2"
        Me.chk_lock_level_2.UseVisualStyleBackColor = True
        Me.chk_lock_level_2.Visible = False
        '
        'btn_read_param
        '
        Me.btn_read_param.Enabled = False
        Me.btn_read_param.Location = New System.Drawing.Point(775, 15)
        Me.btn_read_param.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_read_param.Name = "btn_read_param"
        Me.btn_read_param.Size = New System.Drawing.Size(120, 36)
        Me.btn_read_param.TabIndex = 66
        Me.btn_read_param.Text = "Read Param"
        Me.btn_read_param.UseVisualStyleBackColor = True
        Me.btn_read_param.Visible = False
        '
        'btn_ok
        '
        Me.btn_ok.BackColor = System.Drawing.Color.Blue
        Me.btn_ok.Font = New System.Drawing.Font("Arial", 24.0!)
        Me.btn_ok.ForeColor = System.Drawing.Color.White
        Me.btn_ok.Location = New System.Drawing.Point(16, 402)
        Me.btn_ok.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(167, 60)
        Me.btn_ok.TabIndex = 67
        Me.btn_ok.Text = "OK"
        Me.btn_ok.UseVisualStyleBackColor = False
        Me.btn_ok.Visible = False
        '
        'btn_ng
        '
        Me.btn_ng.BackColor = System.Drawing.Color.Red
        Me.btn_ng.Font = New System.Drawing.Font("Arial", 24.0!)
        Me.btn_ng.ForeColor = System.Drawing.Color.White
        Me.btn_ng.Location = New System.Drawing.Point(17, 470)
        Me.btn_ng.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_ng.Name = "btn_ng"
        Me.btn_ng.Size = New System.Drawing.Size(167, 60)
        Me.btn_ng.TabIndex = 68
        Me.btn_ng.Text = "NG"
        Me.btn_ng.UseVisualStyleBackColor = False
        Me.btn_ng.Visible = False
        '
        'btn_run
        '
        Me.btn_run.Font = New System.Drawing.Font("Arial", 24.0!)
        Me.btn_run.Location = New System.Drawing.Point(17, 538)
        Me.btn_run.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_run.Name = "btn_run"
        Me.btn_run.Size = New System.Drawing.Size(167, 60)
        Me.btn_run.TabIndex = 69
        Me.btn_run.Text = "RUN"
        Me.btn_run.UseVisualStyleBackColor = True
        Me.btn_run.Visible = False
        '
        'chk_verify_factory
        '
        Me.chk_verify_factory.AutoSize = True
        Me.chk_verify_factory.Checked = True
        Me.chk_verify_factory.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_verify_factory.Location = New System.Drawing.Point(525, 161)
        Me.chk_verify_factory.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_verify_factory.Name = "chk_verify_factory"
        Me.chk_verify_factory.Size = New System.Drawing.Size(118, 19)
        Me.chk_verify_factory.TabIndex = 70
        Me.chk_verify_factory.Text = "Verify Factory"
        Me.chk_verify_factory.UseVisualStyleBackColor = True
        Me.chk_verify_factory.Visible = False
        '
        'btn_save_param_to_file
        '
        Me.btn_save_param_to_file.Enabled = False
        Me.btn_save_param_to_file.Location = New System.Drawing.Point(775, 59)
        Me.btn_save_param_to_file.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_save_param_to_file.Name = "btn_save_param_to_file"
        Me.btn_save_param_to_file.Size = New System.Drawing.Size(120, 36)
        Me.btn_save_param_to_file.TabIndex = 71
        Me.btn_save_param_to_file.Text = "Save File"
        Me.btn_save_param_to_file.UseVisualStyleBackColor = True
        Me.btn_save_param_to_file.Visible = False
        '
        'btn_motor_free
        '
        Me.btn_motor_free.Location = New System.Drawing.Point(11, 8)
        Me.btn_motor_free.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_motor_free.Name = "btn_motor_free"
        Me.btn_motor_free.Size = New System.Drawing.Size(189, 46)
        Me.btn_motor_free.TabIndex = 59
        Me.btn_motor_free.Text = "Motor Free"
        Me.btn_motor_free.UseVisualStyleBackColor = True
        '
        'btn_set_zero
        '
        Me.btn_set_zero.Location = New System.Drawing.Point(11, 89)
        Me.btn_set_zero.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_set_zero.Name = "btn_set_zero"
        Me.btn_set_zero.Size = New System.Drawing.Size(189, 46)
        Me.btn_set_zero.TabIndex = 72
        Me.btn_set_zero.Text = "Set Zero Now"
        Me.btn_set_zero.UseVisualStyleBackColor = True
        '
        'chk_enable_set_zero
        '
        Me.chk_enable_set_zero.AutoSize = True
        Me.chk_enable_set_zero.Location = New System.Drawing.Point(11, 68)
        Me.chk_enable_set_zero.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_enable_set_zero.Name = "chk_enable_set_zero"
        Me.chk_enable_set_zero.Size = New System.Drawing.Size(113, 19)
        Me.chk_enable_set_zero.TabIndex = 73
        Me.chk_enable_set_zero.Text = "Enable: Zero"
        Me.chk_enable_set_zero.UseVisualStyleBackColor = True
        '
        'btn_start_motor
        '
        Me.btn_start_motor.Location = New System.Drawing.Point(11, 275)
        Me.btn_start_motor.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_start_motor.Name = "btn_start_motor"
        Me.btn_start_motor.Size = New System.Drawing.Size(189, 46)
        Me.btn_start_motor.TabIndex = 74
        Me.btn_start_motor.Text = "Start Motor"
        Me.btn_start_motor.UseVisualStyleBackColor = True
        '
        'track_pos
        '
        Me.track_pos.LargeChange = 1
        Me.track_pos.Location = New System.Drawing.Point(286, 184)
        Me.track_pos.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.track_pos.Maximum = 10923
        Me.track_pos.Minimum = 5461
        Me.track_pos.Name = "track_pos"
        Me.track_pos.Size = New System.Drawing.Size(216, 56)
        Me.track_pos.TabIndex = 75
        Me.track_pos.Value = 8192
        '
        'btn_save_factory
        '
        Me.btn_save_factory.Location = New System.Drawing.Point(11, 196)
        Me.btn_save_factory.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_save_factory.Name = "btn_save_factory"
        Me.btn_save_factory.Size = New System.Drawing.Size(189, 46)
        Me.btn_save_factory.TabIndex = 76
        Me.btn_save_factory.Text = "Save Factory"
        Me.btn_save_factory.UseVisualStyleBackColor = True
        Me.btn_save_factory.Visible = False
        '
        'btn_read_info
        '
        Me.btn_read_info.Location = New System.Drawing.Point(900, 582)
        Me.btn_read_info.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_read_info.Name = "btn_read_info"
        Me.btn_read_info.Size = New System.Drawing.Size(189, 36)
        Me.btn_read_info.TabIndex = 77
        Me.btn_read_info.Text = "Read Info"
        Me.btn_read_info.UseVisualStyleBackColor = True
        Me.btn_read_info.Visible = False
        '
        'btn_clear_info
        '
        Me.btn_clear_info.Location = New System.Drawing.Point(900, 664)
        Me.btn_clear_info.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_clear_info.Name = "btn_clear_info"
        Me.btn_clear_info.Size = New System.Drawing.Size(189, 36)
        Me.btn_clear_info.TabIndex = 78
        Me.btn_clear_info.Text = "Clear Info"
        Me.btn_clear_info.UseVisualStyleBackColor = True
        Me.btn_clear_info.Visible = False
        '
        'chk_enable_clear_info
        '
        Me.chk_enable_clear_info.AutoSize = True
        Me.chk_enable_clear_info.Location = New System.Drawing.Point(900, 640)
        Me.chk_enable_clear_info.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_enable_clear_info.Name = "chk_enable_clear_info"
        Me.chk_enable_clear_info.Size = New System.Drawing.Size(145, 19)
        Me.chk_enable_clear_info.TabIndex = 79
        Me.chk_enable_clear_info.Text = "Enable: Clear Info"
        Me.chk_enable_clear_info.UseVisualStyleBackColor = True
        Me.chk_enable_clear_info.Visible = False
        '
        'chk_write_with_zero_now
        '
        Me.chk_write_with_zero_now.AutoSize = True
        Me.chk_write_with_zero_now.Checked = True
        Me.chk_write_with_zero_now.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_write_with_zero_now.Location = New System.Drawing.Point(525, 121)
        Me.chk_write_with_zero_now.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_write_with_zero_now.Name = "chk_write_with_zero_now"
        Me.chk_write_with_zero_now.Size = New System.Drawing.Size(92, 19)
        Me.chk_write_with_zero_now.TabIndex = 80
        Me.chk_write_with_zero_now.Text = "Zero Now"
        Me.chk_write_with_zero_now.UseVisualStyleBackColor = True
        Me.chk_write_with_zero_now.Visible = False
        '
        'num_read_max_wait_msec
        '
        Me.num_read_max_wait_msec.Location = New System.Drawing.Point(8, 249)
        Me.num_read_max_wait_msec.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_read_max_wait_msec.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.num_read_max_wait_msec.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.num_read_max_wait_msec.Name = "num_read_max_wait_msec"
        Me.num_read_max_wait_msec.Size = New System.Drawing.Size(137, 25)
        Me.num_read_max_wait_msec.TabIndex = 81
        Me.num_read_max_wait_msec.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 231)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(166, 15)
        Me.Label4.TabIndex = 82
        Me.Label4.Text = "Read Max Wait (msec):"
        '
        'ListServo
        '
        Me.ListServo.FullRowSelect = True
        Me.ListServo.GridLines = True
        Me.ListServo.Location = New System.Drawing.Point(190, 224)
        Me.ListServo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ListServo.MultiSelect = False
        Me.ListServo.Name = "ListServo"
        Me.ListServo.Size = New System.Drawing.Size(514, 158)
        Me.ListServo.TabIndex = 59
        Me.ListServo.UseCompatibleStateImageBehavior = False
        '
        'btn_send_idid
        '
        Me.btn_send_idid.Location = New System.Drawing.Point(1517, 277)
        Me.btn_send_idid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_send_idid.Name = "btn_send_idid"
        Me.btn_send_idid.Size = New System.Drawing.Size(143, 36)
        Me.btn_send_idid.TabIndex = 59
        Me.btn_send_idid.Text = "Send IDID"
        Me.btn_send_idid.UseVisualStyleBackColor = True
        Me.btn_send_idid.Visible = False
        '
        'ListUUID
        '
        Me.ListUUID.FullRowSelect = True
        Me.ListUUID.GridLines = True
        Me.ListUUID.Location = New System.Drawing.Point(190, 405)
        Me.ListUUID.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ListUUID.Name = "ListUUID"
        Me.ListUUID.Size = New System.Drawing.Size(514, 143)
        Me.ListUUID.TabIndex = 83
        Me.ListUUID.UseCompatibleStateImageBehavior = False
        '
        'timer_update_uuid_list
        '
        '
        'ListFile
        '
        Me.ListFile.FullRowSelect = True
        Me.ListFile.GridLines = True
        Me.ListFile.Location = New System.Drawing.Point(190, 571)
        Me.ListFile.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ListFile.Name = "ListFile"
        Me.ListFile.Size = New System.Drawing.Size(514, 123)
        Me.ListFile.TabIndex = 84
        Me.ListFile.UseCompatibleStateImageBehavior = False
        '
        'timer_update_file_list
        '
        '
        'btn_test_scan
        '
        Me.btn_test_scan.Location = New System.Drawing.Point(1517, 321)
        Me.btn_test_scan.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_test_scan.Name = "btn_test_scan"
        Me.btn_test_scan.Size = New System.Drawing.Size(143, 36)
        Me.btn_test_scan.TabIndex = 85
        Me.btn_test_scan.Text = "Test SCAN"
        Me.btn_test_scan.UseVisualStyleBackColor = True
        Me.btn_test_scan.Visible = False
        '
        'lbl_servo_list
        '
        Me.lbl_servo_list.AutoSize = True
        Me.lbl_servo_list.Location = New System.Drawing.Point(201, 205)
        Me.lbl_servo_list.Name = "lbl_servo_list"
        Me.lbl_servo_list.Size = New System.Drawing.Size(79, 15)
        Me.lbl_servo_list.TabIndex = 88
        Me.lbl_servo_list.Text = "Servo List:"
        '
        'lbl_uid_list
        '
        Me.lbl_uid_list.AutoSize = True
        Me.lbl_uid_list.Location = New System.Drawing.Point(201, 386)
        Me.lbl_uid_list.Name = "lbl_uid_list"
        Me.lbl_uid_list.Size = New System.Drawing.Size(63, 15)
        Me.lbl_uid_list.TabIndex = 89
        Me.lbl_uid_list.Text = "UID List:"
        '
        'lbl_file_list
        '
        Me.lbl_file_list.AutoSize = True
        Me.lbl_file_list.Location = New System.Drawing.Point(201, 552)
        Me.lbl_file_list.Name = "lbl_file_list"
        Me.lbl_file_list.Size = New System.Drawing.Size(62, 15)
        Me.lbl_file_list.TabIndex = 90
        Me.lbl_file_list.Text = "File List:"
        '
        'btn_show_log
        '
        Me.btn_show_log.Location = New System.Drawing.Point(14, 622)
        Me.btn_show_log.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_show_log.Name = "btn_show_log"
        Me.btn_show_log.Size = New System.Drawing.Size(165, 46)
        Me.btn_show_log.TabIndex = 91
        Me.btn_show_log.Text = "Show Log Window"
        Me.btn_show_log.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 184)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(252, 15)
        Me.Label5.TabIndex = 93
        Me.Label5.Text = "CAN ID for FW Update via bootloader"
        '
        'num_can_id_fw_update_via_bootloader
        '
        Me.num_can_id_fw_update_via_bootloader.Hexadecimal = True
        Me.num_can_id_fw_update_via_bootloader.Location = New System.Drawing.Point(8, 202)
        Me.num_can_id_fw_update_via_bootloader.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_can_id_fw_update_via_bootloader.Maximum = New Decimal(New Integer() {2047, 0, 0, 0})
        Me.num_can_id_fw_update_via_bootloader.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_can_id_fw_update_via_bootloader.Name = "num_can_id_fw_update_via_bootloader"
        Me.num_can_id_fw_update_via_bootloader.Size = New System.Drawing.Size(67, 25)
        Me.num_can_id_fw_update_via_bootloader.TabIndex = 92
        Me.num_can_id_fw_update_via_bootloader.Value = New Decimal(New Integer() {2032, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(80, 204)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 15)
        Me.Label6.TabIndex = 94
        Me.Label6.Text = "(HEX, 1~7FF)"
        '
        'chk_view_log
        '
        Me.chk_view_log.AutoSize = True
        Me.chk_view_log.Location = New System.Drawing.Point(95, 675)
        Me.chk_view_log.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_view_log.Name = "chk_view_log"
        Me.chk_view_log.Size = New System.Drawing.Size(88, 19)
        Me.chk_view_log.TabIndex = 95
        Me.chk_view_log.Text = "View Log"
        Me.chk_view_log.UseVisualStyleBackColor = True
        '
        'btn_save_user
        '
        Me.btn_save_user.Location = New System.Drawing.Point(13, 142)
        Me.btn_save_user.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_save_user.Name = "btn_save_user"
        Me.btn_save_user.Size = New System.Drawing.Size(189, 46)
        Me.btn_save_user.TabIndex = 96
        Me.btn_save_user.Text = "Save"
        Me.btn_save_user.UseVisualStyleBackColor = True
        '
        'rb_func_param
        '
        Me.rb_func_param.AutoSize = True
        Me.rb_func_param.Checked = True
        Me.rb_func_param.Location = New System.Drawing.Point(1270, 28)
        Me.rb_func_param.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_func_param.Name = "rb_func_param"
        Me.rb_func_param.Size = New System.Drawing.Size(69, 19)
        Me.rb_func_param.TabIndex = 59
        Me.rb_func_param.TabStop = True
        Me.rb_func_param.Text = "Param"
        Me.rb_func_param.UseVisualStyleBackColor = True
        Me.rb_func_param.Visible = False
        '
        'rb_func_test
        '
        Me.rb_func_test.AutoSize = True
        Me.rb_func_test.Location = New System.Drawing.Point(1270, 56)
        Me.rb_func_test.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_func_test.Name = "rb_func_test"
        Me.rb_func_test.Size = New System.Drawing.Size(56, 19)
        Me.rb_func_test.TabIndex = 97
        Me.rb_func_test.Text = "Test"
        Me.rb_func_test.UseVisualStyleBackColor = True
        Me.rb_func_test.Visible = False
        '
        'chk_factory_mode
        '
        Me.chk_factory_mode.AutoSize = True
        Me.chk_factory_mode.Location = New System.Drawing.Point(648, 161)
        Me.chk_factory_mode.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_factory_mode.Name = "chk_factory_mode"
        Me.chk_factory_mode.Size = New System.Drawing.Size(120, 19)
        Me.chk_factory_mode.TabIndex = 98
        Me.chk_factory_mode.Text = "Factory Mode"
        Me.chk_factory_mode.UseVisualStyleBackColor = True
        Me.chk_factory_mode.Visible = False
        '
        'btn_dtr_enable
        '
        Me.btn_dtr_enable.Location = New System.Drawing.Point(1688, 28)
        Me.btn_dtr_enable.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_dtr_enable.Name = "btn_dtr_enable"
        Me.btn_dtr_enable.Size = New System.Drawing.Size(81, 36)
        Me.btn_dtr_enable.TabIndex = 99
        Me.btn_dtr_enable.Text = "DTR=1"
        Me.btn_dtr_enable.UseVisualStyleBackColor = True
        Me.btn_dtr_enable.Visible = False
        '
        'btn_dtr_disable
        '
        Me.btn_dtr_disable.Location = New System.Drawing.Point(1688, 72)
        Me.btn_dtr_disable.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_dtr_disable.Name = "btn_dtr_disable"
        Me.btn_dtr_disable.Size = New System.Drawing.Size(81, 36)
        Me.btn_dtr_disable.TabIndex = 100
        Me.btn_dtr_disable.Text = "DTR=0"
        Me.btn_dtr_disable.UseVisualStyleBackColor = True
        Me.btn_dtr_disable.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 283)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(132, 15)
        Me.Label7.TabIndex = 102
        Me.Label7.Text = "Scan Wait (msec):"
        '
        'num_scan_wait_msec
        '
        Me.num_scan_wait_msec.Location = New System.Drawing.Point(9, 302)
        Me.num_scan_wait_msec.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_scan_wait_msec.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.num_scan_wait_msec.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.num_scan_wait_msec.Name = "num_scan_wait_msec"
        Me.num_scan_wait_msec.Size = New System.Drawing.Size(137, 25)
        Me.num_scan_wait_msec.TabIndex = 101
        Me.num_scan_wait_msec.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'timer_read_test
        '
        Me.timer_read_test.Interval = 1
        '
        'btn_test_read_start
        '
        Me.btn_test_read_start.Location = New System.Drawing.Point(1688, 116)
        Me.btn_test_read_start.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_test_read_start.Name = "btn_test_read_start"
        Me.btn_test_read_start.Size = New System.Drawing.Size(81, 36)
        Me.btn_test_read_start.TabIndex = 103
        Me.btn_test_read_start.Text = "Read 1"
        Me.btn_test_read_start.UseVisualStyleBackColor = True
        Me.btn_test_read_start.Visible = False
        '
        'btn_test_read_stop
        '
        Me.btn_test_read_stop.Location = New System.Drawing.Point(1688, 160)
        Me.btn_test_read_stop.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_test_read_stop.Name = "btn_test_read_stop"
        Me.btn_test_read_stop.Size = New System.Drawing.Size(81, 36)
        Me.btn_test_read_stop.TabIndex = 104
        Me.btn_test_read_stop.Text = "Read 0"
        Me.btn_test_read_stop.UseVisualStyleBackColor = True
        Me.btn_test_read_stop.Visible = False
        '
        'btn_report_on
        '
        Me.btn_report_on.Location = New System.Drawing.Point(1688, 204)
        Me.btn_report_on.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_report_on.Name = "btn_report_on"
        Me.btn_report_on.Size = New System.Drawing.Size(81, 36)
        Me.btn_report_on.TabIndex = 105
        Me.btn_report_on.Text = "Report 1"
        Me.btn_report_on.UseVisualStyleBackColor = True
        Me.btn_report_on.Visible = False
        '
        'btn_report_off
        '
        Me.btn_report_off.Location = New System.Drawing.Point(1688, 246)
        Me.btn_report_off.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_report_off.Name = "btn_report_off"
        Me.btn_report_off.Size = New System.Drawing.Size(81, 36)
        Me.btn_report_off.TabIndex = 106
        Me.btn_report_off.Text = "Report 0"
        Me.btn_report_off.UseVisualStyleBackColor = True
        Me.btn_report_off.Visible = False
        '
        'btn_write_reg_by_uid_v1_1
        '
        Me.btn_write_reg_by_uid_v1_1.Location = New System.Drawing.Point(1270, 606)
        Me.btn_write_reg_by_uid_v1_1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_write_reg_by_uid_v1_1.Name = "btn_write_reg_by_uid_v1_1"
        Me.btn_write_reg_by_uid_v1_1.Size = New System.Drawing.Size(143, 36)
        Me.btn_write_reg_by_uid_v1_1.TabIndex = 129
        Me.btn_write_reg_by_uid_v1_1.Text = "Write (V1.1) by UID"
        Me.btn_write_reg_by_uid_v1_1.UseVisualStyleBackColor = True
        Me.btn_write_reg_by_uid_v1_1.Visible = False
        '
        'btn_read_reg_by_uid_v1_1
        '
        Me.btn_read_reg_by_uid_v1_1.Location = New System.Drawing.Point(1420, 606)
        Me.btn_read_reg_by_uid_v1_1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_read_reg_by_uid_v1_1.Name = "btn_read_reg_by_uid_v1_1"
        Me.btn_read_reg_by_uid_v1_1.Size = New System.Drawing.Size(143, 36)
        Me.btn_read_reg_by_uid_v1_1.TabIndex = 130
        Me.btn_read_reg_by_uid_v1_1.Text = "Read(V1.1) by UID"
        Me.btn_read_reg_by_uid_v1_1.UseVisualStyleBackColor = True
        Me.btn_read_reg_by_uid_v1_1.Visible = False
        '
        'text_uid
        '
        Me.text_uid.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.text_uid.Location = New System.Drawing.Point(1271, 673)
        Me.text_uid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.text_uid.Multiline = True
        Me.text_uid.Name = "text_uid"
        Me.text_uid.Size = New System.Drawing.Size(398, 55)
        Me.text_uid.TabIndex = 131
        Me.text_uid.Visible = False
        '
        'timer_flush_serial_read
        '
        Me.timer_flush_serial_read.Interval = 10
        '
        'btn_send_serial
        '
        Me.btn_send_serial.Location = New System.Drawing.Point(290, 712)
        Me.btn_send_serial.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_send_serial.Name = "btn_send_serial"
        Me.btn_send_serial.Size = New System.Drawing.Size(143, 36)
        Me.btn_send_serial.TabIndex = 132
        Me.btn_send_serial.Text = "Send Serial"
        Me.btn_send_serial.UseVisualStyleBackColor = True
        Me.btn_send_serial.Visible = False
        '
        'txt_serial_send
        '
        Me.txt_serial_send.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txt_serial_send.Location = New System.Drawing.Point(440, 712)
        Me.txt_serial_send.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txt_serial_send.Multiline = True
        Me.txt_serial_send.Name = "txt_serial_send"
        Me.txt_serial_send.Size = New System.Drawing.Size(398, 55)
        Me.txt_serial_send.TabIndex = 133
        Me.txt_serial_send.Visible = False
        '
        'txt_serial_result
        '
        Me.txt_serial_result.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txt_serial_result.Location = New System.Drawing.Point(440, 776)
        Me.txt_serial_result.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txt_serial_result.Multiline = True
        Me.txt_serial_result.Name = "txt_serial_result"
        Me.txt_serial_result.Size = New System.Drawing.Size(398, 55)
        Me.txt_serial_result.TabIndex = 134
        Me.txt_serial_result.Visible = False
        '
        'chk_send_repeat
        '
        Me.chk_send_repeat.AutoSize = True
        Me.chk_send_repeat.Location = New System.Drawing.Point(290, 756)
        Me.chk_send_repeat.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_send_repeat.Name = "chk_send_repeat"
        Me.chk_send_repeat.Size = New System.Drawing.Size(98, 19)
        Me.chk_send_repeat.TabIndex = 135
        Me.chk_send_repeat.Text = "Auto Send"
        Me.chk_send_repeat.UseVisualStyleBackColor = True
        Me.chk_send_repeat.Visible = False
        '
        'timer_send
        '
        '
        'chk_serial_direct
        '
        Me.chk_serial_direct.AutoSize = True
        Me.chk_serial_direct.Location = New System.Drawing.Point(290, 784)
        Me.chk_serial_direct.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_serial_direct.Name = "chk_serial_direct"
        Me.chk_serial_direct.Size = New System.Drawing.Size(66, 19)
        Me.chk_serial_direct.TabIndex = 136
        Me.chk_serial_direct.Text = "Direct"
        Me.chk_serial_direct.UseVisualStyleBackColor = True
        Me.chk_serial_direct.Visible = False
        '
        'chk_3pin_pwm_test
        '
        Me.chk_3pin_pwm_test.AutoSize = True
        Me.chk_3pin_pwm_test.Location = New System.Drawing.Point(870, 749)
        Me.chk_3pin_pwm_test.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_3pin_pwm_test.Name = "chk_3pin_pwm_test"
        Me.chk_3pin_pwm_test.Size = New System.Drawing.Size(167, 19)
        Me.chk_3pin_pwm_test.TabIndex = 137
        Me.chk_3pin_pwm_test.Text = "Auto Pin3 PWM Test"
        Me.chk_3pin_pwm_test.UseVisualStyleBackColor = True
        Me.chk_3pin_pwm_test.Visible = False
        '
        'timer_3pin_pwm_test
        '
        Me.timer_3pin_pwm_test.Interval = 500
        '
        'chk_485
        '
        Me.chk_485.AutoSize = True
        Me.chk_485.Location = New System.Drawing.Point(290, 811)
        Me.chk_485.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_485.Name = "chk_485"
        Me.chk_485.Size = New System.Drawing.Size(53, 19)
        Me.chk_485.TabIndex = 138
        Me.chk_485.Text = "485"
        Me.chk_485.UseVisualStyleBackColor = True
        Me.chk_485.Visible = False
        '
        'chk_4pin_pwm_test
        '
        Me.chk_4pin_pwm_test.AutoSize = True
        Me.chk_4pin_pwm_test.Location = New System.Drawing.Point(870, 779)
        Me.chk_4pin_pwm_test.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_4pin_pwm_test.Name = "chk_4pin_pwm_test"
        Me.chk_4pin_pwm_test.Size = New System.Drawing.Size(167, 19)
        Me.chk_4pin_pwm_test.TabIndex = 139
        Me.chk_4pin_pwm_test.Text = "Auto Pin4 PWM Test"
        Me.chk_4pin_pwm_test.UseVisualStyleBackColor = True
        Me.chk_4pin_pwm_test.Visible = False
        '
        'timer_4pin_pwm_test
        '
        Me.timer_4pin_pwm_test.Interval = 1000
        '
        'txt_crc8
        '
        Me.txt_crc8.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txt_crc8.Location = New System.Drawing.Point(1271, 737)
        Me.txt_crc8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txt_crc8.Multiline = True
        Me.txt_crc8.Name = "txt_crc8"
        Me.txt_crc8.Size = New System.Drawing.Size(398, 55)
        Me.txt_crc8.TabIndex = 140
        Me.txt_crc8.Visible = False
        '
        'btn_test_crc8
        '
        Me.btn_test_crc8.Location = New System.Drawing.Point(1271, 801)
        Me.btn_test_crc8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_test_crc8.Name = "btn_test_crc8"
        Me.btn_test_crc8.Size = New System.Drawing.Size(143, 36)
        Me.btn_test_crc8.TabIndex = 141
        Me.btn_test_crc8.Text = "CRC8 Test"
        Me.btn_test_crc8.UseVisualStyleBackColor = True
        Me.btn_test_crc8.Visible = False
        '
        'panel_motor_control
        '
        Me.panel_motor_control.Controls.Add(Me.btn_motor_free)
        Me.panel_motor_control.Controls.Add(Me.btn_set_zero)
        Me.panel_motor_control.Controls.Add(Me.chk_enable_set_zero)
        Me.panel_motor_control.Controls.Add(Me.btn_start_motor)
        Me.panel_motor_control.Controls.Add(Me.btn_save_factory)
        Me.panel_motor_control.Controls.Add(Me.btn_save_user)
        Me.panel_motor_control.Location = New System.Drawing.Point(902, 14)
        Me.panel_motor_control.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.panel_motor_control.Name = "panel_motor_control"
        Me.panel_motor_control.Size = New System.Drawing.Size(214, 329)
        Me.panel_motor_control.TabIndex = 142
        Me.panel_motor_control.Visible = False
        '
        'num_serial_read_timeout_msec
        '
        Me.num_serial_read_timeout_msec.Location = New System.Drawing.Point(125, 741)
        Me.num_serial_read_timeout_msec.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_serial_read_timeout_msec.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.num_serial_read_timeout_msec.Name = "num_serial_read_timeout_msec"
        Me.num_serial_read_timeout_msec.Size = New System.Drawing.Size(137, 25)
        Me.num_serial_read_timeout_msec.TabIndex = 143
        Me.num_serial_read_timeout_msec.Value = New Decimal(New Integer() {10, 0, 0, 0})
        Me.num_serial_read_timeout_msec.Visible = False
        '
        'lbl_test_read_max_wait_msec
        '
        Me.lbl_test_read_max_wait_msec.AutoSize = True
        Me.lbl_test_read_max_wait_msec.Location = New System.Drawing.Point(123, 722)
        Me.lbl_test_read_max_wait_msec.Name = "lbl_test_read_max_wait_msec"
        Me.lbl_test_read_max_wait_msec.Size = New System.Drawing.Size(166, 15)
        Me.lbl_test_read_max_wait_msec.TabIndex = 144
        Me.lbl_test_read_max_wait_msec.Text = "Read Max Wait (msec):"
        Me.lbl_test_read_max_wait_msec.Visible = False
        '
        'chk_3pin_tx_inv
        '
        Me.chk_3pin_tx_inv.AutoSize = True
        Me.chk_3pin_tx_inv.Location = New System.Drawing.Point(1035, 749)
        Me.chk_3pin_tx_inv.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_3pin_tx_inv.Name = "chk_3pin_tx_inv"
        Me.chk_3pin_tx_inv.Size = New System.Drawing.Size(94, 19)
        Me.chk_3pin_tx_inv.TabIndex = 145
        Me.chk_3pin_tx_inv.Text = "3P TX INV"
        Me.chk_3pin_tx_inv.UseVisualStyleBackColor = True
        Me.chk_3pin_tx_inv.Visible = False
        '
        'chk_3pin_rx_inv
        '
        Me.chk_3pin_rx_inv.AutoSize = True
        Me.chk_3pin_rx_inv.Location = New System.Drawing.Point(1035, 776)
        Me.chk_3pin_rx_inv.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_3pin_rx_inv.Name = "chk_3pin_rx_inv"
        Me.chk_3pin_rx_inv.Size = New System.Drawing.Size(96, 19)
        Me.chk_3pin_rx_inv.TabIndex = 146
        Me.chk_3pin_rx_inv.Text = "3P RX INV"
        Me.chk_3pin_rx_inv.UseVisualStyleBackColor = True
        Me.chk_3pin_rx_inv.Visible = False
        '
        'chk_3pin_break
        '
        Me.chk_3pin_break.AutoSize = True
        Me.chk_3pin_break.Location = New System.Drawing.Point(1035, 804)
        Me.chk_3pin_break.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_3pin_break.Name = "chk_3pin_break"
        Me.chk_3pin_break.Size = New System.Drawing.Size(89, 19)
        Me.chk_3pin_break.TabIndex = 147
        Me.chk_3pin_break.Text = "3P Break"
        Me.chk_3pin_break.UseVisualStyleBackColor = True
        Me.chk_3pin_break.Visible = False
        '
        'chk_3pin_tx_on
        '
        Me.chk_3pin_tx_on.AutoSize = True
        Me.chk_3pin_tx_on.Location = New System.Drawing.Point(846, 821)
        Me.chk_3pin_tx_on.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_3pin_tx_on.Name = "chk_3pin_tx_on"
        Me.chk_3pin_tx_on.Size = New System.Drawing.Size(98, 19)
        Me.chk_3pin_tx_on.TabIndex = 148
        Me.chk_3pin_tx_on.Text = "3P TX F-1"
        Me.chk_3pin_tx_on.UseVisualStyleBackColor = True
        Me.chk_3pin_tx_on.Visible = False
        '
        'chk_3pin_tx_off
        '
        Me.chk_3pin_tx_off.AutoSize = True
        Me.chk_3pin_tx_off.Location = New System.Drawing.Point(945, 821)
        Me.chk_3pin_tx_off.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_3pin_tx_off.Name = "chk_3pin_tx_off"
        Me.chk_3pin_tx_off.Size = New System.Drawing.Size(98, 19)
        Me.chk_3pin_tx_off.TabIndex = 149
        Me.chk_3pin_tx_off.Text = "3P TX F-0"
        Me.chk_3pin_tx_off.UseVisualStyleBackColor = True
        Me.chk_3pin_tx_off.Visible = False
        '
        'btn_connect_9xxx
        '
        Me.btn_connect_9xxx.Location = New System.Drawing.Point(705, 885)
        Me.btn_connect_9xxx.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_connect_9xxx.Name = "btn_connect_9xxx"
        Me.btn_connect_9xxx.Size = New System.Drawing.Size(143, 36)
        Me.btn_connect_9xxx.TabIndex = 150
        Me.btn_connect_9xxx.Text = "Connect 9xxx"
        Me.btn_connect_9xxx.UseVisualStyleBackColor = True
        Me.btn_connect_9xxx.Visible = False
        '
        'num_test_step
        '
        Me.num_test_step.Location = New System.Drawing.Point(203, 820)
        Me.num_test_step.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_test_step.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.num_test_step.Name = "num_test_step"
        Me.num_test_step.Size = New System.Drawing.Size(66, 25)
        Me.num_test_step.TabIndex = 151
        Me.num_test_step.Value = New Decimal(New Integer() {3, 0, 0, 0})
        Me.num_test_step.Visible = False
        '
        'chk_auto_test
        '
        Me.chk_auto_test.AutoSize = True
        Me.chk_auto_test.Location = New System.Drawing.Point(125, 795)
        Me.chk_auto_test.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_auto_test.Name = "chk_auto_test"
        Me.chk_auto_test.Size = New System.Drawing.Size(82, 19)
        Me.chk_auto_test.TabIndex = 152
        Me.chk_auto_test.Text = "Extreme"
        Me.chk_auto_test.UseVisualStyleBackColor = True
        Me.chk_auto_test.Visible = False
        '
        'timer_extreme_test
        '
        Me.timer_extreme_test.Interval = 1000
        '
        'num_extreme_test_interval_msec
        '
        Me.num_extreme_test_interval_msec.Location = New System.Drawing.Point(126, 820)
        Me.num_extreme_test_interval_msec.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_extreme_test_interval_msec.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.num_extreme_test_interval_msec.Name = "num_extreme_test_interval_msec"
        Me.num_extreme_test_interval_msec.Size = New System.Drawing.Size(66, 25)
        Me.num_extreme_test_interval_msec.TabIndex = 153
        Me.num_extreme_test_interval_msec.Value = New Decimal(New Integer() {500, 0, 0, 0})
        Me.num_extreme_test_interval_msec.Visible = False
        '
        'chk_9xxx
        '
        Me.chk_9xxx.AutoSize = True
        Me.chk_9xxx.Location = New System.Drawing.Point(705, 863)
        Me.chk_9xxx.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_9xxx.Name = "chk_9xxx"
        Me.chk_9xxx.Size = New System.Drawing.Size(73, 19)
        Me.chk_9xxx.TabIndex = 154
        Me.chk_9xxx.Text = "9xxxx"
        Me.chk_9xxx.UseVisualStyleBackColor = True
        Me.chk_9xxx.Visible = False
        '
        'chk_connect_57
        '
        Me.chk_connect_57.AutoSize = True
        Me.chk_connect_57.Location = New System.Drawing.Point(778, 863)
        Me.chk_connect_57.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_connect_57.Name = "chk_connect_57"
        Me.chk_connect_57.Size = New System.Drawing.Size(78, 19)
        Me.chk_connect_57.TabIndex = 155
        Me.chk_connect_57.Text = "5/7xxx"
        Me.chk_connect_57.UseVisualStyleBackColor = True
        Me.chk_connect_57.Visible = False
        '
        'timer_57_connecting
        '
        '
        'btn_connected
        '
        Me.btn_connected.BackColor = System.Drawing.Color.Blue
        Me.btn_connected.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.btn_connected.ForeColor = System.Drawing.Color.White
        Me.btn_connected.Location = New System.Drawing.Point(857, 861)
        Me.btn_connected.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_connected.Name = "btn_connected"
        Me.btn_connected.Size = New System.Drawing.Size(200, 60)
        Me.btn_connected.TabIndex = 156
        Me.btn_connected.Text = "5/7 Connected"
        Me.btn_connected.UseVisualStyleBackColor = False
        Me.btn_connected.Visible = False
        '
        'chk_read
        '
        Me.chk_read.AutoSize = True
        Me.chk_read.Location = New System.Drawing.Point(870, 721)
        Me.chk_read.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_read.Name = "chk_read"
        Me.chk_read.Size = New System.Drawing.Size(63, 19)
        Me.chk_read.TabIndex = 157
        Me.chk_read.Text = "Read"
        Me.chk_read.UseVisualStyleBackColor = True
        Me.chk_read.Visible = False
        '
        'timer_read
        '
        '
        'btn_pin3_pwm_input
        '
        Me.btn_pin3_pwm_input.Location = New System.Drawing.Point(1091, 628)
        Me.btn_pin3_pwm_input.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_pin3_pwm_input.Name = "btn_pin3_pwm_input"
        Me.btn_pin3_pwm_input.Size = New System.Drawing.Size(72, 36)
        Me.btn_pin3_pwm_input.TabIndex = 158
        Me.btn_pin3_pwm_input.Text = "pin3 inp"
        Me.btn_pin3_pwm_input.UseVisualStyleBackColor = True
        Me.btn_pin3_pwm_input.Visible = False
        '
        'chk_pin3_pwm_input_report
        '
        Me.chk_pin3_pwm_input_report.AutoSize = True
        Me.chk_pin3_pwm_input_report.Location = New System.Drawing.Point(1091, 671)
        Me.chk_pin3_pwm_input_report.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_pin3_pwm_input_report.Name = "chk_pin3_pwm_input_report"
        Me.chk_pin3_pwm_input_report.Size = New System.Drawing.Size(66, 19)
        Me.chk_pin3_pwm_input_report.TabIndex = 159
        Me.chk_pin3_pwm_input_report.Text = "report"
        Me.chk_pin3_pwm_input_report.UseVisualStyleBackColor = True
        Me.chk_pin3_pwm_input_report.Visible = False
        '
        'num_pin3_pwm_input_report_period_msec
        '
        Me.num_pin3_pwm_input_report_period_msec.Location = New System.Drawing.Point(1091, 699)
        Me.num_pin3_pwm_input_report_period_msec.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_pin3_pwm_input_report_period_msec.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.num_pin3_pwm_input_report_period_msec.Name = "num_pin3_pwm_input_report_period_msec"
        Me.num_pin3_pwm_input_report_period_msec.Size = New System.Drawing.Size(66, 25)
        Me.num_pin3_pwm_input_report_period_msec.TabIndex = 160
        Me.num_pin3_pwm_input_report_period_msec.Value = New Decimal(New Integer() {100, 0, 0, 0})
        Me.num_pin3_pwm_input_report_period_msec.Visible = False
        '
        'num_pin4_pwm_input_report_period_msec
        '
        Me.num_pin4_pwm_input_report_period_msec.Location = New System.Drawing.Point(1170, 699)
        Me.num_pin4_pwm_input_report_period_msec.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_pin4_pwm_input_report_period_msec.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.num_pin4_pwm_input_report_period_msec.Name = "num_pin4_pwm_input_report_period_msec"
        Me.num_pin4_pwm_input_report_period_msec.Size = New System.Drawing.Size(66, 25)
        Me.num_pin4_pwm_input_report_period_msec.TabIndex = 163
        Me.num_pin4_pwm_input_report_period_msec.Value = New Decimal(New Integer() {100, 0, 0, 0})
        Me.num_pin4_pwm_input_report_period_msec.Visible = False
        '
        'chk_pin4_pwm_input_report
        '
        Me.chk_pin4_pwm_input_report.AutoSize = True
        Me.chk_pin4_pwm_input_report.Location = New System.Drawing.Point(1170, 671)
        Me.chk_pin4_pwm_input_report.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_pin4_pwm_input_report.Name = "chk_pin4_pwm_input_report"
        Me.chk_pin4_pwm_input_report.Size = New System.Drawing.Size(66, 19)
        Me.chk_pin4_pwm_input_report.TabIndex = 162
        Me.chk_pin4_pwm_input_report.Text = "report"
        Me.chk_pin4_pwm_input_report.UseVisualStyleBackColor = True
        Me.chk_pin4_pwm_input_report.Visible = False
        '
        'btn_pin4_pwm_input
        '
        Me.btn_pin4_pwm_input.Location = New System.Drawing.Point(1170, 628)
        Me.btn_pin4_pwm_input.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_pin4_pwm_input.Name = "btn_pin4_pwm_input"
        Me.btn_pin4_pwm_input.Size = New System.Drawing.Size(72, 36)
        Me.btn_pin4_pwm_input.TabIndex = 161
        Me.btn_pin4_pwm_input.Text = "pin4 inp"
        Me.btn_pin4_pwm_input.UseVisualStyleBackColor = True
        Me.btn_pin4_pwm_input.Visible = False
        '
        'num_pot_data_count
        '
        Me.num_pot_data_count.Location = New System.Drawing.Point(6, 28)
        Me.num_pot_data_count.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_pot_data_count.Maximum = New Decimal(New Integer() {4096, 0, 0, 0})
        Me.num_pot_data_count.Name = "num_pot_data_count"
        Me.num_pot_data_count.Size = New System.Drawing.Size(107, 25)
        Me.num_pot_data_count.TabIndex = 165
        '
        'lbl_pot_data_count
        '
        Me.lbl_pot_data_count.AutoSize = True
        Me.lbl_pot_data_count.Location = New System.Drawing.Point(3, 9)
        Me.lbl_pot_data_count.Name = "lbl_pot_data_count"
        Me.lbl_pot_data_count.Size = New System.Drawing.Size(114, 15)
        Me.lbl_pot_data_count.TabIndex = 164
        Me.lbl_pot_data_count.Text = "Pot Data Count:"
        '
        'btn_read_pot_data
        '
        Me.btn_read_pot_data.Enabled = False
        Me.btn_read_pot_data.Location = New System.Drawing.Point(6, 65)
        Me.btn_read_pot_data.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_read_pot_data.Name = "btn_read_pot_data"
        Me.btn_read_pot_data.Size = New System.Drawing.Size(107, 36)
        Me.btn_read_pot_data.TabIndex = 166
        Me.btn_read_pot_data.Text = "Read Pot"
        Me.btn_read_pot_data.UseVisualStyleBackColor = True
        '
        'panel_pot_data
        '
        Me.panel_pot_data.Controls.Add(Me.lbl_pot_data_count)
        Me.panel_pot_data.Controls.Add(Me.btn_read_pot_data)
        Me.panel_pot_data.Controls.Add(Me.num_pot_data_count)
        Me.panel_pot_data.Location = New System.Drawing.Point(1127, 14)
        Me.panel_pot_data.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.panel_pot_data.Name = "panel_pot_data"
        Me.panel_pot_data.Size = New System.Drawing.Size(121, 109)
        Me.panel_pot_data.TabIndex = 97
        Me.panel_pot_data.Visible = False
        '
        'panel_pot_calibration
        '
        Me.panel_pot_calibration.Controls.Add(Me.num_pot_cali_timeout_sec)
        Me.panel_pot_calibration.Controls.Add(Me.Label19)
        Me.panel_pot_calibration.Controls.Add(Me.btn_pot_cali_timeout)
        Me.panel_pot_calibration.Controls.Add(Me.btn_pot_cali_xxx)
        Me.panel_pot_calibration.Controls.Add(Me.Label21)
        Me.panel_pot_calibration.Controls.Add(Me.btn_pot_cali_run)
        Me.panel_pot_calibration.Controls.Add(Me.num_pot_cali_gear_info)
        Me.panel_pot_calibration.Controls.Add(Me.Label20)
        Me.panel_pot_calibration.Controls.Add(Me.btn_pot_cali_ng)
        Me.panel_pot_calibration.Controls.Add(Me.chk_with_stopper)
        Me.panel_pot_calibration.Controls.Add(Me.btn_pot_cali_ok)
        Me.panel_pot_calibration.Controls.Add(Me.btn_start_pot_cali_auto)
        Me.panel_pot_calibration.Location = New System.Drawing.Point(1127, 130)
        Me.panel_pot_calibration.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.panel_pot_calibration.Name = "panel_pot_calibration"
        Me.panel_pot_calibration.Size = New System.Drawing.Size(392, 293)
        Me.panel_pot_calibration.TabIndex = 167
        Me.panel_pot_calibration.Visible = False
        '
        'num_pot_cali_timeout_sec
        '
        Me.num_pot_cali_timeout_sec.Location = New System.Drawing.Point(274, 29)
        Me.num_pot_cali_timeout_sec.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_pot_cali_timeout_sec.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_pot_cali_timeout_sec.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.num_pot_cali_timeout_sec.Name = "num_pot_cali_timeout_sec"
        Me.num_pot_cali_timeout_sec.Size = New System.Drawing.Size(107, 25)
        Me.num_pot_cali_timeout_sec.TabIndex = 206
        Me.num_pot_cali_timeout_sec.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(272, 10)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(104, 15)
        Me.Label19.TabIndex = 205
        Me.Label19.Text = "Timeout: (sec)"
        '
        'btn_pot_cali_timeout
        '
        Me.btn_pot_cali_timeout.Font = New System.Drawing.Font("Arial", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_pot_cali_timeout.Location = New System.Drawing.Point(27, 239)
        Me.btn_pot_cali_timeout.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_pot_cali_timeout.Name = "btn_pot_cali_timeout"
        Me.btn_pot_cali_timeout.Size = New System.Drawing.Size(167, 50)
        Me.btn_pot_cali_timeout.TabIndex = 204
        Me.btn_pot_cali_timeout.Text = "TIMEOUT"
        Me.btn_pot_cali_timeout.UseVisualStyleBackColor = True
        Me.btn_pot_cali_timeout.Visible = False
        '
        'btn_pot_cali_xxx
        '
        Me.btn_pot_cali_xxx.Font = New System.Drawing.Font("Arial", 16.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_pot_cali_xxx.Location = New System.Drawing.Point(27, 185)
        Me.btn_pot_cali_xxx.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_pot_cali_xxx.Name = "btn_pot_cali_xxx"
        Me.btn_pot_cali_xxx.Size = New System.Drawing.Size(167, 50)
        Me.btn_pot_cali_xxx.TabIndex = 203
        Me.btn_pot_cali_xxx.Text = "???"
        Me.btn_pot_cali_xxx.UseVisualStyleBackColor = True
        Me.btn_pot_cali_xxx.Visible = False
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(180, 85)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(194, 42)
        Me.Label21.TabIndex = 202
        Me.Label21.Text = "GearRatio x 10 x Poles / 2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ex) BD10=2692"
        '
        'btn_pot_cali_run
        '
        Me.btn_pot_cali_run.Font = New System.Drawing.Font("Arial", 24.0!)
        Me.btn_pot_cali_run.Location = New System.Drawing.Point(27, 131)
        Me.btn_pot_cali_run.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_pot_cali_run.Name = "btn_pot_cali_run"
        Me.btn_pot_cali_run.Size = New System.Drawing.Size(167, 50)
        Me.btn_pot_cali_run.TabIndex = 195
        Me.btn_pot_cali_run.Text = "RUN"
        Me.btn_pot_cali_run.UseVisualStyleBackColor = True
        Me.btn_pot_cali_run.Visible = False
        '
        'num_pot_cali_gear_info
        '
        Me.num_pot_cali_gear_info.Location = New System.Drawing.Point(42, 91)
        Me.num_pot_cali_gear_info.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_pot_cali_gear_info.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_pot_cali_gear_info.Name = "num_pot_cali_gear_info"
        Me.num_pot_cali_gear_info.Size = New System.Drawing.Size(107, 25)
        Me.num_pot_cali_gear_info.TabIndex = 201
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(40, 72)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(62, 15)
        Me.Label20.TabIndex = 200
        Me.Label20.Text = "GearInfo"
        '
        'btn_pot_cali_ng
        '
        Me.btn_pot_cali_ng.BackColor = System.Drawing.Color.Red
        Me.btn_pot_cali_ng.Font = New System.Drawing.Font("Arial", 24.0!)
        Me.btn_pot_cali_ng.ForeColor = System.Drawing.Color.White
        Me.btn_pot_cali_ng.Location = New System.Drawing.Point(207, 215)
        Me.btn_pot_cali_ng.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_pot_cali_ng.Name = "btn_pot_cali_ng"
        Me.btn_pot_cali_ng.Size = New System.Drawing.Size(167, 60)
        Me.btn_pot_cali_ng.TabIndex = 194
        Me.btn_pot_cali_ng.Text = "NG"
        Me.btn_pot_cali_ng.UseVisualStyleBackColor = False
        Me.btn_pot_cali_ng.Visible = False
        '
        'chk_with_stopper
        '
        Me.chk_with_stopper.AutoSize = True
        Me.chk_with_stopper.Location = New System.Drawing.Point(44, 46)
        Me.chk_with_stopper.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_with_stopper.Name = "chk_with_stopper"
        Me.chk_with_stopper.Size = New System.Drawing.Size(110, 19)
        Me.chk_with_stopper.TabIndex = 194
        Me.chk_with_stopper.Text = "with Stopper"
        Me.chk_with_stopper.UseVisualStyleBackColor = True
        '
        'btn_pot_cali_ok
        '
        Me.btn_pot_cali_ok.BackColor = System.Drawing.Color.Blue
        Me.btn_pot_cali_ok.Font = New System.Drawing.Font("Arial", 24.0!)
        Me.btn_pot_cali_ok.ForeColor = System.Drawing.Color.White
        Me.btn_pot_cali_ok.Location = New System.Drawing.Point(207, 147)
        Me.btn_pot_cali_ok.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_pot_cali_ok.Name = "btn_pot_cali_ok"
        Me.btn_pot_cali_ok.Size = New System.Drawing.Size(167, 60)
        Me.btn_pot_cali_ok.TabIndex = 193
        Me.btn_pot_cali_ok.Text = "OK"
        Me.btn_pot_cali_ok.UseVisualStyleBackColor = False
        Me.btn_pot_cali_ok.Visible = False
        '
        'btn_start_pot_cali_auto
        '
        Me.btn_start_pot_cali_auto.Location = New System.Drawing.Point(42, 10)
        Me.btn_start_pot_cali_auto.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_start_pot_cali_auto.Name = "btn_start_pot_cali_auto"
        Me.btn_start_pot_cali_auto.Size = New System.Drawing.Size(226, 36)
        Me.btn_start_pot_cali_auto.TabIndex = 192
        Me.btn_start_pot_cali_auto.Text = "Start POT Cali Auto"
        Me.btn_start_pot_cali_auto.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(2073, 206)
        Me.Button2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(101, 36)
        Me.Button2.TabIndex = 207
        Me.Button2.Text = "Set +60deg"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(2073, 163)
        Me.Button1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(101, 36)
        Me.Button1.TabIndex = 206
        Me.Button1.Text = "Set -60deg"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'btn_set_pot_cali_points_center
        '
        Me.btn_set_pot_cali_points_center.Location = New System.Drawing.Point(2073, 122)
        Me.btn_set_pot_cali_points_center.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_set_pot_cali_points_center.Name = "btn_set_pot_cali_points_center"
        Me.btn_set_pot_cali_points_center.Size = New System.Drawing.Size(101, 36)
        Me.btn_set_pot_cali_points_center.TabIndex = 205
        Me.btn_set_pot_cali_points_center.Text = "Set Center"
        Me.btn_set_pot_cali_points_center.UseVisualStyleBackColor = True
        Me.btn_set_pot_cali_points_center.Visible = False
        '
        'num_pot_cali_point_16384
        '
        Me.num_pot_cali_point_16384.Enabled = False
        Me.num_pot_cali_point_16384.Location = New System.Drawing.Point(1802, 217)
        Me.num_pot_cali_point_16384.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_pot_cali_point_16384.Maximum = New Decimal(New Integer() {16384, 0, 0, 0})
        Me.num_pot_cali_point_16384.Minimum = New Decimal(New Integer() {16384, 0, 0, -2147483648})
        Me.num_pot_cali_point_16384.Name = "num_pot_cali_point_16384"
        Me.num_pot_cali_point_16384.Size = New System.Drawing.Size(107, 25)
        Me.num_pot_cali_point_16384.TabIndex = 204
        Me.num_pot_cali_point_16384.Visible = False
        '
        'btn_pot_cali_points_set_pos
        '
        Me.btn_pot_cali_points_set_pos.Location = New System.Drawing.Point(1942, 163)
        Me.btn_pot_cali_points_set_pos.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_pot_cali_points_set_pos.Name = "btn_pot_cali_points_set_pos"
        Me.btn_pot_cali_points_set_pos.Size = New System.Drawing.Size(101, 36)
        Me.btn_pot_cali_points_set_pos.TabIndex = 203
        Me.btn_pot_cali_points_set_pos.Text = "Set Pos"
        Me.btn_pot_cali_points_set_pos.UseVisualStyleBackColor = True
        Me.btn_pot_cali_points_set_pos.Visible = False
        '
        'btn_end_pot_cali_points
        '
        Me.btn_end_pot_cali_points.Location = New System.Drawing.Point(1942, 207)
        Me.btn_end_pot_cali_points.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_end_pot_cali_points.Name = "btn_end_pot_cali_points"
        Me.btn_end_pot_cali_points.Size = New System.Drawing.Size(101, 36)
        Me.btn_end_pot_cali_points.TabIndex = 199
        Me.btn_end_pot_cali_points.Text = "End"
        Me.btn_end_pot_cali_points.UseVisualStyleBackColor = True
        Me.btn_end_pot_cali_points.Visible = False
        '
        'num_pot_cali_point_deg
        '
        Me.num_pot_cali_point_deg.DecimalPlaces = 3
        Me.num_pot_cali_point_deg.Location = New System.Drawing.Point(1802, 186)
        Me.num_pot_cali_point_deg.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_pot_cali_point_deg.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.num_pot_cali_point_deg.Minimum = New Decimal(New Integer() {360, 0, 0, -2147483648})
        Me.num_pot_cali_point_deg.Name = "num_pot_cali_point_deg"
        Me.num_pot_cali_point_deg.Size = New System.Drawing.Size(107, 25)
        Me.num_pot_cali_point_deg.TabIndex = 193
        Me.num_pot_cali_point_deg.Visible = False
        '
        'lbl_pot_cali_deg
        '
        Me.lbl_pot_cali_deg.AutoSize = True
        Me.lbl_pot_cali_deg.Location = New System.Drawing.Point(1800, 167)
        Me.lbl_pot_cali_deg.Name = "lbl_pot_cali_deg"
        Me.lbl_pot_cali_deg.Size = New System.Drawing.Size(70, 15)
        Me.lbl_pot_cali_deg.TabIndex = 192
        Me.lbl_pot_cali_deg.Text = "Pos(deg)"
        Me.lbl_pot_cali_deg.Visible = False
        '
        'btn_start_pot_cali_points
        '
        Me.btn_start_pot_cali_points.Location = New System.Drawing.Point(1796, 122)
        Me.btn_start_pot_cali_points.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_start_pot_cali_points.Name = "btn_start_pot_cali_points"
        Me.btn_start_pot_cali_points.Size = New System.Drawing.Size(226, 36)
        Me.btn_start_pot_cali_points.TabIndex = 198
        Me.btn_start_pot_cali_points.Text = "Start POT Cali Points"
        Me.btn_start_pot_cali_points.UseVisualStyleBackColor = True
        Me.btn_start_pot_cali_points.Visible = False
        '
        'btn_pot_calibration
        '
        Me.btn_pot_calibration.Location = New System.Drawing.Point(1136, 568)
        Me.btn_pot_calibration.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_pot_calibration.Name = "btn_pot_calibration"
        Me.btn_pot_calibration.Size = New System.Drawing.Size(185, 36)
        Me.btn_pot_calibration.TabIndex = 166
        Me.btn_pot_calibration.Text = "SR33 Pot Calib"
        Me.btn_pot_calibration.UseVisualStyleBackColor = True
        Me.btn_pot_calibration.Visible = False
        '
        'chk_HLS12
        '
        Me.chk_HLS12.AutoSize = True
        Me.chk_HLS12.Checked = True
        Me.chk_HLS12.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_HLS12.Location = New System.Drawing.Point(525, 188)
        Me.chk_HLS12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_HLS12.Name = "chk_HLS12"
        Me.chk_HLS12.Size = New System.Drawing.Size(73, 19)
        Me.chk_HLS12.TabIndex = 168
        Me.chk_HLS12.Text = "HLS12"
        Me.chk_HLS12.UseVisualStyleBackColor = True
        Me.chk_HLS12.Visible = False
        '
        'chk_Len_Gear
        '
        Me.chk_Len_Gear.AutoSize = True
        Me.chk_Len_Gear.Checked = True
        Me.chk_Len_Gear.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_Len_Gear.Location = New System.Drawing.Point(730, 203)
        Me.chk_Len_Gear.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_Len_Gear.Name = "chk_Len_Gear"
        Me.chk_Len_Gear.Size = New System.Drawing.Size(90, 19)
        Me.chk_Len_Gear.TabIndex = 170
        Me.chk_Len_Gear.Text = "Len/Gear"
        Me.chk_Len_Gear.UseVisualStyleBackColor = True
        Me.chk_Len_Gear.Visible = False
        '
        'gb_HLS12_mm
        '
        Me.gb_HLS12_mm.Controls.Add(Me.rb_HLS12_mm_100)
        Me.gb_HLS12_mm.Controls.Add(Me.rb_HLS12_mm_50)
        Me.gb_HLS12_mm.Controls.Add(Me.rb_HLS12_mm_30)
        Me.gb_HLS12_mm.Location = New System.Drawing.Point(774, 97)
        Me.gb_HLS12_mm.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.gb_HLS12_mm.Name = "gb_HLS12_mm"
        Me.gb_HLS12_mm.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.gb_HLS12_mm.Size = New System.Drawing.Size(60, 102)
        Me.gb_HLS12_mm.TabIndex = 60
        Me.gb_HLS12_mm.TabStop = False
        Me.gb_HLS12_mm.Text = "L mm"
        Me.gb_HLS12_mm.Visible = False
        '
        'rb_HLS12_mm_100
        '
        Me.rb_HLS12_mm_100.AutoSize = True
        Me.rb_HLS12_mm_100.Location = New System.Drawing.Point(7, 80)
        Me.rb_HLS12_mm_100.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_HLS12_mm_100.Name = "rb_HLS12_mm_100"
        Me.rb_HLS12_mm_100.Size = New System.Drawing.Size(52, 19)
        Me.rb_HLS12_mm_100.TabIndex = 58
        Me.rb_HLS12_mm_100.Text = "100"
        Me.rb_HLS12_mm_100.UseVisualStyleBackColor = True
        '
        'rb_HLS12_mm_50
        '
        Me.rb_HLS12_mm_50.AutoSize = True
        Me.rb_HLS12_mm_50.Location = New System.Drawing.Point(7, 52)
        Me.rb_HLS12_mm_50.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_HLS12_mm_50.Name = "rb_HLS12_mm_50"
        Me.rb_HLS12_mm_50.Size = New System.Drawing.Size(44, 19)
        Me.rb_HLS12_mm_50.TabIndex = 57
        Me.rb_HLS12_mm_50.Text = "50"
        Me.rb_HLS12_mm_50.UseVisualStyleBackColor = True
        '
        'rb_HLS12_mm_30
        '
        Me.rb_HLS12_mm_30.AutoSize = True
        Me.rb_HLS12_mm_30.Location = New System.Drawing.Point(7, 25)
        Me.rb_HLS12_mm_30.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_HLS12_mm_30.Name = "rb_HLS12_mm_30"
        Me.rb_HLS12_mm_30.Size = New System.Drawing.Size(44, 19)
        Me.rb_HLS12_mm_30.TabIndex = 56
        Me.rb_HLS12_mm_30.Text = "30"
        Me.rb_HLS12_mm_30.UseVisualStyleBackColor = True
        '
        'gb_HLS12_gear
        '
        Me.gb_HLS12_gear.Controls.Add(Me.rb_HLS12_gear_380)
        Me.gb_HLS12_gear.Controls.Add(Me.rb_HLS12_gear_210)
        Me.gb_HLS12_gear.Controls.Add(Me.rb_HLS12_gear_100)
        Me.gb_HLS12_gear.Controls.Add(Me.rb_HLS12_gear_50)
        Me.gb_HLS12_gear.Location = New System.Drawing.Point(840, 97)
        Me.gb_HLS12_gear.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.gb_HLS12_gear.Name = "gb_HLS12_gear"
        Me.gb_HLS12_gear.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.gb_HLS12_gear.Size = New System.Drawing.Size(69, 131)
        Me.gb_HLS12_gear.TabIndex = 61
        Me.gb_HLS12_gear.TabStop = False
        Me.gb_HLS12_gear.Text = "Gear"
        Me.gb_HLS12_gear.Visible = False
        '
        'rb_HLS12_gear_380
        '
        Me.rb_HLS12_gear_380.AutoSize = True
        Me.rb_HLS12_gear_380.Location = New System.Drawing.Point(7, 107)
        Me.rb_HLS12_gear_380.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_HLS12_gear_380.Name = "rb_HLS12_gear_380"
        Me.rb_HLS12_gear_380.Size = New System.Drawing.Size(52, 19)
        Me.rb_HLS12_gear_380.TabIndex = 59
        Me.rb_HLS12_gear_380.Text = "380"
        Me.rb_HLS12_gear_380.UseVisualStyleBackColor = True
        '
        'rb_HLS12_gear_210
        '
        Me.rb_HLS12_gear_210.AutoSize = True
        Me.rb_HLS12_gear_210.Location = New System.Drawing.Point(7, 80)
        Me.rb_HLS12_gear_210.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_HLS12_gear_210.Name = "rb_HLS12_gear_210"
        Me.rb_HLS12_gear_210.Size = New System.Drawing.Size(52, 19)
        Me.rb_HLS12_gear_210.TabIndex = 58
        Me.rb_HLS12_gear_210.Text = "210"
        Me.rb_HLS12_gear_210.UseVisualStyleBackColor = True
        '
        'rb_HLS12_gear_100
        '
        Me.rb_HLS12_gear_100.AutoSize = True
        Me.rb_HLS12_gear_100.Location = New System.Drawing.Point(7, 52)
        Me.rb_HLS12_gear_100.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_HLS12_gear_100.Name = "rb_HLS12_gear_100"
        Me.rb_HLS12_gear_100.Size = New System.Drawing.Size(52, 19)
        Me.rb_HLS12_gear_100.TabIndex = 57
        Me.rb_HLS12_gear_100.Text = "100"
        Me.rb_HLS12_gear_100.UseVisualStyleBackColor = True
        '
        'rb_HLS12_gear_50
        '
        Me.rb_HLS12_gear_50.AutoSize = True
        Me.rb_HLS12_gear_50.Location = New System.Drawing.Point(7, 25)
        Me.rb_HLS12_gear_50.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_HLS12_gear_50.Name = "rb_HLS12_gear_50"
        Me.rb_HLS12_gear_50.Size = New System.Drawing.Size(44, 19)
        Me.rb_HLS12_gear_50.TabIndex = 56
        Me.rb_HLS12_gear_50.Text = "50"
        Me.rb_HLS12_gear_50.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(1276, 655)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(45, 15)
        Me.Label14.TabIndex = 176
        Me.Label14.Text = "UUID:"
        Me.Label14.Visible = False
        '
        'timer_seek_uid
        '
        Me.timer_seek_uid.Interval = 1
        '
        'btn_send_seek_uid
        '
        Me.btn_send_seek_uid.Location = New System.Drawing.Point(1685, 756)
        Me.btn_send_seek_uid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_send_seek_uid.Name = "btn_send_seek_uid"
        Me.btn_send_seek_uid.Size = New System.Drawing.Size(143, 36)
        Me.btn_send_seek_uid.TabIndex = 183
        Me.btn_send_seek_uid.Text = "UID Seek part"
        Me.btn_send_seek_uid.UseVisualStyleBackColor = True
        Me.btn_send_seek_uid.Visible = False
        '
        'num_magic_v1_3
        '
        Me.num_magic_v1_3.Location = New System.Drawing.Point(1721, 717)
        Me.num_magic_v1_3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_magic_v1_3.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.num_magic_v1_3.Name = "num_magic_v1_3"
        Me.num_magic_v1_3.Size = New System.Drawing.Size(107, 25)
        Me.num_magic_v1_3.TabIndex = 187
        Me.num_magic_v1_3.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(1718, 698)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(51, 15)
        Me.Label17.TabIndex = 188
        Me.Label17.Text = "Magic:"
        Me.Label17.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(1718, 651)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(127, 15)
        Me.Label18.TabIndex = 190
        Me.Label18.Text = "Send Len: (0~14)"
        Me.Label18.Visible = False
        '
        'num_seek_uid_len
        '
        Me.num_seek_uid_len.Location = New System.Drawing.Point(1721, 670)
        Me.num_seek_uid_len.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_seek_uid_len.Maximum = New Decimal(New Integer() {14, 0, 0, 0})
        Me.num_seek_uid_len.Name = "num_seek_uid_len"
        Me.num_seek_uid_len.Size = New System.Drawing.Size(107, 25)
        Me.num_seek_uid_len.TabIndex = 189
        Me.num_seek_uid_len.Visible = False
        '
        'btn_can_fd
        '
        Me.btn_can_fd.Location = New System.Drawing.Point(14, 675)
        Me.btn_can_fd.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_can_fd.Name = "btn_can_fd"
        Me.btn_can_fd.Size = New System.Drawing.Size(71, 36)
        Me.btn_can_fd.TabIndex = 191
        Me.btn_can_fd.Text = "CAN-FD"
        Me.btn_can_fd.UseVisualStyleBackColor = True
        Me.btn_can_fd.Visible = False
        '
        'btn_protocol_test
        '
        Me.btn_protocol_test.Location = New System.Drawing.Point(14, 719)
        Me.btn_protocol_test.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_protocol_test.Name = "btn_protocol_test"
        Me.btn_protocol_test.Size = New System.Drawing.Size(86, 36)
        Me.btn_protocol_test.TabIndex = 192
        Me.btn_protocol_test.Text = "Protocol"
        Me.btn_protocol_test.UseVisualStyleBackColor = True
        Me.btn_protocol_test.Visible = False
        '
        'timer_pot_cali
        '
        '
        'btn_pot_calibration_clear
        '
        Me.btn_pot_calibration_clear.Location = New System.Drawing.Point(1136, 530)
        Me.btn_pot_calibration_clear.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_pot_calibration_clear.Name = "btn_pot_calibration_clear"
        Me.btn_pot_calibration_clear.Size = New System.Drawing.Size(185, 36)
        Me.btn_pot_calibration_clear.TabIndex = 208
        Me.btn_pot_calibration_clear.Text = "SR33 Pot Calib: Clear"
        Me.btn_pot_calibration_clear.UseVisualStyleBackColor = True
        Me.btn_pot_calibration_clear.Visible = False
        '
        'btnPeakCAN
        '
        Me.btnPeakCAN.Location = New System.Drawing.Point(193, 150)
        Me.btnPeakCAN.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnPeakCAN.Name = "btnPeakCAN"
        Me.btnPeakCAN.Size = New System.Drawing.Size(76, 36)
        Me.btnPeakCAN.TabIndex = 209
        Me.btnPeakCAN.Text = "PEAK"
        Me.btnPeakCAN.UseVisualStyleBackColor = True
        Me.btnPeakCAN.Visible = False
        '
        'btn_uid_search_start
        '
        Me.btn_uid_search_start.Location = New System.Drawing.Point(1685, 494)
        Me.btn_uid_search_start.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_uid_search_start.Name = "btn_uid_search_start"
        Me.btn_uid_search_start.Size = New System.Drawing.Size(143, 36)
        Me.btn_uid_search_start.TabIndex = 210
        Me.btn_uid_search_start.Text = "UID Search Start"
        Me.btn_uid_search_start.UseVisualStyleBackColor = True
        Me.btn_uid_search_start.Visible = False
        '
        'btn_uid_search_next
        '
        Me.btn_uid_search_next.Location = New System.Drawing.Point(1688, 538)
        Me.btn_uid_search_next.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_uid_search_next.Name = "btn_uid_search_next"
        Me.btn_uid_search_next.Size = New System.Drawing.Size(143, 36)
        Me.btn_uid_search_next.TabIndex = 211
        Me.btn_uid_search_next.Text = "UID Search Next"
        Me.btn_uid_search_next.UseVisualStyleBackColor = True
        Me.btn_uid_search_next.Visible = False
        '
        'timer_search_uid
        '
        Me.timer_search_uid.Interval = 200
        '
        'btn_uid_search_auto
        '
        Me.btn_uid_search_auto.Location = New System.Drawing.Point(1688, 582)
        Me.btn_uid_search_auto.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_uid_search_auto.Name = "btn_uid_search_auto"
        Me.btn_uid_search_auto.Size = New System.Drawing.Size(143, 36)
        Me.btn_uid_search_auto.TabIndex = 212
        Me.btn_uid_search_auto.Text = "UID Search Auto"
        Me.btn_uid_search_auto.UseVisualStyleBackColor = True
        Me.btn_uid_search_auto.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(1688, 442)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(136, 15)
        Me.Label8.TabIndex = 214
        Me.Label8.Text = "Search Send Count"
        Me.Label8.Visible = False
        '
        'num_uid_search_send_count
        '
        Me.num_uid_search_send_count.Location = New System.Drawing.Point(1688, 461)
        Me.num_uid_search_send_count.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_uid_search_send_count.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.num_uid_search_send_count.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_uid_search_send_count.Name = "num_uid_search_send_count"
        Me.num_uid_search_send_count.Size = New System.Drawing.Size(137, 25)
        Me.num_uid_search_send_count.TabIndex = 213
        Me.num_uid_search_send_count.Value = New Decimal(New Integer() {3, 0, 0, 0})
        Me.num_uid_search_send_count.Visible = False
        '
        'timer_read_serial_fast
        '
        Me.timer_read_serial_fast.Interval = 1
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 332)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(139, 15)
        Me.Label9.TabIndex = 216
        Me.Label9.Text = "Search Wait (msec)"
        '
        'num_search_wait_msec
        '
        Me.num_search_wait_msec.Location = New System.Drawing.Point(9, 351)
        Me.num_search_wait_msec.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_search_wait_msec.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.num_search_wait_msec.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.num_search_wait_msec.Name = "num_search_wait_msec"
        Me.num_search_wait_msec.Size = New System.Drawing.Size(137, 25)
        Me.num_search_wait_msec.TabIndex = 215
        Me.num_search_wait_msec.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'chk_uid_search
        '
        Me.chk_uid_search.AutoSize = True
        Me.chk_uid_search.Location = New System.Drawing.Point(385, 0)
        Me.chk_uid_search.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_uid_search.Name = "chk_uid_search"
        Me.chk_uid_search.Size = New System.Drawing.Size(103, 19)
        Me.chk_uid_search.TabIndex = 217
        Me.chk_uid_search.Text = "UID Search"
        Me.chk_uid_search.UseVisualStyleBackColor = True
        '
        'chk_auto_uid_seek_test
        '
        Me.chk_auto_uid_seek_test.AutoSize = True
        Me.chk_auto_uid_seek_test.Location = New System.Drawing.Point(1691, 801)
        Me.chk_auto_uid_seek_test.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_auto_uid_seek_test.Name = "chk_auto_uid_seek_test"
        Me.chk_auto_uid_seek_test.Size = New System.Drawing.Size(136, 19)
        Me.chk_auto_uid_seek_test.TabIndex = 218
        Me.chk_auto_uid_seek_test.Text = "Auto Send Seek"
        Me.chk_auto_uid_seek_test.UseVisualStyleBackColor = True
        Me.chk_auto_uid_seek_test.Visible = False
        '
        'timer_auto_uid_seek_test
        '
        '
        'btn_test_long_msg
        '
        Me.btn_test_long_msg.Location = New System.Drawing.Point(1420, 531)
        Me.btn_test_long_msg.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_test_long_msg.Name = "btn_test_long_msg"
        Me.btn_test_long_msg.Size = New System.Drawing.Size(143, 36)
        Me.btn_test_long_msg.TabIndex = 219
        Me.btn_test_long_msg.Text = "Test Long"
        Me.btn_test_long_msg.UseVisualStyleBackColor = True
        Me.btn_test_long_msg.Visible = False
        '
        'btn_reset_dpc_can
        '
        Me.btn_reset_dpc_can.Location = New System.Drawing.Point(1135, 477)
        Me.btn_reset_dpc_can.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_reset_dpc_can.Name = "btn_reset_dpc_can"
        Me.btn_reset_dpc_can.Size = New System.Drawing.Size(163, 40)
        Me.btn_reset_dpc_can.TabIndex = 220
        Me.btn_reset_dpc_can.Text = "Reset DPC-CAN"
        Me.btn_reset_dpc_can.UseVisualStyleBackColor = True
        Me.btn_reset_dpc_can.Visible = False
        '
        'timer_reset_dpc_can
        '
        '
        'chk_stay_connected
        '
        Me.chk_stay_connected.AutoSize = True
        Me.chk_stay_connected.Location = New System.Drawing.Point(96, 7)
        Me.chk_stay_connected.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_stay_connected.Name = "chk_stay_connected"
        Me.chk_stay_connected.Size = New System.Drawing.Size(135, 19)
        Me.chk_stay_connected.TabIndex = 221
        Me.chk_stay_connected.Text = "Stay Connected"
        Me.chk_stay_connected.UseVisualStyleBackColor = True
        Me.chk_stay_connected.Visible = False
        '
        'timer_stay_connected
        '
        Me.timer_stay_connected.Interval = 1000
        '
        'timer_Hz
        '
        Me.timer_Hz.Interval = 1000
        '
        'timer_check_dpc_20
        '
        Me.timer_check_dpc_20.Interval = 1000
        '
        'btn_get_dpc_conf
        '
        Me.btn_get_dpc_conf.Location = New System.Drawing.Point(1135, 431)
        Me.btn_get_dpc_conf.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_get_dpc_conf.Name = "btn_get_dpc_conf"
        Me.btn_get_dpc_conf.Size = New System.Drawing.Size(163, 40)
        Me.btn_get_dpc_conf.TabIndex = 222
        Me.btn_get_dpc_conf.Text = "Get DPC Conf"
        Me.btn_get_dpc_conf.UseVisualStyleBackColor = True
        Me.btn_get_dpc_conf.Visible = False
        '
        'btn_set_report_on
        '
        Me.btn_set_report_on.Location = New System.Drawing.Point(1304, 431)
        Me.btn_set_report_on.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_set_report_on.Name = "btn_set_report_on"
        Me.btn_set_report_on.Size = New System.Drawing.Size(163, 40)
        Me.btn_set_report_on.TabIndex = 223
        Me.btn_set_report_on.Text = "Set Report = On"
        Me.btn_set_report_on.UseVisualStyleBackColor = True
        Me.btn_set_report_on.Visible = False
        '
        'btn_set_report_off
        '
        Me.btn_set_report_off.Location = New System.Drawing.Point(1305, 477)
        Me.btn_set_report_off.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_set_report_off.Name = "btn_set_report_off"
        Me.btn_set_report_off.Size = New System.Drawing.Size(163, 40)
        Me.btn_set_report_off.TabIndex = 224
        Me.btn_set_report_off.Text = "Set Report = Off"
        Me.btn_set_report_off.UseVisualStyleBackColor = True
        Me.btn_set_report_off.Visible = False
        '
        'btn_set_can_speed
        '
        Me.btn_set_can_speed.Location = New System.Drawing.Point(1473, 431)
        Me.btn_set_can_speed.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_set_can_speed.Name = "btn_set_can_speed"
        Me.btn_set_can_speed.Size = New System.Drawing.Size(163, 40)
        Me.btn_set_can_speed.TabIndex = 225
        Me.btn_set_can_speed.Text = "Set CAN Speed"
        Me.btn_set_can_speed.UseVisualStyleBackColor = True
        Me.btn_set_can_speed.Visible = False
        '
        'chk_trim_and_zero
        '
        Me.chk_trim_and_zero.AutoSize = True
        Me.chk_trim_and_zero.Location = New System.Drawing.Point(7, 3)
        Me.chk_trim_and_zero.Name = "chk_trim_and_zero"
        Me.chk_trim_and_zero.Size = New System.Drawing.Size(104, 19)
        Me.chk_trim_and_zero.TabIndex = 97
        Me.chk_trim_and_zero.Text = "Trim && Zero"
        Me.chk_trim_and_zero.UseVisualStyleBackColor = True
        '
        'panel_trim_and_zero
        '
        Me.panel_trim_and_zero.Controls.Add(Me.btn_trim_zero_end)
        Me.panel_trim_and_zero.Controls.Add(Me.btn_trim_zero_start)
        Me.panel_trim_and_zero.Controls.Add(Me.btn_trim_p2)
        Me.panel_trim_and_zero.Controls.Add(Me.btn_trim_p1)
        Me.panel_trim_and_zero.Controls.Add(Me.btn_trim_m1)
        Me.panel_trim_and_zero.Controls.Add(Me.btn_trim_m2)
        Me.panel_trim_and_zero.Controls.Add(Me.chk_trim_and_zero)
        Me.panel_trim_and_zero.Location = New System.Drawing.Point(902, 351)
        Me.panel_trim_and_zero.Name = "panel_trim_and_zero"
        Me.panel_trim_and_zero.Size = New System.Drawing.Size(219, 198)
        Me.panel_trim_and_zero.TabIndex = 226
        '
        'btn_trim_zero_end
        '
        Me.btn_trim_zero_end.Location = New System.Drawing.Point(11, 148)
        Me.btn_trim_zero_end.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_trim_zero_end.Name = "btn_trim_zero_end"
        Me.btn_trim_zero_end.Size = New System.Drawing.Size(189, 46)
        Me.btn_trim_zero_end.TabIndex = 232
        Me.btn_trim_zero_end.Text = "Set Zero && Save Factory"
        Me.btn_trim_zero_end.UseVisualStyleBackColor = True
        '
        'btn_trim_zero_start
        '
        Me.btn_trim_zero_start.Location = New System.Drawing.Point(117, 6)
        Me.btn_trim_zero_start.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_trim_zero_start.Name = "btn_trim_zero_start"
        Me.btn_trim_zero_start.Size = New System.Drawing.Size(83, 46)
        Me.btn_trim_zero_start.TabIndex = 231
        Me.btn_trim_zero_start.Text = "Start"
        Me.btn_trim_zero_start.UseVisualStyleBackColor = True
        '
        'btn_trim_p2
        '
        Me.btn_trim_p2.Location = New System.Drawing.Point(166, 78)
        Me.btn_trim_p2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_trim_p2.Name = "btn_trim_p2"
        Me.btn_trim_p2.Size = New System.Drawing.Size(47, 46)
        Me.btn_trim_p2.TabIndex = 230
        Me.btn_trim_p2.Text = "+16"
        Me.btn_trim_p2.UseVisualStyleBackColor = True
        '
        'btn_trim_p1
        '
        Me.btn_trim_p1.Location = New System.Drawing.Point(113, 78)
        Me.btn_trim_p1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_trim_p1.Name = "btn_trim_p1"
        Me.btn_trim_p1.Size = New System.Drawing.Size(47, 46)
        Me.btn_trim_p1.TabIndex = 229
        Me.btn_trim_p1.Text = "+4"
        Me.btn_trim_p1.UseVisualStyleBackColor = True
        '
        'btn_trim_m1
        '
        Me.btn_trim_m1.Location = New System.Drawing.Point(60, 78)
        Me.btn_trim_m1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_trim_m1.Name = "btn_trim_m1"
        Me.btn_trim_m1.Size = New System.Drawing.Size(47, 46)
        Me.btn_trim_m1.TabIndex = 228
        Me.btn_trim_m1.Text = "-4"
        Me.btn_trim_m1.UseVisualStyleBackColor = True
        '
        'btn_trim_m2
        '
        Me.btn_trim_m2.Location = New System.Drawing.Point(7, 78)
        Me.btn_trim_m2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_trim_m2.Name = "btn_trim_m2"
        Me.btn_trim_m2.Size = New System.Drawing.Size(47, 46)
        Me.btn_trim_m2.TabIndex = 227
        Me.btn_trim_m2.Text = "-16"
        Me.btn_trim_m2.UseVisualStyleBackColor = True
        '
        'timer_trim_and_zero_read_position
        '
        '
        'chk_resume_after_scan
        '
        Me.chk_resume_after_scan.AutoSize = True
        Me.chk_resume_after_scan.Location = New System.Drawing.Point(265, 126)
        Me.chk_resume_after_scan.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_resume_after_scan.Name = "chk_resume_after_scan"
        Me.chk_resume_after_scan.Size = New System.Drawing.Size(204, 19)
        Me.chk_resume_after_scan.TabIndex = 227
        Me.chk_resume_after_scan.Text = "Resume Stream after Scan"
        Me.chk_resume_after_scan.UseVisualStyleBackColor = True
        '
        'chk_BRS
        '
        Me.chk_BRS.AutoSize = True
        Me.chk_BRS.Location = New System.Drawing.Point(63, 383)
        Me.chk_BRS.Name = "chk_BRS"
        Me.chk_BRS.Size = New System.Drawing.Size(59, 19)
        Me.chk_BRS.TabIndex = 229
        Me.chk_BRS.Text = "BRS"
        Me.chk_BRS.UseVisualStyleBackColor = True
        Me.chk_BRS.Visible = False
        '
        'chk_FD
        '
        Me.chk_FD.AutoSize = True
        Me.chk_FD.Location = New System.Drawing.Point(11, 383)
        Me.chk_FD.Name = "chk_FD"
        Me.chk_FD.Size = New System.Drawing.Size(47, 19)
        Me.chk_FD.TabIndex = 228
        Me.chk_FD.Text = "FD"
        Me.chk_FD.UseVisualStyleBackColor = True
        Me.chk_FD.Visible = False
        '
        'num_p_gain
        '
        Me.num_p_gain.Location = New System.Drawing.Point(10, 28)
        Me.num_p_gain.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_p_gain.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_p_gain.Name = "num_p_gain"
        Me.num_p_gain.Size = New System.Drawing.Size(113, 25)
        Me.num_p_gain.TabIndex = 230
        Me.num_p_gain.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'lbl_p_gain
        '
        Me.lbl_p_gain.AutoSize = True
        Me.lbl_p_gain.Location = New System.Drawing.Point(7, 9)
        Me.lbl_p_gain.Name = "lbl_p_gain"
        Me.lbl_p_gain.Size = New System.Drawing.Size(54, 15)
        Me.lbl_p_gain.TabIndex = 231
        Me.lbl_p_gain.Text = "P gain:"
        '
        'lbl_i_gain
        '
        Me.lbl_i_gain.AutoSize = True
        Me.lbl_i_gain.Location = New System.Drawing.Point(7, 57)
        Me.lbl_i_gain.Name = "lbl_i_gain"
        Me.lbl_i_gain.Size = New System.Drawing.Size(47, 15)
        Me.lbl_i_gain.TabIndex = 233
        Me.lbl_i_gain.Text = "I gain:"
        '
        'num_i_gain
        '
        Me.num_i_gain.Location = New System.Drawing.Point(10, 76)
        Me.num_i_gain.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_i_gain.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_i_gain.Name = "num_i_gain"
        Me.num_i_gain.Size = New System.Drawing.Size(113, 25)
        Me.num_i_gain.TabIndex = 232
        '
        'lbl_d_gain
        '
        Me.lbl_d_gain.AutoSize = True
        Me.lbl_d_gain.Location = New System.Drawing.Point(7, 107)
        Me.lbl_d_gain.Name = "lbl_d_gain"
        Me.lbl_d_gain.Size = New System.Drawing.Size(54, 15)
        Me.lbl_d_gain.TabIndex = 235
        Me.lbl_d_gain.Text = "D gain:"
        '
        'num_d_gain
        '
        Me.num_d_gain.Location = New System.Drawing.Point(10, 126)
        Me.num_d_gain.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_d_gain.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_d_gain.Name = "num_d_gain"
        Me.num_d_gain.Size = New System.Drawing.Size(113, 25)
        Me.num_d_gain.TabIndex = 234
        '
        'num_dpc20_pwm_sweep_test_min
        '
        Me.num_dpc20_pwm_sweep_test_min.Location = New System.Drawing.Point(10, 64)
        Me.num_dpc20_pwm_sweep_test_min.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_dpc20_pwm_sweep_test_min.Maximum = New Decimal(New Integer() {3000, 0, 0, 0})
        Me.num_dpc20_pwm_sweep_test_min.Name = "num_dpc20_pwm_sweep_test_min"
        Me.num_dpc20_pwm_sweep_test_min.Size = New System.Drawing.Size(66, 25)
        Me.num_dpc20_pwm_sweep_test_min.TabIndex = 238
        Me.num_dpc20_pwm_sweep_test_min.Value = New Decimal(New Integer() {900, 0, 0, 0})
        '
        'chk_test_sweep_dpc20
        '
        Me.chk_test_sweep_dpc20.AutoSize = True
        Me.chk_test_sweep_dpc20.Location = New System.Drawing.Point(10, 17)
        Me.chk_test_sweep_dpc20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_test_sweep_dpc20.Name = "chk_test_sweep_dpc20"
        Me.chk_test_sweep_dpc20.Size = New System.Drawing.Size(73, 19)
        Me.chk_test_sweep_dpc20.TabIndex = 237
        Me.chk_test_sweep_dpc20.Text = "Sweep"
        Me.chk_test_sweep_dpc20.UseVisualStyleBackColor = True
        '
        'num_dpc20_pwm_sweep_test_interval
        '
        Me.num_dpc20_pwm_sweep_test_interval.DecimalPlaces = 3
        Me.num_dpc20_pwm_sweep_test_interval.Location = New System.Drawing.Point(87, 64)
        Me.num_dpc20_pwm_sweep_test_interval.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_dpc20_pwm_sweep_test_interval.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.num_dpc20_pwm_sweep_test_interval.Name = "num_dpc20_pwm_sweep_test_interval"
        Me.num_dpc20_pwm_sweep_test_interval.Size = New System.Drawing.Size(95, 25)
        Me.num_dpc20_pwm_sweep_test_interval.TabIndex = 236
        Me.num_dpc20_pwm_sweep_test_interval.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'num_dpc20_pwm_sweep_test_max
        '
        Me.num_dpc20_pwm_sweep_test_max.Location = New System.Drawing.Point(10, 112)
        Me.num_dpc20_pwm_sweep_test_max.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_dpc20_pwm_sweep_test_max.Maximum = New Decimal(New Integer() {3000, 0, 0, 0})
        Me.num_dpc20_pwm_sweep_test_max.Name = "num_dpc20_pwm_sweep_test_max"
        Me.num_dpc20_pwm_sweep_test_max.Size = New System.Drawing.Size(66, 25)
        Me.num_dpc20_pwm_sweep_test_max.TabIndex = 239
        Me.num_dpc20_pwm_sweep_test_max.Value = New Decimal(New Integer() {2100, 0, 0, 0})
        '
        'lbl_dpc20_sweep_test_min
        '
        Me.lbl_dpc20_sweep_test_min.AutoSize = True
        Me.lbl_dpc20_sweep_test_min.Location = New System.Drawing.Point(7, 45)
        Me.lbl_dpc20_sweep_test_min.Name = "lbl_dpc20_sweep_test_min"
        Me.lbl_dpc20_sweep_test_min.Size = New System.Drawing.Size(67, 15)
        Me.lbl_dpc20_sweep_test_min.TabIndex = 240
        Me.lbl_dpc20_sweep_test_min.Text = "min: (us)"
        '
        'lbl_dpc20_sweep_test_max
        '
        Me.lbl_dpc20_sweep_test_max.AutoSize = True
        Me.lbl_dpc20_sweep_test_max.Location = New System.Drawing.Point(7, 93)
        Me.lbl_dpc20_sweep_test_max.Name = "lbl_dpc20_sweep_test_max"
        Me.lbl_dpc20_sweep_test_max.Size = New System.Drawing.Size(73, 15)
        Me.lbl_dpc20_sweep_test_max.TabIndex = 241
        Me.lbl_dpc20_sweep_test_max.Text = "max: (us)"
        '
        'lbl_dpc20_sweep_test_interval
        '
        Me.lbl_dpc20_sweep_test_interval.AutoSize = True
        Me.lbl_dpc20_sweep_test_interval.Location = New System.Drawing.Point(88, 45)
        Me.lbl_dpc20_sweep_test_interval.Name = "lbl_dpc20_sweep_test_interval"
        Me.lbl_dpc20_sweep_test_interval.Size = New System.Drawing.Size(83, 15)
        Me.lbl_dpc20_sweep_test_interval.TabIndex = 242
        Me.lbl_dpc20_sweep_test_interval.Text = "interval: (s)"
        '
        'lbl_dpc20_sweep_test_var
        '
        Me.lbl_dpc20_sweep_test_var.AutoSize = True
        Me.lbl_dpc20_sweep_test_var.Location = New System.Drawing.Point(88, 93)
        Me.lbl_dpc20_sweep_test_var.Name = "lbl_dpc20_sweep_test_var"
        Me.lbl_dpc20_sweep_test_var.Size = New System.Drawing.Size(65, 15)
        Me.lbl_dpc20_sweep_test_var.TabIndex = 244
        Me.lbl_dpc20_sweep_test_var.Text = "var: (us)"
        '
        'num_dpc20_pwm_sweep_test_var
        '
        Me.num_dpc20_pwm_sweep_test_var.DecimalPlaces = 3
        Me.num_dpc20_pwm_sweep_test_var.Location = New System.Drawing.Point(87, 112)
        Me.num_dpc20_pwm_sweep_test_var.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_dpc20_pwm_sweep_test_var.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.num_dpc20_pwm_sweep_test_var.Name = "num_dpc20_pwm_sweep_test_var"
        Me.num_dpc20_pwm_sweep_test_var.Size = New System.Drawing.Size(95, 25)
        Me.num_dpc20_pwm_sweep_test_var.TabIndex = 243
        Me.num_dpc20_pwm_sweep_test_var.Value = New Decimal(New Integer() {600, 0, 0, 0})
        '
        'lbl_dpc20_sweep_test_now
        '
        Me.lbl_dpc20_sweep_test_now.AutoSize = True
        Me.lbl_dpc20_sweep_test_now.Location = New System.Drawing.Point(7, 141)
        Me.lbl_dpc20_sweep_test_now.Name = "lbl_dpc20_sweep_test_now"
        Me.lbl_dpc20_sweep_test_now.Size = New System.Drawing.Size(72, 15)
        Me.lbl_dpc20_sweep_test_now.TabIndex = 246
        Me.lbl_dpc20_sweep_test_now.Text = "now: (us)"
        '
        'num_dpc20_pwm_sweep_test_now
        '
        Me.num_dpc20_pwm_sweep_test_now.DecimalPlaces = 3
        Me.num_dpc20_pwm_sweep_test_now.Location = New System.Drawing.Point(10, 160)
        Me.num_dpc20_pwm_sweep_test_now.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_dpc20_pwm_sweep_test_now.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.num_dpc20_pwm_sweep_test_now.Name = "num_dpc20_pwm_sweep_test_now"
        Me.num_dpc20_pwm_sweep_test_now.Size = New System.Drawing.Size(114, 25)
        Me.num_dpc20_pwm_sweep_test_now.TabIndex = 245
        Me.num_dpc20_pwm_sweep_test_now.Value = New Decimal(New Integer() {1500, 0, 0, 0})
        '
        'timer_dpc20_sweep_test
        '
        '
        'chk_dpc20_sweep_test_direction
        '
        Me.chk_dpc20_sweep_test_direction.AutoSize = True
        Me.chk_dpc20_sweep_test_direction.Location = New System.Drawing.Point(130, 161)
        Me.chk_dpc20_sweep_test_direction.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_dpc20_sweep_test_direction.Name = "chk_dpc20_sweep_test_direction"
        Me.chk_dpc20_sweep_test_direction.Size = New System.Drawing.Size(54, 19)
        Me.chk_dpc20_sweep_test_direction.TabIndex = 247
        Me.chk_dpc20_sweep_test_direction.Text = "Dir+"
        Me.chk_dpc20_sweep_test_direction.UseVisualStyleBackColor = True
        '
        'chk_dpc20_sweep_test_in_pwm
        '
        Me.chk_dpc20_sweep_test_in_pwm.AutoSize = True
        Me.chk_dpc20_sweep_test_in_pwm.Location = New System.Drawing.Point(91, 17)
        Me.chk_dpc20_sweep_test_in_pwm.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_dpc20_sweep_test_in_pwm.Name = "chk_dpc20_sweep_test_in_pwm"
        Me.chk_dpc20_sweep_test_in_pwm.Size = New System.Drawing.Size(65, 19)
        Me.chk_dpc20_sweep_test_in_pwm.TabIndex = 248
        Me.chk_dpc20_sweep_test_in_pwm.Text = "PWM"
        Me.chk_dpc20_sweep_test_in_pwm.UseVisualStyleBackColor = True
        '
        'panel_dpc20_sweep_test
        '
        Me.panel_dpc20_sweep_test.Controls.Add(Me.chk_test_sweep_dpc20)
        Me.panel_dpc20_sweep_test.Controls.Add(Me.chk_dpc20_sweep_test_in_pwm)
        Me.panel_dpc20_sweep_test.Controls.Add(Me.num_dpc20_pwm_sweep_test_interval)
        Me.panel_dpc20_sweep_test.Controls.Add(Me.chk_dpc20_sweep_test_direction)
        Me.panel_dpc20_sweep_test.Controls.Add(Me.num_dpc20_pwm_sweep_test_min)
        Me.panel_dpc20_sweep_test.Controls.Add(Me.lbl_dpc20_sweep_test_now)
        Me.panel_dpc20_sweep_test.Controls.Add(Me.num_dpc20_pwm_sweep_test_max)
        Me.panel_dpc20_sweep_test.Controls.Add(Me.num_dpc20_pwm_sweep_test_now)
        Me.panel_dpc20_sweep_test.Controls.Add(Me.lbl_dpc20_sweep_test_min)
        Me.panel_dpc20_sweep_test.Controls.Add(Me.lbl_dpc20_sweep_test_var)
        Me.panel_dpc20_sweep_test.Controls.Add(Me.lbl_dpc20_sweep_test_max)
        Me.panel_dpc20_sweep_test.Controls.Add(Me.num_dpc20_pwm_sweep_test_var)
        Me.panel_dpc20_sweep_test.Controls.Add(Me.lbl_dpc20_sweep_test_interval)
        Me.panel_dpc20_sweep_test.Location = New System.Drawing.Point(440, 844)
        Me.panel_dpc20_sweep_test.Name = "panel_dpc20_sweep_test"
        Me.panel_dpc20_sweep_test.Size = New System.Drawing.Size(200, 199)
        Me.panel_dpc20_sweep_test.TabIndex = 249
        '
        'btn_send_lcd_param
        '
        Me.btn_send_lcd_param.Location = New System.Drawing.Point(253, 222)
        Me.btn_send_lcd_param.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_send_lcd_param.Name = "btn_send_lcd_param"
        Me.btn_send_lcd_param.Size = New System.Drawing.Size(143, 36)
        Me.btn_send_lcd_param.TabIndex = 250
        Me.btn_send_lcd_param.Text = "Send LCD Param"
        Me.btn_send_lcd_param.UseVisualStyleBackColor = True
        '
        'panel_lcd_param
        '
        Me.panel_lcd_param.Controls.Add(Me.btn_pwm_capture_on)
        Me.panel_lcd_param.Controls.Add(Me.btn_pwm_capture_off)
        Me.panel_lcd_param.Controls.Add(Me.lbl_c_gain)
        Me.panel_lcd_param.Controls.Add(Me.num_c_gain)
        Me.panel_lcd_param.Controls.Add(Me.num_dpc20_a5)
        Me.panel_lcd_param.Controls.Add(Me.chk_dpc20_r5)
        Me.panel_lcd_param.Controls.Add(Me.num_dpc20_v5)
        Me.panel_lcd_param.Controls.Add(Me.num_dpc20_a4)
        Me.panel_lcd_param.Controls.Add(Me.chk_dpc20_r4)
        Me.panel_lcd_param.Controls.Add(Me.num_dpc20_v4)
        Me.panel_lcd_param.Controls.Add(Me.num_dpc20_a3)
        Me.panel_lcd_param.Controls.Add(Me.chk_dpc20_r3)
        Me.panel_lcd_param.Controls.Add(Me.num_dpc20_v3)
        Me.panel_lcd_param.Controls.Add(Me.num_dpc20_a2)
        Me.panel_lcd_param.Controls.Add(Me.chk_dpc20_r2)
        Me.panel_lcd_param.Controls.Add(Me.num_dpc20_v2)
        Me.panel_lcd_param.Controls.Add(Me.num_dpc20_a1)
        Me.panel_lcd_param.Controls.Add(Me.chk_dpc20_r1)
        Me.panel_lcd_param.Controls.Add(Me.num_dpc20_v1)
        Me.panel_lcd_param.Controls.Add(Me.lbl_p_gain)
        Me.panel_lcd_param.Controls.Add(Me.btn_send_lcd_param)
        Me.panel_lcd_param.Controls.Add(Me.num_p_gain)
        Me.panel_lcd_param.Controls.Add(Me.num_i_gain)
        Me.panel_lcd_param.Controls.Add(Me.lbl_d_gain)
        Me.panel_lcd_param.Controls.Add(Me.lbl_i_gain)
        Me.panel_lcd_param.Controls.Add(Me.num_d_gain)
        Me.panel_lcd_param.Location = New System.Drawing.Point(14, 861)
        Me.panel_lcd_param.Name = "panel_lcd_param"
        Me.panel_lcd_param.Size = New System.Drawing.Size(408, 266)
        Me.panel_lcd_param.TabIndex = 251
        '
        'btn_pwm_capture_on
        '
        Me.btn_pwm_capture_on.Location = New System.Drawing.Point(111, 226)
        Me.btn_pwm_capture_on.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_pwm_capture_on.Name = "btn_pwm_capture_on"
        Me.btn_pwm_capture_on.Size = New System.Drawing.Size(98, 36)
        Me.btn_pwm_capture_on.TabIndex = 268
        Me.btn_pwm_capture_on.Text = "PWM On"
        Me.btn_pwm_capture_on.UseVisualStyleBackColor = True
        '
        'btn_pwm_capture_off
        '
        Me.btn_pwm_capture_off.Location = New System.Drawing.Point(10, 226)
        Me.btn_pwm_capture_off.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_pwm_capture_off.Name = "btn_pwm_capture_off"
        Me.btn_pwm_capture_off.Size = New System.Drawing.Size(98, 36)
        Me.btn_pwm_capture_off.TabIndex = 267
        Me.btn_pwm_capture_off.Text = "PWM Off"
        Me.btn_pwm_capture_off.UseVisualStyleBackColor = True
        '
        'lbl_c_gain
        '
        Me.lbl_c_gain.AutoSize = True
        Me.lbl_c_gain.Location = New System.Drawing.Point(7, 155)
        Me.lbl_c_gain.Name = "lbl_c_gain"
        Me.lbl_c_gain.Size = New System.Drawing.Size(54, 15)
        Me.lbl_c_gain.TabIndex = 266
        Me.lbl_c_gain.Text = "C gain:"
        '
        'num_c_gain
        '
        Me.num_c_gain.Location = New System.Drawing.Point(10, 174)
        Me.num_c_gain.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_c_gain.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_c_gain.Name = "num_c_gain"
        Me.num_c_gain.Size = New System.Drawing.Size(113, 25)
        Me.num_c_gain.TabIndex = 265
        '
        'num_dpc20_a5
        '
        Me.num_dpc20_a5.Location = New System.Drawing.Point(220, 160)
        Me.num_dpc20_a5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_dpc20_a5.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.num_dpc20_a5.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.num_dpc20_a5.Name = "num_dpc20_a5"
        Me.num_dpc20_a5.Size = New System.Drawing.Size(57, 25)
        Me.num_dpc20_a5.TabIndex = 264
        Me.num_dpc20_a5.Value = New Decimal(New Integer() {1, 0, 0, -2147483648})
        '
        'chk_dpc20_r5
        '
        Me.chk_dpc20_r5.AutoSize = True
        Me.chk_dpc20_r5.Location = New System.Drawing.Point(167, 161)
        Me.chk_dpc20_r5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_dpc20_r5.Name = "chk_dpc20_r5"
        Me.chk_dpc20_r5.Size = New System.Drawing.Size(47, 19)
        Me.chk_dpc20_r5.TabIndex = 262
        Me.chk_dpc20_r5.Text = "R2"
        Me.chk_dpc20_r5.UseVisualStyleBackColor = True
        '
        'num_dpc20_v5
        '
        Me.num_dpc20_v5.Location = New System.Drawing.Point(283, 160)
        Me.num_dpc20_v5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_dpc20_v5.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_dpc20_v5.Name = "num_dpc20_v5"
        Me.num_dpc20_v5.Size = New System.Drawing.Size(113, 25)
        Me.num_dpc20_v5.TabIndex = 263
        '
        'num_dpc20_a4
        '
        Me.num_dpc20_a4.Location = New System.Drawing.Point(220, 127)
        Me.num_dpc20_a4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_dpc20_a4.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.num_dpc20_a4.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.num_dpc20_a4.Name = "num_dpc20_a4"
        Me.num_dpc20_a4.Size = New System.Drawing.Size(57, 25)
        Me.num_dpc20_a4.TabIndex = 261
        Me.num_dpc20_a4.Value = New Decimal(New Integer() {1, 0, 0, -2147483648})
        '
        'chk_dpc20_r4
        '
        Me.chk_dpc20_r4.AutoSize = True
        Me.chk_dpc20_r4.Location = New System.Drawing.Point(167, 128)
        Me.chk_dpc20_r4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_dpc20_r4.Name = "chk_dpc20_r4"
        Me.chk_dpc20_r4.Size = New System.Drawing.Size(47, 19)
        Me.chk_dpc20_r4.TabIndex = 259
        Me.chk_dpc20_r4.Text = "R2"
        Me.chk_dpc20_r4.UseVisualStyleBackColor = True
        '
        'num_dpc20_v4
        '
        Me.num_dpc20_v4.Location = New System.Drawing.Point(283, 127)
        Me.num_dpc20_v4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_dpc20_v4.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_dpc20_v4.Name = "num_dpc20_v4"
        Me.num_dpc20_v4.Size = New System.Drawing.Size(113, 25)
        Me.num_dpc20_v4.TabIndex = 260
        '
        'num_dpc20_a3
        '
        Me.num_dpc20_a3.Location = New System.Drawing.Point(220, 94)
        Me.num_dpc20_a3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_dpc20_a3.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.num_dpc20_a3.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.num_dpc20_a3.Name = "num_dpc20_a3"
        Me.num_dpc20_a3.Size = New System.Drawing.Size(57, 25)
        Me.num_dpc20_a3.TabIndex = 258
        Me.num_dpc20_a3.Value = New Decimal(New Integer() {1, 0, 0, -2147483648})
        '
        'chk_dpc20_r3
        '
        Me.chk_dpc20_r3.AutoSize = True
        Me.chk_dpc20_r3.Location = New System.Drawing.Point(167, 95)
        Me.chk_dpc20_r3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_dpc20_r3.Name = "chk_dpc20_r3"
        Me.chk_dpc20_r3.Size = New System.Drawing.Size(47, 19)
        Me.chk_dpc20_r3.TabIndex = 256
        Me.chk_dpc20_r3.Text = "R2"
        Me.chk_dpc20_r3.UseVisualStyleBackColor = True
        '
        'num_dpc20_v3
        '
        Me.num_dpc20_v3.Location = New System.Drawing.Point(283, 94)
        Me.num_dpc20_v3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_dpc20_v3.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_dpc20_v3.Name = "num_dpc20_v3"
        Me.num_dpc20_v3.Size = New System.Drawing.Size(113, 25)
        Me.num_dpc20_v3.TabIndex = 257
        '
        'num_dpc20_a2
        '
        Me.num_dpc20_a2.Location = New System.Drawing.Point(220, 61)
        Me.num_dpc20_a2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_dpc20_a2.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.num_dpc20_a2.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.num_dpc20_a2.Name = "num_dpc20_a2"
        Me.num_dpc20_a2.Size = New System.Drawing.Size(57, 25)
        Me.num_dpc20_a2.TabIndex = 255
        Me.num_dpc20_a2.Value = New Decimal(New Integer() {1, 0, 0, -2147483648})
        '
        'chk_dpc20_r2
        '
        Me.chk_dpc20_r2.AutoSize = True
        Me.chk_dpc20_r2.Location = New System.Drawing.Point(167, 62)
        Me.chk_dpc20_r2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_dpc20_r2.Name = "chk_dpc20_r2"
        Me.chk_dpc20_r2.Size = New System.Drawing.Size(47, 19)
        Me.chk_dpc20_r2.TabIndex = 253
        Me.chk_dpc20_r2.Text = "R2"
        Me.chk_dpc20_r2.UseVisualStyleBackColor = True
        '
        'num_dpc20_v2
        '
        Me.num_dpc20_v2.Location = New System.Drawing.Point(283, 61)
        Me.num_dpc20_v2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_dpc20_v2.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_dpc20_v2.Name = "num_dpc20_v2"
        Me.num_dpc20_v2.Size = New System.Drawing.Size(113, 25)
        Me.num_dpc20_v2.TabIndex = 254
        '
        'num_dpc20_a1
        '
        Me.num_dpc20_a1.Location = New System.Drawing.Point(220, 28)
        Me.num_dpc20_a1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_dpc20_a1.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.num_dpc20_a1.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.num_dpc20_a1.Name = "num_dpc20_a1"
        Me.num_dpc20_a1.Size = New System.Drawing.Size(57, 25)
        Me.num_dpc20_a1.TabIndex = 252
        Me.num_dpc20_a1.Value = New Decimal(New Integer() {1, 0, 0, -2147483648})
        '
        'chk_dpc20_r1
        '
        Me.chk_dpc20_r1.AutoSize = True
        Me.chk_dpc20_r1.Location = New System.Drawing.Point(167, 29)
        Me.chk_dpc20_r1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_dpc20_r1.Name = "chk_dpc20_r1"
        Me.chk_dpc20_r1.Size = New System.Drawing.Size(47, 19)
        Me.chk_dpc20_r1.TabIndex = 249
        Me.chk_dpc20_r1.Text = "R2"
        Me.chk_dpc20_r1.UseVisualStyleBackColor = True
        '
        'num_dpc20_v1
        '
        Me.num_dpc20_v1.Location = New System.Drawing.Point(283, 28)
        Me.num_dpc20_v1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_dpc20_v1.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_dpc20_v1.Name = "num_dpc20_v1"
        Me.num_dpc20_v1.Size = New System.Drawing.Size(113, 25)
        Me.num_dpc20_v1.TabIndex = 251
        '
        'btn_load_p
        '
        Me.btn_load_p.Location = New System.Drawing.Point(648, 968)
        Me.btn_load_p.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_load_p.Name = "btn_load_p"
        Me.btn_load_p.Size = New System.Drawing.Size(103, 36)
        Me.btn_load_p.TabIndex = 252
        Me.btn_load_p.Text = "Load P"
        Me.btn_load_p.UseVisualStyleBackColor = True
        Me.btn_load_p.Visible = False
        '
        'openfile_loadP
        '
        Me.openfile_loadP.FileName = "*.p"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(2591, 1132)
        Me.Controls.Add(Me.btn_load_p)
        Me.Controls.Add(Me.panel_lcd_param)
        Me.Controls.Add(Me.panel_dpc20_sweep_test)
        Me.Controls.Add(Me.chk_BRS)
        Me.Controls.Add(Me.chk_FD)
        Me.Controls.Add(Me.chk_resume_after_scan)
        Me.Controls.Add(Me.panel_trim_and_zero)
        Me.Controls.Add(Me.btn_set_can_speed)
        Me.Controls.Add(Me.btn_set_report_off)
        Me.Controls.Add(Me.btn_set_report_on)
        Me.Controls.Add(Me.btn_get_dpc_conf)
        Me.Controls.Add(Me.chk_stay_connected)
        Me.Controls.Add(Me.btn_reset_dpc_can)
        Me.Controls.Add(Me.btn_test_long_msg)
        Me.Controls.Add(Me.chk_auto_uid_seek_test)
        Me.Controls.Add(Me.chk_uid_search)
        Me.Controls.Add(Me.chk_all_uid)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.num_search_wait_msec)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.num_uid_search_send_count)
        Me.Controls.Add(Me.btn_uid_search_auto)
        Me.Controls.Add(Me.btn_uid_search_next)
        Me.Controls.Add(Me.btn_uid_search_start)
        Me.Controls.Add(Me.btnPeakCAN)
        Me.Controls.Add(Me.btn_pot_calibration_clear)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btn_set_pot_cali_points_center)
        Me.Controls.Add(Me.num_pot_cali_point_16384)
        Me.Controls.Add(Me.btn_protocol_test)
        Me.Controls.Add(Me.btn_pot_cali_points_set_pos)
        Me.Controls.Add(Me.btn_pot_calibration)
        Me.Controls.Add(Me.btn_can_fd)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.btn_end_pot_cali_points)
        Me.Controls.Add(Me.num_seek_uid_len)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.num_pot_cali_point_deg)
        Me.Controls.Add(Me.num_magic_v1_3)
        Me.Controls.Add(Me.btn_send_seek_uid)
        Me.Controls.Add(Me.lbl_pot_cali_deg)
        Me.Controls.Add(Me.btn_start_pot_cali_points)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.gb_HLS12_mm)
        Me.Controls.Add(Me.chk_Len_Gear)
        Me.Controls.Add(Me.chk_HLS12)
        Me.Controls.Add(Me.panel_pot_calibration)
        Me.Controls.Add(Me.panel_pot_data)
        Me.Controls.Add(Me.num_pin4_pwm_input_report_period_msec)
        Me.Controls.Add(Me.chk_pin4_pwm_input_report)
        Me.Controls.Add(Me.btn_pin4_pwm_input)
        Me.Controls.Add(Me.num_pin3_pwm_input_report_period_msec)
        Me.Controls.Add(Me.chk_pin3_pwm_input_report)
        Me.Controls.Add(Me.btn_pin3_pwm_input)
        Me.Controls.Add(Me.chk_read)
        Me.Controls.Add(Me.chk_connect_57)
        Me.Controls.Add(Me.chk_9xxx)
        Me.Controls.Add(Me.num_extreme_test_interval_msec)
        Me.Controls.Add(Me.chk_auto_test)
        Me.Controls.Add(Me.num_test_step)
        Me.Controls.Add(Me.btn_connect_9xxx)
        Me.Controls.Add(Me.chk_3pin_tx_off)
        Me.Controls.Add(Me.chk_3pin_tx_on)
        Me.Controls.Add(Me.chk_3pin_break)
        Me.Controls.Add(Me.chk_3pin_rx_inv)
        Me.Controls.Add(Me.chk_3pin_tx_inv)
        Me.Controls.Add(Me.lbl_test_read_max_wait_msec)
        Me.Controls.Add(Me.num_serial_read_timeout_msec)
        Me.Controls.Add(Me.panel_motor_control)
        Me.Controls.Add(Me.btn_test_crc8)
        Me.Controls.Add(Me.txt_crc8)
        Me.Controls.Add(Me.chk_4pin_pwm_test)
        Me.Controls.Add(Me.chk_485)
        Me.Controls.Add(Me.chk_3pin_pwm_test)
        Me.Controls.Add(Me.chk_serial_direct)
        Me.Controls.Add(Me.chk_send_repeat)
        Me.Controls.Add(Me.txt_serial_result)
        Me.Controls.Add(Me.txt_serial_send)
        Me.Controls.Add(Me.btn_send_serial)
        Me.Controls.Add(Me.text_uid)
        Me.Controls.Add(Me.btn_read_reg_by_uid_v1_1)
        Me.Controls.Add(Me.btn_write_reg_by_uid_v1_1)
        Me.Controls.Add(Me.btn_report_off)
        Me.Controls.Add(Me.btn_report_on)
        Me.Controls.Add(Me.btn_test_read_stop)
        Me.Controls.Add(Me.btn_test_read_start)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.num_scan_wait_msec)
        Me.Controls.Add(Me.btn_dtr_disable)
        Me.Controls.Add(Me.btn_dtr_enable)
        Me.Controls.Add(Me.chk_factory_mode)
        Me.Controls.Add(Me.rb_func_test)
        Me.Controls.Add(Me.rb_func_param)
        Me.Controls.Add(Me.chk_view_log)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.num_can_id_fw_update_via_bootloader)
        Me.Controls.Add(Me.btn_show_log)
        Me.Controls.Add(Me.lbl_file_list)
        Me.Controls.Add(Me.lbl_uid_list)
        Me.Controls.Add(Me.lbl_servo_list)
        Me.Controls.Add(Me.ListServo)
        Me.Controls.Add(Me.ListUUID)
        Me.Controls.Add(Me.ListFile)
        Me.Controls.Add(Me.btn_test_scan)
        Me.Controls.Add(Me.btn_send_idid)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.num_read_max_wait_msec)
        Me.Controls.Add(Me.chk_write_with_zero_now)
        Me.Controls.Add(Me.chk_enable_clear_info)
        Me.Controls.Add(Me.btn_clear_info)
        Me.Controls.Add(Me.btn_read_info)
        Me.Controls.Add(Me.btn_save_param_to_file)
        Me.Controls.Add(Me.chk_verify_factory)
        Me.Controls.Add(Me.btn_run)
        Me.Controls.Add(Me.btn_ng)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.btn_read_param)
        Me.Controls.Add(Me.chk_lock_level_2)
        Me.Controls.Add(Me.cb_default_speed)
        Me.Controls.Add(Me.group_default_protocol)
        Me.Controls.Add(Me.chk_Enable_Write_Factory)
        Me.Controls.Add(Me.btn_Write_Param)
        Me.Controls.Add(Me.btn_Load_Param_File)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cb_can_speed)
        Me.Controls.Add(Me.group_select_protocol)
        Me.Controls.Add(Me.num_ui_node_id)
        Me.Controls.Add(Me.lbl_ui_node_id)
        Me.Controls.Add(Me.num_target_node_id)
        Me.Controls.Add(Me.lbl_target_node_id)
        Me.Controls.Add(Me.num_target_servo_id)
        Me.Controls.Add(Me.lbl_target_servo_id)
        Me.Controls.Add(Me.text_log)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cb_SerialBaudRate)
        Me.Controls.Add(Me.cb_SerialPort)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.btn_Right)
        Me.Controls.Add(Me.btn_Center)
        Me.Controls.Add(Me.btn_Left)
        Me.Controls.Add(Me.text_setup)
        Me.Controls.Add(Me.btn_setup1)
        Me.Controls.Add(Me.btn_reset)
        Me.Controls.Add(Me.gb_HLS12_gear)
        Me.Controls.Add(Me.btn_connected)
        Me.Controls.Add(Me.txt_log)
        Me.Controls.Add(Me.track_pos)
        Me.Controls.Add(Me.text_load_param)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VALDANIA CAN AIO UI (2026_08_06_01)"
        CType(Me.num_target_servo_id, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_target_node_id, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_ui_node_id, System.ComponentModel.ISupportInitialize).EndInit()
        Me.group_select_protocol.ResumeLayout(False)
        Me.group_select_protocol.PerformLayout()
        Me.group_default_protocol.ResumeLayout(False)
        Me.group_default_protocol.PerformLayout()
        CType(Me.track_pos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_read_max_wait_msec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_can_id_fw_update_via_bootloader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_scan_wait_msec, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panel_motor_control.ResumeLayout(False)
        Me.panel_motor_control.PerformLayout()
        CType(Me.num_serial_read_timeout_msec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_test_step, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_extreme_test_interval_msec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_pin3_pwm_input_report_period_msec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_pin4_pwm_input_report_period_msec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_pot_data_count, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panel_pot_data.ResumeLayout(False)
        Me.panel_pot_data.PerformLayout()
        Me.panel_pot_calibration.ResumeLayout(False)
        Me.panel_pot_calibration.PerformLayout()
        CType(Me.num_pot_cali_timeout_sec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_pot_cali_gear_info, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_pot_cali_point_16384, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_pot_cali_point_deg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_HLS12_mm.ResumeLayout(False)
        Me.gb_HLS12_mm.PerformLayout()
        Me.gb_HLS12_gear.ResumeLayout(False)
        Me.gb_HLS12_gear.PerformLayout()
        CType(Me.num_magic_v1_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_seek_uid_len, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_uid_search_send_count, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_search_wait_msec, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panel_trim_and_zero.ResumeLayout(False)
        Me.panel_trim_and_zero.PerformLayout()
        CType(Me.num_p_gain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_i_gain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_d_gain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_dpc20_pwm_sweep_test_min, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_dpc20_pwm_sweep_test_interval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_dpc20_pwm_sweep_test_max, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_dpc20_pwm_sweep_test_var, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_dpc20_pwm_sweep_test_now, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panel_dpc20_sweep_test.ResumeLayout(False)
        Me.panel_dpc20_sweep_test.PerformLayout()
        Me.panel_lcd_param.ResumeLayout(False)
        Me.panel_lcd_param.PerformLayout()
        CType(Me.num_c_gain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_dpc20_a5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_dpc20_v5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_dpc20_a4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_dpc20_v4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_dpc20_a3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_dpc20_v3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_dpc20_a2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_dpc20_v2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_dpc20_a1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_dpc20_v1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
