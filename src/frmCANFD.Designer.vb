<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCANFD
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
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

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기는 사용하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lbl_id1 = New System.Windows.Forms.Label()
        Me.lbl_id2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cb_protocol = New System.Windows.Forms.ComboBox()
        Me.num_id1 = New System.Windows.Forms.NumericUpDown()
        Me.num_id2 = New System.Windows.Forms.NumericUpDown()
        Me.btn_get_clock_list = New System.Windows.Forms.Button()
        Me.btn_set_custom_can_param = New System.Windows.Forms.Button()
        Me.lbl_clk = New System.Windows.Forms.Label()
        Me.textbox_CLK = New System.Windows.Forms.TextBox()
        Me.textbox_Npre = New System.Windows.Forms.TextBox()
        Me.lbl_Npre = New System.Windows.Forms.Label()
        Me.textbox_NQ1 = New System.Windows.Forms.TextBox()
        Me.lbl_Nq1 = New System.Windows.Forms.Label()
        Me.textbox_NQ2 = New System.Windows.Forms.TextBox()
        Me.lbl_NQ2 = New System.Windows.Forms.Label()
        Me.textbox_DQ2 = New System.Windows.Forms.TextBox()
        Me.lbl_DQ2 = New System.Windows.Forms.Label()
        Me.textbox_DQ1 = New System.Windows.Forms.TextBox()
        Me.lbl_DQ1 = New System.Windows.Forms.Label()
        Me.textbox_Dpre = New System.Windows.Forms.TextBox()
        Me.lbl_Dpre = New System.Windows.Forms.Label()
        Me.textbox_waittime = New System.Windows.Forms.TextBox()
        Me.lbl_waittime = New System.Windows.Forms.Label()
        Me.chk_fEnable = New System.Windows.Forms.CheckBox()
        Me.chk_fReturn = New System.Windows.Forms.CheckBox()
        Me.btn_set_fenable = New System.Windows.Forms.Button()
        Me.chk_send_fenable_fenable = New System.Windows.Forms.CheckBox()
        Me.btn_get_custom_can_param = New System.Windows.Forms.Button()
        Me.btn_send_confirm_custom_param = New System.Windows.Forms.Button()
        Me.lbl_can_id = New System.Windows.Forms.Label()
        Me.num_can_id = New System.Windows.Forms.NumericUpDown()
        Me.btn_sel_norminal_baudrate = New System.Windows.Forms.Button()
        Me.btn_sel_data_baudrate = New System.Windows.Forms.Button()
        Me.chk_FDnBRS_send_confirm_custom_param = New System.Windows.Forms.CheckBox()
        Me.chk_CANFD_auto_confirm = New System.Windows.Forms.CheckBox()
        Me.timer_CANFD_auto_confirm = New System.Windows.Forms.Timer(Me.components)
        Me.btn_CANFD_auto_confirm_processing = New System.Windows.Forms.Button()
        Me.btn_CANFD_AutoConfirm_Fail = New System.Windows.Forms.Button()
        Me.btn_test_send_reset_command = New System.Windows.Forms.Button()
        Me.btn_CANFD_AutoConfirm_Ok = New System.Windows.Forms.Button()
        Me.text_baudrate = New System.Windows.Forms.TextBox()
        Me.timer_update_param = New System.Windows.Forms.Timer(Me.components)
        CType(Me.num_id1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_id2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_can_id, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_id1
        '
        Me.lbl_id1.AutoSize = True
        Me.lbl_id1.Location = New System.Drawing.Point(12, 115)
        Me.lbl_id1.Name = "lbl_id1"
        Me.lbl_id1.Size = New System.Drawing.Size(28, 15)
        Me.lbl_id1.TabIndex = 16
        Me.lbl_id1.Text = "ID1"
        '
        'lbl_id2
        '
        Me.lbl_id2.AutoSize = True
        Me.lbl_id2.Location = New System.Drawing.Point(12, 163)
        Me.lbl_id2.Name = "lbl_id2"
        Me.lbl_id2.Size = New System.Drawing.Size(28, 15)
        Me.lbl_id2.TabIndex = 15
        Me.lbl_id2.Text = "ID2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 15)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Protocol"
        '
        'cb_protocol
        '
        Me.cb_protocol.FormattingEnabled = True
        Me.cb_protocol.Items.AddRange(New Object() {"CAN 2.0A", "CAN 2.0B"})
        Me.cb_protocol.Location = New System.Drawing.Point(14, 27)
        Me.cb_protocol.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cb_protocol.Name = "cb_protocol"
        Me.cb_protocol.Size = New System.Drawing.Size(98, 23)
        Me.cb_protocol.TabIndex = 13
        Me.cb_protocol.Text = "CAN 2.0A"
        '
        'num_id1
        '
        Me.num_id1.Location = New System.Drawing.Point(12, 133)
        Me.num_id1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_id1.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.num_id1.Name = "num_id1"
        Me.num_id1.Size = New System.Drawing.Size(66, 25)
        Me.num_id1.TabIndex = 12
        '
        'num_id2
        '
        Me.num_id2.Location = New System.Drawing.Point(12, 182)
        Me.num_id2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_id2.Maximum = New Decimal(New Integer() {536870912, 0, 0, 0})
        Me.num_id2.Name = "num_id2"
        Me.num_id2.Size = New System.Drawing.Size(173, 25)
        Me.num_id2.TabIndex = 11
        '
        'btn_get_clock_list
        '
        Me.btn_get_clock_list.Location = New System.Drawing.Point(200, 9)
        Me.btn_get_clock_list.Name = "btn_get_clock_list"
        Me.btn_get_clock_list.Size = New System.Drawing.Size(234, 43)
        Me.btn_get_clock_list.TabIndex = 17
        Me.btn_get_clock_list.Text = "Send GetClockList"
        Me.btn_get_clock_list.UseVisualStyleBackColor = True
        '
        'btn_set_custom_can_param
        '
        Me.btn_set_custom_can_param.Location = New System.Drawing.Point(200, 58)
        Me.btn_set_custom_can_param.Name = "btn_set_custom_can_param"
        Me.btn_set_custom_can_param.Size = New System.Drawing.Size(234, 43)
        Me.btn_set_custom_can_param.TabIndex = 18
        Me.btn_set_custom_can_param.Text = "Send SetCustomCANParam"
        Me.btn_set_custom_can_param.UseVisualStyleBackColor = True
        '
        'lbl_clk
        '
        Me.lbl_clk.AutoSize = True
        Me.lbl_clk.Location = New System.Drawing.Point(206, 115)
        Me.lbl_clk.Name = "lbl_clk"
        Me.lbl_clk.Size = New System.Drawing.Size(75, 15)
        Me.lbl_clk.TabIndex = 19
        Me.lbl_clk.Text = "CLK(MHz)"
        '
        'textbox_CLK
        '
        Me.textbox_CLK.Location = New System.Drawing.Point(209, 133)
        Me.textbox_CLK.Name = "textbox_CLK"
        Me.textbox_CLK.Size = New System.Drawing.Size(72, 25)
        Me.textbox_CLK.TabIndex = 20
        '
        'textbox_Npre
        '
        Me.textbox_Npre.Location = New System.Drawing.Point(290, 133)
        Me.textbox_Npre.Name = "textbox_Npre"
        Me.textbox_Npre.Size = New System.Drawing.Size(72, 25)
        Me.textbox_Npre.TabIndex = 22
        '
        'lbl_Npre
        '
        Me.lbl_Npre.AutoSize = True
        Me.lbl_Npre.Location = New System.Drawing.Point(287, 115)
        Me.lbl_Npre.Name = "lbl_Npre"
        Me.lbl_Npre.Size = New System.Drawing.Size(36, 15)
        Me.lbl_Npre.TabIndex = 21
        Me.lbl_Npre.Text = "Npre"
        '
        'textbox_NQ1
        '
        Me.textbox_NQ1.Location = New System.Drawing.Point(369, 133)
        Me.textbox_NQ1.Name = "textbox_NQ1"
        Me.textbox_NQ1.Size = New System.Drawing.Size(72, 25)
        Me.textbox_NQ1.TabIndex = 24
        '
        'lbl_Nq1
        '
        Me.lbl_Nq1.AutoSize = True
        Me.lbl_Nq1.Location = New System.Drawing.Point(366, 115)
        Me.lbl_Nq1.Name = "lbl_Nq1"
        Me.lbl_Nq1.Size = New System.Drawing.Size(36, 15)
        Me.lbl_Nq1.TabIndex = 23
        Me.lbl_Nq1.Text = "NQ1"
        '
        'textbox_NQ2
        '
        Me.textbox_NQ2.Location = New System.Drawing.Point(447, 133)
        Me.textbox_NQ2.Name = "textbox_NQ2"
        Me.textbox_NQ2.Size = New System.Drawing.Size(72, 25)
        Me.textbox_NQ2.TabIndex = 26
        '
        'lbl_NQ2
        '
        Me.lbl_NQ2.AutoSize = True
        Me.lbl_NQ2.Location = New System.Drawing.Point(444, 115)
        Me.lbl_NQ2.Name = "lbl_NQ2"
        Me.lbl_NQ2.Size = New System.Drawing.Size(36, 15)
        Me.lbl_NQ2.TabIndex = 25
        Me.lbl_NQ2.Text = "NQ2"
        '
        'textbox_DQ2
        '
        Me.textbox_DQ2.Location = New System.Drawing.Point(447, 179)
        Me.textbox_DQ2.Name = "textbox_DQ2"
        Me.textbox_DQ2.Size = New System.Drawing.Size(72, 25)
        Me.textbox_DQ2.TabIndex = 32
        '
        'lbl_DQ2
        '
        Me.lbl_DQ2.AutoSize = True
        Me.lbl_DQ2.Location = New System.Drawing.Point(444, 161)
        Me.lbl_DQ2.Name = "lbl_DQ2"
        Me.lbl_DQ2.Size = New System.Drawing.Size(37, 15)
        Me.lbl_DQ2.TabIndex = 31
        Me.lbl_DQ2.Text = "DQ2"
        '
        'textbox_DQ1
        '
        Me.textbox_DQ1.Location = New System.Drawing.Point(369, 179)
        Me.textbox_DQ1.Name = "textbox_DQ1"
        Me.textbox_DQ1.Size = New System.Drawing.Size(72, 25)
        Me.textbox_DQ1.TabIndex = 30
        '
        'lbl_DQ1
        '
        Me.lbl_DQ1.AutoSize = True
        Me.lbl_DQ1.Location = New System.Drawing.Point(366, 161)
        Me.lbl_DQ1.Name = "lbl_DQ1"
        Me.lbl_DQ1.Size = New System.Drawing.Size(37, 15)
        Me.lbl_DQ1.TabIndex = 29
        Me.lbl_DQ1.Text = "DQ1"
        '
        'textbox_Dpre
        '
        Me.textbox_Dpre.Location = New System.Drawing.Point(290, 179)
        Me.textbox_Dpre.Name = "textbox_Dpre"
        Me.textbox_Dpre.Size = New System.Drawing.Size(72, 25)
        Me.textbox_Dpre.TabIndex = 28
        '
        'lbl_Dpre
        '
        Me.lbl_Dpre.AutoSize = True
        Me.lbl_Dpre.Location = New System.Drawing.Point(287, 161)
        Me.lbl_Dpre.Name = "lbl_Dpre"
        Me.lbl_Dpre.Size = New System.Drawing.Size(37, 15)
        Me.lbl_Dpre.TabIndex = 27
        Me.lbl_Dpre.Text = "Dpre"
        '
        'textbox_waittime
        '
        Me.textbox_waittime.Location = New System.Drawing.Point(290, 225)
        Me.textbox_waittime.Name = "textbox_waittime"
        Me.textbox_waittime.Size = New System.Drawing.Size(72, 25)
        Me.textbox_waittime.TabIndex = 34
        '
        'lbl_waittime
        '
        Me.lbl_waittime.AutoSize = True
        Me.lbl_waittime.Location = New System.Drawing.Point(287, 207)
        Me.lbl_waittime.Name = "lbl_waittime"
        Me.lbl_waittime.Size = New System.Drawing.Size(66, 15)
        Me.lbl_waittime.TabIndex = 33
        Me.lbl_waittime.Text = "WaitTime"
        '
        'chk_fEnable
        '
        Me.chk_fEnable.AutoSize = True
        Me.chk_fEnable.Location = New System.Drawing.Point(369, 225)
        Me.chk_fEnable.Name = "chk_fEnable"
        Me.chk_fEnable.Size = New System.Drawing.Size(77, 19)
        Me.chk_fEnable.TabIndex = 35
        Me.chk_fEnable.Text = "fEnable"
        Me.chk_fEnable.UseVisualStyleBackColor = True
        '
        'chk_fReturn
        '
        Me.chk_fReturn.AutoSize = True
        Me.chk_fReturn.Location = New System.Drawing.Point(447, 225)
        Me.chk_fReturn.Name = "chk_fReturn"
        Me.chk_fReturn.Size = New System.Drawing.Size(75, 19)
        Me.chk_fReturn.TabIndex = 36
        Me.chk_fReturn.Text = "fReturn"
        Me.chk_fReturn.UseVisualStyleBackColor = True
        '
        'btn_set_fenable
        '
        Me.btn_set_fenable.Location = New System.Drawing.Point(200, 256)
        Me.btn_set_fenable.Name = "btn_set_fenable"
        Me.btn_set_fenable.Size = New System.Drawing.Size(234, 43)
        Me.btn_set_fenable.TabIndex = 37
        Me.btn_set_fenable.Text = "Send fEnable"
        Me.btn_set_fenable.UseVisualStyleBackColor = True
        '
        'chk_send_fenable_fenable
        '
        Me.chk_send_fenable_fenable.AutoSize = True
        Me.chk_send_fenable_fenable.Location = New System.Drawing.Point(290, 305)
        Me.chk_send_fenable_fenable.Name = "chk_send_fenable_fenable"
        Me.chk_send_fenable_fenable.Size = New System.Drawing.Size(77, 19)
        Me.chk_send_fenable_fenable.TabIndex = 38
        Me.chk_send_fenable_fenable.Text = "fEnable"
        Me.chk_send_fenable_fenable.UseVisualStyleBackColor = True
        '
        'btn_get_custom_can_param
        '
        Me.btn_get_custom_can_param.Location = New System.Drawing.Point(200, 330)
        Me.btn_get_custom_can_param.Name = "btn_get_custom_can_param"
        Me.btn_get_custom_can_param.Size = New System.Drawing.Size(234, 43)
        Me.btn_get_custom_can_param.TabIndex = 39
        Me.btn_get_custom_can_param.Text = "Send GetCustomCANParam"
        Me.btn_get_custom_can_param.UseVisualStyleBackColor = True
        '
        'btn_send_confirm_custom_param
        '
        Me.btn_send_confirm_custom_param.Location = New System.Drawing.Point(200, 396)
        Me.btn_send_confirm_custom_param.Name = "btn_send_confirm_custom_param"
        Me.btn_send_confirm_custom_param.Size = New System.Drawing.Size(234, 43)
        Me.btn_send_confirm_custom_param.TabIndex = 40
        Me.btn_send_confirm_custom_param.Text = "Send Confirm Custom Param"
        Me.btn_send_confirm_custom_param.UseVisualStyleBackColor = True
        '
        'lbl_can_id
        '
        Me.lbl_can_id.AutoSize = True
        Me.lbl_can_id.Location = New System.Drawing.Point(12, 58)
        Me.lbl_can_id.Name = "lbl_can_id"
        Me.lbl_can_id.Size = New System.Drawing.Size(53, 15)
        Me.lbl_can_id.TabIndex = 42
        Me.lbl_can_id.Text = "CAN ID"
        '
        'num_can_id
        '
        Me.num_can_id.Location = New System.Drawing.Point(12, 77)
        Me.num_can_id.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_can_id.Maximum = New Decimal(New Integer() {536870912, 0, 0, 0})
        Me.num_can_id.Name = "num_can_id"
        Me.num_can_id.Size = New System.Drawing.Size(173, 25)
        Me.num_can_id.TabIndex = 41
        '
        'btn_sel_norminal_baudrate
        '
        Me.btn_sel_norminal_baudrate.Location = New System.Drawing.Point(525, 115)
        Me.btn_sel_norminal_baudrate.Name = "btn_sel_norminal_baudrate"
        Me.btn_sel_norminal_baudrate.Size = New System.Drawing.Size(98, 43)
        Me.btn_sel_norminal_baudrate.TabIndex = 43
        Me.btn_sel_norminal_baudrate.Text = "Norminal"
        Me.btn_sel_norminal_baudrate.UseVisualStyleBackColor = True
        '
        'btn_sel_data_baudrate
        '
        Me.btn_sel_data_baudrate.Location = New System.Drawing.Point(525, 161)
        Me.btn_sel_data_baudrate.Name = "btn_sel_data_baudrate"
        Me.btn_sel_data_baudrate.Size = New System.Drawing.Size(98, 43)
        Me.btn_sel_data_baudrate.TabIndex = 44
        Me.btn_sel_data_baudrate.Text = "Data"
        Me.btn_sel_data_baudrate.UseVisualStyleBackColor = True
        '
        'chk_FDnBRS_send_confirm_custom_param
        '
        Me.chk_FDnBRS_send_confirm_custom_param.AutoSize = True
        Me.chk_FDnBRS_send_confirm_custom_param.Location = New System.Drawing.Point(440, 409)
        Me.chk_FDnBRS_send_confirm_custom_param.Name = "chk_FDnBRS_send_confirm_custom_param"
        Me.chk_FDnBRS_send_confirm_custom_param.Size = New System.Drawing.Size(135, 19)
        Me.chk_FDnBRS_send_confirm_custom_param.TabIndex = 45
        Me.chk_FDnBRS_send_confirm_custom_param.Text = "FD+BRS Packet"
        Me.chk_FDnBRS_send_confirm_custom_param.UseVisualStyleBackColor = True
        '
        'chk_CANFD_auto_confirm
        '
        Me.chk_CANFD_auto_confirm.AutoSize = True
        Me.chk_CANFD_auto_confirm.Location = New System.Drawing.Point(447, 71)
        Me.chk_CANFD_auto_confirm.Name = "chk_CANFD_auto_confirm"
        Me.chk_CANFD_auto_confirm.Size = New System.Drawing.Size(113, 19)
        Me.chk_CANFD_auto_confirm.TabIndex = 46
        Me.chk_CANFD_auto_confirm.Text = "Auto Confirm"
        Me.chk_CANFD_auto_confirm.UseVisualStyleBackColor = True
        '
        'timer_CANFD_auto_confirm
        '
        '
        'btn_CANFD_auto_confirm_processing
        '
        Me.btn_CANFD_auto_confirm_processing.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_CANFD_auto_confirm_processing.ForeColor = System.Drawing.Color.Black
        Me.btn_CANFD_auto_confirm_processing.Location = New System.Drawing.Point(12, 214)
        Me.btn_CANFD_auto_confirm_processing.Name = "btn_CANFD_auto_confirm_processing"
        Me.btn_CANFD_auto_confirm_processing.Size = New System.Drawing.Size(158, 51)
        Me.btn_CANFD_auto_confirm_processing.TabIndex = 47
        Me.btn_CANFD_auto_confirm_processing.Text = "Processing: 0"
        Me.btn_CANFD_auto_confirm_processing.UseVisualStyleBackColor = False
        Me.btn_CANFD_auto_confirm_processing.Visible = False
        '
        'btn_CANFD_AutoConfirm_Fail
        '
        Me.btn_CANFD_AutoConfirm_Fail.BackColor = System.Drawing.Color.Red
        Me.btn_CANFD_AutoConfirm_Fail.ForeColor = System.Drawing.Color.White
        Me.btn_CANFD_AutoConfirm_Fail.Location = New System.Drawing.Point(12, 271)
        Me.btn_CANFD_AutoConfirm_Fail.Name = "btn_CANFD_AutoConfirm_Fail"
        Me.btn_CANFD_AutoConfirm_Fail.Size = New System.Drawing.Size(158, 48)
        Me.btn_CANFD_AutoConfirm_Fail.TabIndex = 48
        Me.btn_CANFD_AutoConfirm_Fail.Text = "CANFD Custom FAIL"
        Me.btn_CANFD_AutoConfirm_Fail.UseVisualStyleBackColor = False
        Me.btn_CANFD_AutoConfirm_Fail.Visible = False
        '
        'btn_test_send_reset_command
        '
        Me.btn_test_send_reset_command.Location = New System.Drawing.Point(525, 330)
        Me.btn_test_send_reset_command.Name = "btn_test_send_reset_command"
        Me.btn_test_send_reset_command.Size = New System.Drawing.Size(98, 43)
        Me.btn_test_send_reset_command.TabIndex = 49
        Me.btn_test_send_reset_command.Text = "Test: Reset"
        Me.btn_test_send_reset_command.UseVisualStyleBackColor = True
        '
        'btn_CANFD_AutoConfirm_Ok
        '
        Me.btn_CANFD_AutoConfirm_Ok.BackColor = System.Drawing.Color.Blue
        Me.btn_CANFD_AutoConfirm_Ok.ForeColor = System.Drawing.Color.White
        Me.btn_CANFD_AutoConfirm_Ok.Location = New System.Drawing.Point(12, 325)
        Me.btn_CANFD_AutoConfirm_Ok.Name = "btn_CANFD_AutoConfirm_Ok"
        Me.btn_CANFD_AutoConfirm_Ok.Size = New System.Drawing.Size(158, 48)
        Me.btn_CANFD_AutoConfirm_Ok.TabIndex = 50
        Me.btn_CANFD_AutoConfirm_Ok.Text = "CANFD Custom OK"
        Me.btn_CANFD_AutoConfirm_Ok.UseVisualStyleBackColor = False
        Me.btn_CANFD_AutoConfirm_Ok.Visible = False
        '
        'text_baudrate
        '
        Me.text_baudrate.Enabled = False
        Me.text_baudrate.Location = New System.Drawing.Point(447, 12)
        Me.text_baudrate.Multiline = True
        Me.text_baudrate.Name = "text_baudrate"
        Me.text_baudrate.Size = New System.Drawing.Size(168, 53)
        Me.text_baudrate.TabIndex = 51
        '
        'timer_update_param
        '
        '
        'frmCANFD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(632, 451)
        Me.Controls.Add(Me.btn_CANFD_AutoConfirm_Ok)
        Me.Controls.Add(Me.btn_test_send_reset_command)
        Me.Controls.Add(Me.btn_CANFD_AutoConfirm_Fail)
        Me.Controls.Add(Me.btn_CANFD_auto_confirm_processing)
        Me.Controls.Add(Me.chk_CANFD_auto_confirm)
        Me.Controls.Add(Me.chk_FDnBRS_send_confirm_custom_param)
        Me.Controls.Add(Me.btn_sel_data_baudrate)
        Me.Controls.Add(Me.btn_sel_norminal_baudrate)
        Me.Controls.Add(Me.lbl_can_id)
        Me.Controls.Add(Me.num_can_id)
        Me.Controls.Add(Me.btn_send_confirm_custom_param)
        Me.Controls.Add(Me.btn_get_custom_can_param)
        Me.Controls.Add(Me.chk_send_fenable_fenable)
        Me.Controls.Add(Me.btn_set_fenable)
        Me.Controls.Add(Me.chk_fReturn)
        Me.Controls.Add(Me.chk_fEnable)
        Me.Controls.Add(Me.textbox_waittime)
        Me.Controls.Add(Me.lbl_waittime)
        Me.Controls.Add(Me.textbox_DQ2)
        Me.Controls.Add(Me.lbl_DQ2)
        Me.Controls.Add(Me.textbox_DQ1)
        Me.Controls.Add(Me.lbl_DQ1)
        Me.Controls.Add(Me.textbox_Dpre)
        Me.Controls.Add(Me.lbl_Dpre)
        Me.Controls.Add(Me.textbox_NQ2)
        Me.Controls.Add(Me.lbl_NQ2)
        Me.Controls.Add(Me.textbox_NQ1)
        Me.Controls.Add(Me.lbl_Nq1)
        Me.Controls.Add(Me.textbox_Npre)
        Me.Controls.Add(Me.lbl_Npre)
        Me.Controls.Add(Me.textbox_CLK)
        Me.Controls.Add(Me.lbl_clk)
        Me.Controls.Add(Me.btn_set_custom_can_param)
        Me.Controls.Add(Me.btn_get_clock_list)
        Me.Controls.Add(Me.lbl_id1)
        Me.Controls.Add(Me.lbl_id2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cb_protocol)
        Me.Controls.Add(Me.num_id1)
        Me.Controls.Add(Me.num_id2)
        Me.Controls.Add(Me.text_baudrate)
        Me.Name = "frmCANFD"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmCANFD"
        CType(Me.num_id1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_id2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_can_id, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_id1 As System.Windows.Forms.Label
    Friend WithEvents lbl_id2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cb_protocol As System.Windows.Forms.ComboBox
    Friend WithEvents num_id1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_id2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents btn_get_clock_list As System.Windows.Forms.Button
    Friend WithEvents btn_set_custom_can_param As System.Windows.Forms.Button
    Friend WithEvents lbl_clk As System.Windows.Forms.Label
    Friend WithEvents textbox_CLK As System.Windows.Forms.TextBox
    Friend WithEvents textbox_Npre As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Npre As System.Windows.Forms.Label
    Friend WithEvents textbox_NQ1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Nq1 As System.Windows.Forms.Label
    Friend WithEvents textbox_NQ2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_NQ2 As System.Windows.Forms.Label
    Friend WithEvents textbox_DQ2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_DQ2 As System.Windows.Forms.Label
    Friend WithEvents textbox_DQ1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_DQ1 As System.Windows.Forms.Label
    Friend WithEvents textbox_Dpre As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Dpre As System.Windows.Forms.Label
    Friend WithEvents textbox_waittime As System.Windows.Forms.TextBox
    Friend WithEvents lbl_waittime As System.Windows.Forms.Label
    Friend WithEvents chk_fEnable As System.Windows.Forms.CheckBox
    Friend WithEvents chk_fReturn As System.Windows.Forms.CheckBox
    Friend WithEvents btn_set_fenable As System.Windows.Forms.Button
    Friend WithEvents chk_send_fenable_fenable As System.Windows.Forms.CheckBox
    Friend WithEvents btn_get_custom_can_param As System.Windows.Forms.Button
    Friend WithEvents btn_send_confirm_custom_param As System.Windows.Forms.Button
    Friend WithEvents lbl_can_id As System.Windows.Forms.Label
    Friend WithEvents num_can_id As System.Windows.Forms.NumericUpDown
    Friend WithEvents btn_sel_norminal_baudrate As System.Windows.Forms.Button
    Friend WithEvents btn_sel_data_baudrate As System.Windows.Forms.Button
    Friend WithEvents chk_FDnBRS_send_confirm_custom_param As System.Windows.Forms.CheckBox
    Friend WithEvents chk_CANFD_auto_confirm As System.Windows.Forms.CheckBox
    Friend WithEvents timer_CANFD_auto_confirm As System.Windows.Forms.Timer
    Friend WithEvents btn_CANFD_auto_confirm_processing As System.Windows.Forms.Button
    Friend WithEvents btn_CANFD_AutoConfirm_Fail As System.Windows.Forms.Button
    Friend WithEvents btn_test_send_reset_command As System.Windows.Forms.Button
    Friend WithEvents btn_CANFD_AutoConfirm_Ok As System.Windows.Forms.Button
    Friend WithEvents text_baudrate As System.Windows.Forms.TextBox
    Friend WithEvents timer_update_param As System.Windows.Forms.Timer
End Class
