<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShow1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cb_protocol = New System.Windows.Forms.ComboBox()
        Me.num_servo_id = New System.Windows.Forms.NumericUpDown()
        Me.num_node_id = New System.Windows.Forms.NumericUpDown()
        Me.btn_start = New System.Windows.Forms.Button()
        Me.btn_stop = New System.Windows.Forms.Button()
        Me.num_echo = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.num_position_now = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.num_motor_temper = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.num_mcu_temper = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.num_current = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.num_voltage = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.num_output_rate = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.num_speed = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.num_cmd_target_position = New System.Windows.Forms.NumericUpDown()
        Me.btn_config = New System.Windows.Forms.Button()
        Me.btn_jog_down = New System.Windows.Forms.Button()
        Me.btn_jog_up = New System.Windows.Forms.Button()
        Me.btn_zero = New System.Windows.Forms.Button()
        Me.chk_enable_zero = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txt_running_time = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.num_cmd_target_speed = New System.Windows.Forms.NumericUpDown()
        Me.txt_cycle = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btn_top = New System.Windows.Forms.Button()
        Me.btn_bottom = New System.Windows.Forms.Button()
        Me.timer_update = New System.Windows.Forms.Timer(Me.components)
        Me.lbl_zero_ok = New System.Windows.Forms.Label()
        Me.lbl_running = New System.Windows.Forms.Label()
        Me.lbl_stop = New System.Windows.Forms.Label()
        Me.lbl_run_status = New System.Windows.Forms.Label()
        Me.chart_1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.timer_graph = New System.Windows.Forms.Timer(Me.components)
        Me.timer_read = New System.Windows.Forms.Timer(Me.components)
        CType(Me.num_servo_id, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_node_id, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_echo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_position_now, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_motor_temper, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_mcu_temper, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_current, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_voltage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_output_rate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_speed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_cmd_target_position, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_cmd_target_speed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chart_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(106, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 12)
        Me.Label3.TabIndex = 91
        Me.Label3.Text = "Servo ID"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(89, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 12)
        Me.Label2.TabIndex = 90
        Me.Label2.Text = "Node ID"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 12)
        Me.Label1.TabIndex = 89
        Me.Label1.Text = "Protocol"
        '
        'cb_protocol
        '
        Me.cb_protocol.FormattingEnabled = True
        Me.cb_protocol.Items.AddRange(New Object() {"CAN 2.0A", "CAN 2.0B", "DroneCAN"})
        Me.cb_protocol.Location = New System.Drawing.Point(14, 24)
        Me.cb_protocol.Name = "cb_protocol"
        Me.cb_protocol.Size = New System.Drawing.Size(86, 20)
        Me.cb_protocol.TabIndex = 88
        Me.cb_protocol.Text = "CAN 2.0A"
        '
        'num_servo_id
        '
        Me.num_servo_id.Location = New System.Drawing.Point(106, 24)
        Me.num_servo_id.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.num_servo_id.Name = "num_servo_id"
        Me.num_servo_id.Size = New System.Drawing.Size(58, 21)
        Me.num_servo_id.TabIndex = 87
        '
        'num_node_id
        '
        Me.num_node_id.Location = New System.Drawing.Point(91, 62)
        Me.num_node_id.Maximum = New Decimal(New Integer() {536870912, 0, 0, 0})
        Me.num_node_id.Name = "num_node_id"
        Me.num_node_id.Size = New System.Drawing.Size(73, 21)
        Me.num_node_id.TabIndex = 86
        '
        'btn_start
        '
        Me.btn_start.Location = New System.Drawing.Point(251, 9)
        Me.btn_start.Name = "btn_start"
        Me.btn_start.Size = New System.Drawing.Size(75, 30)
        Me.btn_start.TabIndex = 92
        Me.btn_start.Text = "Start"
        Me.btn_start.UseVisualStyleBackColor = True
        '
        'btn_stop
        '
        Me.btn_stop.Location = New System.Drawing.Point(251, 45)
        Me.btn_stop.Name = "btn_stop"
        Me.btn_stop.Size = New System.Drawing.Size(75, 30)
        Me.btn_stop.TabIndex = 93
        Me.btn_stop.Text = "Stop"
        Me.btn_stop.UseVisualStyleBackColor = True
        '
        'num_echo
        '
        Me.num_echo.Location = New System.Drawing.Point(18, 62)
        Me.num_echo.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_echo.Minimum = New Decimal(New Integer() {65535, 0, 0, -2147483648})
        Me.num_echo.Name = "num_echo"
        Me.num_echo.Size = New System.Drawing.Size(67, 21)
        Me.num_echo.TabIndex = 94
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 12)
        Me.Label4.TabIndex = 95
        Me.Label4.Text = "Status"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 111)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 12)
        Me.Label5.TabIndex = 97
        Me.Label5.Text = "Position"
        '
        'num_position_now
        '
        Me.num_position_now.DecimalPlaces = 3
        Me.num_position_now.Location = New System.Drawing.Point(12, 123)
        Me.num_position_now.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.num_position_now.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.num_position_now.Name = "num_position_now"
        Me.num_position_now.Size = New System.Drawing.Size(92, 21)
        Me.num_position_now.TabIndex = 96
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 185)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 12)
        Me.Label6.TabIndex = 101
        Me.Label6.Text = "Motor Temper."
        '
        'num_motor_temper
        '
        Me.num_motor_temper.DecimalPlaces = 1
        Me.num_motor_temper.Location = New System.Drawing.Point(12, 197)
        Me.num_motor_temper.Maximum = New Decimal(New Integer() {666666, 0, 0, 0})
        Me.num_motor_temper.Minimum = New Decimal(New Integer() {666666, 0, 0, -2147483648})
        Me.num_motor_temper.Name = "num_motor_temper"
        Me.num_motor_temper.Size = New System.Drawing.Size(92, 21)
        Me.num_motor_temper.TabIndex = 100
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 147)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 12)
        Me.Label7.TabIndex = 99
        Me.Label7.Text = "MCU Temper."
        '
        'num_mcu_temper
        '
        Me.num_mcu_temper.Location = New System.Drawing.Point(12, 159)
        Me.num_mcu_temper.Maximum = New Decimal(New Integer() {66666, 0, 0, 0})
        Me.num_mcu_temper.Minimum = New Decimal(New Integer() {66666, 0, 0, -2147483648})
        Me.num_mcu_temper.Name = "num_mcu_temper"
        Me.num_mcu_temper.Size = New System.Drawing.Size(92, 21)
        Me.num_mcu_temper.TabIndex = 98
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 259)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(68, 12)
        Me.Label8.TabIndex = 105
        Me.Label8.Text = "Current (A)"
        '
        'num_current
        '
        Me.num_current.DecimalPlaces = 2
        Me.num_current.Location = New System.Drawing.Point(12, 271)
        Me.num_current.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.num_current.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.num_current.Name = "num_current"
        Me.num_current.Size = New System.Drawing.Size(92, 21)
        Me.num_current.TabIndex = 104
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 221)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(69, 12)
        Me.Label9.TabIndex = 103
        Me.Label9.Text = "Voltage (V)"
        '
        'num_voltage
        '
        Me.num_voltage.DecimalPlaces = 2
        Me.num_voltage.Location = New System.Drawing.Point(12, 233)
        Me.num_voltage.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.num_voltage.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.num_voltage.Name = "num_voltage"
        Me.num_voltage.Size = New System.Drawing.Size(92, 21)
        Me.num_voltage.TabIndex = 102
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 333)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 12)
        Me.Label10.TabIndex = 109
        Me.Label10.Text = "Power (%)"
        '
        'num_output_rate
        '
        Me.num_output_rate.Location = New System.Drawing.Point(12, 345)
        Me.num_output_rate.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.num_output_rate.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.num_output_rate.Name = "num_output_rate"
        Me.num_output_rate.Size = New System.Drawing.Size(92, 21)
        Me.num_output_rate.TabIndex = 108
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 295)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(41, 12)
        Me.Label11.TabIndex = 107
        Me.Label11.Text = "Speed"
        '
        'num_speed
        '
        Me.num_speed.Location = New System.Drawing.Point(12, 307)
        Me.num_speed.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.num_speed.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.num_speed.Name = "num_speed"
        Me.num_speed.Size = New System.Drawing.Size(92, 21)
        Me.num_speed.TabIndex = 106
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(492, 4)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(80, 12)
        Me.Label14.TabIndex = 115
        Me.Label14.Text = "Target: (deg)"
        '
        'num_cmd_target_position
        '
        Me.num_cmd_target_position.DecimalPlaces = 3
        Me.num_cmd_target_position.Location = New System.Drawing.Point(494, 16)
        Me.num_cmd_target_position.Maximum = New Decimal(New Integer() {3600000, 0, 0, 0})
        Me.num_cmd_target_position.Minimum = New Decimal(New Integer() {3600000, 0, 0, -2147483648})
        Me.num_cmd_target_position.Name = "num_cmd_target_position"
        Me.num_cmd_target_position.Size = New System.Drawing.Size(92, 21)
        Me.num_cmd_target_position.TabIndex = 114
        '
        'btn_config
        '
        Me.btn_config.Location = New System.Drawing.Point(170, 9)
        Me.btn_config.Name = "btn_config"
        Me.btn_config.Size = New System.Drawing.Size(75, 30)
        Me.btn_config.TabIndex = 116
        Me.btn_config.Text = "Config"
        Me.btn_config.UseVisualStyleBackColor = True
        '
        'btn_jog_down
        '
        Me.btn_jog_down.Location = New System.Drawing.Point(332, 45)
        Me.btn_jog_down.Name = "btn_jog_down"
        Me.btn_jog_down.Size = New System.Drawing.Size(75, 30)
        Me.btn_jog_down.TabIndex = 118
        Me.btn_jog_down.Text = "Jog Down"
        Me.btn_jog_down.UseVisualStyleBackColor = True
        '
        'btn_jog_up
        '
        Me.btn_jog_up.Location = New System.Drawing.Point(332, 9)
        Me.btn_jog_up.Name = "btn_jog_up"
        Me.btn_jog_up.Size = New System.Drawing.Size(75, 30)
        Me.btn_jog_up.TabIndex = 117
        Me.btn_jog_up.Text = "Jog Up"
        Me.btn_jog_up.UseVisualStyleBackColor = True
        '
        'btn_zero
        '
        Me.btn_zero.Location = New System.Drawing.Point(170, 45)
        Me.btn_zero.Name = "btn_zero"
        Me.btn_zero.Size = New System.Drawing.Size(75, 30)
        Me.btn_zero.TabIndex = 119
        Me.btn_zero.Text = "Zero"
        Me.btn_zero.UseVisualStyleBackColor = True
        '
        'chk_enable_zero
        '
        Me.chk_enable_zero.AutoSize = True
        Me.chk_enable_zero.Location = New System.Drawing.Point(170, 81)
        Me.chk_enable_zero.Name = "chk_enable_zero"
        Me.chk_enable_zero.Size = New System.Drawing.Size(93, 16)
        Me.chk_enable_zero.TabIndex = 120
        Me.chk_enable_zero.Text = "Enable Zero"
        Me.chk_enable_zero.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(590, 4)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(110, 12)
        Me.Label12.TabIndex = 122
        Me.Label12.Text = "Time (HH:MM:SS)"
        '
        'txt_running_time
        '
        Me.txt_running_time.Location = New System.Drawing.Point(592, 16)
        Me.txt_running_time.Name = "txt_running_time"
        Me.txt_running_time.Size = New System.Drawing.Size(100, 21)
        Me.txt_running_time.TabIndex = 123
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(492, 40)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(59, 12)
        Me.Label13.TabIndex = 125
        Me.Label13.Text = "Speed: %"
        '
        'num_cmd_target_speed
        '
        Me.num_cmd_target_speed.Location = New System.Drawing.Point(494, 52)
        Me.num_cmd_target_speed.Maximum = New Decimal(New Integer() {666666, 0, 0, 0})
        Me.num_cmd_target_speed.Minimum = New Decimal(New Integer() {666666, 0, 0, -2147483648})
        Me.num_cmd_target_speed.Name = "num_cmd_target_speed"
        Me.num_cmd_target_speed.Size = New System.Drawing.Size(92, 21)
        Me.num_cmd_target_speed.TabIndex = 124
        '
        'txt_cycle
        '
        Me.txt_cycle.Location = New System.Drawing.Point(592, 51)
        Me.txt_cycle.Name = "txt_cycle"
        Me.txt_cycle.Size = New System.Drawing.Size(100, 21)
        Me.txt_cycle.TabIndex = 127
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(590, 39)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(42, 12)
        Me.Label15.TabIndex = 126
        Me.Label15.Text = "Cycle:"
        '
        'btn_top
        '
        Me.btn_top.Location = New System.Drawing.Point(413, 9)
        Me.btn_top.Name = "btn_top"
        Me.btn_top.Size = New System.Drawing.Size(75, 30)
        Me.btn_top.TabIndex = 130
        Me.btn_top.Text = "Top"
        Me.btn_top.UseVisualStyleBackColor = True
        '
        'btn_bottom
        '
        Me.btn_bottom.Location = New System.Drawing.Point(413, 45)
        Me.btn_bottom.Name = "btn_bottom"
        Me.btn_bottom.Size = New System.Drawing.Size(75, 30)
        Me.btn_bottom.TabIndex = 131
        Me.btn_bottom.Text = "Bottom"
        Me.btn_bottom.UseVisualStyleBackColor = True
        '
        'timer_update
        '
        Me.timer_update.Interval = 1
        '
        'lbl_zero_ok
        '
        Me.lbl_zero_ok.AutoSize = True
        Me.lbl_zero_ok.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lbl_zero_ok.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_zero_ok.ForeColor = System.Drawing.Color.White
        Me.lbl_zero_ok.Location = New System.Drawing.Point(269, 81)
        Me.lbl_zero_ok.Name = "lbl_zero_ok"
        Me.lbl_zero_ok.Size = New System.Drawing.Size(67, 29)
        Me.lbl_zero_ok.TabIndex = 132
        Me.lbl_zero_ok.Text = "Zero"
        '
        'lbl_running
        '
        Me.lbl_running.AutoSize = True
        Me.lbl_running.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lbl_running.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_running.ForeColor = System.Drawing.Color.White
        Me.lbl_running.Location = New System.Drawing.Point(342, 81)
        Me.lbl_running.Name = "lbl_running"
        Me.lbl_running.Size = New System.Drawing.Size(111, 29)
        Me.lbl_running.TabIndex = 133
        Me.lbl_running.Text = "Running"
        '
        'lbl_stop
        '
        Me.lbl_stop.BackColor = System.Drawing.Color.Red
        Me.lbl_stop.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_stop.ForeColor = System.Drawing.Color.White
        Me.lbl_stop.Location = New System.Drawing.Point(251, 9)
        Me.lbl_stop.Name = "lbl_stop"
        Me.lbl_stop.Size = New System.Drawing.Size(75, 50)
        Me.lbl_stop.TabIndex = 134
        Me.lbl_stop.Text = "Stop"
        Me.lbl_stop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_run_status
        '
        Me.lbl_run_status.AutoSize = True
        Me.lbl_run_status.BackColor = System.Drawing.Color.Blue
        Me.lbl_run_status.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_run_status.ForeColor = System.Drawing.Color.White
        Me.lbl_run_status.Location = New System.Drawing.Point(459, 81)
        Me.lbl_run_status.Name = "lbl_run_status"
        Me.lbl_run_status.Size = New System.Drawing.Size(116, 29)
        Me.lbl_run_status.TabIndex = 135
        Me.lbl_run_status.Text = "Status!!!"
        '
        'chart_1
        '
        ChartArea1.Name = "ChartArea1"
        Me.chart_1.ChartAreas.Add(ChartArea1)
        Me.chart_1.Location = New System.Drawing.Point(110, 109)
        Me.chart_1.Name = "chart_1"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastPoint
        Series1.Name = "Series1"
        Me.chart_1.Series.Add(Series1)
        Me.chart_1.Size = New System.Drawing.Size(590, 281)
        Me.chart_1.TabIndex = 136
        Me.chart_1.Text = "Chart1"
        '
        'timer_graph
        '
        Me.timer_graph.Interval = 1000
        '
        'frmShow1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(733, 406)
        Me.Controls.Add(Me.chart_1)
        Me.Controls.Add(Me.lbl_stop)
        Me.Controls.Add(Me.lbl_run_status)
        Me.Controls.Add(Me.lbl_running)
        Me.Controls.Add(Me.lbl_zero_ok)
        Me.Controls.Add(Me.btn_bottom)
        Me.Controls.Add(Me.btn_top)
        Me.Controls.Add(Me.txt_cycle)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.num_cmd_target_speed)
        Me.Controls.Add(Me.txt_running_time)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.chk_enable_zero)
        Me.Controls.Add(Me.btn_zero)
        Me.Controls.Add(Me.btn_jog_down)
        Me.Controls.Add(Me.btn_jog_up)
        Me.Controls.Add(Me.btn_config)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.num_cmd_target_position)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.num_output_rate)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.num_speed)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.num_current)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.num_voltage)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.num_motor_temper)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.num_mcu_temper)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.num_position_now)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.num_echo)
        Me.Controls.Add(Me.btn_start)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cb_protocol)
        Me.Controls.Add(Me.num_servo_id)
        Me.Controls.Add(Me.num_node_id)
        Me.Controls.Add(Me.btn_stop)
        Me.Name = "frmShow1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Show 1"
        CType(Me.num_servo_id, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_node_id, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_echo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_position_now, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_motor_temper, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_mcu_temper, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_current, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_voltage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_output_rate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_speed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_cmd_target_position, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_cmd_target_speed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chart_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cb_protocol As System.Windows.Forms.ComboBox
    Friend WithEvents num_servo_id As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_node_id As System.Windows.Forms.NumericUpDown
    Friend WithEvents btn_start As System.Windows.Forms.Button
    Friend WithEvents btn_stop As System.Windows.Forms.Button
    Friend WithEvents num_echo As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents num_position_now As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents num_motor_temper As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents num_mcu_temper As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents num_current As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents num_voltage As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents num_output_rate As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents num_speed As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents num_cmd_target_position As System.Windows.Forms.NumericUpDown
    Friend WithEvents btn_config As System.Windows.Forms.Button
    Friend WithEvents btn_jog_down As System.Windows.Forms.Button
    Friend WithEvents btn_jog_up As System.Windows.Forms.Button
    Friend WithEvents btn_zero As System.Windows.Forms.Button
    Friend WithEvents chk_enable_zero As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txt_running_time As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents num_cmd_target_speed As System.Windows.Forms.NumericUpDown
    Friend WithEvents txt_cycle As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btn_top As System.Windows.Forms.Button
    Friend WithEvents btn_bottom As System.Windows.Forms.Button
    Friend WithEvents timer_update As System.Windows.Forms.Timer
    Friend WithEvents lbl_zero_ok As System.Windows.Forms.Label
    Friend WithEvents lbl_running As System.Windows.Forms.Label
    Friend WithEvents lbl_stop As System.Windows.Forms.Label
    Friend WithEvents lbl_run_status As System.Windows.Forms.Label
    Friend WithEvents chart_1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents timer_graph As System.Windows.Forms.Timer
    Friend WithEvents timer_read As System.Windows.Forms.Timer
End Class
