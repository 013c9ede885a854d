<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmTest
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btn_a_Right = New System.Windows.Forms.Button()
        Me.btn_a_Center = New System.Windows.Forms.Button()
        Me.btn_a_Left = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cb_protocol = New System.Windows.Forms.ComboBox()
        Me.num_servo_id = New System.Windows.Forms.NumericUpDown()
        Me.num_node_id = New System.Windows.Forms.NumericUpDown()
        Me.num_u_min = New System.Windows.Forms.NumericUpDown()
        Me.num_u_max = New System.Windows.Forms.NumericUpDown()
        Me.num_a_max = New System.Windows.Forms.NumericUpDown()
        Me.num_a_min = New System.Windows.Forms.NumericUpDown()
        Me.btn_u_right = New System.Windows.Forms.Button()
        Me.btn_u_center = New System.Windows.Forms.Button()
        Me.btn_u_left = New System.Windows.Forms.Button()
        Me.num_turn = New System.Windows.Forms.NumericUpDown()
        Me.btn_set_turn = New System.Windows.Forms.Button()
        Me.btn_t_right = New System.Windows.Forms.Button()
        Me.btn_t_center = New System.Windows.Forms.Button()
        Me.btn_t_left = New System.Windows.Forms.Button()
        Me.num_t_max_deg = New System.Windows.Forms.NumericUpDown()
        Me.num_t_min_deg = New System.Windows.Forms.NumericUpDown()
        Me.hs_pos_servo_mode = New System.Windows.Forms.HScrollBar()
        Me.hs_pos_u = New System.Windows.Forms.HScrollBar()
        Me.hs_pos_turn_mode = New System.Windows.Forms.HScrollBar()
        Me.gb_uavcan = New System.Windows.Forms.GroupBox()
        Me.gb_servo = New System.Windows.Forms.GroupBox()
        Me.num_a_min_deg = New System.Windows.Forms.NumericUpDown()
        Me.num_a_max_deg = New System.Windows.Forms.NumericUpDown()
        Me.gb_turn = New System.Windows.Forms.GroupBox()
        Me.num_t_min = New System.Windows.Forms.NumericUpDown()
        Me.num_t_max = New System.Windows.Forms.NumericUpDown()
        Me.rb_servo_mode = New System.Windows.Forms.RadioButton()
        Me.rb_turn_mode = New System.Windows.Forms.RadioButton()
        Me.rb_edit_by_position = New System.Windows.Forms.RadioButton()
        Me.rb_edit_by_deg = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chk_simple_test = New System.Windows.Forms.CheckBox()
        Me.num_simple_test_interval_msec = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cb_simple_test_status = New System.Windows.Forms.ComboBox()
        Me.timer_simple_test = New System.Windows.Forms.Timer(Me.components)
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txt_run_counter = New System.Windows.Forms.TextBox()
        Me.chk_enable_zero = New System.Windows.Forms.CheckBox()
        Me.btn_set_zero = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btn_start_pot_cali = New System.Windows.Forms.Button()
        Me.btn_send_msg_ZPST = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.num_pot_cali_ext_pos = New System.Windows.Forms.NumericUpDown()
        Me.btn_send_msg_ZPGS = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.num_pot_cali_start_index = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.num_pot_cali_count = New System.Windows.Forms.NumericUpDown()
        Me.gb_pot_cali = New System.Windows.Forms.GroupBox()
        Me.btn_end_pot_cali = New System.Windows.Forms.Button()
        Me.btn_pot_cali_unlock = New System.Windows.Forms.Button()
        Me.btn_pot_cali_erase = New System.Windows.Forms.Button()
        CType(Me.num_servo_id, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_node_id, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_u_min, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_u_max, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_a_max, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_a_min, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_turn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_t_max_deg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_t_min_deg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_uavcan.SuspendLayout()
        Me.gb_servo.SuspendLayout()
        CType(Me.num_a_min_deg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_a_max_deg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_turn.SuspendLayout()
        CType(Me.num_t_min, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_t_max, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.num_simple_test_interval_msec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_pot_cali_ext_pos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_pot_cali_start_index, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_pot_cali_count, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_pot_cali.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_a_Right
        '
        Me.btn_a_Right.Location = New System.Drawing.Point(155, 25)
        Me.btn_a_Right.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_a_Right.Name = "btn_a_Right"
        Me.btn_a_Right.Size = New System.Drawing.Size(67, 36)
        Me.btn_a_Right.TabIndex = 78
        Me.btn_a_Right.Text = "Right"
        Me.btn_a_Right.UseVisualStyleBackColor = True
        '
        'btn_a_Center
        '
        Me.btn_a_Center.Location = New System.Drawing.Point(81, 25)
        Me.btn_a_Center.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_a_Center.Name = "btn_a_Center"
        Me.btn_a_Center.Size = New System.Drawing.Size(67, 36)
        Me.btn_a_Center.TabIndex = 77
        Me.btn_a_Center.Text = "Center"
        Me.btn_a_Center.UseVisualStyleBackColor = True
        '
        'btn_a_Left
        '
        Me.btn_a_Left.Location = New System.Drawing.Point(7, 25)
        Me.btn_a_Left.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_a_Left.Name = "btn_a_Left"
        Me.btn_a_Left.Size = New System.Drawing.Size(67, 36)
        Me.btn_a_Left.TabIndex = 76
        Me.btn_a_Left.Text = "Left"
        Me.btn_a_Left.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(121, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 15)
        Me.Label3.TabIndex = 85
        Me.Label3.Text = "Servo ID"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 15)
        Me.Label2.TabIndex = 84
        Me.Label2.Text = "Node ID"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 15)
        Me.Label1.TabIndex = 83
        Me.Label1.Text = "Protocol"
        '
        'cb_protocol
        '
        Me.cb_protocol.FormattingEnabled = True
        Me.cb_protocol.Items.AddRange(New Object() {"CAN 2.0A", "CAN 2.0B", "DroneCAN"})
        Me.cb_protocol.Location = New System.Drawing.Point(16, 30)
        Me.cb_protocol.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cb_protocol.Name = "cb_protocol"
        Me.cb_protocol.Size = New System.Drawing.Size(98, 23)
        Me.cb_protocol.TabIndex = 82
        Me.cb_protocol.Text = "CAN 2.0A"
        '
        'num_servo_id
        '
        Me.num_servo_id.Location = New System.Drawing.Point(121, 30)
        Me.num_servo_id.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_servo_id.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.num_servo_id.Name = "num_servo_id"
        Me.num_servo_id.Size = New System.Drawing.Size(66, 25)
        Me.num_servo_id.TabIndex = 81
        '
        'num_node_id
        '
        Me.num_node_id.Location = New System.Drawing.Point(15, 78)
        Me.num_node_id.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_node_id.Maximum = New Decimal(New Integer() {536870912, 0, 0, 0})
        Me.num_node_id.Name = "num_node_id"
        Me.num_node_id.Size = New System.Drawing.Size(173, 25)
        Me.num_node_id.TabIndex = 80
        '
        'num_u_min
        '
        Me.num_u_min.DecimalPlaces = 4
        Me.num_u_min.Increment = New Decimal(New Integer() {1, 0, 0, 262144})
        Me.num_u_min.Location = New System.Drawing.Point(7, 132)
        Me.num_u_min.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_u_min.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.num_u_min.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.num_u_min.Name = "num_u_min"
        Me.num_u_min.Size = New System.Drawing.Size(105, 25)
        Me.num_u_min.TabIndex = 86
        Me.num_u_min.Value = New Decimal(New Integer() {1, 0, 0, -2147483648})
        '
        'num_u_max
        '
        Me.num_u_max.DecimalPlaces = 4
        Me.num_u_max.Increment = New Decimal(New Integer() {1, 0, 0, 262144})
        Me.num_u_max.Location = New System.Drawing.Point(119, 132)
        Me.num_u_max.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_u_max.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.num_u_max.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.num_u_max.Name = "num_u_max"
        Me.num_u_max.Size = New System.Drawing.Size(105, 25)
        Me.num_u_max.TabIndex = 87
        Me.num_u_max.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'num_a_max
        '
        Me.num_a_max.Location = New System.Drawing.Point(118, 132)
        Me.num_a_max.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_a_max.Maximum = New Decimal(New Integer() {16383, 0, 0, 0})
        Me.num_a_max.Minimum = New Decimal(New Integer() {8192, 0, 0, 0})
        Me.num_a_max.Name = "num_a_max"
        Me.num_a_max.Size = New System.Drawing.Size(105, 25)
        Me.num_a_max.TabIndex = 90
        Me.num_a_max.Value = New Decimal(New Integer() {10922, 0, 0, 0})
        '
        'num_a_min
        '
        Me.num_a_min.Location = New System.Drawing.Point(6, 132)
        Me.num_a_min.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_a_min.Maximum = New Decimal(New Integer() {8192, 0, 0, 0})
        Me.num_a_min.Name = "num_a_min"
        Me.num_a_min.Size = New System.Drawing.Size(105, 25)
        Me.num_a_min.TabIndex = 89
        Me.num_a_min.Value = New Decimal(New Integer() {5462, 0, 0, 0})
        '
        'btn_u_right
        '
        Me.btn_u_right.Location = New System.Drawing.Point(155, 25)
        Me.btn_u_right.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_u_right.Name = "btn_u_right"
        Me.btn_u_right.Size = New System.Drawing.Size(67, 36)
        Me.btn_u_right.TabIndex = 93
        Me.btn_u_right.Text = "Right"
        Me.btn_u_right.UseVisualStyleBackColor = True
        '
        'btn_u_center
        '
        Me.btn_u_center.Location = New System.Drawing.Point(81, 25)
        Me.btn_u_center.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_u_center.Name = "btn_u_center"
        Me.btn_u_center.Size = New System.Drawing.Size(67, 36)
        Me.btn_u_center.TabIndex = 92
        Me.btn_u_center.Text = "Center"
        Me.btn_u_center.UseVisualStyleBackColor = True
        '
        'btn_u_left
        '
        Me.btn_u_left.Location = New System.Drawing.Point(7, 25)
        Me.btn_u_left.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_u_left.Name = "btn_u_left"
        Me.btn_u_left.Size = New System.Drawing.Size(67, 36)
        Me.btn_u_left.TabIndex = 91
        Me.btn_u_left.Text = "Left"
        Me.btn_u_left.UseVisualStyleBackColor = True
        '
        'num_turn
        '
        Me.num_turn.Location = New System.Drawing.Point(413, 66)
        Me.num_turn.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_turn.Maximum = New Decimal(New Integer() {32760, 0, 0, 0})
        Me.num_turn.Minimum = New Decimal(New Integer() {32760, 0, 0, -2147483648})
        Me.num_turn.Name = "num_turn"
        Me.num_turn.Size = New System.Drawing.Size(105, 25)
        Me.num_turn.TabIndex = 94
        '
        'btn_set_turn
        '
        Me.btn_set_turn.Location = New System.Drawing.Point(413, 22)
        Me.btn_set_turn.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_set_turn.Name = "btn_set_turn"
        Me.btn_set_turn.Size = New System.Drawing.Size(105, 36)
        Me.btn_set_turn.TabIndex = 95
        Me.btn_set_turn.Text = "Turn"
        Me.btn_set_turn.UseVisualStyleBackColor = True
        '
        'btn_t_right
        '
        Me.btn_t_right.Location = New System.Drawing.Point(155, 25)
        Me.btn_t_right.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_t_right.Name = "btn_t_right"
        Me.btn_t_right.Size = New System.Drawing.Size(67, 36)
        Me.btn_t_right.TabIndex = 101
        Me.btn_t_right.Text = "Right"
        Me.btn_t_right.UseVisualStyleBackColor = True
        '
        'btn_t_center
        '
        Me.btn_t_center.Location = New System.Drawing.Point(81, 25)
        Me.btn_t_center.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_t_center.Name = "btn_t_center"
        Me.btn_t_center.Size = New System.Drawing.Size(67, 36)
        Me.btn_t_center.TabIndex = 100
        Me.btn_t_center.Text = "Center"
        Me.btn_t_center.UseVisualStyleBackColor = True
        '
        'btn_t_left
        '
        Me.btn_t_left.Location = New System.Drawing.Point(7, 25)
        Me.btn_t_left.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_t_left.Name = "btn_t_left"
        Me.btn_t_left.Size = New System.Drawing.Size(67, 36)
        Me.btn_t_left.TabIndex = 99
        Me.btn_t_left.Text = "Left"
        Me.btn_t_left.UseVisualStyleBackColor = True
        '
        'num_t_max_deg
        '
        Me.num_t_max_deg.DecimalPlaces = 1
        Me.num_t_max_deg.Enabled = False
        Me.num_t_max_deg.Increment = New Decimal(New Integer() {1, 0, 0, 262144})
        Me.num_t_max_deg.Location = New System.Drawing.Point(119, 166)
        Me.num_t_max_deg.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_t_max_deg.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.num_t_max_deg.Minimum = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.num_t_max_deg.Name = "num_t_max_deg"
        Me.num_t_max_deg.Size = New System.Drawing.Size(105, 25)
        Me.num_t_max_deg.TabIndex = 97
        '
        'num_t_min_deg
        '
        Me.num_t_min_deg.DecimalPlaces = 1
        Me.num_t_min_deg.Enabled = False
        Me.num_t_min_deg.Increment = New Decimal(New Integer() {1, 0, 0, 262144})
        Me.num_t_min_deg.Location = New System.Drawing.Point(7, 166)
        Me.num_t_min_deg.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_t_min_deg.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.num_t_min_deg.Minimum = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.num_t_min_deg.Name = "num_t_min_deg"
        Me.num_t_min_deg.Size = New System.Drawing.Size(105, 25)
        Me.num_t_min_deg.TabIndex = 96
        '
        'hs_pos_servo_mode
        '
        Me.hs_pos_servo_mode.Location = New System.Drawing.Point(7, 84)
        Me.hs_pos_servo_mode.Maximum = 16383
        Me.hs_pos_servo_mode.Name = "hs_pos_servo_mode"
        Me.hs_pos_servo_mode.Size = New System.Drawing.Size(216, 21)
        Me.hs_pos_servo_mode.TabIndex = 102
        Me.hs_pos_servo_mode.Value = 8192
        '
        'hs_pos_u
        '
        Me.hs_pos_u.LargeChange = 1
        Me.hs_pos_u.Location = New System.Drawing.Point(7, 84)
        Me.hs_pos_u.Maximum = 10000
        Me.hs_pos_u.Minimum = -10000
        Me.hs_pos_u.Name = "hs_pos_u"
        Me.hs_pos_u.Size = New System.Drawing.Size(216, 21)
        Me.hs_pos_u.TabIndex = 103
        '
        'hs_pos_turn_mode
        '
        Me.hs_pos_turn_mode.Location = New System.Drawing.Point(7, 84)
        Me.hs_pos_turn_mode.Maximum = 16383
        Me.hs_pos_turn_mode.Minimum = -16383
        Me.hs_pos_turn_mode.Name = "hs_pos_turn_mode"
        Me.hs_pos_turn_mode.Size = New System.Drawing.Size(216, 21)
        Me.hs_pos_turn_mode.TabIndex = 104
        '
        'gb_uavcan
        '
        Me.gb_uavcan.Controls.Add(Me.btn_u_left)
        Me.gb_uavcan.Controls.Add(Me.num_u_min)
        Me.gb_uavcan.Controls.Add(Me.num_u_max)
        Me.gb_uavcan.Controls.Add(Me.btn_u_center)
        Me.gb_uavcan.Controls.Add(Me.hs_pos_u)
        Me.gb_uavcan.Controls.Add(Me.btn_u_right)
        Me.gb_uavcan.Location = New System.Drawing.Point(17, 148)
        Me.gb_uavcan.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.gb_uavcan.Name = "gb_uavcan"
        Me.gb_uavcan.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.gb_uavcan.Size = New System.Drawing.Size(234, 209)
        Me.gb_uavcan.TabIndex = 105
        Me.gb_uavcan.TabStop = False
        Me.gb_uavcan.Text = "DroneCAN: Unitless"
        '
        'gb_servo
        '
        Me.gb_servo.Controls.Add(Me.num_a_min_deg)
        Me.gb_servo.Controls.Add(Me.num_a_max_deg)
        Me.gb_servo.Controls.Add(Me.btn_a_Left)
        Me.gb_servo.Controls.Add(Me.btn_a_Center)
        Me.gb_servo.Controls.Add(Me.btn_a_Right)
        Me.gb_servo.Controls.Add(Me.num_a_min)
        Me.gb_servo.Controls.Add(Me.hs_pos_servo_mode)
        Me.gb_servo.Controls.Add(Me.num_a_max)
        Me.gb_servo.Location = New System.Drawing.Point(258, 148)
        Me.gb_servo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.gb_servo.Name = "gb_servo"
        Me.gb_servo.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.gb_servo.Size = New System.Drawing.Size(232, 209)
        Me.gb_servo.TabIndex = 106
        Me.gb_servo.TabStop = False
        Me.gb_servo.Text = "CAN: Servo Mode"
        '
        'num_a_min_deg
        '
        Me.num_a_min_deg.DecimalPlaces = 1
        Me.num_a_min_deg.Enabled = False
        Me.num_a_min_deg.Increment = New Decimal(New Integer() {1, 0, 0, 262144})
        Me.num_a_min_deg.Location = New System.Drawing.Point(6, 166)
        Me.num_a_min_deg.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_a_min_deg.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.num_a_min_deg.Minimum = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.num_a_min_deg.Name = "num_a_min_deg"
        Me.num_a_min_deg.Size = New System.Drawing.Size(105, 25)
        Me.num_a_min_deg.TabIndex = 105
        '
        'num_a_max_deg
        '
        Me.num_a_max_deg.DecimalPlaces = 1
        Me.num_a_max_deg.Enabled = False
        Me.num_a_max_deg.Increment = New Decimal(New Integer() {1, 0, 0, 262144})
        Me.num_a_max_deg.Location = New System.Drawing.Point(118, 166)
        Me.num_a_max_deg.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_a_max_deg.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.num_a_max_deg.Minimum = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.num_a_max_deg.Name = "num_a_max_deg"
        Me.num_a_max_deg.Size = New System.Drawing.Size(105, 25)
        Me.num_a_max_deg.TabIndex = 106
        '
        'gb_turn
        '
        Me.gb_turn.Controls.Add(Me.num_t_min)
        Me.gb_turn.Controls.Add(Me.num_t_max)
        Me.gb_turn.Controls.Add(Me.btn_t_left)
        Me.gb_turn.Controls.Add(Me.num_t_min_deg)
        Me.gb_turn.Controls.Add(Me.num_t_max_deg)
        Me.gb_turn.Controls.Add(Me.hs_pos_turn_mode)
        Me.gb_turn.Controls.Add(Me.btn_t_center)
        Me.gb_turn.Controls.Add(Me.btn_t_right)
        Me.gb_turn.Location = New System.Drawing.Point(497, 148)
        Me.gb_turn.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.gb_turn.Name = "gb_turn"
        Me.gb_turn.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.gb_turn.Size = New System.Drawing.Size(235, 209)
        Me.gb_turn.TabIndex = 106
        Me.gb_turn.TabStop = False
        Me.gb_turn.Text = "CAN: Turn Mode"
        '
        'num_t_min
        '
        Me.num_t_min.Location = New System.Drawing.Point(7, 132)
        Me.num_t_min.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_t_min.Maximum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.num_t_min.Minimum = New Decimal(New Integer() {16384, 0, 0, -2147483648})
        Me.num_t_min.Name = "num_t_min"
        Me.num_t_min.Size = New System.Drawing.Size(105, 25)
        Me.num_t_min.TabIndex = 103
        Me.num_t_min.Value = New Decimal(New Integer() {2730, 0, 0, -2147483648})
        '
        'num_t_max
        '
        Me.num_t_max.Location = New System.Drawing.Point(119, 132)
        Me.num_t_max.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_t_max.Maximum = New Decimal(New Integer() {16383, 0, 0, 0})
        Me.num_t_max.Name = "num_t_max"
        Me.num_t_max.Size = New System.Drawing.Size(105, 25)
        Me.num_t_max.TabIndex = 104
        Me.num_t_max.Value = New Decimal(New Integer() {2730, 0, 0, 0})
        '
        'rb_servo_mode
        '
        Me.rb_servo_mode.AutoSize = True
        Me.rb_servo_mode.Location = New System.Drawing.Point(265, 120)
        Me.rb_servo_mode.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_servo_mode.Name = "rb_servo_mode"
        Me.rb_servo_mode.Size = New System.Drawing.Size(109, 19)
        Me.rb_servo_mode.TabIndex = 107
        Me.rb_servo_mode.Text = "Servo Mode"
        Me.rb_servo_mode.UseVisualStyleBackColor = True
        '
        'rb_turn_mode
        '
        Me.rb_turn_mode.AutoSize = True
        Me.rb_turn_mode.Location = New System.Drawing.Point(497, 120)
        Me.rb_turn_mode.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_turn_mode.Name = "rb_turn_mode"
        Me.rb_turn_mode.Size = New System.Drawing.Size(98, 19)
        Me.rb_turn_mode.TabIndex = 108
        Me.rb_turn_mode.Text = "Turn Mode"
        Me.rb_turn_mode.UseVisualStyleBackColor = True
        '
        'rb_edit_by_position
        '
        Me.rb_edit_by_position.AutoSize = True
        Me.rb_edit_by_position.Checked = True
        Me.rb_edit_by_position.Location = New System.Drawing.Point(7, 25)
        Me.rb_edit_by_position.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_edit_by_position.Name = "rb_edit_by_position"
        Me.rb_edit_by_position.Size = New System.Drawing.Size(82, 19)
        Me.rb_edit_by_position.TabIndex = 110
        Me.rb_edit_by_position.TabStop = True
        Me.rb_edit_by_position.Text = "Position"
        Me.rb_edit_by_position.UseVisualStyleBackColor = True
        '
        'rb_edit_by_deg
        '
        Me.rb_edit_by_deg.AutoSize = True
        Me.rb_edit_by_deg.Location = New System.Drawing.Point(7, 52)
        Me.rb_edit_by_deg.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_edit_by_deg.Name = "rb_edit_by_deg"
        Me.rb_edit_by_deg.Size = New System.Drawing.Size(54, 19)
        Me.rb_edit_by_deg.TabIndex = 111
        Me.rb_edit_by_deg.Text = "Deg"
        Me.rb_edit_by_deg.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rb_edit_by_deg)
        Me.GroupBox1.Controls.Add(Me.rb_edit_by_position)
        Me.GroupBox1.Location = New System.Drawing.Point(258, 15)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(103, 81)
        Me.GroupBox1.TabIndex = 110
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Edit by"
        '
        'chk_simple_test
        '
        Me.chk_simple_test.AutoSize = True
        Me.chk_simple_test.Location = New System.Drawing.Point(59, 385)
        Me.chk_simple_test.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_simple_test.Name = "chk_simple_test"
        Me.chk_simple_test.Size = New System.Drawing.Size(105, 19)
        Me.chk_simple_test.TabIndex = 112
        Me.chk_simple_test.Text = "Simple Test"
        Me.chk_simple_test.UseVisualStyleBackColor = True
        '
        'num_simple_test_interval_msec
        '
        Me.num_simple_test_interval_msec.Location = New System.Drawing.Point(181, 385)
        Me.num_simple_test_interval_msec.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_simple_test_interval_msec.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.num_simple_test_interval_msec.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.num_simple_test_interval_msec.Name = "num_simple_test_interval_msec"
        Me.num_simple_test_interval_msec.Size = New System.Drawing.Size(105, 25)
        Me.num_simple_test_interval_msec.TabIndex = 107
        Me.num_simple_test_interval_msec.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(178, 366)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(110, 15)
        Me.Label4.TabIndex = 113
        Me.Label4.Text = "Interval: (msec)"
        '
        'cb_simple_test_status
        '
        Me.cb_simple_test_status.FormattingEnabled = True
        Me.cb_simple_test_status.Items.AddRange(New Object() {"Left", "Center", "Right", "Center"})
        Me.cb_simple_test_status.Location = New System.Drawing.Point(306, 386)
        Me.cb_simple_test_status.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cb_simple_test_status.Name = "cb_simple_test_status"
        Me.cb_simple_test_status.Size = New System.Drawing.Size(98, 23)
        Me.cb_simple_test_status.TabIndex = 114
        Me.cb_simple_test_status.Text = "Left"
        '
        'timer_simple_test
        '
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(304, 368)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 15)
        Me.Label5.TabIndex = 115
        Me.Label5.Text = "Status:"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(411, 386)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(114, 25)
        Me.TextBox1.TabIndex = 116
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(409, 368)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(110, 15)
        Me.Label6.TabIndex = 117
        Me.Label6.Text = "Interval: (msec)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(529, 368)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 15)
        Me.Label7.TabIndex = 119
        Me.Label7.Text = "Count:"
        '
        'txt_run_counter
        '
        Me.txt_run_counter.Enabled = False
        Me.txt_run_counter.Location = New System.Drawing.Point(531, 386)
        Me.txt_run_counter.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txt_run_counter.Name = "txt_run_counter"
        Me.txt_run_counter.Size = New System.Drawing.Size(173, 25)
        Me.txt_run_counter.TabIndex = 118
        Me.txt_run_counter.Text = "0"
        '
        'chk_enable_zero
        '
        Me.chk_enable_zero.AutoSize = True
        Me.chk_enable_zero.Enabled = False
        Me.chk_enable_zero.Location = New System.Drawing.Point(634, 22)
        Me.chk_enable_zero.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_enable_zero.Name = "chk_enable_zero"
        Me.chk_enable_zero.Size = New System.Drawing.Size(108, 19)
        Me.chk_enable_zero.TabIndex = 120
        Me.chk_enable_zero.Text = "Enable Zero"
        Me.chk_enable_zero.UseVisualStyleBackColor = True
        '
        'btn_set_zero
        '
        Me.btn_set_zero.Enabled = False
        Me.btn_set_zero.Location = New System.Drawing.Point(634, 49)
        Me.btn_set_zero.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_set_zero.Name = "btn_set_zero"
        Me.btn_set_zero.Size = New System.Drawing.Size(105, 36)
        Me.btn_set_zero.TabIndex = 121
        Me.btn_set_zero.Text = "Set Zero"
        Me.btn_set_zero.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(678, 89)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(63, 15)
        Me.Label8.TabIndex = 122
        Me.Label8.Text = "FW 1.4+"
        '
        'btn_start_pot_cali
        '
        Me.btn_start_pot_cali.Location = New System.Drawing.Point(9, 72)
        Me.btn_start_pot_cali.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_start_pot_cali.Name = "btn_start_pot_cali"
        Me.btn_start_pot_cali.Size = New System.Drawing.Size(142, 36)
        Me.btn_start_pot_cali.TabIndex = 192
        Me.btn_start_pot_cali.Text = "Start"
        Me.btn_start_pot_cali.UseVisualStyleBackColor = True
        '
        'btn_send_msg_ZPST
        '
        Me.btn_send_msg_ZPST.Location = New System.Drawing.Point(165, 58)
        Me.btn_send_msg_ZPST.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_send_msg_ZPST.Name = "btn_send_msg_ZPST"
        Me.btn_send_msg_ZPST.Size = New System.Drawing.Size(129, 36)
        Me.btn_send_msg_ZPST.TabIndex = 201
        Me.btn_send_msg_ZPST.Text = "SetPos(ZPST)"
        Me.btn_send_msg_ZPST.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(172, 101)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(215, 15)
        Me.Label9.TabIndex = 203
        Me.Label9.Text = "Ext Pos: (Res: 16384=360deg)"
        '
        'num_pot_cali_ext_pos
        '
        Me.num_pot_cali_ext_pos.Location = New System.Drawing.Point(173, 120)
        Me.num_pot_cali_ext_pos.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_pot_cali_ext_pos.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
        Me.num_pot_cali_ext_pos.Minimum = New Decimal(New Integer() {16384, 0, 0, -2147483648})
        Me.num_pot_cali_ext_pos.Name = "num_pot_cali_ext_pos"
        Me.num_pot_cali_ext_pos.Size = New System.Drawing.Size(96, 25)
        Me.num_pot_cali_ext_pos.TabIndex = 202
        '
        'btn_send_msg_ZPGS
        '
        Me.btn_send_msg_ZPGS.Location = New System.Drawing.Point(397, 45)
        Me.btn_send_msg_ZPGS.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_send_msg_ZPGS.Name = "btn_send_msg_ZPGS"
        Me.btn_send_msg_ZPGS.Size = New System.Drawing.Size(129, 36)
        Me.btn_send_msg_ZPGS.TabIndex = 204
        Me.btn_send_msg_ZPGS.Text = "GetPos(ZPGS)"
        Me.btn_send_msg_ZPGS.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(396, 90)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(83, 15)
        Me.Label10.TabIndex = 206
        Me.Label10.Text = "Start Index:"
        '
        'num_pot_cali_start_index
        '
        Me.num_pot_cali_start_index.Location = New System.Drawing.Point(397, 109)
        Me.num_pot_cali_start_index.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_pot_cali_start_index.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_pot_cali_start_index.Name = "num_pot_cali_start_index"
        Me.num_pot_cali_start_index.Size = New System.Drawing.Size(96, 25)
        Me.num_pot_cali_start_index.TabIndex = 205
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(396, 141)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(51, 15)
        Me.Label11.TabIndex = 208
        Me.Label11.Text = "Count:"
        '
        'num_pot_cali_count
        '
        Me.num_pot_cali_count.Location = New System.Drawing.Point(397, 160)
        Me.num_pot_cali_count.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_pot_cali_count.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_pot_cali_count.Name = "num_pot_cali_count"
        Me.num_pot_cali_count.Size = New System.Drawing.Size(96, 25)
        Me.num_pot_cali_count.TabIndex = 207
        Me.num_pot_cali_count.Value = New Decimal(New Integer() {65535, 0, 0, 0})
        '
        'gb_pot_cali
        '
        Me.gb_pot_cali.Controls.Add(Me.btn_pot_cali_erase)
        Me.gb_pot_cali.Controls.Add(Me.btn_pot_cali_unlock)
        Me.gb_pot_cali.Controls.Add(Me.btn_end_pot_cali)
        Me.gb_pot_cali.Controls.Add(Me.Label11)
        Me.gb_pot_cali.Controls.Add(Me.btn_start_pot_cali)
        Me.gb_pot_cali.Controls.Add(Me.num_pot_cali_count)
        Me.gb_pot_cali.Controls.Add(Me.Label10)
        Me.gb_pot_cali.Controls.Add(Me.num_pot_cali_start_index)
        Me.gb_pot_cali.Controls.Add(Me.btn_send_msg_ZPGS)
        Me.gb_pot_cali.Controls.Add(Me.Label9)
        Me.gb_pot_cali.Controls.Add(Me.btn_send_msg_ZPST)
        Me.gb_pot_cali.Controls.Add(Me.num_pot_cali_ext_pos)
        Me.gb_pot_cali.Location = New System.Drawing.Point(16, 427)
        Me.gb_pot_cali.Name = "gb_pot_cali"
        Me.gb_pot_cali.Size = New System.Drawing.Size(726, 237)
        Me.gb_pot_cali.TabIndex = 169
        Me.gb_pot_cali.TabStop = False
        Me.gb_pot_cali.Text = "Pot Cali"
        Me.gb_pot_cali.Visible = False
        '
        'btn_end_pot_cali
        '
        Me.btn_end_pot_cali.Location = New System.Drawing.Point(9, 116)
        Me.btn_end_pot_cali.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_end_pot_cali.Name = "btn_end_pot_cali"
        Me.btn_end_pot_cali.Size = New System.Drawing.Size(142, 36)
        Me.btn_end_pot_cali.TabIndex = 209
        Me.btn_end_pot_cali.Text = "End"
        Me.btn_end_pot_cali.UseVisualStyleBackColor = True
        '
        'btn_pot_cali_unlock
        '
        Me.btn_pot_cali_unlock.Location = New System.Drawing.Point(9, 28)
        Me.btn_pot_cali_unlock.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_pot_cali_unlock.Name = "btn_pot_cali_unlock"
        Me.btn_pot_cali_unlock.Size = New System.Drawing.Size(142, 36)
        Me.btn_pot_cali_unlock.TabIndex = 210
        Me.btn_pot_cali_unlock.Text = "Unlock"
        Me.btn_pot_cali_unlock.UseVisualStyleBackColor = True
        '
        'btn_pot_cali_erase
        '
        Me.btn_pot_cali_erase.Location = New System.Drawing.Point(9, 194)
        Me.btn_pot_cali_erase.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_pot_cali_erase.Name = "btn_pot_cali_erase"
        Me.btn_pot_cali_erase.Size = New System.Drawing.Size(142, 36)
        Me.btn_pot_cali_erase.TabIndex = 211
        Me.btn_pot_cali_erase.Text = "Erase"
        Me.btn_pot_cali_erase.UseVisualStyleBackColor = True
        '
        'frmTest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(753, 676)
        Me.Controls.Add(Me.gb_pot_cali)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.btn_set_zero)
        Me.Controls.Add(Me.chk_enable_zero)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txt_run_counter)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cb_simple_test_status)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.num_simple_test_interval_msec)
        Me.Controls.Add(Me.chk_simple_test)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.rb_turn_mode)
        Me.Controls.Add(Me.rb_servo_mode)
        Me.Controls.Add(Me.gb_turn)
        Me.Controls.Add(Me.gb_servo)
        Me.Controls.Add(Me.gb_uavcan)
        Me.Controls.Add(Me.btn_set_turn)
        Me.Controls.Add(Me.num_turn)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cb_protocol)
        Me.Controls.Add(Me.num_servo_id)
        Me.Controls.Add(Me.num_node_id)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmTest"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Test"
        CType(Me.num_servo_id, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_node_id, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_u_min, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_u_max, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_a_max, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_a_min, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_turn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_t_max_deg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_t_min_deg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_uavcan.ResumeLayout(False)
        Me.gb_servo.ResumeLayout(False)
        CType(Me.num_a_min_deg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_a_max_deg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_turn.ResumeLayout(False)
        CType(Me.num_t_min, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_t_max, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.num_simple_test_interval_msec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_pot_cali_ext_pos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_pot_cali_start_index, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_pot_cali_count, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_pot_cali.ResumeLayout(False)
        Me.gb_pot_cali.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btn_a_Right As Button
    Friend WithEvents btn_a_Center As Button
    Friend WithEvents btn_a_Left As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents cb_protocol As ComboBox
    Friend WithEvents num_servo_id As NumericUpDown
    Friend WithEvents num_node_id As NumericUpDown
    Friend WithEvents num_u_min As NumericUpDown
    Friend WithEvents num_u_max As NumericUpDown
    Friend WithEvents num_a_max As NumericUpDown
    Friend WithEvents num_a_min As NumericUpDown
    Friend WithEvents btn_u_right As Button
    Friend WithEvents btn_u_center As Button
    Friend WithEvents btn_u_left As Button
    Friend WithEvents num_turn As NumericUpDown
    Friend WithEvents btn_set_turn As Button
    Friend WithEvents btn_t_right As Button
    Friend WithEvents btn_t_center As Button
    Friend WithEvents btn_t_left As Button
    Friend WithEvents num_t_max_deg As NumericUpDown
    Friend WithEvents num_t_min_deg As NumericUpDown
    Friend WithEvents hs_pos_servo_mode As HScrollBar
    Friend WithEvents hs_pos_u As HScrollBar
    Friend WithEvents hs_pos_turn_mode As HScrollBar
    Friend WithEvents gb_uavcan As GroupBox
    Friend WithEvents gb_servo As GroupBox
    Friend WithEvents gb_turn As GroupBox
    Friend WithEvents num_t_min As NumericUpDown
    Friend WithEvents num_t_max As NumericUpDown
    Friend WithEvents num_a_min_deg As NumericUpDown
    Friend WithEvents num_a_max_deg As NumericUpDown
    Friend WithEvents rb_servo_mode As RadioButton
    Friend WithEvents rb_turn_mode As RadioButton
    Friend WithEvents rb_edit_by_position As RadioButton
    Friend WithEvents rb_edit_by_deg As RadioButton
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents chk_simple_test As CheckBox
    Friend WithEvents num_simple_test_interval_msec As NumericUpDown
    Friend WithEvents Label4 As Label
    Friend WithEvents cb_simple_test_status As ComboBox
    Friend WithEvents timer_simple_test As Timer
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txt_run_counter As TextBox
    Friend WithEvents chk_enable_zero As CheckBox
    Friend WithEvents btn_set_zero As Button
    Friend WithEvents Label8 As Label
    Friend WithEvents btn_send_msg_ZPGS As Button
    Friend WithEvents Label9 As Label
    Friend WithEvents num_pot_cali_ext_pos As NumericUpDown
    Friend WithEvents btn_send_msg_ZPST As Button
    Friend WithEvents btn_start_pot_cali As Button
    Friend WithEvents Label11 As Label
    Friend WithEvents num_pot_cali_count As NumericUpDown
    Friend WithEvents Label10 As Label
    Friend WithEvents num_pot_cali_start_index As NumericUpDown
    Friend WithEvents gb_pot_cali As GroupBox
    Friend WithEvents btn_end_pot_cali As Button
    Friend WithEvents btn_pot_cali_unlock As Button
    Friend WithEvents btn_pot_cali_erase As Button
End Class
