<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProtocolV2_1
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
        Me.lbl_uuid_parsed = New System.Windows.Forms.Label()
        Me.text_uid_parsed = New System.Windows.Forms.TextBox()
        Me.num_id2 = New System.Windows.Forms.NumericUpDown()
        Me.lbl_id2 = New System.Windows.Forms.Label()
        Me.lbl_id1 = New System.Windows.Forms.Label()
        Me.num_id1 = New System.Windows.Forms.NumericUpDown()
        Me.text_uid = New System.Windows.Forms.TextBox()
        Me.btn_write = New System.Windows.Forms.Button()
        Me.rb_ID = New System.Windows.Forms.RadioButton()
        Me.rb_UID = New System.Windows.Forms.RadioButton()
        Me.lbl_uuid_text = New System.Windows.Forms.Label()
        Me.rb_R_mode_0 = New System.Windows.Forms.RadioButton()
        Me.rb_R_mode_1 = New System.Windows.Forms.RadioButton()
        Me.rb_R_mode_2 = New System.Windows.Forms.RadioButton()
        Me.rb_R_mode_3 = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbl_addr1 = New System.Windows.Forms.Label()
        Me.num_addr1 = New System.Windows.Forms.NumericUpDown()
        Me.lbl_data1 = New System.Windows.Forms.Label()
        Me.num_data1 = New System.Windows.Forms.NumericUpDown()
        Me.lbl_bit = New System.Windows.Forms.Label()
        Me.num_bit1 = New System.Windows.Forms.NumericUpDown()
        Me.lbl_bits = New System.Windows.Forms.Label()
        Me.num_bits1 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr2 = New System.Windows.Forms.NumericUpDown()
        Me.num_data2 = New System.Windows.Forms.NumericUpDown()
        Me.num_bit2 = New System.Windows.Forms.NumericUpDown()
        Me.num_bits2 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr3 = New System.Windows.Forms.NumericUpDown()
        Me.num_data3 = New System.Windows.Forms.NumericUpDown()
        Me.num_bit3 = New System.Windows.Forms.NumericUpDown()
        Me.num_bits3 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr4 = New System.Windows.Forms.NumericUpDown()
        Me.num_data4 = New System.Windows.Forms.NumericUpDown()
        Me.num_bit4 = New System.Windows.Forms.NumericUpDown()
        Me.num_bits4 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr5 = New System.Windows.Forms.NumericUpDown()
        Me.num_data5 = New System.Windows.Forms.NumericUpDown()
        Me.num_bit5 = New System.Windows.Forms.NumericUpDown()
        Me.num_bits5 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr6 = New System.Windows.Forms.NumericUpDown()
        Me.num_data6 = New System.Windows.Forms.NumericUpDown()
        Me.num_bit6 = New System.Windows.Forms.NumericUpDown()
        Me.num_bits6 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr7 = New System.Windows.Forms.NumericUpDown()
        Me.num_data7 = New System.Windows.Forms.NumericUpDown()
        Me.num_bit7 = New System.Windows.Forms.NumericUpDown()
        Me.num_bits7 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr8 = New System.Windows.Forms.NumericUpDown()
        Me.num_data8 = New System.Windows.Forms.NumericUpDown()
        Me.num_bit8 = New System.Windows.Forms.NumericUpDown()
        Me.num_bits8 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr9 = New System.Windows.Forms.NumericUpDown()
        Me.num_data9 = New System.Windows.Forms.NumericUpDown()
        Me.num_bit9 = New System.Windows.Forms.NumericUpDown()
        Me.num_bits9 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr10 = New System.Windows.Forms.NumericUpDown()
        Me.num_data10 = New System.Windows.Forms.NumericUpDown()
        Me.num_bit10 = New System.Windows.Forms.NumericUpDown()
        Me.num_bits10 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr11 = New System.Windows.Forms.NumericUpDown()
        Me.num_data11 = New System.Windows.Forms.NumericUpDown()
        Me.num_bit11 = New System.Windows.Forms.NumericUpDown()
        Me.num_bits11 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr12 = New System.Windows.Forms.NumericUpDown()
        Me.num_data12 = New System.Windows.Forms.NumericUpDown()
        Me.num_bit12 = New System.Windows.Forms.NumericUpDown()
        Me.num_bits12 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr13 = New System.Windows.Forms.NumericUpDown()
        Me.num_data13 = New System.Windows.Forms.NumericUpDown()
        Me.num_bit13 = New System.Windows.Forms.NumericUpDown()
        Me.num_bits13 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr14 = New System.Windows.Forms.NumericUpDown()
        Me.num_data14 = New System.Windows.Forms.NumericUpDown()
        Me.num_bit14 = New System.Windows.Forms.NumericUpDown()
        Me.num_bits14 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr15 = New System.Windows.Forms.NumericUpDown()
        Me.num_data15 = New System.Windows.Forms.NumericUpDown()
        Me.num_bit15 = New System.Windows.Forms.NumericUpDown()
        Me.num_bits15 = New System.Windows.Forms.NumericUpDown()
        Me.chk_data_1 = New System.Windows.Forms.CheckBox()
        Me.chk_data_2 = New System.Windows.Forms.CheckBox()
        Me.chk_data_3 = New System.Windows.Forms.CheckBox()
        Me.chk_data_4 = New System.Windows.Forms.CheckBox()
        Me.chk_data_5 = New System.Windows.Forms.CheckBox()
        Me.chk_data_6 = New System.Windows.Forms.CheckBox()
        Me.chk_data_7 = New System.Windows.Forms.CheckBox()
        Me.chk_data_8 = New System.Windows.Forms.CheckBox()
        Me.chk_data_9 = New System.Windows.Forms.CheckBox()
        Me.chk_data_10 = New System.Windows.Forms.CheckBox()
        Me.chk_data_11 = New System.Windows.Forms.CheckBox()
        Me.chk_data_12 = New System.Windows.Forms.CheckBox()
        Me.chk_data_13 = New System.Windows.Forms.CheckBox()
        Me.chk_data_14 = New System.Windows.Forms.CheckBox()
        Me.chk_data_15 = New System.Windows.Forms.CheckBox()
        Me.chk_x_mode = New System.Windows.Forms.CheckBox()
        Me.btn_read = New System.Windows.Forms.Button()
        Me.timer_first = New System.Windows.Forms.Timer(Me.components)
        Me.chk_CAN_ID_p_4 = New System.Windows.Forms.CheckBox()
        Me.lbl_comments = New System.Windows.Forms.Label()
        CType(Me.num_id2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_id1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.num_addr1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bits1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bits2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bits3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bit4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bits4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bit5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bits5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bit6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bits6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bit7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bits7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bit8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bits8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bit9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bits9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bit10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bits10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bit11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bits11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bit12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bits12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bit13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bits13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bit14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bits14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bit15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bits15, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_uuid_parsed
        '
        Me.lbl_uuid_parsed.AutoSize = True
        Me.lbl_uuid_parsed.Location = New System.Drawing.Point(15, 136)
        Me.lbl_uuid_parsed.Name = "lbl_uuid_parsed"
        Me.lbl_uuid_parsed.Size = New System.Drawing.Size(96, 15)
        Me.lbl_uuid_parsed.TabIndex = 302
        Me.lbl_uuid_parsed.Text = "Parsed UUID:"
        Me.lbl_uuid_parsed.Visible = False
        '
        'text_uid_parsed
        '
        Me.text_uid_parsed.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.text_uid_parsed.Location = New System.Drawing.Point(10, 154)
        Me.text_uid_parsed.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.text_uid_parsed.Multiline = True
        Me.text_uid_parsed.Name = "text_uid_parsed"
        Me.text_uid_parsed.Size = New System.Drawing.Size(398, 55)
        Me.text_uid_parsed.TabIndex = 301
        Me.text_uid_parsed.Visible = False
        '
        'num_id2
        '
        Me.num_id2.Location = New System.Drawing.Point(10, 29)
        Me.num_id2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_id2.Maximum = New Decimal(New Integer() {-1, 0, 0, 0})
        Me.num_id2.Name = "num_id2"
        Me.num_id2.Size = New System.Drawing.Size(107, 25)
        Me.num_id2.TabIndex = 297
        Me.num_id2.Visible = False
        '
        'lbl_id2
        '
        Me.lbl_id2.AutoSize = True
        Me.lbl_id2.Location = New System.Drawing.Point(8, 10)
        Me.lbl_id2.Name = "lbl_id2"
        Me.lbl_id2.Size = New System.Drawing.Size(28, 15)
        Me.lbl_id2.TabIndex = 296
        Me.lbl_id2.Text = "ID2"
        Me.lbl_id2.Visible = False
        '
        'lbl_id1
        '
        Me.lbl_id1.AutoSize = True
        Me.lbl_id1.Location = New System.Drawing.Point(122, 10)
        Me.lbl_id1.Name = "lbl_id1"
        Me.lbl_id1.Size = New System.Drawing.Size(28, 15)
        Me.lbl_id1.TabIndex = 298
        Me.lbl_id1.Text = "ID1"
        Me.lbl_id1.Visible = False
        '
        'num_id1
        '
        Me.num_id1.Location = New System.Drawing.Point(125, 29)
        Me.num_id1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_id1.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.num_id1.Name = "num_id1"
        Me.num_id1.Size = New System.Drawing.Size(107, 25)
        Me.num_id1.TabIndex = 299
        Me.num_id1.Visible = False
        '
        'text_uid
        '
        Me.text_uid.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.text_uid.Location = New System.Drawing.Point(10, 77)
        Me.text_uid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.text_uid.Multiline = True
        Me.text_uid.Name = "text_uid"
        Me.text_uid.Size = New System.Drawing.Size(398, 55)
        Me.text_uid.TabIndex = 300
        Me.text_uid.Visible = False
        '
        'btn_write
        '
        Me.btn_write.Location = New System.Drawing.Point(10, 245)
        Me.btn_write.Name = "btn_write"
        Me.btn_write.Size = New System.Drawing.Size(157, 42)
        Me.btn_write.TabIndex = 307
        Me.btn_write.Text = "Write"
        Me.btn_write.UseVisualStyleBackColor = True
        '
        'rb_ID
        '
        Me.rb_ID.AutoSize = True
        Me.rb_ID.Checked = True
        Me.rb_ID.Location = New System.Drawing.Point(425, 12)
        Me.rb_ID.Name = "rb_ID"
        Me.rb_ID.Size = New System.Drawing.Size(41, 19)
        Me.rb_ID.TabIndex = 308
        Me.rb_ID.TabStop = True
        Me.rb_ID.Text = "ID"
        Me.rb_ID.UseVisualStyleBackColor = True
        '
        'rb_UID
        '
        Me.rb_UID.AutoSize = True
        Me.rb_UID.Location = New System.Drawing.Point(425, 37)
        Me.rb_UID.Name = "rb_UID"
        Me.rb_UID.Size = New System.Drawing.Size(51, 19)
        Me.rb_UID.TabIndex = 309
        Me.rb_UID.Text = "UID"
        Me.rb_UID.UseVisualStyleBackColor = True
        '
        'lbl_uuid_text
        '
        Me.lbl_uuid_text.AutoSize = True
        Me.lbl_uuid_text.Location = New System.Drawing.Point(12, 58)
        Me.lbl_uuid_text.Name = "lbl_uuid_text"
        Me.lbl_uuid_text.Size = New System.Drawing.Size(236, 15)
        Me.lbl_uuid_text.TabIndex = 310
        Me.lbl_uuid_text.Text = "UUID: HEX(16진수) 공백으로 구분"
        Me.lbl_uuid_text.Visible = False
        '
        'rb_R_mode_0
        '
        Me.rb_R_mode_0.AutoSize = True
        Me.rb_R_mode_0.Checked = True
        Me.rb_R_mode_0.Location = New System.Drawing.Point(3, 3)
        Me.rb_R_mode_0.Name = "rb_R_mode_0"
        Me.rb_R_mode_0.Size = New System.Drawing.Size(77, 19)
        Me.rb_R_mode_0.TabIndex = 311
        Me.rb_R_mode_0.TabStop = True
        Me.rb_R_mode_0.Text = "mode 0"
        Me.rb_R_mode_0.UseVisualStyleBackColor = True
        '
        'rb_R_mode_1
        '
        Me.rb_R_mode_1.AutoSize = True
        Me.rb_R_mode_1.Location = New System.Drawing.Point(3, 28)
        Me.rb_R_mode_1.Name = "rb_R_mode_1"
        Me.rb_R_mode_1.Size = New System.Drawing.Size(77, 19)
        Me.rb_R_mode_1.TabIndex = 312
        Me.rb_R_mode_1.Text = "mode 1"
        Me.rb_R_mode_1.UseVisualStyleBackColor = True
        '
        'rb_R_mode_2
        '
        Me.rb_R_mode_2.AutoSize = True
        Me.rb_R_mode_2.Location = New System.Drawing.Point(3, 53)
        Me.rb_R_mode_2.Name = "rb_R_mode_2"
        Me.rb_R_mode_2.Size = New System.Drawing.Size(77, 19)
        Me.rb_R_mode_2.TabIndex = 313
        Me.rb_R_mode_2.Text = "mode 2"
        Me.rb_R_mode_2.UseVisualStyleBackColor = True
        '
        'rb_R_mode_3
        '
        Me.rb_R_mode_3.AutoSize = True
        Me.rb_R_mode_3.Location = New System.Drawing.Point(3, 78)
        Me.rb_R_mode_3.Name = "rb_R_mode_3"
        Me.rb_R_mode_3.Size = New System.Drawing.Size(77, 19)
        Me.rb_R_mode_3.TabIndex = 314
        Me.rb_R_mode_3.Text = "mode 3"
        Me.rb_R_mode_3.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rb_R_mode_0)
        Me.Panel1.Controls.Add(Me.rb_R_mode_3)
        Me.Panel1.Controls.Add(Me.rb_R_mode_1)
        Me.Panel1.Controls.Add(Me.rb_R_mode_2)
        Me.Panel1.Location = New System.Drawing.Point(425, 77)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(103, 104)
        Me.Panel1.TabIndex = 315
        '
        'lbl_addr1
        '
        Me.lbl_addr1.AutoSize = True
        Me.lbl_addr1.Location = New System.Drawing.Point(569, 12)
        Me.lbl_addr1.Name = "lbl_addr1"
        Me.lbl_addr1.Size = New System.Drawing.Size(41, 15)
        Me.lbl_addr1.TabIndex = 316
        Me.lbl_addr1.Text = "Addr:"
        '
        'num_addr1
        '
        Me.num_addr1.Enabled = False
        Me.num_addr1.Location = New System.Drawing.Point(571, 31)
        Me.num_addr1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_addr1.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_addr1.Name = "num_addr1"
        Me.num_addr1.Size = New System.Drawing.Size(107, 25)
        Me.num_addr1.TabIndex = 317
        '
        'lbl_data1
        '
        Me.lbl_data1.AutoSize = True
        Me.lbl_data1.Location = New System.Drawing.Point(907, 12)
        Me.lbl_data1.Name = "lbl_data1"
        Me.lbl_data1.Size = New System.Drawing.Size(42, 15)
        Me.lbl_data1.TabIndex = 318
        Me.lbl_data1.Text = "Data:"
        '
        'num_data1
        '
        Me.num_data1.Enabled = False
        Me.num_data1.Location = New System.Drawing.Point(910, 31)
        Me.num_data1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data1.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data1.Name = "num_data1"
        Me.num_data1.Size = New System.Drawing.Size(107, 25)
        Me.num_data1.TabIndex = 319
        '
        'lbl_bit
        '
        Me.lbl_bit.AutoSize = True
        Me.lbl_bit.Location = New System.Drawing.Point(682, 12)
        Me.lbl_bit.Name = "lbl_bit"
        Me.lbl_bit.Size = New System.Drawing.Size(29, 15)
        Me.lbl_bit.TabIndex = 320
        Me.lbl_bit.Text = "Bit:"
        '
        'num_bit1
        '
        Me.num_bit1.Enabled = False
        Me.num_bit1.Location = New System.Drawing.Point(684, 31)
        Me.num_bit1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bit1.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.num_bit1.Name = "num_bit1"
        Me.num_bit1.Size = New System.Drawing.Size(107, 25)
        Me.num_bit1.TabIndex = 321
        '
        'lbl_bits
        '
        Me.lbl_bits.AutoSize = True
        Me.lbl_bits.Location = New System.Drawing.Point(794, 12)
        Me.lbl_bits.Name = "lbl_bits"
        Me.lbl_bits.Size = New System.Drawing.Size(37, 15)
        Me.lbl_bits.TabIndex = 322
        Me.lbl_bits.Text = "Bits:"
        '
        'num_bits1
        '
        Me.num_bits1.Enabled = False
        Me.num_bits1.Location = New System.Drawing.Point(797, 31)
        Me.num_bits1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bits1.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.num_bits1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_bits1.Name = "num_bits1"
        Me.num_bits1.Size = New System.Drawing.Size(107, 25)
        Me.num_bits1.TabIndex = 323
        Me.num_bits1.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'num_addr2
        '
        Me.num_addr2.Enabled = False
        Me.num_addr2.Location = New System.Drawing.Point(571, 64)
        Me.num_addr2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_addr2.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_addr2.Name = "num_addr2"
        Me.num_addr2.Size = New System.Drawing.Size(107, 25)
        Me.num_addr2.TabIndex = 324
        '
        'num_data2
        '
        Me.num_data2.Enabled = False
        Me.num_data2.Location = New System.Drawing.Point(910, 64)
        Me.num_data2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data2.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data2.Name = "num_data2"
        Me.num_data2.Size = New System.Drawing.Size(107, 25)
        Me.num_data2.TabIndex = 325
        '
        'num_bit2
        '
        Me.num_bit2.Enabled = False
        Me.num_bit2.Location = New System.Drawing.Point(684, 64)
        Me.num_bit2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bit2.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.num_bit2.Name = "num_bit2"
        Me.num_bit2.Size = New System.Drawing.Size(107, 25)
        Me.num_bit2.TabIndex = 326
        '
        'num_bits2
        '
        Me.num_bits2.Enabled = False
        Me.num_bits2.Location = New System.Drawing.Point(797, 64)
        Me.num_bits2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bits2.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.num_bits2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_bits2.Name = "num_bits2"
        Me.num_bits2.Size = New System.Drawing.Size(107, 25)
        Me.num_bits2.TabIndex = 327
        Me.num_bits2.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'num_addr3
        '
        Me.num_addr3.Enabled = False
        Me.num_addr3.Location = New System.Drawing.Point(571, 97)
        Me.num_addr3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_addr3.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_addr3.Name = "num_addr3"
        Me.num_addr3.Size = New System.Drawing.Size(107, 25)
        Me.num_addr3.TabIndex = 328
        '
        'num_data3
        '
        Me.num_data3.Enabled = False
        Me.num_data3.Location = New System.Drawing.Point(910, 97)
        Me.num_data3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data3.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data3.Name = "num_data3"
        Me.num_data3.Size = New System.Drawing.Size(107, 25)
        Me.num_data3.TabIndex = 329
        '
        'num_bit3
        '
        Me.num_bit3.Enabled = False
        Me.num_bit3.Location = New System.Drawing.Point(684, 97)
        Me.num_bit3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bit3.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.num_bit3.Name = "num_bit3"
        Me.num_bit3.Size = New System.Drawing.Size(107, 25)
        Me.num_bit3.TabIndex = 330
        '
        'num_bits3
        '
        Me.num_bits3.Enabled = False
        Me.num_bits3.Location = New System.Drawing.Point(797, 97)
        Me.num_bits3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bits3.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.num_bits3.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_bits3.Name = "num_bits3"
        Me.num_bits3.Size = New System.Drawing.Size(107, 25)
        Me.num_bits3.TabIndex = 331
        Me.num_bits3.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'num_addr4
        '
        Me.num_addr4.Enabled = False
        Me.num_addr4.Location = New System.Drawing.Point(572, 130)
        Me.num_addr4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_addr4.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_addr4.Name = "num_addr4"
        Me.num_addr4.Size = New System.Drawing.Size(107, 25)
        Me.num_addr4.TabIndex = 332
        '
        'num_data4
        '
        Me.num_data4.Enabled = False
        Me.num_data4.Location = New System.Drawing.Point(911, 130)
        Me.num_data4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data4.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data4.Name = "num_data4"
        Me.num_data4.Size = New System.Drawing.Size(107, 25)
        Me.num_data4.TabIndex = 333
        '
        'num_bit4
        '
        Me.num_bit4.Enabled = False
        Me.num_bit4.Location = New System.Drawing.Point(685, 130)
        Me.num_bit4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bit4.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.num_bit4.Name = "num_bit4"
        Me.num_bit4.Size = New System.Drawing.Size(107, 25)
        Me.num_bit4.TabIndex = 334
        '
        'num_bits4
        '
        Me.num_bits4.Enabled = False
        Me.num_bits4.Location = New System.Drawing.Point(798, 130)
        Me.num_bits4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bits4.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.num_bits4.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_bits4.Name = "num_bits4"
        Me.num_bits4.Size = New System.Drawing.Size(107, 25)
        Me.num_bits4.TabIndex = 335
        Me.num_bits4.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'num_addr5
        '
        Me.num_addr5.Enabled = False
        Me.num_addr5.Location = New System.Drawing.Point(571, 163)
        Me.num_addr5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_addr5.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_addr5.Name = "num_addr5"
        Me.num_addr5.Size = New System.Drawing.Size(107, 25)
        Me.num_addr5.TabIndex = 336
        '
        'num_data5
        '
        Me.num_data5.Enabled = False
        Me.num_data5.Location = New System.Drawing.Point(910, 163)
        Me.num_data5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data5.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data5.Name = "num_data5"
        Me.num_data5.Size = New System.Drawing.Size(107, 25)
        Me.num_data5.TabIndex = 337
        '
        'num_bit5
        '
        Me.num_bit5.Enabled = False
        Me.num_bit5.Location = New System.Drawing.Point(684, 163)
        Me.num_bit5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bit5.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.num_bit5.Name = "num_bit5"
        Me.num_bit5.Size = New System.Drawing.Size(107, 25)
        Me.num_bit5.TabIndex = 338
        '
        'num_bits5
        '
        Me.num_bits5.Enabled = False
        Me.num_bits5.Location = New System.Drawing.Point(797, 163)
        Me.num_bits5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bits5.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.num_bits5.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_bits5.Name = "num_bits5"
        Me.num_bits5.Size = New System.Drawing.Size(107, 25)
        Me.num_bits5.TabIndex = 339
        Me.num_bits5.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'num_addr6
        '
        Me.num_addr6.Enabled = False
        Me.num_addr6.Location = New System.Drawing.Point(571, 196)
        Me.num_addr6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_addr6.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_addr6.Name = "num_addr6"
        Me.num_addr6.Size = New System.Drawing.Size(107, 25)
        Me.num_addr6.TabIndex = 340
        '
        'num_data6
        '
        Me.num_data6.Enabled = False
        Me.num_data6.Location = New System.Drawing.Point(910, 196)
        Me.num_data6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data6.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data6.Name = "num_data6"
        Me.num_data6.Size = New System.Drawing.Size(107, 25)
        Me.num_data6.TabIndex = 341
        '
        'num_bit6
        '
        Me.num_bit6.Enabled = False
        Me.num_bit6.Location = New System.Drawing.Point(684, 196)
        Me.num_bit6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bit6.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.num_bit6.Name = "num_bit6"
        Me.num_bit6.Size = New System.Drawing.Size(107, 25)
        Me.num_bit6.TabIndex = 342
        '
        'num_bits6
        '
        Me.num_bits6.Enabled = False
        Me.num_bits6.Location = New System.Drawing.Point(797, 196)
        Me.num_bits6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bits6.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.num_bits6.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_bits6.Name = "num_bits6"
        Me.num_bits6.Size = New System.Drawing.Size(107, 25)
        Me.num_bits6.TabIndex = 343
        Me.num_bits6.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'num_addr7
        '
        Me.num_addr7.Enabled = False
        Me.num_addr7.Location = New System.Drawing.Point(572, 229)
        Me.num_addr7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_addr7.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_addr7.Name = "num_addr7"
        Me.num_addr7.Size = New System.Drawing.Size(107, 25)
        Me.num_addr7.TabIndex = 344
        '
        'num_data7
        '
        Me.num_data7.Enabled = False
        Me.num_data7.Location = New System.Drawing.Point(911, 229)
        Me.num_data7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data7.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data7.Name = "num_data7"
        Me.num_data7.Size = New System.Drawing.Size(107, 25)
        Me.num_data7.TabIndex = 345
        '
        'num_bit7
        '
        Me.num_bit7.Enabled = False
        Me.num_bit7.Location = New System.Drawing.Point(685, 229)
        Me.num_bit7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bit7.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.num_bit7.Name = "num_bit7"
        Me.num_bit7.Size = New System.Drawing.Size(107, 25)
        Me.num_bit7.TabIndex = 346
        '
        'num_bits7
        '
        Me.num_bits7.Enabled = False
        Me.num_bits7.Location = New System.Drawing.Point(798, 229)
        Me.num_bits7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bits7.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.num_bits7.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_bits7.Name = "num_bits7"
        Me.num_bits7.Size = New System.Drawing.Size(107, 25)
        Me.num_bits7.TabIndex = 347
        Me.num_bits7.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'num_addr8
        '
        Me.num_addr8.Enabled = False
        Me.num_addr8.Location = New System.Drawing.Point(571, 262)
        Me.num_addr8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_addr8.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_addr8.Name = "num_addr8"
        Me.num_addr8.Size = New System.Drawing.Size(107, 25)
        Me.num_addr8.TabIndex = 348
        '
        'num_data8
        '
        Me.num_data8.Enabled = False
        Me.num_data8.Location = New System.Drawing.Point(910, 262)
        Me.num_data8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data8.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data8.Name = "num_data8"
        Me.num_data8.Size = New System.Drawing.Size(107, 25)
        Me.num_data8.TabIndex = 349
        '
        'num_bit8
        '
        Me.num_bit8.Enabled = False
        Me.num_bit8.Location = New System.Drawing.Point(684, 262)
        Me.num_bit8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bit8.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.num_bit8.Name = "num_bit8"
        Me.num_bit8.Size = New System.Drawing.Size(107, 25)
        Me.num_bit8.TabIndex = 350
        '
        'num_bits8
        '
        Me.num_bits8.Enabled = False
        Me.num_bits8.Location = New System.Drawing.Point(797, 262)
        Me.num_bits8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bits8.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.num_bits8.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_bits8.Name = "num_bits8"
        Me.num_bits8.Size = New System.Drawing.Size(107, 25)
        Me.num_bits8.TabIndex = 351
        Me.num_bits8.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'num_addr9
        '
        Me.num_addr9.Enabled = False
        Me.num_addr9.Location = New System.Drawing.Point(572, 295)
        Me.num_addr9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_addr9.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_addr9.Name = "num_addr9"
        Me.num_addr9.Size = New System.Drawing.Size(107, 25)
        Me.num_addr9.TabIndex = 352
        '
        'num_data9
        '
        Me.num_data9.Enabled = False
        Me.num_data9.Location = New System.Drawing.Point(911, 295)
        Me.num_data9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data9.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data9.Name = "num_data9"
        Me.num_data9.Size = New System.Drawing.Size(107, 25)
        Me.num_data9.TabIndex = 353
        '
        'num_bit9
        '
        Me.num_bit9.Enabled = False
        Me.num_bit9.Location = New System.Drawing.Point(685, 295)
        Me.num_bit9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bit9.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.num_bit9.Name = "num_bit9"
        Me.num_bit9.Size = New System.Drawing.Size(107, 25)
        Me.num_bit9.TabIndex = 354
        '
        'num_bits9
        '
        Me.num_bits9.Enabled = False
        Me.num_bits9.Location = New System.Drawing.Point(798, 295)
        Me.num_bits9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bits9.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.num_bits9.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_bits9.Name = "num_bits9"
        Me.num_bits9.Size = New System.Drawing.Size(107, 25)
        Me.num_bits9.TabIndex = 355
        Me.num_bits9.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'num_addr10
        '
        Me.num_addr10.Enabled = False
        Me.num_addr10.Location = New System.Drawing.Point(571, 328)
        Me.num_addr10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_addr10.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_addr10.Name = "num_addr10"
        Me.num_addr10.Size = New System.Drawing.Size(107, 25)
        Me.num_addr10.TabIndex = 356
        '
        'num_data10
        '
        Me.num_data10.Enabled = False
        Me.num_data10.Location = New System.Drawing.Point(910, 328)
        Me.num_data10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data10.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data10.Name = "num_data10"
        Me.num_data10.Size = New System.Drawing.Size(107, 25)
        Me.num_data10.TabIndex = 357
        '
        'num_bit10
        '
        Me.num_bit10.Enabled = False
        Me.num_bit10.Location = New System.Drawing.Point(684, 328)
        Me.num_bit10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bit10.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.num_bit10.Name = "num_bit10"
        Me.num_bit10.Size = New System.Drawing.Size(107, 25)
        Me.num_bit10.TabIndex = 358
        '
        'num_bits10
        '
        Me.num_bits10.Enabled = False
        Me.num_bits10.Location = New System.Drawing.Point(797, 328)
        Me.num_bits10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bits10.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.num_bits10.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_bits10.Name = "num_bits10"
        Me.num_bits10.Size = New System.Drawing.Size(107, 25)
        Me.num_bits10.TabIndex = 359
        Me.num_bits10.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'num_addr11
        '
        Me.num_addr11.Enabled = False
        Me.num_addr11.Location = New System.Drawing.Point(572, 361)
        Me.num_addr11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_addr11.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_addr11.Name = "num_addr11"
        Me.num_addr11.Size = New System.Drawing.Size(107, 25)
        Me.num_addr11.TabIndex = 360
        '
        'num_data11
        '
        Me.num_data11.Enabled = False
        Me.num_data11.Location = New System.Drawing.Point(911, 361)
        Me.num_data11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data11.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data11.Name = "num_data11"
        Me.num_data11.Size = New System.Drawing.Size(107, 25)
        Me.num_data11.TabIndex = 361
        '
        'num_bit11
        '
        Me.num_bit11.Enabled = False
        Me.num_bit11.Location = New System.Drawing.Point(685, 361)
        Me.num_bit11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bit11.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.num_bit11.Name = "num_bit11"
        Me.num_bit11.Size = New System.Drawing.Size(107, 25)
        Me.num_bit11.TabIndex = 362
        '
        'num_bits11
        '
        Me.num_bits11.Enabled = False
        Me.num_bits11.Location = New System.Drawing.Point(798, 361)
        Me.num_bits11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bits11.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.num_bits11.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_bits11.Name = "num_bits11"
        Me.num_bits11.Size = New System.Drawing.Size(107, 25)
        Me.num_bits11.TabIndex = 363
        Me.num_bits11.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'num_addr12
        '
        Me.num_addr12.Enabled = False
        Me.num_addr12.Location = New System.Drawing.Point(571, 394)
        Me.num_addr12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_addr12.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_addr12.Name = "num_addr12"
        Me.num_addr12.Size = New System.Drawing.Size(107, 25)
        Me.num_addr12.TabIndex = 364
        '
        'num_data12
        '
        Me.num_data12.Enabled = False
        Me.num_data12.Location = New System.Drawing.Point(910, 394)
        Me.num_data12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data12.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data12.Name = "num_data12"
        Me.num_data12.Size = New System.Drawing.Size(107, 25)
        Me.num_data12.TabIndex = 365
        '
        'num_bit12
        '
        Me.num_bit12.Enabled = False
        Me.num_bit12.Location = New System.Drawing.Point(684, 394)
        Me.num_bit12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bit12.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.num_bit12.Name = "num_bit12"
        Me.num_bit12.Size = New System.Drawing.Size(107, 25)
        Me.num_bit12.TabIndex = 366
        '
        'num_bits12
        '
        Me.num_bits12.Enabled = False
        Me.num_bits12.Location = New System.Drawing.Point(797, 394)
        Me.num_bits12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bits12.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.num_bits12.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_bits12.Name = "num_bits12"
        Me.num_bits12.Size = New System.Drawing.Size(107, 25)
        Me.num_bits12.TabIndex = 367
        Me.num_bits12.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'num_addr13
        '
        Me.num_addr13.Enabled = False
        Me.num_addr13.Location = New System.Drawing.Point(572, 427)
        Me.num_addr13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_addr13.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_addr13.Name = "num_addr13"
        Me.num_addr13.Size = New System.Drawing.Size(107, 25)
        Me.num_addr13.TabIndex = 368
        '
        'num_data13
        '
        Me.num_data13.Enabled = False
        Me.num_data13.Location = New System.Drawing.Point(911, 427)
        Me.num_data13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data13.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data13.Name = "num_data13"
        Me.num_data13.Size = New System.Drawing.Size(107, 25)
        Me.num_data13.TabIndex = 369
        '
        'num_bit13
        '
        Me.num_bit13.Enabled = False
        Me.num_bit13.Location = New System.Drawing.Point(685, 427)
        Me.num_bit13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bit13.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.num_bit13.Name = "num_bit13"
        Me.num_bit13.Size = New System.Drawing.Size(107, 25)
        Me.num_bit13.TabIndex = 370
        '
        'num_bits13
        '
        Me.num_bits13.Enabled = False
        Me.num_bits13.Location = New System.Drawing.Point(798, 427)
        Me.num_bits13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bits13.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.num_bits13.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_bits13.Name = "num_bits13"
        Me.num_bits13.Size = New System.Drawing.Size(107, 25)
        Me.num_bits13.TabIndex = 371
        Me.num_bits13.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'num_addr14
        '
        Me.num_addr14.Enabled = False
        Me.num_addr14.Location = New System.Drawing.Point(572, 460)
        Me.num_addr14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_addr14.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_addr14.Name = "num_addr14"
        Me.num_addr14.Size = New System.Drawing.Size(107, 25)
        Me.num_addr14.TabIndex = 372
        '
        'num_data14
        '
        Me.num_data14.Enabled = False
        Me.num_data14.Location = New System.Drawing.Point(911, 460)
        Me.num_data14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data14.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data14.Name = "num_data14"
        Me.num_data14.Size = New System.Drawing.Size(107, 25)
        Me.num_data14.TabIndex = 373
        '
        'num_bit14
        '
        Me.num_bit14.Enabled = False
        Me.num_bit14.Location = New System.Drawing.Point(685, 460)
        Me.num_bit14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bit14.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.num_bit14.Name = "num_bit14"
        Me.num_bit14.Size = New System.Drawing.Size(107, 25)
        Me.num_bit14.TabIndex = 374
        '
        'num_bits14
        '
        Me.num_bits14.Enabled = False
        Me.num_bits14.Location = New System.Drawing.Point(798, 460)
        Me.num_bits14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bits14.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.num_bits14.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_bits14.Name = "num_bits14"
        Me.num_bits14.Size = New System.Drawing.Size(107, 25)
        Me.num_bits14.TabIndex = 375
        Me.num_bits14.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'num_addr15
        '
        Me.num_addr15.Enabled = False
        Me.num_addr15.Location = New System.Drawing.Point(572, 493)
        Me.num_addr15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_addr15.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_addr15.Name = "num_addr15"
        Me.num_addr15.Size = New System.Drawing.Size(107, 25)
        Me.num_addr15.TabIndex = 376
        '
        'num_data15
        '
        Me.num_data15.Enabled = False
        Me.num_data15.Location = New System.Drawing.Point(911, 493)
        Me.num_data15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data15.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data15.Name = "num_data15"
        Me.num_data15.Size = New System.Drawing.Size(107, 25)
        Me.num_data15.TabIndex = 377
        '
        'num_bit15
        '
        Me.num_bit15.Enabled = False
        Me.num_bit15.Location = New System.Drawing.Point(685, 493)
        Me.num_bit15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bit15.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.num_bit15.Name = "num_bit15"
        Me.num_bit15.Size = New System.Drawing.Size(107, 25)
        Me.num_bit15.TabIndex = 378
        '
        'num_bits15
        '
        Me.num_bits15.Enabled = False
        Me.num_bits15.Location = New System.Drawing.Point(798, 493)
        Me.num_bits15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bits15.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.num_bits15.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_bits15.Name = "num_bits15"
        Me.num_bits15.Size = New System.Drawing.Size(107, 25)
        Me.num_bits15.TabIndex = 379
        Me.num_bits15.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'chk_data_1
        '
        Me.chk_data_1.AutoSize = True
        Me.chk_data_1.Location = New System.Drawing.Point(547, 35)
        Me.chk_data_1.Name = "chk_data_1"
        Me.chk_data_1.Size = New System.Drawing.Size(18, 17)
        Me.chk_data_1.TabIndex = 380
        Me.chk_data_1.UseVisualStyleBackColor = True
        '
        'chk_data_2
        '
        Me.chk_data_2.AutoSize = True
        Me.chk_data_2.Location = New System.Drawing.Point(547, 66)
        Me.chk_data_2.Name = "chk_data_2"
        Me.chk_data_2.Size = New System.Drawing.Size(18, 17)
        Me.chk_data_2.TabIndex = 381
        Me.chk_data_2.UseVisualStyleBackColor = True
        '
        'chk_data_3
        '
        Me.chk_data_3.AutoSize = True
        Me.chk_data_3.Location = New System.Drawing.Point(547, 99)
        Me.chk_data_3.Name = "chk_data_3"
        Me.chk_data_3.Size = New System.Drawing.Size(18, 17)
        Me.chk_data_3.TabIndex = 382
        Me.chk_data_3.UseVisualStyleBackColor = True
        '
        'chk_data_4
        '
        Me.chk_data_4.AutoSize = True
        Me.chk_data_4.Location = New System.Drawing.Point(547, 132)
        Me.chk_data_4.Name = "chk_data_4"
        Me.chk_data_4.Size = New System.Drawing.Size(18, 17)
        Me.chk_data_4.TabIndex = 383
        Me.chk_data_4.UseVisualStyleBackColor = True
        '
        'chk_data_5
        '
        Me.chk_data_5.AutoSize = True
        Me.chk_data_5.Location = New System.Drawing.Point(547, 165)
        Me.chk_data_5.Name = "chk_data_5"
        Me.chk_data_5.Size = New System.Drawing.Size(18, 17)
        Me.chk_data_5.TabIndex = 384
        Me.chk_data_5.UseVisualStyleBackColor = True
        '
        'chk_data_6
        '
        Me.chk_data_6.AutoSize = True
        Me.chk_data_6.Location = New System.Drawing.Point(547, 198)
        Me.chk_data_6.Name = "chk_data_6"
        Me.chk_data_6.Size = New System.Drawing.Size(18, 17)
        Me.chk_data_6.TabIndex = 385
        Me.chk_data_6.UseVisualStyleBackColor = True
        '
        'chk_data_7
        '
        Me.chk_data_7.AutoSize = True
        Me.chk_data_7.Location = New System.Drawing.Point(548, 231)
        Me.chk_data_7.Name = "chk_data_7"
        Me.chk_data_7.Size = New System.Drawing.Size(18, 17)
        Me.chk_data_7.TabIndex = 386
        Me.chk_data_7.UseVisualStyleBackColor = True
        '
        'chk_data_8
        '
        Me.chk_data_8.AutoSize = True
        Me.chk_data_8.Location = New System.Drawing.Point(547, 264)
        Me.chk_data_8.Name = "chk_data_8"
        Me.chk_data_8.Size = New System.Drawing.Size(18, 17)
        Me.chk_data_8.TabIndex = 387
        Me.chk_data_8.UseVisualStyleBackColor = True
        '
        'chk_data_9
        '
        Me.chk_data_9.AutoSize = True
        Me.chk_data_9.Location = New System.Drawing.Point(547, 297)
        Me.chk_data_9.Name = "chk_data_9"
        Me.chk_data_9.Size = New System.Drawing.Size(18, 17)
        Me.chk_data_9.TabIndex = 388
        Me.chk_data_9.UseVisualStyleBackColor = True
        '
        'chk_data_10
        '
        Me.chk_data_10.AutoSize = True
        Me.chk_data_10.Location = New System.Drawing.Point(548, 330)
        Me.chk_data_10.Name = "chk_data_10"
        Me.chk_data_10.Size = New System.Drawing.Size(18, 17)
        Me.chk_data_10.TabIndex = 389
        Me.chk_data_10.UseVisualStyleBackColor = True
        '
        'chk_data_11
        '
        Me.chk_data_11.AutoSize = True
        Me.chk_data_11.Location = New System.Drawing.Point(548, 363)
        Me.chk_data_11.Name = "chk_data_11"
        Me.chk_data_11.Size = New System.Drawing.Size(18, 17)
        Me.chk_data_11.TabIndex = 390
        Me.chk_data_11.UseVisualStyleBackColor = True
        '
        'chk_data_12
        '
        Me.chk_data_12.AutoSize = True
        Me.chk_data_12.Location = New System.Drawing.Point(548, 396)
        Me.chk_data_12.Name = "chk_data_12"
        Me.chk_data_12.Size = New System.Drawing.Size(18, 17)
        Me.chk_data_12.TabIndex = 391
        Me.chk_data_12.UseVisualStyleBackColor = True
        '
        'chk_data_13
        '
        Me.chk_data_13.AutoSize = True
        Me.chk_data_13.Location = New System.Drawing.Point(547, 429)
        Me.chk_data_13.Name = "chk_data_13"
        Me.chk_data_13.Size = New System.Drawing.Size(18, 17)
        Me.chk_data_13.TabIndex = 392
        Me.chk_data_13.UseVisualStyleBackColor = True
        '
        'chk_data_14
        '
        Me.chk_data_14.AutoSize = True
        Me.chk_data_14.Location = New System.Drawing.Point(547, 462)
        Me.chk_data_14.Name = "chk_data_14"
        Me.chk_data_14.Size = New System.Drawing.Size(18, 17)
        Me.chk_data_14.TabIndex = 393
        Me.chk_data_14.UseVisualStyleBackColor = True
        '
        'chk_data_15
        '
        Me.chk_data_15.AutoSize = True
        Me.chk_data_15.Location = New System.Drawing.Point(547, 495)
        Me.chk_data_15.Name = "chk_data_15"
        Me.chk_data_15.Size = New System.Drawing.Size(18, 17)
        Me.chk_data_15.TabIndex = 394
        Me.chk_data_15.UseVisualStyleBackColor = True
        '
        'chk_x_mode
        '
        Me.chk_x_mode.AutoSize = True
        Me.chk_x_mode.Location = New System.Drawing.Point(185, 245)
        Me.chk_x_mode.Name = "chk_x_mode"
        Me.chk_x_mode.Size = New System.Drawing.Size(79, 19)
        Me.chk_x_mode.TabIndex = 395
        Me.chk_x_mode.Text = "X mode"
        Me.chk_x_mode.UseVisualStyleBackColor = True
        '
        'btn_read
        '
        Me.btn_read.Location = New System.Drawing.Point(10, 293)
        Me.btn_read.Name = "btn_read"
        Me.btn_read.Size = New System.Drawing.Size(157, 42)
        Me.btn_read.TabIndex = 396
        Me.btn_read.Text = "Read"
        Me.btn_read.UseVisualStyleBackColor = True
        '
        'timer_first
        '
        '
        'chk_CAN_ID_p_4
        '
        Me.chk_CAN_ID_p_4.AutoSize = True
        Me.chk_CAN_ID_p_4.Location = New System.Drawing.Point(185, 270)
        Me.chk_CAN_ID_p_4.Name = "chk_CAN_ID_p_4"
        Me.chk_CAN_ID_p_4.Size = New System.Drawing.Size(101, 19)
        Me.chk_CAN_ID_p_4.TabIndex = 398
        Me.chk_CAN_ID_p_4.Text = "CAN ID + 4"
        Me.chk_CAN_ID_p_4.UseVisualStyleBackColor = True
        '
        'lbl_comments
        '
        Me.lbl_comments.Location = New System.Drawing.Point(23, 361)
        Me.lbl_comments.Name = "lbl_comments"
        Me.lbl_comments.Size = New System.Drawing.Size(191, 58)
        Me.lbl_comments.TabIndex = 399
        Me.lbl_comments.Text = "Zb@@" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "@ = W, X, R" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "@ = u(UID), i(ID)"
        '
        'frmProtocolV2_1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1029, 530)
        Me.Controls.Add(Me.lbl_comments)
        Me.Controls.Add(Me.chk_CAN_ID_p_4)
        Me.Controls.Add(Me.btn_read)
        Me.Controls.Add(Me.chk_x_mode)
        Me.Controls.Add(Me.chk_data_15)
        Me.Controls.Add(Me.chk_data_14)
        Me.Controls.Add(Me.chk_data_13)
        Me.Controls.Add(Me.chk_data_12)
        Me.Controls.Add(Me.chk_data_11)
        Me.Controls.Add(Me.chk_data_10)
        Me.Controls.Add(Me.chk_data_9)
        Me.Controls.Add(Me.chk_data_8)
        Me.Controls.Add(Me.chk_data_7)
        Me.Controls.Add(Me.chk_data_6)
        Me.Controls.Add(Me.chk_data_5)
        Me.Controls.Add(Me.chk_data_4)
        Me.Controls.Add(Me.chk_data_3)
        Me.Controls.Add(Me.chk_data_2)
        Me.Controls.Add(Me.chk_data_1)
        Me.Controls.Add(Me.num_addr15)
        Me.Controls.Add(Me.num_data15)
        Me.Controls.Add(Me.num_bit15)
        Me.Controls.Add(Me.num_bits15)
        Me.Controls.Add(Me.num_addr14)
        Me.Controls.Add(Me.num_data14)
        Me.Controls.Add(Me.num_bit14)
        Me.Controls.Add(Me.num_bits14)
        Me.Controls.Add(Me.num_addr13)
        Me.Controls.Add(Me.num_data13)
        Me.Controls.Add(Me.num_bit13)
        Me.Controls.Add(Me.num_bits13)
        Me.Controls.Add(Me.num_addr12)
        Me.Controls.Add(Me.num_data12)
        Me.Controls.Add(Me.num_bit12)
        Me.Controls.Add(Me.num_bits12)
        Me.Controls.Add(Me.num_addr11)
        Me.Controls.Add(Me.num_data11)
        Me.Controls.Add(Me.num_bit11)
        Me.Controls.Add(Me.num_bits11)
        Me.Controls.Add(Me.num_addr10)
        Me.Controls.Add(Me.num_data10)
        Me.Controls.Add(Me.num_bit10)
        Me.Controls.Add(Me.num_bits10)
        Me.Controls.Add(Me.num_addr9)
        Me.Controls.Add(Me.num_data9)
        Me.Controls.Add(Me.num_bit9)
        Me.Controls.Add(Me.num_bits9)
        Me.Controls.Add(Me.num_addr8)
        Me.Controls.Add(Me.num_data8)
        Me.Controls.Add(Me.num_bit8)
        Me.Controls.Add(Me.num_bits8)
        Me.Controls.Add(Me.num_addr7)
        Me.Controls.Add(Me.num_data7)
        Me.Controls.Add(Me.num_bit7)
        Me.Controls.Add(Me.num_bits7)
        Me.Controls.Add(Me.num_addr6)
        Me.Controls.Add(Me.num_data6)
        Me.Controls.Add(Me.num_bit6)
        Me.Controls.Add(Me.num_bits6)
        Me.Controls.Add(Me.num_addr5)
        Me.Controls.Add(Me.num_data5)
        Me.Controls.Add(Me.num_bit5)
        Me.Controls.Add(Me.num_bits5)
        Me.Controls.Add(Me.num_addr4)
        Me.Controls.Add(Me.num_data4)
        Me.Controls.Add(Me.num_bit4)
        Me.Controls.Add(Me.num_bits4)
        Me.Controls.Add(Me.num_addr3)
        Me.Controls.Add(Me.num_data3)
        Me.Controls.Add(Me.num_bit3)
        Me.Controls.Add(Me.num_bits3)
        Me.Controls.Add(Me.num_addr2)
        Me.Controls.Add(Me.num_data2)
        Me.Controls.Add(Me.num_bit2)
        Me.Controls.Add(Me.num_bits2)
        Me.Controls.Add(Me.lbl_addr1)
        Me.Controls.Add(Me.num_addr1)
        Me.Controls.Add(Me.lbl_data1)
        Me.Controls.Add(Me.num_data1)
        Me.Controls.Add(Me.lbl_bit)
        Me.Controls.Add(Me.num_bit1)
        Me.Controls.Add(Me.lbl_bits)
        Me.Controls.Add(Me.num_bits1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lbl_uuid_text)
        Me.Controls.Add(Me.rb_UID)
        Me.Controls.Add(Me.rb_ID)
        Me.Controls.Add(Me.btn_write)
        Me.Controls.Add(Me.lbl_uuid_parsed)
        Me.Controls.Add(Me.text_uid_parsed)
        Me.Controls.Add(Me.num_id2)
        Me.Controls.Add(Me.lbl_id2)
        Me.Controls.Add(Me.lbl_id1)
        Me.Controls.Add(Me.num_id1)
        Me.Controls.Add(Me.text_uid)
        Me.Name = "frmProtocolV2_1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Protocol V2.1: Zb@@: Write/Read N Register's bit(s) by ID or UID"
        CType(Me.num_id2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_id1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.num_addr1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bits1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bits2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bits3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bit4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bits4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bit5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bits5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bit6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bits6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bit7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bits7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bit8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bits8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bit9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bits9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bit10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bits10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bit11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bits11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bit12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bits12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bit13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bits13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bit14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bits14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bit15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bits15, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_uuid_parsed As System.Windows.Forms.Label
    Friend WithEvents text_uid_parsed As System.Windows.Forms.TextBox
    Friend WithEvents num_id2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_id2 As System.Windows.Forms.Label
    Friend WithEvents lbl_id1 As System.Windows.Forms.Label
    Friend WithEvents num_id1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents text_uid As System.Windows.Forms.TextBox
    Friend WithEvents btn_write As System.Windows.Forms.Button
    Friend WithEvents rb_ID As System.Windows.Forms.RadioButton
    Friend WithEvents rb_UID As System.Windows.Forms.RadioButton
    Friend WithEvents lbl_uuid_text As System.Windows.Forms.Label
    Friend WithEvents rb_R_mode_0 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_R_mode_1 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_R_mode_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_R_mode_3 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lbl_addr1 As System.Windows.Forms.Label
    Friend WithEvents num_addr1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_data1 As System.Windows.Forms.Label
    Friend WithEvents num_data1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_bit As System.Windows.Forms.Label
    Friend WithEvents num_bit1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_bits As System.Windows.Forms.Label
    Friend WithEvents num_bits1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_addr2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bit2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bits2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_addr3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bit3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bits3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_addr4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bit4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bits4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_addr5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bit5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bits5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_addr6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bit6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bits6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_addr7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bit7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bits7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bit8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bits8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_addr9 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data9 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bit9 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bits9 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_addr10 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data10 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bit10 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bits10 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_addr11 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data11 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bit11 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bits11 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_addr12 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data12 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bit12 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bits12 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_addr13 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data13 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bit13 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bits13 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_addr14 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data14 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bit14 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bits14 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_addr15 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data15 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bit15 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_bits15 As System.Windows.Forms.NumericUpDown
    Friend WithEvents chk_data_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_data_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_data_3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_data_4 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_data_5 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_data_6 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_data_7 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_data_8 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_data_9 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_data_10 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_data_11 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_data_12 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_data_13 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_data_14 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_data_15 As System.Windows.Forms.CheckBox
    Friend WithEvents num_addr8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents chk_x_mode As System.Windows.Forms.CheckBox
    Friend WithEvents btn_read As System.Windows.Forms.Button
    Friend WithEvents timer_first As System.Windows.Forms.Timer
    Friend WithEvents chk_CAN_ID_p_4 As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_comments As System.Windows.Forms.Label
End Class
