<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParam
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
        Me.btn_read = New System.Windows.Forms.Button()
        Me.btn_save = New System.Windows.Forms.Button()
        Me.btn_default = New System.Windows.Forms.Button()
        Me.ListParam = New System.Windows.Forms.ListView()
        Me.num_node_id = New System.Windows.Forms.NumericUpDown()
        Me.num_servo_id = New System.Windows.Forms.NumericUpDown()
        Me.cb_protocol = New System.Windows.Forms.ComboBox()
        Me.timer_update = New System.Windows.Forms.Timer(Me.components)
        Me.btn_reset = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.timer_load_first = New System.Windows.Forms.Timer(Me.components)
        Me.btn_frimware_update_in_app = New System.Windows.Forms.Button()
        Me.opendialog_firmware_update = New System.Windows.Forms.OpenFileDialog()
        Me.btn_firmware_update_via_bootloader = New System.Windows.Forms.Button()
        Me.timer_init_resize = New System.Windows.Forms.Timer(Me.components)
        Me.btn_test = New System.Windows.Forms.Button()
        Me.btn_show1 = New System.Windows.Forms.Button()
        Me.btn_cus_get = New System.Windows.Forms.Button()
        Me.num_cus_addr = New System.Windows.Forms.NumericUpDown()
        Me.num_cus_data = New System.Windows.Forms.NumericUpDown()
        Me.btn_cus_set = New System.Windows.Forms.Button()
        Me.chk_cus_minus = New System.Windows.Forms.CheckBox()
        Me.dialog_save_param_to_file = New System.Windows.Forms.SaveFileDialog()
        Me.btn_save_param_to_file = New System.Windows.Forms.Button()
        Me.btn_protocol_test = New System.Windows.Forms.Button()
        Me.dialog_load_param_from_file = New System.Windows.Forms.OpenFileDialog()
        Me.btn_load_param_from_file = New System.Windows.Forms.Button()
        Me.data1 = New System.Windows.Forms.DataGridView()
        Me.chk_view_changed_only = New System.Windows.Forms.CheckBox()
        CType(Me.num_node_id, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_servo_id, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_cus_addr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_cus_data, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.data1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_read
        '
        Me.btn_read.Location = New System.Drawing.Point(205, 50)
        Me.btn_read.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_read.Name = "btn_read"
        Me.btn_read.Size = New System.Drawing.Size(86, 29)
        Me.btn_read.TabIndex = 0
        Me.btn_read.Text = "Refresh"
        Me.btn_read.UseVisualStyleBackColor = True
        '
        'btn_save
        '
        Me.btn_save.Location = New System.Drawing.Point(297, 50)
        Me.btn_save.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_save.Name = "btn_save"
        Me.btn_save.Size = New System.Drawing.Size(86, 29)
        Me.btn_save.TabIndex = 1
        Me.btn_save.Text = "Save"
        Me.btn_save.UseVisualStyleBackColor = True
        '
        'btn_default
        '
        Me.btn_default.Location = New System.Drawing.Point(297, 14)
        Me.btn_default.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_default.Name = "btn_default"
        Me.btn_default.Size = New System.Drawing.Size(86, 29)
        Me.btn_default.TabIndex = 2
        Me.btn_default.Text = "Default"
        Me.btn_default.UseVisualStyleBackColor = True
        '
        'ListParam
        '
        Me.ListParam.Location = New System.Drawing.Point(14, 116)
        Me.ListParam.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ListParam.Name = "ListParam"
        Me.ListParam.Size = New System.Drawing.Size(867, 430)
        Me.ListParam.TabIndex = 3
        Me.ListParam.UseCompatibleStateImageBehavior = False
        '
        'num_node_id
        '
        Me.num_node_id.Location = New System.Drawing.Point(15, 80)
        Me.num_node_id.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_node_id.Maximum = New Decimal(New Integer() {536870912, 0, 0, 0})
        Me.num_node_id.Name = "num_node_id"
        Me.num_node_id.Size = New System.Drawing.Size(173, 25)
        Me.num_node_id.TabIndex = 4
        '
        'num_servo_id
        '
        Me.num_servo_id.Location = New System.Drawing.Point(121, 32)
        Me.num_servo_id.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_servo_id.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.num_servo_id.Name = "num_servo_id"
        Me.num_servo_id.Size = New System.Drawing.Size(66, 25)
        Me.num_servo_id.TabIndex = 5
        '
        'cb_protocol
        '
        Me.cb_protocol.FormattingEnabled = True
        Me.cb_protocol.Items.AddRange(New Object() {"CAN 2.0A", "CAN 2.0B", "DroneCAN"})
        Me.cb_protocol.Location = New System.Drawing.Point(16, 32)
        Me.cb_protocol.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cb_protocol.Name = "cb_protocol"
        Me.cb_protocol.Size = New System.Drawing.Size(98, 23)
        Me.cb_protocol.TabIndex = 6
        Me.cb_protocol.Text = "CAN 2.0A"
        '
        'timer_update
        '
        '
        'btn_reset
        '
        Me.btn_reset.Location = New System.Drawing.Point(205, 14)
        Me.btn_reset.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_reset.Name = "btn_reset"
        Me.btn_reset.Size = New System.Drawing.Size(86, 29)
        Me.btn_reset.TabIndex = 7
        Me.btn_reset.Text = "Reset"
        Me.btn_reset.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 15)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Protocol"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 15)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Node ID"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(121, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 15)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Servo ID"
        '
        'timer_load_first
        '
        '
        'btn_frimware_update_in_app
        '
        Me.btn_frimware_update_in_app.Enabled = False
        Me.btn_frimware_update_in_app.Location = New System.Drawing.Point(390, 14)
        Me.btn_frimware_update_in_app.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_frimware_update_in_app.Name = "btn_frimware_update_in_app"
        Me.btn_frimware_update_in_app.Size = New System.Drawing.Size(283, 29)
        Me.btn_frimware_update_in_app.TabIndex = 11
        Me.btn_frimware_update_in_app.Text = "Firmware Update in App"
        Me.btn_frimware_update_in_app.UseVisualStyleBackColor = True
        '
        'opendialog_firmware_update
        '
        Me.opendialog_firmware_update.FileName = "*.*"
        '
        'btn_firmware_update_via_bootloader
        '
        Me.btn_firmware_update_via_bootloader.Enabled = False
        Me.btn_firmware_update_via_bootloader.Location = New System.Drawing.Point(390, 50)
        Me.btn_firmware_update_via_bootloader.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_firmware_update_via_bootloader.Name = "btn_firmware_update_via_bootloader"
        Me.btn_firmware_update_via_bootloader.Size = New System.Drawing.Size(283, 29)
        Me.btn_firmware_update_via_bootloader.TabIndex = 12
        Me.btn_firmware_update_via_bootloader.Text = "Firmware Update via Bootloader"
        Me.btn_firmware_update_via_bootloader.UseVisualStyleBackColor = True
        '
        'timer_init_resize
        '
        '
        'btn_test
        '
        Me.btn_test.Location = New System.Drawing.Point(795, 15)
        Me.btn_test.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_test.Name = "btn_test"
        Me.btn_test.Size = New System.Drawing.Size(86, 61)
        Me.btn_test.TabIndex = 13
        Me.btn_test.Text = "Test"
        Me.btn_test.UseVisualStyleBackColor = True
        '
        'btn_show1
        '
        Me.btn_show1.Location = New System.Drawing.Point(703, 15)
        Me.btn_show1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_show1.Name = "btn_show1"
        Me.btn_show1.Size = New System.Drawing.Size(86, 61)
        Me.btn_show1.TabIndex = 14
        Me.btn_show1.Text = "Show1"
        Me.btn_show1.UseVisualStyleBackColor = True
        '
        'btn_cus_get
        '
        Me.btn_cus_get.Location = New System.Drawing.Point(748, 84)
        Me.btn_cus_get.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_cus_get.Name = "btn_cus_get"
        Me.btn_cus_get.Size = New System.Drawing.Size(62, 29)
        Me.btn_cus_get.TabIndex = 15
        Me.btn_cus_get.Text = "Get"
        Me.btn_cus_get.UseVisualStyleBackColor = True
        Me.btn_cus_get.Visible = False
        '
        'num_cus_addr
        '
        Me.num_cus_addr.Location = New System.Drawing.Point(572, 87)
        Me.num_cus_addr.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_cus_addr.Maximum = New Decimal(New Integer() {511, 0, 0, 0})
        Me.num_cus_addr.Name = "num_cus_addr"
        Me.num_cus_addr.Size = New System.Drawing.Size(82, 25)
        Me.num_cus_addr.TabIndex = 16
        Me.num_cus_addr.Visible = False
        '
        'num_cus_data
        '
        Me.num_cus_data.Location = New System.Drawing.Point(660, 87)
        Me.num_cus_data.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_cus_data.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_cus_data.Minimum = New Decimal(New Integer() {32768, 0, 0, -2147483648})
        Me.num_cus_data.Name = "num_cus_data"
        Me.num_cus_data.Size = New System.Drawing.Size(82, 25)
        Me.num_cus_data.TabIndex = 17
        Me.num_cus_data.Visible = False
        '
        'btn_cus_set
        '
        Me.btn_cus_set.Location = New System.Drawing.Point(816, 84)
        Me.btn_cus_set.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_cus_set.Name = "btn_cus_set"
        Me.btn_cus_set.Size = New System.Drawing.Size(62, 29)
        Me.btn_cus_set.TabIndex = 18
        Me.btn_cus_set.Text = "Set"
        Me.btn_cus_set.UseVisualStyleBackColor = True
        Me.btn_cus_set.Visible = False
        '
        'chk_cus_minus
        '
        Me.chk_cus_minus.AutoSize = True
        Me.chk_cus_minus.Location = New System.Drawing.Point(498, 90)
        Me.chk_cus_minus.Name = "chk_cus_minus"
        Me.chk_cus_minus.Size = New System.Drawing.Size(68, 19)
        Me.chk_cus_minus.TabIndex = 19
        Me.chk_cus_minus.Text = "Minus"
        Me.chk_cus_minus.UseVisualStyleBackColor = True
        Me.chk_cus_minus.Visible = False
        '
        'btn_save_param_to_file
        '
        Me.btn_save_param_to_file.Enabled = False
        Me.btn_save_param_to_file.Location = New System.Drawing.Point(297, 84)
        Me.btn_save_param_to_file.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_save_param_to_file.Name = "btn_save_param_to_file"
        Me.btn_save_param_to_file.Size = New System.Drawing.Size(179, 29)
        Me.btn_save_param_to_file.TabIndex = 21
        Me.btn_save_param_to_file.Text = "Save Param to File"
        Me.btn_save_param_to_file.UseVisualStyleBackColor = True
        '
        'btn_protocol_test
        '
        Me.btn_protocol_test.Location = New System.Drawing.Point(43, 90)
        Me.btn_protocol_test.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_protocol_test.Name = "btn_protocol_test"
        Me.btn_protocol_test.Size = New System.Drawing.Size(86, 29)
        Me.btn_protocol_test.TabIndex = 22
        Me.btn_protocol_test.Text = "Protocol"
        Me.btn_protocol_test.UseVisualStyleBackColor = True
        Me.btn_protocol_test.Visible = False
        '
        'btn_load_param_from_file
        '
        Me.btn_load_param_from_file.Location = New System.Drawing.Point(297, 116)
        Me.btn_load_param_from_file.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_load_param_from_file.Name = "btn_load_param_from_file"
        Me.btn_load_param_from_file.Size = New System.Drawing.Size(179, 29)
        Me.btn_load_param_from_file.TabIndex = 23
        Me.btn_load_param_from_file.Text = "Load Param from File"
        Me.btn_load_param_from_file.UseVisualStyleBackColor = True
        Me.btn_load_param_from_file.Visible = False
        '
        'data1
        '
        Me.data1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.data1.Location = New System.Drawing.Point(12, 591)
        Me.data1.Name = "data1"
        Me.data1.RowTemplate.Height = 27
        Me.data1.Size = New System.Drawing.Size(869, 427)
        Me.data1.TabIndex = 24
        Me.data1.Visible = False
        '
        'chk_view_changed_only
        '
        Me.chk_view_changed_only.AutoSize = True
        Me.chk_view_changed_only.Location = New System.Drawing.Point(18, 566)
        Me.chk_view_changed_only.Name = "chk_view_changed_only"
        Me.chk_view_changed_only.Size = New System.Drawing.Size(157, 19)
        Me.chk_view_changed_only.TabIndex = 25
        Me.chk_view_changed_only.Text = "View Changed Only"
        Me.chk_view_changed_only.UseVisualStyleBackColor = True
        Me.chk_view_changed_only.Visible = False
        '
        'frmParam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(895, 557)
        Me.Controls.Add(Me.chk_view_changed_only)
        Me.Controls.Add(Me.data1)
        Me.Controls.Add(Me.btn_load_param_from_file)
        Me.Controls.Add(Me.btn_protocol_test)
        Me.Controls.Add(Me.btn_save_param_to_file)
        Me.Controls.Add(Me.chk_cus_minus)
        Me.Controls.Add(Me.btn_cus_set)
        Me.Controls.Add(Me.num_cus_data)
        Me.Controls.Add(Me.num_cus_addr)
        Me.Controls.Add(Me.btn_cus_get)
        Me.Controls.Add(Me.btn_show1)
        Me.Controls.Add(Me.btn_test)
        Me.Controls.Add(Me.btn_firmware_update_via_bootloader)
        Me.Controls.Add(Me.btn_frimware_update_in_app)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btn_reset)
        Me.Controls.Add(Me.cb_protocol)
        Me.Controls.Add(Me.num_servo_id)
        Me.Controls.Add(Me.num_node_id)
        Me.Controls.Add(Me.ListParam)
        Me.Controls.Add(Me.btn_default)
        Me.Controls.Add(Me.btn_save)
        Me.Controls.Add(Me.btn_read)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmParam"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Parameters"
        CType(Me.num_node_id, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_servo_id, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_cus_addr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_cus_data, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.data1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_read As System.Windows.Forms.Button
    Friend WithEvents btn_save As System.Windows.Forms.Button
    Friend WithEvents btn_default As System.Windows.Forms.Button
    Friend WithEvents ListParam As System.Windows.Forms.ListView
    Friend WithEvents num_node_id As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_servo_id As System.Windows.Forms.NumericUpDown
    Friend WithEvents cb_protocol As System.Windows.Forms.ComboBox
    Friend WithEvents timer_update As System.Windows.Forms.Timer
    Friend WithEvents btn_reset As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents timer_load_first As System.Windows.Forms.Timer
    Friend WithEvents btn_frimware_update_in_app As System.Windows.Forms.Button
    Friend WithEvents opendialog_firmware_update As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btn_firmware_update_via_bootloader As System.Windows.Forms.Button
    Friend WithEvents timer_init_resize As System.Windows.Forms.Timer
    Friend WithEvents btn_test As System.Windows.Forms.Button
    Friend WithEvents btn_show1 As System.Windows.Forms.Button
    Friend WithEvents btn_cus_get As System.Windows.Forms.Button
    Friend WithEvents num_cus_addr As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_cus_data As System.Windows.Forms.NumericUpDown
    Friend WithEvents btn_cus_set As System.Windows.Forms.Button
    Friend WithEvents chk_cus_minus As System.Windows.Forms.CheckBox
    Friend WithEvents dialog_save_param_to_file As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btn_save_param_to_file As System.Windows.Forms.Button
    Friend WithEvents btn_protocol_test As System.Windows.Forms.Button
    Friend WithEvents dialog_load_param_from_file As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btn_load_param_from_file As System.Windows.Forms.Button
    Friend WithEvents data1 As System.Windows.Forms.DataGridView
    Friend WithEvents chk_view_changed_only As System.Windows.Forms.CheckBox
End Class
