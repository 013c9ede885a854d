<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetup1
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
        Me.numTerminal_ID = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbl_Terminal_ID_Range = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.num_start_can_20a = New System.Windows.Forms.NumericUpDown()
        Me.num_end_can_20a = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.num_end_can_20b = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.num_start_can_20b = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.num_end_node_id = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.num_start_node_id = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.num_end_actuator_id = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.num_start_actuator_id = New System.Windows.Forms.NumericUpDown()
        Me.btn_ok = New System.Windows.Forms.Button()
        Me.btn_cancel = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.num_end_servo_id = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.num_start_servo_id = New System.Windows.Forms.NumericUpDown()
        Me.rb_rule_together = New System.Windows.Forms.RadioButton()
        Me.rb_rule_servo_id_first = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lbl_can_20a_range = New System.Windows.Forms.Label()
        Me.lbl_can_20b_range = New System.Windows.Forms.Label()
        Me.lbl_node_id_range = New System.Windows.Forms.Label()
        Me.lbl_actuator_id_range = New System.Windows.Forms.Label()
        Me.lbl_servo_id_range = New System.Windows.Forms.Label()
        CType(Me.numTerminal_ID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_start_can_20a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_end_can_20a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_end_can_20b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_start_can_20b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_end_node_id, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_start_node_id, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_end_actuator_id, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_start_actuator_id, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_end_servo_id, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_start_servo_id, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'numTerminal_ID
        '
        Me.numTerminal_ID.Font = New System.Drawing.Font("Microsoft PhagsPa", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numTerminal_ID.Hexadecimal = True
        Me.numTerminal_ID.Location = New System.Drawing.Point(9, 254)
        Me.numTerminal_ID.Maximum = New Decimal(New Integer() {8191, 0, 0, 0})
        Me.numTerminal_ID.Minimum = New Decimal(New Integer() {4096, 0, 0, 0})
        Me.numTerminal_ID.Name = "numTerminal_ID"
        Me.numTerminal_ID.Size = New System.Drawing.Size(120, 22)
        Me.numTerminal_ID.TabIndex = 0
        Me.numTerminal_ID.Value = New Decimal(New Integer() {4096, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft PhagsPa", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 237)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(164, 14)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Terminal CAN ID (Upper 13 bits)"
        '
        'lbl_Terminal_ID_Range
        '
        Me.lbl_Terminal_ID_Range.AutoSize = True
        Me.lbl_Terminal_ID_Range.Location = New System.Drawing.Point(135, 260)
        Me.lbl_Terminal_ID_Range.Name = "lbl_Terminal_ID_Range"
        Me.lbl_Terminal_ID_Range.Size = New System.Drawing.Size(39, 14)
        Me.lbl_Terminal_ID_Range.TabIndex = 2
        Me.lbl_Terminal_ID_Range.Text = "Label2"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft PhagsPa", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 14)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Start: CAN ID for 2.0A"
        '
        'num_start_can_20a
        '
        Me.num_start_can_20a.Font = New System.Drawing.Font("Microsoft PhagsPa", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_start_can_20a.Hexadecimal = True
        Me.num_start_can_20a.Location = New System.Drawing.Point(9, 26)
        Me.num_start_can_20a.Maximum = New Decimal(New Integer() {2047, 0, 0, 0})
        Me.num_start_can_20a.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_start_can_20a.Name = "num_start_can_20a"
        Me.num_start_can_20a.Size = New System.Drawing.Size(120, 22)
        Me.num_start_can_20a.TabIndex = 3
        Me.num_start_can_20a.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'num_end_can_20a
        '
        Me.num_end_can_20a.Font = New System.Drawing.Font("Microsoft PhagsPa", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_end_can_20a.Hexadecimal = True
        Me.num_end_can_20a.Location = New System.Drawing.Point(135, 26)
        Me.num_end_can_20a.Maximum = New Decimal(New Integer() {2047, 0, 0, 0})
        Me.num_end_can_20a.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_end_can_20a.Name = "num_end_can_20a"
        Me.num_end_can_20a.Size = New System.Drawing.Size(120, 22)
        Me.num_end_can_20a.TabIndex = 5
        Me.num_end_can_20a.Value = New Decimal(New Integer() {2047, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft PhagsPa", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(132, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(106, 14)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "End: CAN ID for 2.0A"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft PhagsPa", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(132, 79)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(105, 14)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "End: CAN ID for 2.0B"
        '
        'num_end_can_20b
        '
        Me.num_end_can_20b.Font = New System.Drawing.Font("Microsoft PhagsPa", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_end_can_20b.Hexadecimal = True
        Me.num_end_can_20b.Location = New System.Drawing.Point(135, 96)
        Me.num_end_can_20b.Maximum = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.num_end_can_20b.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_end_can_20b.Name = "num_end_can_20b"
        Me.num_end_can_20b.Size = New System.Drawing.Size(120, 22)
        Me.num_end_can_20b.TabIndex = 9
        Me.num_end_can_20b.Value = New Decimal(New Integer() {65535, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft PhagsPa", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(9, 79)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(111, 14)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Start: CAN ID for 2.0B"
        '
        'num_start_can_20b
        '
        Me.num_start_can_20b.Font = New System.Drawing.Font("Microsoft PhagsPa", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_start_can_20b.Hexadecimal = True
        Me.num_start_can_20b.Location = New System.Drawing.Point(9, 96)
        Me.num_start_can_20b.Maximum = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.num_start_can_20b.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_start_can_20b.Name = "num_start_can_20b"
        Me.num_start_can_20b.Size = New System.Drawing.Size(120, 22)
        Me.num_start_can_20b.TabIndex = 7
        Me.num_start_can_20b.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft PhagsPa", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(132, 157)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 14)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "End: Node ID"
        '
        'num_end_node_id
        '
        Me.num_end_node_id.Font = New System.Drawing.Font("Microsoft PhagsPa", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_end_node_id.Hexadecimal = True
        Me.num_end_node_id.Location = New System.Drawing.Point(135, 174)
        Me.num_end_node_id.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.num_end_node_id.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_end_node_id.Name = "num_end_node_id"
        Me.num_end_node_id.Size = New System.Drawing.Size(120, 22)
        Me.num_end_node_id.TabIndex = 13
        Me.num_end_node_id.Value = New Decimal(New Integer() {127, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft PhagsPa", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 157)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 14)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Start: Node ID"
        '
        'num_start_node_id
        '
        Me.num_start_node_id.Font = New System.Drawing.Font("Microsoft PhagsPa", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_start_node_id.Hexadecimal = True
        Me.num_start_node_id.Location = New System.Drawing.Point(9, 174)
        Me.num_start_node_id.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.num_start_node_id.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_start_node_id.Name = "num_start_node_id"
        Me.num_start_node_id.Size = New System.Drawing.Size(120, 22)
        Me.num_start_node_id.TabIndex = 11
        Me.num_start_node_id.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft PhagsPa", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(422, 157)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(86, 14)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "End: Actuator ID"
        '
        'num_end_actuator_id
        '
        Me.num_end_actuator_id.Font = New System.Drawing.Font("Microsoft PhagsPa", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_end_actuator_id.Hexadecimal = True
        Me.num_end_actuator_id.Location = New System.Drawing.Point(425, 174)
        Me.num_end_actuator_id.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.num_end_actuator_id.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_end_actuator_id.Name = "num_end_actuator_id"
        Me.num_end_actuator_id.Size = New System.Drawing.Size(120, 22)
        Me.num_end_actuator_id.TabIndex = 17
        Me.num_end_actuator_id.Value = New Decimal(New Integer() {127, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft PhagsPa", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(299, 157)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(92, 14)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Start: Actuator ID"
        '
        'num_start_actuator_id
        '
        Me.num_start_actuator_id.Font = New System.Drawing.Font("Microsoft PhagsPa", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_start_actuator_id.Hexadecimal = True
        Me.num_start_actuator_id.Location = New System.Drawing.Point(299, 174)
        Me.num_start_actuator_id.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
        Me.num_start_actuator_id.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_start_actuator_id.Name = "num_start_actuator_id"
        Me.num_start_actuator_id.Size = New System.Drawing.Size(120, 22)
        Me.num_start_actuator_id.TabIndex = 15
        Me.num_start_actuator_id.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btn_ok
        '
        Me.btn_ok.Location = New System.Drawing.Point(398, 226)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(75, 36)
        Me.btn_ok.TabIndex = 19
        Me.btn_ok.Text = "OK"
        Me.btn_ok.UseVisualStyleBackColor = True
        '
        'btn_cancel
        '
        Me.btn_cancel.Location = New System.Drawing.Point(479, 226)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(75, 36)
        Me.btn_cancel.TabIndex = 20
        Me.btn_cancel.Text = "Cancel"
        Me.btn_cancel.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft PhagsPa", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(422, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(71, 14)
        Me.Label10.TabIndex = 24
        Me.Label10.Text = "End: Servo ID"
        '
        'num_end_servo_id
        '
        Me.num_end_servo_id.Font = New System.Drawing.Font("Microsoft PhagsPa", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_end_servo_id.Hexadecimal = True
        Me.num_end_servo_id.Location = New System.Drawing.Point(425, 26)
        Me.num_end_servo_id.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.num_end_servo_id.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_end_servo_id.Name = "num_end_servo_id"
        Me.num_end_servo_id.Size = New System.Drawing.Size(120, 22)
        Me.num_end_servo_id.TabIndex = 23
        Me.num_end_servo_id.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft PhagsPa", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(299, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(77, 14)
        Me.Label11.TabIndex = 22
        Me.Label11.Text = "Start: Servo ID"
        '
        'num_start_servo_id
        '
        Me.num_start_servo_id.Font = New System.Drawing.Font("Microsoft PhagsPa", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_start_servo_id.Hexadecimal = True
        Me.num_start_servo_id.Location = New System.Drawing.Point(299, 26)
        Me.num_start_servo_id.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.num_start_servo_id.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_start_servo_id.Name = "num_start_servo_id"
        Me.num_start_servo_id.Size = New System.Drawing.Size(120, 22)
        Me.num_start_servo_id.TabIndex = 21
        Me.num_start_servo_id.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'rb_rule_together
        '
        Me.rb_rule_together.AutoSize = True
        Me.rb_rule_together.Location = New System.Drawing.Point(19, 21)
        Me.rb_rule_together.Name = "rb_rule_together"
        Me.rb_rule_together.Size = New System.Drawing.Size(69, 18)
        Me.rb_rule_together.TabIndex = 25
        Me.rb_rule_together.TabStop = True
        Me.rb_rule_together.Text = "Together"
        Me.rb_rule_together.UseVisualStyleBackColor = True
        '
        'rb_rule_servo_id_first
        '
        Me.rb_rule_servo_id_first.AutoSize = True
        Me.rb_rule_servo_id_first.Location = New System.Drawing.Point(94, 21)
        Me.rb_rule_servo_id_first.Name = "rb_rule_servo_id_first"
        Me.rb_rule_servo_id_first.Size = New System.Drawing.Size(88, 18)
        Me.rb_rule_servo_id_first.TabIndex = 26
        Me.rb_rule_servo_id_first.TabStop = True
        Me.rb_rule_servo_id_first.Text = "Servo ID first"
        Me.rb_rule_servo_id_first.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rb_rule_servo_id_first)
        Me.GroupBox1.Controls.Add(Me.rb_rule_together)
        Me.GroupBox1.Location = New System.Drawing.Point(345, 79)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 56)
        Me.GroupBox1.TabIndex = 27
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "CAN/Servo ID allocation rule"
        '
        'lbl_can_20a_range
        '
        Me.lbl_can_20a_range.AutoSize = True
        Me.lbl_can_20a_range.Location = New System.Drawing.Point(12, 51)
        Me.lbl_can_20a_range.Name = "lbl_can_20a_range"
        Me.lbl_can_20a_range.Size = New System.Drawing.Size(39, 14)
        Me.lbl_can_20a_range.TabIndex = 28
        Me.lbl_can_20a_range.Text = "Label2"
        '
        'lbl_can_20b_range
        '
        Me.lbl_can_20b_range.AutoSize = True
        Me.lbl_can_20b_range.Location = New System.Drawing.Point(12, 121)
        Me.lbl_can_20b_range.Name = "lbl_can_20b_range"
        Me.lbl_can_20b_range.Size = New System.Drawing.Size(39, 14)
        Me.lbl_can_20b_range.TabIndex = 29
        Me.lbl_can_20b_range.Text = "Label2"
        '
        'lbl_node_id_range
        '
        Me.lbl_node_id_range.AutoSize = True
        Me.lbl_node_id_range.Location = New System.Drawing.Point(12, 199)
        Me.lbl_node_id_range.Name = "lbl_node_id_range"
        Me.lbl_node_id_range.Size = New System.Drawing.Size(39, 14)
        Me.lbl_node_id_range.TabIndex = 30
        Me.lbl_node_id_range.Text = "Label2"
        '
        'lbl_actuator_id_range
        '
        Me.lbl_actuator_id_range.AutoSize = True
        Me.lbl_actuator_id_range.Location = New System.Drawing.Point(299, 199)
        Me.lbl_actuator_id_range.Name = "lbl_actuator_id_range"
        Me.lbl_actuator_id_range.Size = New System.Drawing.Size(39, 14)
        Me.lbl_actuator_id_range.TabIndex = 31
        Me.lbl_actuator_id_range.Text = "Label2"
        '
        'lbl_servo_id_range
        '
        Me.lbl_servo_id_range.AutoSize = True
        Me.lbl_servo_id_range.Location = New System.Drawing.Point(299, 51)
        Me.lbl_servo_id_range.Name = "lbl_servo_id_range"
        Me.lbl_servo_id_range.Size = New System.Drawing.Size(39, 14)
        Me.lbl_servo_id_range.TabIndex = 32
        Me.lbl_servo_id_range.Text = "Label2"
        '
        'frmSetup1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(574, 286)
        Me.Controls.Add(Me.lbl_servo_id_range)
        Me.Controls.Add(Me.lbl_actuator_id_range)
        Me.Controls.Add(Me.lbl_node_id_range)
        Me.Controls.Add(Me.lbl_can_20b_range)
        Me.Controls.Add(Me.lbl_can_20a_range)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.num_end_servo_id)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.num_start_servo_id)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.num_end_actuator_id)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.num_start_actuator_id)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.num_end_node_id)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.num_start_node_id)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.num_end_can_20b)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.num_start_can_20b)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.num_end_can_20a)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.num_start_can_20a)
        Me.Controls.Add(Me.lbl_Terminal_ID_Range)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.numTerminal_ID)
        Me.Font = New System.Drawing.Font("Microsoft PhagsPa", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmSetup1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Setup ID Range"
        CType(Me.numTerminal_ID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_start_can_20a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_end_can_20a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_end_can_20b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_start_can_20b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_end_node_id, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_start_node_id, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_end_actuator_id, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_start_actuator_id, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_end_servo_id, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_start_servo_id, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents numTerminal_ID As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbl_Terminal_ID_Range As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents num_start_can_20a As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_end_can_20a As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents num_end_can_20b As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents num_start_can_20b As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents num_end_node_id As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents num_start_node_id As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents num_end_actuator_id As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents num_start_actuator_id As System.Windows.Forms.NumericUpDown
    Friend WithEvents btn_ok As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents num_end_servo_id As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents num_start_servo_id As System.Windows.Forms.NumericUpDown
    Friend WithEvents rb_rule_together As System.Windows.Forms.RadioButton
    Friend WithEvents rb_rule_servo_id_first As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_can_20a_range As System.Windows.Forms.Label
    Friend WithEvents lbl_can_20b_range As System.Windows.Forms.Label
    Friend WithEvents lbl_node_id_range As System.Windows.Forms.Label
    Friend WithEvents lbl_actuator_id_range As System.Windows.Forms.Label
    Friend WithEvents lbl_servo_id_range As System.Windows.Forms.Label
End Class
