<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLCDP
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
        Me.btn_load_p_file = New System.Windows.Forms.Button()
        Me.lbl_model = New System.Windows.Forms.Label()
        Me.num_model = New System.Windows.Forms.NumericUpDown()
        Me.num_config = New System.Windows.Forms.NumericUpDown()
        Me.lbl_config = New System.Windows.Forms.Label()
        Me.chk_config_b0_reverse = New System.Windows.Forms.CheckBox()
        Me.chk_config_b1_clear_integral_in_deadband = New System.Windows.Forms.CheckBox()
        Me.chk_config_b2_output_zero_in_deadband = New System.Windows.Forms.CheckBox()
        Me.chk_config_b3_side_func = New System.Windows.Forms.CheckBox()
        Me.num_deadband = New System.Windows.Forms.NumericUpDown()
        Me.lbl_deadband = New System.Windows.Forms.Label()
        Me.num_mid = New System.Windows.Forms.NumericUpDown()
        Me.lbl_mid = New System.Windows.Forms.Label()
        Me.num_min = New System.Windows.Forms.NumericUpDown()
        Me.lbl_min = New System.Windows.Forms.Label()
        Me.num_max = New System.Windows.Forms.NumericUpDown()
        Me.lbl_max = New System.Windows.Forms.Label()
        Me.num_pwm_min = New System.Windows.Forms.NumericUpDown()
        Me.lbl_pwm_min = New System.Windows.Forms.Label()
        Me.num_p_gain = New System.Windows.Forms.NumericUpDown()
        Me.lbl_p_gain = New System.Windows.Forms.Label()
        Me.num_i_gain = New System.Windows.Forms.NumericUpDown()
        Me.lbl_i_gain = New System.Windows.Forms.Label()
        Me.num_d_gain = New System.Windows.Forms.NumericUpDown()
        Me.lbl_d_gain = New System.Windows.Forms.Label()
        Me.num_c_gain = New System.Windows.Forms.NumericUpDown()
        Me.lbl_c_gain = New System.Windows.Forms.Label()
        Me.num_i_max = New System.Windows.Forms.NumericUpDown()
        Me.lbl_i_max = New System.Windows.Forms.Label()
        Me.chk_config_b4 = New System.Windows.Forms.CheckBox()
        Me.chk_config_b5 = New System.Windows.Forms.CheckBox()
        Me.chk_config_b6 = New System.Windows.Forms.CheckBox()
        Me.chk_config_b7 = New System.Windows.Forms.CheckBox()
        Me.chk_config_b11 = New System.Windows.Forms.CheckBox()
        Me.chk_config_b10 = New System.Windows.Forms.CheckBox()
        Me.chk_config_b9 = New System.Windows.Forms.CheckBox()
        Me.chk_config_b8 = New System.Windows.Forms.CheckBox()
        Me.chk_config_b15 = New System.Windows.Forms.CheckBox()
        Me.chk_config_b14 = New System.Windows.Forms.CheckBox()
        Me.chk_config_b13 = New System.Windows.Forms.CheckBox()
        Me.chk_config_b12 = New System.Windows.Forms.CheckBox()
        Me.btn_send_p_param = New System.Windows.Forms.Button()
        Me.openfile_load_p_file = New System.Windows.Forms.OpenFileDialog()
        Me.num_power_zone = New System.Windows.Forms.NumericUpDown()
        Me.lbl_power_zone = New System.Windows.Forms.Label()
        Me.btn_close = New System.Windows.Forms.Button()
        CType(Me.num_model, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_config, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_deadband, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_mid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_min, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_max, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_pwm_min, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_p_gain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_i_gain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_d_gain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_c_gain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_i_max, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_power_zone, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_load_p_file
        '
        Me.btn_load_p_file.Location = New System.Drawing.Point(12, 12)
        Me.btn_load_p_file.Name = "btn_load_p_file"
        Me.btn_load_p_file.Size = New System.Drawing.Size(93, 53)
        Me.btn_load_p_file.TabIndex = 0
        Me.btn_load_p_file.Text = "Load P file"
        Me.btn_load_p_file.UseVisualStyleBackColor = True
        '
        'lbl_model
        '
        Me.lbl_model.AutoSize = True
        Me.lbl_model.Location = New System.Drawing.Point(126, 12)
        Me.lbl_model.Name = "lbl_model"
        Me.lbl_model.Size = New System.Drawing.Size(47, 15)
        Me.lbl_model.TabIndex = 1
        Me.lbl_model.Text = "Model"
        '
        'num_model
        '
        Me.num_model.Location = New System.Drawing.Point(129, 30)
        Me.num_model.Maximum = New Decimal(New Integer() {-1, 0, 0, 0})
        Me.num_model.Name = "num_model"
        Me.num_model.Size = New System.Drawing.Size(140, 25)
        Me.num_model.TabIndex = 2
        Me.num_model.Value = New Decimal(New Integer() {-1, 0, 0, 0})
        '
        'num_config
        '
        Me.num_config.Location = New System.Drawing.Point(129, 76)
        Me.num_config.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_config.Name = "num_config"
        Me.num_config.Size = New System.Drawing.Size(83, 25)
        Me.num_config.TabIndex = 4
        Me.num_config.Value = New Decimal(New Integer() {65535, 0, 0, 0})
        '
        'lbl_config
        '
        Me.lbl_config.AutoSize = True
        Me.lbl_config.Location = New System.Drawing.Point(126, 58)
        Me.lbl_config.Name = "lbl_config"
        Me.lbl_config.Size = New System.Drawing.Size(49, 15)
        Me.lbl_config.TabIndex = 3
        Me.lbl_config.Text = "Config"
        '
        'chk_config_b0_reverse
        '
        Me.chk_config_b0_reverse.AutoSize = True
        Me.chk_config_b0_reverse.Location = New System.Drawing.Point(240, 76)
        Me.chk_config_b0_reverse.Name = "chk_config_b0_reverse"
        Me.chk_config_b0_reverse.Size = New System.Drawing.Size(83, 19)
        Me.chk_config_b0_reverse.TabIndex = 5
        Me.chk_config_b0_reverse.Tag = "0"
        Me.chk_config_b0_reverse.Text = "Reverse"
        Me.chk_config_b0_reverse.UseVisualStyleBackColor = True
        '
        'chk_config_b1_clear_integral_in_deadband
        '
        Me.chk_config_b1_clear_integral_in_deadband.AutoSize = True
        Me.chk_config_b1_clear_integral_in_deadband.Location = New System.Drawing.Point(240, 101)
        Me.chk_config_b1_clear_integral_in_deadband.Name = "chk_config_b1_clear_integral_in_deadband"
        Me.chk_config_b1_clear_integral_in_deadband.Size = New System.Drawing.Size(185, 19)
        Me.chk_config_b1_clear_integral_in_deadband.TabIndex = 6
        Me.chk_config_b1_clear_integral_in_deadband.Tag = "1"
        Me.chk_config_b1_clear_integral_in_deadband.Text = "ClearIntegralInDeadband"
        Me.chk_config_b1_clear_integral_in_deadband.UseVisualStyleBackColor = True
        '
        'chk_config_b2_output_zero_in_deadband
        '
        Me.chk_config_b2_output_zero_in_deadband.AutoSize = True
        Me.chk_config_b2_output_zero_in_deadband.Location = New System.Drawing.Point(240, 126)
        Me.chk_config_b2_output_zero_in_deadband.Name = "chk_config_b2_output_zero_in_deadband"
        Me.chk_config_b2_output_zero_in_deadband.Size = New System.Drawing.Size(180, 19)
        Me.chk_config_b2_output_zero_in_deadband.TabIndex = 7
        Me.chk_config_b2_output_zero_in_deadband.Tag = "2"
        Me.chk_config_b2_output_zero_in_deadband.Text = "OutputZeroInDeadband"
        Me.chk_config_b2_output_zero_in_deadband.UseVisualStyleBackColor = True
        '
        'chk_config_b3_side_func
        '
        Me.chk_config_b3_side_func.AutoSize = True
        Me.chk_config_b3_side_func.Location = New System.Drawing.Point(240, 151)
        Me.chk_config_b3_side_func.Name = "chk_config_b3_side_func"
        Me.chk_config_b3_side_func.Size = New System.Drawing.Size(90, 19)
        Me.chk_config_b3_side_func.TabIndex = 8
        Me.chk_config_b3_side_func.Tag = "3"
        Me.chk_config_b3_side_func.Text = "SideFunc"
        Me.chk_config_b3_side_func.UseVisualStyleBackColor = True
        '
        'num_deadband
        '
        Me.num_deadband.Location = New System.Drawing.Point(129, 191)
        Me.num_deadband.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.num_deadband.Name = "num_deadband"
        Me.num_deadband.Size = New System.Drawing.Size(83, 25)
        Me.num_deadband.TabIndex = 10
        Me.num_deadband.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'lbl_deadband
        '
        Me.lbl_deadband.AutoSize = True
        Me.lbl_deadband.Location = New System.Drawing.Point(126, 173)
        Me.lbl_deadband.Name = "lbl_deadband"
        Me.lbl_deadband.Size = New System.Drawing.Size(73, 15)
        Me.lbl_deadband.TabIndex = 9
        Me.lbl_deadband.Text = "Deadband"
        '
        'num_mid
        '
        Me.num_mid.Location = New System.Drawing.Point(129, 237)
        Me.num_mid.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_mid.Name = "num_mid"
        Me.num_mid.Size = New System.Drawing.Size(83, 25)
        Me.num_mid.TabIndex = 12
        Me.num_mid.Value = New Decimal(New Integer() {65535, 0, 0, 0})
        '
        'lbl_mid
        '
        Me.lbl_mid.AutoSize = True
        Me.lbl_mid.Location = New System.Drawing.Point(126, 219)
        Me.lbl_mid.Name = "lbl_mid"
        Me.lbl_mid.Size = New System.Drawing.Size(30, 15)
        Me.lbl_mid.TabIndex = 11
        Me.lbl_mid.Text = "Mid"
        '
        'num_min
        '
        Me.num_min.Location = New System.Drawing.Point(218, 237)
        Me.num_min.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_min.Name = "num_min"
        Me.num_min.Size = New System.Drawing.Size(83, 25)
        Me.num_min.TabIndex = 14
        Me.num_min.Value = New Decimal(New Integer() {65535, 0, 0, 0})
        '
        'lbl_min
        '
        Me.lbl_min.AutoSize = True
        Me.lbl_min.Location = New System.Drawing.Point(215, 219)
        Me.lbl_min.Name = "lbl_min"
        Me.lbl_min.Size = New System.Drawing.Size(30, 15)
        Me.lbl_min.TabIndex = 13
        Me.lbl_min.Text = "Min"
        '
        'num_max
        '
        Me.num_max.Location = New System.Drawing.Point(307, 237)
        Me.num_max.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_max.Name = "num_max"
        Me.num_max.Size = New System.Drawing.Size(83, 25)
        Me.num_max.TabIndex = 16
        Me.num_max.Value = New Decimal(New Integer() {65535, 0, 0, 0})
        '
        'lbl_max
        '
        Me.lbl_max.AutoSize = True
        Me.lbl_max.Location = New System.Drawing.Point(304, 219)
        Me.lbl_max.Name = "lbl_max"
        Me.lbl_max.Size = New System.Drawing.Size(30, 15)
        Me.lbl_max.TabIndex = 15
        Me.lbl_max.Text = "Mid"
        '
        'num_pwm_min
        '
        Me.num_pwm_min.Location = New System.Drawing.Point(129, 283)
        Me.num_pwm_min.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.num_pwm_min.Name = "num_pwm_min"
        Me.num_pwm_min.Size = New System.Drawing.Size(83, 25)
        Me.num_pwm_min.TabIndex = 18
        Me.num_pwm_min.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'lbl_pwm_min
        '
        Me.lbl_pwm_min.AutoSize = True
        Me.lbl_pwm_min.Location = New System.Drawing.Point(126, 265)
        Me.lbl_pwm_min.Name = "lbl_pwm_min"
        Me.lbl_pwm_min.Size = New System.Drawing.Size(66, 15)
        Me.lbl_pwm_min.TabIndex = 17
        Me.lbl_pwm_min.Text = "Pwm Min"
        '
        'num_p_gain
        '
        Me.num_p_gain.Location = New System.Drawing.Point(129, 329)
        Me.num_p_gain.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_p_gain.Name = "num_p_gain"
        Me.num_p_gain.Size = New System.Drawing.Size(83, 25)
        Me.num_p_gain.TabIndex = 20
        Me.num_p_gain.Value = New Decimal(New Integer() {65535, 0, 0, 0})
        '
        'lbl_p_gain
        '
        Me.lbl_p_gain.AutoSize = True
        Me.lbl_p_gain.Location = New System.Drawing.Point(126, 311)
        Me.lbl_p_gain.Name = "lbl_p_gain"
        Me.lbl_p_gain.Size = New System.Drawing.Size(52, 15)
        Me.lbl_p_gain.TabIndex = 19
        Me.lbl_p_gain.Text = "P-gain"
        '
        'num_i_gain
        '
        Me.num_i_gain.Location = New System.Drawing.Point(218, 329)
        Me.num_i_gain.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_i_gain.Name = "num_i_gain"
        Me.num_i_gain.Size = New System.Drawing.Size(83, 25)
        Me.num_i_gain.TabIndex = 22
        Me.num_i_gain.Value = New Decimal(New Integer() {65535, 0, 0, 0})
        '
        'lbl_i_gain
        '
        Me.lbl_i_gain.AutoSize = True
        Me.lbl_i_gain.Location = New System.Drawing.Point(215, 311)
        Me.lbl_i_gain.Name = "lbl_i_gain"
        Me.lbl_i_gain.Size = New System.Drawing.Size(45, 15)
        Me.lbl_i_gain.TabIndex = 21
        Me.lbl_i_gain.Text = "I-gain"
        '
        'num_d_gain
        '
        Me.num_d_gain.Location = New System.Drawing.Point(307, 329)
        Me.num_d_gain.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_d_gain.Name = "num_d_gain"
        Me.num_d_gain.Size = New System.Drawing.Size(83, 25)
        Me.num_d_gain.TabIndex = 24
        Me.num_d_gain.Value = New Decimal(New Integer() {65535, 0, 0, 0})
        '
        'lbl_d_gain
        '
        Me.lbl_d_gain.AutoSize = True
        Me.lbl_d_gain.Location = New System.Drawing.Point(304, 311)
        Me.lbl_d_gain.Name = "lbl_d_gain"
        Me.lbl_d_gain.Size = New System.Drawing.Size(52, 15)
        Me.lbl_d_gain.TabIndex = 23
        Me.lbl_d_gain.Text = "D-gain"
        '
        'num_c_gain
        '
        Me.num_c_gain.Location = New System.Drawing.Point(396, 329)
        Me.num_c_gain.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_c_gain.Name = "num_c_gain"
        Me.num_c_gain.Size = New System.Drawing.Size(83, 25)
        Me.num_c_gain.TabIndex = 26
        Me.num_c_gain.Value = New Decimal(New Integer() {65535, 0, 0, 0})
        '
        'lbl_c_gain
        '
        Me.lbl_c_gain.AutoSize = True
        Me.lbl_c_gain.Location = New System.Drawing.Point(393, 311)
        Me.lbl_c_gain.Name = "lbl_c_gain"
        Me.lbl_c_gain.Size = New System.Drawing.Size(52, 15)
        Me.lbl_c_gain.TabIndex = 25
        Me.lbl_c_gain.Text = "C-gain"
        '
        'num_i_max
        '
        Me.num_i_max.Location = New System.Drawing.Point(129, 375)
        Me.num_i_max.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_i_max.Name = "num_i_max"
        Me.num_i_max.Size = New System.Drawing.Size(83, 25)
        Me.num_i_max.TabIndex = 28
        Me.num_i_max.Value = New Decimal(New Integer() {65535, 0, 0, 0})
        '
        'lbl_i_max
        '
        Me.lbl_i_max.AutoSize = True
        Me.lbl_i_max.Location = New System.Drawing.Point(126, 357)
        Me.lbl_i_max.Name = "lbl_i_max"
        Me.lbl_i_max.Size = New System.Drawing.Size(46, 15)
        Me.lbl_i_max.TabIndex = 27
        Me.lbl_i_max.Text = "I-max"
        '
        'chk_config_b4
        '
        Me.chk_config_b4.AutoSize = True
        Me.chk_config_b4.Location = New System.Drawing.Point(440, 76)
        Me.chk_config_b4.Name = "chk_config_b4"
        Me.chk_config_b4.Size = New System.Drawing.Size(45, 19)
        Me.chk_config_b4.TabIndex = 29
        Me.chk_config_b4.Tag = "4"
        Me.chk_config_b4.Text = "b4"
        Me.chk_config_b4.UseVisualStyleBackColor = True
        '
        'chk_config_b5
        '
        Me.chk_config_b5.AutoSize = True
        Me.chk_config_b5.Location = New System.Drawing.Point(440, 101)
        Me.chk_config_b5.Name = "chk_config_b5"
        Me.chk_config_b5.Size = New System.Drawing.Size(45, 19)
        Me.chk_config_b5.TabIndex = 30
        Me.chk_config_b5.Tag = "5"
        Me.chk_config_b5.Text = "b5"
        Me.chk_config_b5.UseVisualStyleBackColor = True
        '
        'chk_config_b6
        '
        Me.chk_config_b6.AutoSize = True
        Me.chk_config_b6.Location = New System.Drawing.Point(440, 126)
        Me.chk_config_b6.Name = "chk_config_b6"
        Me.chk_config_b6.Size = New System.Drawing.Size(45, 19)
        Me.chk_config_b6.TabIndex = 31
        Me.chk_config_b6.Tag = "6"
        Me.chk_config_b6.Text = "b6"
        Me.chk_config_b6.UseVisualStyleBackColor = True
        '
        'chk_config_b7
        '
        Me.chk_config_b7.AutoSize = True
        Me.chk_config_b7.Location = New System.Drawing.Point(440, 151)
        Me.chk_config_b7.Name = "chk_config_b7"
        Me.chk_config_b7.Size = New System.Drawing.Size(45, 19)
        Me.chk_config_b7.TabIndex = 32
        Me.chk_config_b7.Tag = "7"
        Me.chk_config_b7.Text = "b7"
        Me.chk_config_b7.UseVisualStyleBackColor = True
        '
        'chk_config_b11
        '
        Me.chk_config_b11.AutoSize = True
        Me.chk_config_b11.Location = New System.Drawing.Point(509, 151)
        Me.chk_config_b11.Name = "chk_config_b11"
        Me.chk_config_b11.Size = New System.Drawing.Size(53, 19)
        Me.chk_config_b11.TabIndex = 36
        Me.chk_config_b11.Tag = "11"
        Me.chk_config_b11.Text = "b11"
        Me.chk_config_b11.UseVisualStyleBackColor = True
        '
        'chk_config_b10
        '
        Me.chk_config_b10.AutoSize = True
        Me.chk_config_b10.Location = New System.Drawing.Point(509, 126)
        Me.chk_config_b10.Name = "chk_config_b10"
        Me.chk_config_b10.Size = New System.Drawing.Size(53, 19)
        Me.chk_config_b10.TabIndex = 35
        Me.chk_config_b10.Tag = "10"
        Me.chk_config_b10.Text = "b10"
        Me.chk_config_b10.UseVisualStyleBackColor = True
        '
        'chk_config_b9
        '
        Me.chk_config_b9.AutoSize = True
        Me.chk_config_b9.Location = New System.Drawing.Point(509, 101)
        Me.chk_config_b9.Name = "chk_config_b9"
        Me.chk_config_b9.Size = New System.Drawing.Size(45, 19)
        Me.chk_config_b9.TabIndex = 34
        Me.chk_config_b9.Tag = "9"
        Me.chk_config_b9.Text = "b9"
        Me.chk_config_b9.UseVisualStyleBackColor = True
        '
        'chk_config_b8
        '
        Me.chk_config_b8.AutoSize = True
        Me.chk_config_b8.Location = New System.Drawing.Point(509, 76)
        Me.chk_config_b8.Name = "chk_config_b8"
        Me.chk_config_b8.Size = New System.Drawing.Size(45, 19)
        Me.chk_config_b8.TabIndex = 33
        Me.chk_config_b8.Tag = "8"
        Me.chk_config_b8.Text = "b8"
        Me.chk_config_b8.UseVisualStyleBackColor = True
        '
        'chk_config_b15
        '
        Me.chk_config_b15.AutoSize = True
        Me.chk_config_b15.Location = New System.Drawing.Point(582, 151)
        Me.chk_config_b15.Name = "chk_config_b15"
        Me.chk_config_b15.Size = New System.Drawing.Size(53, 19)
        Me.chk_config_b15.TabIndex = 40
        Me.chk_config_b15.Tag = "15"
        Me.chk_config_b15.Text = "b15"
        Me.chk_config_b15.UseVisualStyleBackColor = True
        '
        'chk_config_b14
        '
        Me.chk_config_b14.AutoSize = True
        Me.chk_config_b14.Location = New System.Drawing.Point(582, 126)
        Me.chk_config_b14.Name = "chk_config_b14"
        Me.chk_config_b14.Size = New System.Drawing.Size(53, 19)
        Me.chk_config_b14.TabIndex = 39
        Me.chk_config_b14.Tag = "14"
        Me.chk_config_b14.Text = "b14"
        Me.chk_config_b14.UseVisualStyleBackColor = True
        '
        'chk_config_b13
        '
        Me.chk_config_b13.AutoSize = True
        Me.chk_config_b13.Location = New System.Drawing.Point(582, 101)
        Me.chk_config_b13.Name = "chk_config_b13"
        Me.chk_config_b13.Size = New System.Drawing.Size(53, 19)
        Me.chk_config_b13.TabIndex = 38
        Me.chk_config_b13.Tag = "13"
        Me.chk_config_b13.Text = "b13"
        Me.chk_config_b13.UseVisualStyleBackColor = True
        '
        'chk_config_b12
        '
        Me.chk_config_b12.AutoSize = True
        Me.chk_config_b12.Location = New System.Drawing.Point(582, 76)
        Me.chk_config_b12.Name = "chk_config_b12"
        Me.chk_config_b12.Size = New System.Drawing.Size(53, 19)
        Me.chk_config_b12.TabIndex = 37
        Me.chk_config_b12.Tag = "12"
        Me.chk_config_b12.Text = "b12"
        Me.chk_config_b12.UseVisualStyleBackColor = True
        '
        'btn_send_p_param
        '
        Me.btn_send_p_param.Location = New System.Drawing.Point(12, 449)
        Me.btn_send_p_param.Name = "btn_send_p_param"
        Me.btn_send_p_param.Size = New System.Drawing.Size(93, 53)
        Me.btn_send_p_param.TabIndex = 41
        Me.btn_send_p_param.Text = "Send"
        Me.btn_send_p_param.UseVisualStyleBackColor = True
        '
        'num_power_zone
        '
        Me.num_power_zone.Location = New System.Drawing.Point(218, 283)
        Me.num_power_zone.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_power_zone.Name = "num_power_zone"
        Me.num_power_zone.Size = New System.Drawing.Size(83, 25)
        Me.num_power_zone.TabIndex = 43
        Me.num_power_zone.Value = New Decimal(New Integer() {65535, 0, 0, 0})
        '
        'lbl_power_zone
        '
        Me.lbl_power_zone.AutoSize = True
        Me.lbl_power_zone.Location = New System.Drawing.Point(215, 265)
        Me.lbl_power_zone.Name = "lbl_power_zone"
        Me.lbl_power_zone.Size = New System.Drawing.Size(87, 15)
        Me.lbl_power_zone.TabIndex = 42
        Me.lbl_power_zone.Text = "Power Zone"
        '
        'btn_close
        '
        Me.btn_close.Location = New System.Drawing.Point(542, 449)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Size = New System.Drawing.Size(93, 53)
        Me.btn_close.TabIndex = 44
        Me.btn_close.Text = "OK"
        Me.btn_close.UseVisualStyleBackColor = True
        '
        'frmLCDP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(653, 515)
        Me.Controls.Add(Me.btn_close)
        Me.Controls.Add(Me.num_power_zone)
        Me.Controls.Add(Me.lbl_power_zone)
        Me.Controls.Add(Me.btn_send_p_param)
        Me.Controls.Add(Me.chk_config_b15)
        Me.Controls.Add(Me.chk_config_b14)
        Me.Controls.Add(Me.chk_config_b13)
        Me.Controls.Add(Me.chk_config_b12)
        Me.Controls.Add(Me.chk_config_b11)
        Me.Controls.Add(Me.chk_config_b10)
        Me.Controls.Add(Me.chk_config_b9)
        Me.Controls.Add(Me.chk_config_b8)
        Me.Controls.Add(Me.chk_config_b7)
        Me.Controls.Add(Me.chk_config_b6)
        Me.Controls.Add(Me.chk_config_b5)
        Me.Controls.Add(Me.chk_config_b4)
        Me.Controls.Add(Me.num_i_max)
        Me.Controls.Add(Me.lbl_i_max)
        Me.Controls.Add(Me.num_c_gain)
        Me.Controls.Add(Me.lbl_c_gain)
        Me.Controls.Add(Me.num_d_gain)
        Me.Controls.Add(Me.lbl_d_gain)
        Me.Controls.Add(Me.num_i_gain)
        Me.Controls.Add(Me.lbl_i_gain)
        Me.Controls.Add(Me.num_p_gain)
        Me.Controls.Add(Me.lbl_p_gain)
        Me.Controls.Add(Me.num_pwm_min)
        Me.Controls.Add(Me.lbl_pwm_min)
        Me.Controls.Add(Me.num_max)
        Me.Controls.Add(Me.lbl_max)
        Me.Controls.Add(Me.num_min)
        Me.Controls.Add(Me.lbl_min)
        Me.Controls.Add(Me.num_mid)
        Me.Controls.Add(Me.lbl_mid)
        Me.Controls.Add(Me.num_deadband)
        Me.Controls.Add(Me.lbl_deadband)
        Me.Controls.Add(Me.chk_config_b3_side_func)
        Me.Controls.Add(Me.chk_config_b2_output_zero_in_deadband)
        Me.Controls.Add(Me.chk_config_b1_clear_integral_in_deadband)
        Me.Controls.Add(Me.chk_config_b0_reverse)
        Me.Controls.Add(Me.num_config)
        Me.Controls.Add(Me.lbl_config)
        Me.Controls.Add(Me.num_model)
        Me.Controls.Add(Me.lbl_model)
        Me.Controls.Add(Me.btn_load_p_file)
        Me.Name = "frmLCDP"
        Me.Text = "LCDP (FORMAT: 260723_01)"
        CType(Me.num_model, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_config, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_deadband, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_mid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_min, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_max, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_pwm_min, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_p_gain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_i_gain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_d_gain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_c_gain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_i_max, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_power_zone, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btn_load_p_file As System.Windows.Forms.Button
    Friend WithEvents lbl_model As System.Windows.Forms.Label
    Friend WithEvents num_model As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_config As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_config As System.Windows.Forms.Label
    Friend WithEvents chk_config_b0_reverse As System.Windows.Forms.CheckBox
    Friend WithEvents chk_config_b1_clear_integral_in_deadband As System.Windows.Forms.CheckBox
    Friend WithEvents chk_config_b2_output_zero_in_deadband As System.Windows.Forms.CheckBox
    Friend WithEvents chk_config_b3_side_func As System.Windows.Forms.CheckBox
    Friend WithEvents num_deadband As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_deadband As System.Windows.Forms.Label
    Friend WithEvents num_mid As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_mid As System.Windows.Forms.Label
    Friend WithEvents num_min As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_min As System.Windows.Forms.Label
    Friend WithEvents num_max As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_max As System.Windows.Forms.Label
    Friend WithEvents num_pwm_min As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_pwm_min As System.Windows.Forms.Label
    Friend WithEvents num_p_gain As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_p_gain As System.Windows.Forms.Label
    Friend WithEvents num_i_gain As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_i_gain As System.Windows.Forms.Label
    Friend WithEvents num_d_gain As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_d_gain As System.Windows.Forms.Label
    Friend WithEvents num_c_gain As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_c_gain As System.Windows.Forms.Label
    Friend WithEvents num_i_max As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_i_max As System.Windows.Forms.Label
    Friend WithEvents chk_config_b4 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_config_b5 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_config_b6 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_config_b7 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_config_b11 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_config_b10 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_config_b9 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_config_b8 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_config_b15 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_config_b14 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_config_b13 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_config_b12 As System.Windows.Forms.CheckBox
    Friend WithEvents btn_send_p_param As System.Windows.Forms.Button
    Friend WithEvents openfile_load_p_file As System.Windows.Forms.OpenFileDialog
    Friend WithEvents num_power_zone As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_power_zone As System.Windows.Forms.Label
    Friend WithEvents btn_close As System.Windows.Forms.Button
End Class
