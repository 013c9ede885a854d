<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShow1config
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
        Me.Label10 = New System.Windows.Forms.Label
        Me.num_max_speed_value = New System.Windows.Forms.NumericUpDown
        Me.Label8 = New System.Windows.Forms.Label
        Me.num_dec_spd = New System.Windows.Forms.NumericUpDown
        Me.Label9 = New System.Windows.Forms.Label
        Me.num_mov_spd = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.num_accel_spd = New System.Windows.Forms.NumericUpDown
        Me.Label7 = New System.Windows.Forms.Label
        Me.num_dec_deg = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.num_moving_deg = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.num_accel_deg = New System.Windows.Forms.NumericUpDown
        Me.btn_ok = New System.Windows.Forms.Button
        Me.btn_cancel = New System.Windows.Forms.Button
        Me.chk_reverse = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.num_jog_up_spd = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.num_jog_mov_deg = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.num_jog_down_spd = New System.Windows.Forms.NumericUpDown
        Me.Label11 = New System.Windows.Forms.Label
        Me.num_moving_step_deg = New System.Windows.Forms.NumericUpDown
        Me.Label12 = New System.Windows.Forms.Label
        Me.num_ready_deg = New System.Windows.Forms.NumericUpDown
        Me.num_accel_speed_up_time = New System.Windows.Forms.NumericUpDown
        Me.num_accel_speed_down_time = New System.Windows.Forms.NumericUpDown
        Me.num_moving_speed_down_time = New System.Windows.Forms.NumericUpDown
        Me.num_moving_speed_up_time = New System.Windows.Forms.NumericUpDown
        Me.num_dec_speed_down_time = New System.Windows.Forms.NumericUpDown
        Me.Label18 = New System.Windows.Forms.Label
        Me.num_dec_speed_up_time = New System.Windows.Forms.NumericUpDown
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.num_jog_speed_down_time = New System.Windows.Forms.NumericUpDown
        Me.num_jog_speed_up_time = New System.Windows.Forms.NumericUpDown
        Me.Label17 = New System.Windows.Forms.Label
        Me.num_delay_ready = New System.Windows.Forms.NumericUpDown
        Me.Label19 = New System.Windows.Forms.Label
        Me.num_delay_top = New System.Windows.Forms.NumericUpDown
        Me.Label20 = New System.Windows.Forms.Label
        Me.num_delay_sleep = New System.Windows.Forms.NumericUpDown
        Me.Label21 = New System.Windows.Forms.Label
        Me.num_time_max = New System.Windows.Forms.NumericUpDown
        Me.Label22 = New System.Windows.Forms.Label
        Me.num_count_max = New System.Windows.Forms.NumericUpDown
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.num_speed_down_step_deg = New System.Windows.Forms.NumericUpDown
        Me.Label25 = New System.Windows.Forms.Label
        Me.num_speed_up_step_deg = New System.Windows.Forms.NumericUpDown
        Me.Label26 = New System.Windows.Forms.Label
        Me.num_top_margin_deg = New System.Windows.Forms.NumericUpDown
        Me.chk_read_1 = New System.Windows.Forms.CheckBox
        Me.num_read_1_a = New System.Windows.Forms.NumericUpDown
        Me.num_read_1_b = New System.Windows.Forms.NumericUpDown
        Me.num_read_2_b = New System.Windows.Forms.NumericUpDown
        Me.num_read_2_a = New System.Windows.Forms.NumericUpDown
        Me.chk_read_2 = New System.Windows.Forms.CheckBox
        Me.num_read_3_b = New System.Windows.Forms.NumericUpDown
        Me.num_read_3_a = New System.Windows.Forms.NumericUpDown
        Me.chk_read_3 = New System.Windows.Forms.CheckBox
        Me.num_read_4_b = New System.Windows.Forms.NumericUpDown
        Me.num_read_4_a = New System.Windows.Forms.NumericUpDown
        Me.chk_read_4 = New System.Windows.Forms.CheckBox
        Me.num_read_5_b = New System.Windows.Forms.NumericUpDown
        Me.num_read_5_a = New System.Windows.Forms.NumericUpDown
        Me.chk_read_5 = New System.Windows.Forms.CheckBox
        Me.num_display_sec = New System.Windows.Forms.NumericUpDown
        Me.Label27 = New System.Windows.Forms.Label
        CType(Me.num_max_speed_value, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_dec_spd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_mov_spd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_accel_spd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_dec_deg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_moving_deg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_accel_deg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_jog_up_spd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_jog_mov_deg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_jog_down_spd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_moving_step_deg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_ready_deg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_accel_speed_up_time, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_accel_speed_down_time, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_moving_speed_down_time, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_moving_speed_up_time, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_dec_speed_down_time, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_dec_speed_up_time, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_jog_speed_down_time, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_jog_speed_up_time, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_delay_ready, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_delay_top, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_delay_sleep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_time_max, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_count_max, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_speed_down_step_deg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_speed_up_step_deg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_top_margin_deg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_read_1_a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_read_1_b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_read_2_b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_read_2_a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_read_3_b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_read_3_a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_read_4_b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_read_4_a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_read_5_b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_read_5_a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_display_sec, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 250)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(106, 12)
        Me.Label10.TabIndex = 125
        Me.Label10.Text = "Max Speed Value"
        '
        'num_max_speed_value
        '
        Me.num_max_speed_value.Location = New System.Drawing.Point(14, 262)
        Me.num_max_speed_value.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
        Me.num_max_speed_value.Name = "num_max_speed_value"
        Me.num_max_speed_value.Size = New System.Drawing.Size(92, 21)
        Me.num_max_speed_value.TabIndex = 124
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(122, 83)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(67, 12)
        Me.Label8.TabIndex = 121
        Me.Label8.Text = "Dec Spd %"
        '
        'num_dec_spd
        '
        Me.num_dec_spd.Location = New System.Drawing.Point(124, 95)
        Me.num_dec_spd.Name = "num_dec_spd"
        Me.num_dec_spd.Size = New System.Drawing.Size(92, 21)
        Me.num_dec_spd.TabIndex = 120
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(122, 45)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(69, 12)
        Me.Label9.TabIndex = 119
        Me.Label9.Text = "Mov Spd %"
        '
        'num_mov_spd
        '
        Me.num_mov_spd.Location = New System.Drawing.Point(124, 57)
        Me.num_mov_spd.Name = "num_mov_spd"
        Me.num_mov_spd.Size = New System.Drawing.Size(92, 21)
        Me.num_mov_spd.TabIndex = 118
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(122, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 12)
        Me.Label6.TabIndex = 117
        Me.Label6.Text = "Accel Spd %"
        '
        'num_accel_spd
        '
        Me.num_accel_spd.Location = New System.Drawing.Point(124, 21)
        Me.num_accel_spd.Name = "num_accel_spd"
        Me.num_accel_spd.Size = New System.Drawing.Size(92, 21)
        Me.num_accel_spd.TabIndex = 116
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 131)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 12)
        Me.Label7.TabIndex = 115
        Me.Label7.Text = "Dec (deg)"
        '
        'num_dec_deg
        '
        Me.num_dec_deg.Location = New System.Drawing.Point(14, 143)
        Me.num_dec_deg.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.num_dec_deg.Name = "num_dec_deg"
        Me.num_dec_deg.Size = New System.Drawing.Size(92, 21)
        Me.num_dec_deg.TabIndex = 114
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(81, 12)
        Me.Label5.TabIndex = 113
        Me.Label5.Text = "Moving (deg)"
        '
        'num_moving_deg
        '
        Me.num_moving_deg.Location = New System.Drawing.Point(14, 57)
        Me.num_moving_deg.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.num_moving_deg.Name = "num_moving_deg"
        Me.num_moving_deg.Size = New System.Drawing.Size(92, 21)
        Me.num_moving_deg.TabIndex = 112
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 95)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 12)
        Me.Label4.TabIndex = 111
        Me.Label4.Text = "Accel (deg)"
        '
        'num_accel_deg
        '
        Me.num_accel_deg.Location = New System.Drawing.Point(14, 107)
        Me.num_accel_deg.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.num_accel_deg.Name = "num_accel_deg"
        Me.num_accel_deg.Size = New System.Drawing.Size(92, 21)
        Me.num_accel_deg.TabIndex = 110
        '
        'btn_ok
        '
        Me.btn_ok.Location = New System.Drawing.Point(488, 78)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(75, 23)
        Me.btn_ok.TabIndex = 126
        Me.btn_ok.Text = "Ok"
        Me.btn_ok.UseVisualStyleBackColor = True
        '
        'btn_cancel
        '
        Me.btn_cancel.Location = New System.Drawing.Point(488, 116)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_cancel.TabIndex = 127
        Me.btn_cancel.Text = "Cancel"
        Me.btn_cancel.UseVisualStyleBackColor = True
        '
        'chk_reverse
        '
        Me.chk_reverse.AutoSize = True
        Me.chk_reverse.Location = New System.Drawing.Point(494, 157)
        Me.chk_reverse.Name = "chk_reverse"
        Me.chk_reverse.Size = New System.Drawing.Size(70, 16)
        Me.chk_reverse.TabIndex = 128
        Me.chk_reverse.Text = "Reverse"
        Me.chk_reverse.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(122, 250)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 130
        Me.Label1.Text = "Jog Spd %"
        '
        'num_jog_up_spd
        '
        Me.num_jog_up_spd.Location = New System.Drawing.Point(124, 262)
        Me.num_jog_up_spd.Name = "num_jog_up_spd"
        Me.num_jog_up_spd.Size = New System.Drawing.Size(92, 21)
        Me.num_jog_up_spd.TabIndex = 129
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(122, 214)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 12)
        Me.Label2.TabIndex = 132
        Me.Label2.Text = "Jog Mov (deg)"
        '
        'num_jog_mov_deg
        '
        Me.num_jog_mov_deg.Location = New System.Drawing.Point(124, 226)
        Me.num_jog_mov_deg.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.num_jog_mov_deg.Name = "num_jog_mov_deg"
        Me.num_jog_mov_deg.Size = New System.Drawing.Size(92, 21)
        Me.num_jog_mov_deg.TabIndex = 131
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(122, 286)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 12)
        Me.Label3.TabIndex = 134
        Me.Label3.Text = "Jog Down Spd %"
        '
        'num_jog_down_spd
        '
        Me.num_jog_down_spd.Location = New System.Drawing.Point(124, 298)
        Me.num_jog_down_spd.Name = "num_jog_down_spd"
        Me.num_jog_down_spd.Size = New System.Drawing.Size(92, 21)
        Me.num_jog_down_spd.TabIndex = 133
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 214)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(106, 12)
        Me.Label11.TabIndex = 136
        Me.Label11.Text = "MovingStep (deg)"
        '
        'num_moving_step_deg
        '
        Me.num_moving_step_deg.Location = New System.Drawing.Point(14, 226)
        Me.num_moving_step_deg.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.num_moving_step_deg.Name = "num_moving_step_deg"
        Me.num_moving_step_deg.Size = New System.Drawing.Size(92, 21)
        Me.num_moving_step_deg.TabIndex = 135
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 9)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(76, 12)
        Me.Label12.TabIndex = 138
        Me.Label12.Text = "Ready (deg)"
        '
        'num_ready_deg
        '
        Me.num_ready_deg.Location = New System.Drawing.Point(14, 21)
        Me.num_ready_deg.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.num_ready_deg.Name = "num_ready_deg"
        Me.num_ready_deg.Size = New System.Drawing.Size(92, 21)
        Me.num_ready_deg.TabIndex = 137
        '
        'num_accel_speed_up_time
        '
        Me.num_accel_speed_up_time.Location = New System.Drawing.Point(281, 21)
        Me.num_accel_speed_up_time.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.num_accel_speed_up_time.Name = "num_accel_speed_up_time"
        Me.num_accel_speed_up_time.Size = New System.Drawing.Size(92, 21)
        Me.num_accel_speed_up_time.TabIndex = 139
        '
        'num_accel_speed_down_time
        '
        Me.num_accel_speed_down_time.Location = New System.Drawing.Point(379, 21)
        Me.num_accel_speed_down_time.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.num_accel_speed_down_time.Name = "num_accel_speed_down_time"
        Me.num_accel_speed_down_time.Size = New System.Drawing.Size(92, 21)
        Me.num_accel_speed_down_time.TabIndex = 141
        '
        'num_moving_speed_down_time
        '
        Me.num_moving_speed_down_time.Location = New System.Drawing.Point(379, 57)
        Me.num_moving_speed_down_time.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.num_moving_speed_down_time.Name = "num_moving_speed_down_time"
        Me.num_moving_speed_down_time.Size = New System.Drawing.Size(92, 21)
        Me.num_moving_speed_down_time.TabIndex = 145
        '
        'num_moving_speed_up_time
        '
        Me.num_moving_speed_up_time.Location = New System.Drawing.Point(281, 57)
        Me.num_moving_speed_up_time.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.num_moving_speed_up_time.Name = "num_moving_speed_up_time"
        Me.num_moving_speed_up_time.Size = New System.Drawing.Size(92, 21)
        Me.num_moving_speed_up_time.TabIndex = 143
        '
        'num_dec_speed_down_time
        '
        Me.num_dec_speed_down_time.Location = New System.Drawing.Point(379, 95)
        Me.num_dec_speed_down_time.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.num_dec_speed_down_time.Name = "num_dec_speed_down_time"
        Me.num_dec_speed_down_time.Size = New System.Drawing.Size(92, 21)
        Me.num_dec_speed_down_time.TabIndex = 149
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(248, 95)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(27, 12)
        Me.Label18.TabIndex = 148
        Me.Label18.Text = "Dec"
        '
        'num_dec_speed_up_time
        '
        Me.num_dec_speed_up_time.Location = New System.Drawing.Point(281, 95)
        Me.num_dec_speed_up_time.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.num_dec_speed_up_time.Name = "num_dec_speed_up_time"
        Me.num_dec_speed_up_time.Size = New System.Drawing.Size(92, 21)
        Me.num_dec_speed_up_time.TabIndex = 147
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(377, 9)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(142, 12)
        Me.Label14.TabIndex = 142
        Me.Label14.Text = "Speed Down Time (ms)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(279, 9)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(93, 12)
        Me.Label13.TabIndex = 140
        Me.Label13.Text = "Speed Up Time"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(246, 59)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(29, 12)
        Me.Label15.TabIndex = 146
        Me.Label15.Text = "Mov"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(238, 29)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(37, 12)
        Me.Label16.TabIndex = 144
        Me.Label16.Text = "Accel"
        '
        'num_jog_speed_down_time
        '
        Me.num_jog_speed_down_time.Location = New System.Drawing.Point(379, 131)
        Me.num_jog_speed_down_time.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.num_jog_speed_down_time.Name = "num_jog_speed_down_time"
        Me.num_jog_speed_down_time.Size = New System.Drawing.Size(92, 21)
        Me.num_jog_speed_down_time.TabIndex = 151
        '
        'num_jog_speed_up_time
        '
        Me.num_jog_speed_up_time.Location = New System.Drawing.Point(281, 131)
        Me.num_jog_speed_up_time.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.num_jog_speed_up_time.Name = "num_jog_speed_up_time"
        Me.num_jog_speed_up_time.Size = New System.Drawing.Size(92, 21)
        Me.num_jog_speed_up_time.TabIndex = 150
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(248, 131)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(25, 12)
        Me.Label17.TabIndex = 152
        Me.Label17.Text = "Jog"
        '
        'num_delay_ready
        '
        Me.num_delay_ready.Location = New System.Drawing.Point(265, 226)
        Me.num_delay_ready.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.num_delay_ready.Name = "num_delay_ready"
        Me.num_delay_ready.Size = New System.Drawing.Size(92, 21)
        Me.num_delay_ready.TabIndex = 153
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(263, 214)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(112, 12)
        Me.Label19.TabIndex = 154
        Me.Label19.Text = "Delay Ready (sec)"
        '
        'num_delay_top
        '
        Me.num_delay_top.Location = New System.Drawing.Point(265, 262)
        Me.num_delay_top.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.num_delay_top.Name = "num_delay_top"
        Me.num_delay_top.Size = New System.Drawing.Size(92, 21)
        Me.num_delay_top.TabIndex = 155
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(263, 250)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(98, 12)
        Me.Label20.TabIndex = 156
        Me.Label20.Text = "Delay Top (sec)"
        '
        'num_delay_sleep
        '
        Me.num_delay_sleep.Location = New System.Drawing.Point(265, 298)
        Me.num_delay_sleep.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.num_delay_sleep.Name = "num_delay_sleep"
        Me.num_delay_sleep.Size = New System.Drawing.Size(92, 21)
        Me.num_delay_sleep.TabIndex = 157
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(263, 286)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(108, 12)
        Me.Label21.TabIndex = 158
        Me.Label21.Text = "Delay Sleep (sec)"
        '
        'num_time_max
        '
        Me.num_time_max.Location = New System.Drawing.Point(378, 262)
        Me.num_time_max.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.num_time_max.Name = "num_time_max"
        Me.num_time_max.Size = New System.Drawing.Size(92, 21)
        Me.num_time_max.TabIndex = 161
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(376, 250)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(98, 12)
        Me.Label22.TabIndex = 162
        Me.Label22.Text = "Time Max (sec)"
        '
        'num_count_max
        '
        Me.num_count_max.Location = New System.Drawing.Point(378, 226)
        Me.num_count_max.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.num_count_max.Name = "num_count_max"
        Me.num_count_max.Size = New System.Drawing.Size(92, 21)
        Me.num_count_max.TabIndex = 159
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(376, 214)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(67, 12)
        Me.Label23.TabIndex = 160
        Me.Label23.Text = "Count Max"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(122, 169)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(110, 12)
        Me.Label24.TabIndex = 166
        Me.Label24.Text = "Spd Dn Step (deg)"
        '
        'num_speed_down_step_deg
        '
        Me.num_speed_down_step_deg.Location = New System.Drawing.Point(124, 181)
        Me.num_speed_down_step_deg.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.num_speed_down_step_deg.Name = "num_speed_down_step_deg"
        Me.num_speed_down_step_deg.Size = New System.Drawing.Size(92, 21)
        Me.num_speed_down_step_deg.TabIndex = 165
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(122, 133)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(109, 12)
        Me.Label25.TabIndex = 164
        Me.Label25.Text = "Spd Up step (deg)"
        '
        'num_speed_up_step_deg
        '
        Me.num_speed_up_step_deg.Location = New System.Drawing.Point(124, 145)
        Me.num_speed_up_step_deg.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.num_speed_up_step_deg.Name = "num_speed_up_step_deg"
        Me.num_speed_up_step_deg.Size = New System.Drawing.Size(92, 21)
        Me.num_speed_up_step_deg.TabIndex = 163
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(12, 167)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(75, 12)
        Me.Label26.TabIndex = 168
        Me.Label26.Text = "Margin(deg)"
        '
        'num_top_margin_deg
        '
        Me.num_top_margin_deg.Location = New System.Drawing.Point(14, 179)
        Me.num_top_margin_deg.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.num_top_margin_deg.Name = "num_top_margin_deg"
        Me.num_top_margin_deg.Size = New System.Drawing.Size(92, 21)
        Me.num_top_margin_deg.TabIndex = 167
        '
        'chk_read_1
        '
        Me.chk_read_1.AutoSize = True
        Me.chk_read_1.Location = New System.Drawing.Point(575, 25)
        Me.chk_read_1.Name = "chk_read_1"
        Me.chk_read_1.Size = New System.Drawing.Size(63, 16)
        Me.chk_read_1.TabIndex = 169
        Me.chk_read_1.Text = "Read 1"
        Me.chk_read_1.UseVisualStyleBackColor = True
        '
        'num_read_1_a
        '
        Me.num_read_1_a.Location = New System.Drawing.Point(591, 43)
        Me.num_read_1_a.Name = "num_read_1_a"
        Me.num_read_1_a.Size = New System.Drawing.Size(67, 21)
        Me.num_read_1_a.TabIndex = 170
        '
        'num_read_1_b
        '
        Me.num_read_1_b.Location = New System.Drawing.Point(664, 43)
        Me.num_read_1_b.Name = "num_read_1_b"
        Me.num_read_1_b.Size = New System.Drawing.Size(67, 21)
        Me.num_read_1_b.TabIndex = 171
        '
        'num_read_2_b
        '
        Me.num_read_2_b.Location = New System.Drawing.Point(664, 88)
        Me.num_read_2_b.Name = "num_read_2_b"
        Me.num_read_2_b.Size = New System.Drawing.Size(67, 21)
        Me.num_read_2_b.TabIndex = 174
        '
        'num_read_2_a
        '
        Me.num_read_2_a.Location = New System.Drawing.Point(591, 88)
        Me.num_read_2_a.Name = "num_read_2_a"
        Me.num_read_2_a.Size = New System.Drawing.Size(67, 21)
        Me.num_read_2_a.TabIndex = 173
        '
        'chk_read_2
        '
        Me.chk_read_2.AutoSize = True
        Me.chk_read_2.Location = New System.Drawing.Point(575, 70)
        Me.chk_read_2.Name = "chk_read_2"
        Me.chk_read_2.Size = New System.Drawing.Size(63, 16)
        Me.chk_read_2.TabIndex = 172
        Me.chk_read_2.Text = "Read 2"
        Me.chk_read_2.UseVisualStyleBackColor = True
        '
        'num_read_3_b
        '
        Me.num_read_3_b.Location = New System.Drawing.Point(664, 138)
        Me.num_read_3_b.Name = "num_read_3_b"
        Me.num_read_3_b.Size = New System.Drawing.Size(67, 21)
        Me.num_read_3_b.TabIndex = 177
        '
        'num_read_3_a
        '
        Me.num_read_3_a.Location = New System.Drawing.Point(591, 138)
        Me.num_read_3_a.Name = "num_read_3_a"
        Me.num_read_3_a.Size = New System.Drawing.Size(67, 21)
        Me.num_read_3_a.TabIndex = 176
        '
        'chk_read_3
        '
        Me.chk_read_3.AutoSize = True
        Me.chk_read_3.Location = New System.Drawing.Point(575, 120)
        Me.chk_read_3.Name = "chk_read_3"
        Me.chk_read_3.Size = New System.Drawing.Size(63, 16)
        Me.chk_read_3.TabIndex = 175
        Me.chk_read_3.Text = "Read 3"
        Me.chk_read_3.UseVisualStyleBackColor = True
        '
        'num_read_4_b
        '
        Me.num_read_4_b.Location = New System.Drawing.Point(664, 183)
        Me.num_read_4_b.Name = "num_read_4_b"
        Me.num_read_4_b.Size = New System.Drawing.Size(67, 21)
        Me.num_read_4_b.TabIndex = 180
        '
        'num_read_4_a
        '
        Me.num_read_4_a.Location = New System.Drawing.Point(591, 183)
        Me.num_read_4_a.Name = "num_read_4_a"
        Me.num_read_4_a.Size = New System.Drawing.Size(67, 21)
        Me.num_read_4_a.TabIndex = 179
        '
        'chk_read_4
        '
        Me.chk_read_4.AutoSize = True
        Me.chk_read_4.Location = New System.Drawing.Point(575, 165)
        Me.chk_read_4.Name = "chk_read_4"
        Me.chk_read_4.Size = New System.Drawing.Size(63, 16)
        Me.chk_read_4.TabIndex = 178
        Me.chk_read_4.Text = "Read 4"
        Me.chk_read_4.UseVisualStyleBackColor = True
        '
        'num_read_5_b
        '
        Me.num_read_5_b.Location = New System.Drawing.Point(664, 231)
        Me.num_read_5_b.Name = "num_read_5_b"
        Me.num_read_5_b.Size = New System.Drawing.Size(67, 21)
        Me.num_read_5_b.TabIndex = 183
        '
        'num_read_5_a
        '
        Me.num_read_5_a.Location = New System.Drawing.Point(591, 231)
        Me.num_read_5_a.Name = "num_read_5_a"
        Me.num_read_5_a.Size = New System.Drawing.Size(67, 21)
        Me.num_read_5_a.TabIndex = 182
        '
        'chk_read_5
        '
        Me.chk_read_5.AutoSize = True
        Me.chk_read_5.Location = New System.Drawing.Point(575, 213)
        Me.chk_read_5.Name = "chk_read_5"
        Me.chk_read_5.Size = New System.Drawing.Size(63, 16)
        Me.chk_read_5.TabIndex = 181
        Me.chk_read_5.Text = "Read 5"
        Me.chk_read_5.UseVisualStyleBackColor = True
        '
        'num_display_sec
        '
        Me.num_display_sec.Location = New System.Drawing.Point(379, 298)
        Me.num_display_sec.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.num_display_sec.Name = "num_display_sec"
        Me.num_display_sec.Size = New System.Drawing.Size(92, 21)
        Me.num_display_sec.TabIndex = 184
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(377, 286)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(82, 12)
        Me.Label27.TabIndex = 185
        Me.Label27.Text = "Display (sec)"
        '
        'frmShow1config
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(763, 334)
        Me.Controls.Add(Me.num_display_sec)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.num_read_5_b)
        Me.Controls.Add(Me.num_read_5_a)
        Me.Controls.Add(Me.chk_read_5)
        Me.Controls.Add(Me.num_read_4_b)
        Me.Controls.Add(Me.num_read_4_a)
        Me.Controls.Add(Me.chk_read_4)
        Me.Controls.Add(Me.num_read_3_b)
        Me.Controls.Add(Me.num_read_3_a)
        Me.Controls.Add(Me.chk_read_3)
        Me.Controls.Add(Me.num_read_2_b)
        Me.Controls.Add(Me.num_read_2_a)
        Me.Controls.Add(Me.chk_read_2)
        Me.Controls.Add(Me.num_read_1_b)
        Me.Controls.Add(Me.num_read_1_a)
        Me.Controls.Add(Me.chk_read_1)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.num_top_margin_deg)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.num_speed_down_step_deg)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.num_speed_up_step_deg)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.num_time_max)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.num_count_max)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.num_delay_sleep)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.num_delay_top)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.num_delay_ready)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.num_jog_speed_down_time)
        Me.Controls.Add(Me.num_jog_speed_up_time)
        Me.Controls.Add(Me.num_dec_speed_down_time)
        Me.Controls.Add(Me.num_dec_speed_up_time)
        Me.Controls.Add(Me.num_moving_speed_down_time)
        Me.Controls.Add(Me.num_moving_speed_up_time)
        Me.Controls.Add(Me.num_accel_speed_down_time)
        Me.Controls.Add(Me.num_accel_speed_up_time)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.num_max_speed_value)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.num_ready_deg)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.num_moving_step_deg)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.num_jog_down_spd)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.num_jog_mov_deg)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.num_jog_up_spd)
        Me.Controls.Add(Me.chk_reverse)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.num_dec_spd)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.num_mov_spd)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.num_accel_spd)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.num_dec_deg)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.num_moving_deg)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.num_accel_deg)
        Me.Name = "frmShow1config"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmShow1config"
        CType(Me.num_max_speed_value, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_dec_spd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_mov_spd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_accel_spd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_dec_deg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_moving_deg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_accel_deg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_jog_up_spd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_jog_mov_deg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_jog_down_spd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_moving_step_deg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_ready_deg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_accel_speed_up_time, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_accel_speed_down_time, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_moving_speed_down_time, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_moving_speed_up_time, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_dec_speed_down_time, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_dec_speed_up_time, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_jog_speed_down_time, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_jog_speed_up_time, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_delay_ready, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_delay_top, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_delay_sleep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_time_max, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_count_max, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_speed_down_step_deg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_speed_up_step_deg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_top_margin_deg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_read_1_a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_read_1_b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_read_2_b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_read_2_a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_read_3_b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_read_3_a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_read_4_b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_read_4_a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_read_5_b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_read_5_a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_display_sec, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents num_max_speed_value As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents num_dec_spd As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents num_mov_spd As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents num_accel_spd As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents num_dec_deg As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents num_moving_deg As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents num_accel_deg As System.Windows.Forms.NumericUpDown
    Friend WithEvents btn_ok As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
    Friend WithEvents chk_reverse As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents num_jog_up_spd As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents num_jog_mov_deg As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents num_jog_down_spd As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents num_moving_step_deg As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents num_ready_deg As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_accel_speed_up_time As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_accel_speed_down_time As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_moving_speed_down_time As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_moving_speed_up_time As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_dec_speed_down_time As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents num_dec_speed_up_time As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents num_jog_speed_down_time As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_jog_speed_up_time As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents num_delay_ready As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents num_delay_top As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents num_delay_sleep As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents num_time_max As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents num_count_max As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents num_speed_down_step_deg As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents num_speed_up_step_deg As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents num_top_margin_deg As System.Windows.Forms.NumericUpDown
    Friend WithEvents chk_read_1 As System.Windows.Forms.CheckBox
    Friend WithEvents num_read_1_a As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_read_1_b As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_read_2_b As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_read_2_a As System.Windows.Forms.NumericUpDown
    Friend WithEvents chk_read_2 As System.Windows.Forms.CheckBox
    Friend WithEvents num_read_3_b As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_read_3_a As System.Windows.Forms.NumericUpDown
    Friend WithEvents chk_read_3 As System.Windows.Forms.CheckBox
    Friend WithEvents num_read_4_b As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_read_4_a As System.Windows.Forms.NumericUpDown
    Friend WithEvents chk_read_4 As System.Windows.Forms.CheckBox
    Friend WithEvents num_read_5_b As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_read_5_a As System.Windows.Forms.NumericUpDown
    Friend WithEvents chk_read_5 As System.Windows.Forms.CheckBox
    Friend WithEvents num_display_sec As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label27 As System.Windows.Forms.Label
End Class
