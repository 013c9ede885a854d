<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProtocolTest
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
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lbl_send_len_0_14 = New System.Windows.Forms.Label()
        Me.num_send_len = New System.Windows.Forms.NumericUpDown()
        Me.lbl_magic = New System.Windows.Forms.Label()
        Me.num_magic = New System.Windows.Forms.NumericUpDown()
        Me.btn_send_seek_uid = New System.Windows.Forms.Button()
        Me.num_data2 = New System.Windows.Forms.NumericUpDown()
        Me.lbl_data2 = New System.Windows.Forms.Label()
        Me.num_addr2 = New System.Windows.Forms.NumericUpDown()
        Me.lbl_addr2 = New System.Windows.Forms.Label()
        Me.lbl_uuid_text = New System.Windows.Forms.Label()
        Me.txt_crc = New System.Windows.Forms.TextBox()
        Me.text_uid = New System.Windows.Forms.TextBox()
        Me.num_bits = New System.Windows.Forms.NumericUpDown()
        Me.lbl_bits = New System.Windows.Forms.Label()
        Me.num_bit = New System.Windows.Forms.NumericUpDown()
        Me.lbl_bit = New System.Windows.Forms.Label()
        Me.num_data1 = New System.Windows.Forms.NumericUpDown()
        Me.lbl_data1 = New System.Windows.Forms.Label()
        Me.num_addr1 = New System.Windows.Forms.NumericUpDown()
        Me.lbl_addr1 = New System.Windows.Forms.Label()
        Me.num_id1 = New System.Windows.Forms.NumericUpDown()
        Me.lbl_id1 = New System.Windows.Forms.Label()
        Me.num_id2 = New System.Windows.Forms.NumericUpDown()
        Me.lbl_id2 = New System.Windows.Forms.Label()
        Me.test_panel = New System.Windows.Forms.Panel()
        Me.btn_V2_1 = New System.Windows.Forms.Button()
        Me.btn_V1_9 = New System.Windows.Forms.Button()
        Me.chk_FDBRS_override = New System.Windows.Forms.CheckBox()
        Me.chk_get_UUID = New System.Windows.Forms.CheckBox()
        Me.chk_protocol_auto_test = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rb_short_msg = New System.Windows.Forms.RadioButton()
        Me.rb_long_msg = New System.Windows.Forms.RadioButton()
        Me.chk_Short_Long_override = New System.Windows.Forms.CheckBox()
        Me.chk_CAN_ID_override = New System.Windows.Forms.CheckBox()
        Me.chk_B_override = New System.Windows.Forms.CheckBox()
        Me.chk_B_over = New System.Windows.Forms.CheckBox()
        Me.num_can_id_over = New System.Windows.Forms.NumericUpDown()
        Me.chk_BRS = New System.Windows.Forms.CheckBox()
        Me.chk_FD = New System.Windows.Forms.CheckBox()
        Me.btn_V1_3_get_uid_by_id = New System.Windows.Forms.Button()
        Me.rb_V1_3_get_uid_by_id = New System.Windows.Forms.RadioButton()
        Me.btn_V1_3_get_all_uid = New System.Windows.Forms.Button()
        Me.rb_V1_3_get_all_uid = New System.Windows.Forms.RadioButton()
        Me.btn_V1_3_read_2_data_by_uid = New System.Windows.Forms.Button()
        Me.rb_V1_3_read_2_data_by_uid = New System.Windows.Forms.RadioButton()
        Me.btn_V1_3_write_2_data_by_uid = New System.Windows.Forms.Button()
        Me.rb_V1_3_write_2_data_by_uid = New System.Windows.Forms.RadioButton()
        Me.btn_V1_3_read_1_data_by_uid = New System.Windows.Forms.Button()
        Me.rb_V1_3_read_1_data_by_uid = New System.Windows.Forms.RadioButton()
        Me.btn_V1_3_write_1_data_by_uid = New System.Windows.Forms.Button()
        Me.rb_V1_3_write_1_data_by_uid = New System.Windows.Forms.RadioButton()
        Me.lbl_parsed_many_data = New System.Windows.Forms.Label()
        Me.text_parsed_many_data = New System.Windows.Forms.TextBox()
        Me.lbl_many_data = New System.Windows.Forms.Label()
        Me.text_many_data = New System.Windows.Forms.TextBox()
        Me.btn_V1_5_ZKR2 = New System.Windows.Forms.Button()
        Me.rb_V1_5_ZKR2 = New System.Windows.Forms.RadioButton()
        Me.btn_V1_5_ZKR1 = New System.Windows.Forms.Button()
        Me.rb_V1_5_ZKR1 = New System.Windows.Forms.RadioButton()
        Me.btn_V1_5_ZKWX2 = New System.Windows.Forms.Button()
        Me.rb_v1_5_ZKWX2 = New System.Windows.Forms.RadioButton()
        Me.btn_V1_5_ZKWX1 = New System.Windows.Forms.Button()
        Me.rb_v1_5_ZKWX1 = New System.Windows.Forms.RadioButton()
        Me.cb_can_20B = New System.Windows.Forms.CheckBox()
        Me.btn_V1_2_read_10_bit_addr_2_data = New System.Windows.Forms.Button()
        Me.rb_V1_2_read_10_bit_addr_2_data = New System.Windows.Forms.RadioButton()
        Me.btn_V1_2_read_10_bit_addr_1_data = New System.Windows.Forms.Button()
        Me.rb_V1_2_read_10_bit_addr_1_data = New System.Windows.Forms.RadioButton()
        Me.btn_V1_2_write_10_bit_addr_2_data = New System.Windows.Forms.Button()
        Me.rb_V1_2_write_10_bit_addr_2_data = New System.Windows.Forms.RadioButton()
        Me.btn_V1_2_write_10_bit_addr_1_data = New System.Windows.Forms.Button()
        Me.rb_V1_2_write_10_bit_addr_1_data = New System.Windows.Forms.RadioButton()
        Me.btn_ZGid = New System.Windows.Forms.Button()
        Me.rb_ZGid = New System.Windows.Forms.RadioButton()
        Me.btn_ZSXid = New System.Windows.Forms.Button()
        Me.rb_ZSXid = New System.Windows.Forms.RadioButton()
        Me.btn_ZGuu_get_reg_by_uid = New System.Windows.Forms.Button()
        Me.rb_ZGuu_get_reg_by_uid = New System.Windows.Forms.RadioButton()
        Me.cb_write_and_read = New System.Windows.Forms.CheckBox()
        Me.btn_ZSuu = New System.Windows.Forms.Button()
        Me.rb_ZSuu = New System.Windows.Forms.RadioButton()
        Me.lbl_uuid_parsed = New System.Windows.Forms.Label()
        Me.text_uid_parsed = New System.Windows.Forms.TextBox()
        Me.btn_ZIDS = New System.Windows.Forms.Button()
        Me.rb_ZIDS = New System.Windows.Forms.RadioButton()
        Me.cb_CAN_Mode = New System.Windows.Forms.CheckBox()
        Me.lbl_CAN_MODE = New System.Windows.Forms.Label()
        Me.num_can_mode = New System.Windows.Forms.NumericUpDown()
        Me.cb_ID1 = New System.Windows.Forms.CheckBox()
        Me.btn_ZGUu_get_UID_by_id = New System.Windows.Forms.Button()
        Me.lbl_crc = New System.Windows.Forms.Label()
        Me.rb_ZGUu_get_uid_by_id = New System.Windows.Forms.RadioButton()
        Me.timer_update_screen = New System.Windows.Forms.Timer(Me.components)
        Me.timer_get_uuid = New System.Windows.Forms.Timer(Me.components)
        Me.btn_V2_2 = New System.Windows.Forms.Button()
        CType(Me.num_send_len, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_magic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bits, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_bit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_id1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_id2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.test_panel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.num_can_id_over, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_can_mode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_send_len_0_14
        '
        Me.lbl_send_len_0_14.AutoSize = True
        Me.lbl_send_len_0_14.Location = New System.Drawing.Point(540, 522)
        Me.lbl_send_len_0_14.Name = "lbl_send_len_0_14"
        Me.lbl_send_len_0_14.Size = New System.Drawing.Size(127, 15)
        Me.lbl_send_len_0_14.TabIndex = 226
        Me.lbl_send_len_0_14.Text = "Send Len: (0~14)"
        Me.lbl_send_len_0_14.Visible = False
        '
        'num_send_len
        '
        Me.num_send_len.Location = New System.Drawing.Point(543, 541)
        Me.num_send_len.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_send_len.Maximum = New Decimal(New Integer() {14, 0, 0, 0})
        Me.num_send_len.Name = "num_send_len"
        Me.num_send_len.Size = New System.Drawing.Size(107, 25)
        Me.num_send_len.TabIndex = 225
        Me.num_send_len.Visible = False
        '
        'lbl_magic
        '
        Me.lbl_magic.AutoSize = True
        Me.lbl_magic.Location = New System.Drawing.Point(540, 569)
        Me.lbl_magic.Name = "lbl_magic"
        Me.lbl_magic.Size = New System.Drawing.Size(51, 15)
        Me.lbl_magic.TabIndex = 224
        Me.lbl_magic.Text = "Magic:"
        Me.lbl_magic.Visible = False
        '
        'num_magic
        '
        Me.num_magic.Location = New System.Drawing.Point(543, 588)
        Me.num_magic.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_magic.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.num_magic.Name = "num_magic"
        Me.num_magic.Size = New System.Drawing.Size(107, 25)
        Me.num_magic.TabIndex = 223
        Me.num_magic.Visible = False
        '
        'btn_send_seek_uid
        '
        Me.btn_send_seek_uid.Location = New System.Drawing.Point(769, 577)
        Me.btn_send_seek_uid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_send_seek_uid.Name = "btn_send_seek_uid"
        Me.btn_send_seek_uid.Size = New System.Drawing.Size(143, 36)
        Me.btn_send_seek_uid.TabIndex = 222
        Me.btn_send_seek_uid.Text = "UID Seek part"
        Me.btn_send_seek_uid.UseVisualStyleBackColor = True
        Me.btn_send_seek_uid.Visible = False
        '
        'num_data2
        '
        Me.num_data2.Location = New System.Drawing.Point(657, 188)
        Me.num_data2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data2.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data2.Name = "num_data2"
        Me.num_data2.Size = New System.Drawing.Size(107, 25)
        Me.num_data2.TabIndex = 220
        Me.num_data2.Visible = False
        '
        'lbl_data2
        '
        Me.lbl_data2.AutoSize = True
        Me.lbl_data2.Location = New System.Drawing.Point(654, 169)
        Me.lbl_data2.Name = "lbl_data2"
        Me.lbl_data2.Size = New System.Drawing.Size(55, 15)
        Me.lbl_data2.TabIndex = 219
        Me.lbl_data2.Text = "Data 2:"
        Me.lbl_data2.Visible = False
        '
        'num_addr2
        '
        Me.num_addr2.Location = New System.Drawing.Point(656, 138)
        Me.num_addr2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_addr2.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_addr2.Name = "num_addr2"
        Me.num_addr2.Size = New System.Drawing.Size(107, 25)
        Me.num_addr2.TabIndex = 218
        Me.num_addr2.Visible = False
        '
        'lbl_addr2
        '
        Me.lbl_addr2.AutoSize = True
        Me.lbl_addr2.Location = New System.Drawing.Point(654, 119)
        Me.lbl_addr2.Name = "lbl_addr2"
        Me.lbl_addr2.Size = New System.Drawing.Size(54, 15)
        Me.lbl_addr2.TabIndex = 217
        Me.lbl_addr2.Text = "Addr 2:"
        Me.lbl_addr2.Visible = False
        '
        'lbl_uuid_text
        '
        Me.lbl_uuid_text.AutoSize = True
        Me.lbl_uuid_text.Location = New System.Drawing.Point(546, 239)
        Me.lbl_uuid_text.Name = "lbl_uuid_text"
        Me.lbl_uuid_text.Size = New System.Drawing.Size(196, 15)
        Me.lbl_uuid_text.TabIndex = 215
        Me.lbl_uuid_text.Text = "UUID: 16진수 공백으로 구분"
        Me.lbl_uuid_text.Visible = False
        '
        'txt_crc
        '
        Me.txt_crc.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txt_crc.Location = New System.Drawing.Point(541, 426)
        Me.txt_crc.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txt_crc.Multiline = True
        Me.txt_crc.Name = "txt_crc"
        Me.txt_crc.Size = New System.Drawing.Size(398, 55)
        Me.txt_crc.TabIndex = 210
        Me.txt_crc.Visible = False
        '
        'text_uid
        '
        Me.text_uid.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.text_uid.Location = New System.Drawing.Point(541, 257)
        Me.text_uid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.text_uid.Multiline = True
        Me.text_uid.Name = "text_uid"
        Me.text_uid.Size = New System.Drawing.Size(398, 55)
        Me.text_uid.TabIndex = 209
        Me.text_uid.Visible = False
        '
        'num_bits
        '
        Me.num_bits.Location = New System.Drawing.Point(769, 188)
        Me.num_bits.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bits.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.num_bits.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_bits.Name = "num_bits"
        Me.num_bits.Size = New System.Drawing.Size(107, 25)
        Me.num_bits.TabIndex = 203
        Me.num_bits.Value = New Decimal(New Integer() {16, 0, 0, 0})
        Me.num_bits.Visible = False
        '
        'lbl_bits
        '
        Me.lbl_bits.AutoSize = True
        Me.lbl_bits.Location = New System.Drawing.Point(766, 169)
        Me.lbl_bits.Name = "lbl_bits"
        Me.lbl_bits.Size = New System.Drawing.Size(37, 15)
        Me.lbl_bits.TabIndex = 202
        Me.lbl_bits.Text = "Bits:"
        Me.lbl_bits.Visible = False
        '
        'num_bit
        '
        Me.num_bit.Location = New System.Drawing.Point(769, 138)
        Me.num_bit.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_bit.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.num_bit.Name = "num_bit"
        Me.num_bit.Size = New System.Drawing.Size(107, 25)
        Me.num_bit.TabIndex = 201
        Me.num_bit.Visible = False
        '
        'lbl_bit
        '
        Me.lbl_bit.AutoSize = True
        Me.lbl_bit.Location = New System.Drawing.Point(767, 119)
        Me.lbl_bit.Name = "lbl_bit"
        Me.lbl_bit.Size = New System.Drawing.Size(29, 15)
        Me.lbl_bit.TabIndex = 200
        Me.lbl_bit.Text = "Bit:"
        Me.lbl_bit.Visible = False
        '
        'num_data1
        '
        Me.num_data1.Location = New System.Drawing.Point(543, 188)
        Me.num_data1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data1.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data1.Name = "num_data1"
        Me.num_data1.Size = New System.Drawing.Size(107, 25)
        Me.num_data1.TabIndex = 199
        Me.num_data1.Visible = False
        '
        'lbl_data1
        '
        Me.lbl_data1.AutoSize = True
        Me.lbl_data1.Location = New System.Drawing.Point(540, 169)
        Me.lbl_data1.Name = "lbl_data1"
        Me.lbl_data1.Size = New System.Drawing.Size(55, 15)
        Me.lbl_data1.TabIndex = 198
        Me.lbl_data1.Text = "Data 1:"
        Me.lbl_data1.Visible = False
        '
        'num_addr1
        '
        Me.num_addr1.Location = New System.Drawing.Point(542, 138)
        Me.num_addr1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_addr1.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_addr1.Name = "num_addr1"
        Me.num_addr1.Size = New System.Drawing.Size(107, 25)
        Me.num_addr1.TabIndex = 197
        Me.num_addr1.Visible = False
        '
        'lbl_addr1
        '
        Me.lbl_addr1.AutoSize = True
        Me.lbl_addr1.Location = New System.Drawing.Point(540, 119)
        Me.lbl_addr1.Name = "lbl_addr1"
        Me.lbl_addr1.Size = New System.Drawing.Size(54, 15)
        Me.lbl_addr1.TabIndex = 196
        Me.lbl_addr1.Text = "Addr 1:"
        Me.lbl_addr1.Visible = False
        '
        'num_id1
        '
        Me.num_id1.Location = New System.Drawing.Point(658, 29)
        Me.num_id1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_id1.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.num_id1.Name = "num_id1"
        Me.num_id1.Size = New System.Drawing.Size(107, 25)
        Me.num_id1.TabIndex = 195
        Me.num_id1.Visible = False
        '
        'lbl_id1
        '
        Me.lbl_id1.AutoSize = True
        Me.lbl_id1.Location = New System.Drawing.Point(655, 10)
        Me.lbl_id1.Name = "lbl_id1"
        Me.lbl_id1.Size = New System.Drawing.Size(28, 15)
        Me.lbl_id1.TabIndex = 194
        Me.lbl_id1.Text = "ID1"
        Me.lbl_id1.Visible = False
        '
        'num_id2
        '
        Me.num_id2.Location = New System.Drawing.Point(543, 29)
        Me.num_id2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_id2.Maximum = New Decimal(New Integer() {-1, 0, 0, 0})
        Me.num_id2.Name = "num_id2"
        Me.num_id2.Size = New System.Drawing.Size(107, 25)
        Me.num_id2.TabIndex = 193
        Me.num_id2.Visible = False
        '
        'lbl_id2
        '
        Me.lbl_id2.AutoSize = True
        Me.lbl_id2.Location = New System.Drawing.Point(541, 10)
        Me.lbl_id2.Name = "lbl_id2"
        Me.lbl_id2.Size = New System.Drawing.Size(28, 15)
        Me.lbl_id2.TabIndex = 192
        Me.lbl_id2.Text = "ID2"
        Me.lbl_id2.Visible = False
        '
        'test_panel
        '
        Me.test_panel.Controls.Add(Me.btn_V2_2)
        Me.test_panel.Controls.Add(Me.btn_V2_1)
        Me.test_panel.Controls.Add(Me.btn_V1_9)
        Me.test_panel.Controls.Add(Me.chk_FDBRS_override)
        Me.test_panel.Controls.Add(Me.chk_get_UUID)
        Me.test_panel.Controls.Add(Me.chk_protocol_auto_test)
        Me.test_panel.Controls.Add(Me.Panel1)
        Me.test_panel.Controls.Add(Me.chk_Short_Long_override)
        Me.test_panel.Controls.Add(Me.chk_CAN_ID_override)
        Me.test_panel.Controls.Add(Me.chk_B_override)
        Me.test_panel.Controls.Add(Me.chk_B_over)
        Me.test_panel.Controls.Add(Me.num_can_id_over)
        Me.test_panel.Controls.Add(Me.chk_BRS)
        Me.test_panel.Controls.Add(Me.chk_FD)
        Me.test_panel.Controls.Add(Me.btn_V1_3_get_uid_by_id)
        Me.test_panel.Controls.Add(Me.rb_V1_3_get_uid_by_id)
        Me.test_panel.Controls.Add(Me.btn_V1_3_get_all_uid)
        Me.test_panel.Controls.Add(Me.rb_V1_3_get_all_uid)
        Me.test_panel.Controls.Add(Me.btn_V1_3_read_2_data_by_uid)
        Me.test_panel.Controls.Add(Me.rb_V1_3_read_2_data_by_uid)
        Me.test_panel.Controls.Add(Me.btn_V1_3_write_2_data_by_uid)
        Me.test_panel.Controls.Add(Me.rb_V1_3_write_2_data_by_uid)
        Me.test_panel.Controls.Add(Me.btn_V1_3_read_1_data_by_uid)
        Me.test_panel.Controls.Add(Me.rb_V1_3_read_1_data_by_uid)
        Me.test_panel.Controls.Add(Me.btn_V1_3_write_1_data_by_uid)
        Me.test_panel.Controls.Add(Me.rb_V1_3_write_1_data_by_uid)
        Me.test_panel.Controls.Add(Me.lbl_parsed_many_data)
        Me.test_panel.Controls.Add(Me.text_parsed_many_data)
        Me.test_panel.Controls.Add(Me.lbl_many_data)
        Me.test_panel.Controls.Add(Me.text_many_data)
        Me.test_panel.Controls.Add(Me.btn_V1_5_ZKR2)
        Me.test_panel.Controls.Add(Me.rb_V1_5_ZKR2)
        Me.test_panel.Controls.Add(Me.btn_V1_5_ZKR1)
        Me.test_panel.Controls.Add(Me.rb_V1_5_ZKR1)
        Me.test_panel.Controls.Add(Me.btn_V1_5_ZKWX2)
        Me.test_panel.Controls.Add(Me.rb_v1_5_ZKWX2)
        Me.test_panel.Controls.Add(Me.btn_V1_5_ZKWX1)
        Me.test_panel.Controls.Add(Me.rb_v1_5_ZKWX1)
        Me.test_panel.Controls.Add(Me.cb_can_20B)
        Me.test_panel.Controls.Add(Me.btn_V1_2_read_10_bit_addr_2_data)
        Me.test_panel.Controls.Add(Me.rb_V1_2_read_10_bit_addr_2_data)
        Me.test_panel.Controls.Add(Me.btn_V1_2_read_10_bit_addr_1_data)
        Me.test_panel.Controls.Add(Me.rb_V1_2_read_10_bit_addr_1_data)
        Me.test_panel.Controls.Add(Me.btn_V1_2_write_10_bit_addr_2_data)
        Me.test_panel.Controls.Add(Me.rb_V1_2_write_10_bit_addr_2_data)
        Me.test_panel.Controls.Add(Me.btn_V1_2_write_10_bit_addr_1_data)
        Me.test_panel.Controls.Add(Me.rb_V1_2_write_10_bit_addr_1_data)
        Me.test_panel.Controls.Add(Me.btn_ZGid)
        Me.test_panel.Controls.Add(Me.rb_ZGid)
        Me.test_panel.Controls.Add(Me.btn_ZSXid)
        Me.test_panel.Controls.Add(Me.rb_ZSXid)
        Me.test_panel.Controls.Add(Me.btn_ZGuu_get_reg_by_uid)
        Me.test_panel.Controls.Add(Me.rb_ZGuu_get_reg_by_uid)
        Me.test_panel.Controls.Add(Me.cb_write_and_read)
        Me.test_panel.Controls.Add(Me.btn_ZSuu)
        Me.test_panel.Controls.Add(Me.rb_ZSuu)
        Me.test_panel.Controls.Add(Me.lbl_uuid_parsed)
        Me.test_panel.Controls.Add(Me.text_uid_parsed)
        Me.test_panel.Controls.Add(Me.btn_ZIDS)
        Me.test_panel.Controls.Add(Me.rb_ZIDS)
        Me.test_panel.Controls.Add(Me.cb_CAN_Mode)
        Me.test_panel.Controls.Add(Me.lbl_CAN_MODE)
        Me.test_panel.Controls.Add(Me.num_can_mode)
        Me.test_panel.Controls.Add(Me.cb_ID1)
        Me.test_panel.Controls.Add(Me.btn_ZGUu_get_UID_by_id)
        Me.test_panel.Controls.Add(Me.lbl_crc)
        Me.test_panel.Controls.Add(Me.btn_send_seek_uid)
        Me.test_panel.Controls.Add(Me.lbl_send_len_0_14)
        Me.test_panel.Controls.Add(Me.num_send_len)
        Me.test_panel.Controls.Add(Me.rb_ZGUu_get_uid_by_id)
        Me.test_panel.Controls.Add(Me.lbl_magic)
        Me.test_panel.Controls.Add(Me.num_id2)
        Me.test_panel.Controls.Add(Me.num_magic)
        Me.test_panel.Controls.Add(Me.lbl_id2)
        Me.test_panel.Controls.Add(Me.lbl_id1)
        Me.test_panel.Controls.Add(Me.num_id1)
        Me.test_panel.Controls.Add(Me.lbl_addr1)
        Me.test_panel.Controls.Add(Me.num_addr1)
        Me.test_panel.Controls.Add(Me.num_data2)
        Me.test_panel.Controls.Add(Me.lbl_uuid_text)
        Me.test_panel.Controls.Add(Me.lbl_data1)
        Me.test_panel.Controls.Add(Me.lbl_data2)
        Me.test_panel.Controls.Add(Me.num_data1)
        Me.test_panel.Controls.Add(Me.txt_crc)
        Me.test_panel.Controls.Add(Me.num_addr2)
        Me.test_panel.Controls.Add(Me.lbl_bit)
        Me.test_panel.Controls.Add(Me.text_uid)
        Me.test_panel.Controls.Add(Me.lbl_addr2)
        Me.test_panel.Controls.Add(Me.num_bit)
        Me.test_panel.Controls.Add(Me.lbl_bits)
        Me.test_panel.Controls.Add(Me.num_bits)
        Me.test_panel.Location = New System.Drawing.Point(12, 12)
        Me.test_panel.Name = "test_panel"
        Me.test_panel.Size = New System.Drawing.Size(992, 851)
        Me.test_panel.TabIndex = 227
        '
        'btn_V2_1
        '
        Me.btn_V2_1.Location = New System.Drawing.Point(13, 691)
        Me.btn_V2_1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_V2_1.Name = "btn_V2_1"
        Me.btn_V2_1.Size = New System.Drawing.Size(143, 36)
        Me.btn_V2_1.TabIndex = 297
        Me.btn_V2_1.Text = "V2.1"
        Me.btn_V2_1.UseVisualStyleBackColor = True
        '
        'btn_V1_9
        '
        Me.btn_V1_9.Location = New System.Drawing.Point(13, 647)
        Me.btn_V1_9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_V1_9.Name = "btn_V1_9"
        Me.btn_V1_9.Size = New System.Drawing.Size(143, 36)
        Me.btn_V1_9.TabIndex = 296
        Me.btn_V1_9.Text = "V1.9"
        Me.btn_V1_9.UseVisualStyleBackColor = True
        '
        'chk_FDBRS_override
        '
        Me.chk_FDBRS_override.AutoSize = True
        Me.chk_FDBRS_override.Location = New System.Drawing.Point(174, 610)
        Me.chk_FDBRS_override.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_FDBRS_override.Name = "chk_FDBRS_override"
        Me.chk_FDBRS_override.Size = New System.Drawing.Size(140, 19)
        Me.chk_FDBRS_override.TabIndex = 295
        Me.chk_FDBRS_override.Text = "FD/BRS override"
        Me.chk_FDBRS_override.UseVisualStyleBackColor = True
        '
        'chk_get_UUID
        '
        Me.chk_get_UUID.AutoSize = True
        Me.chk_get_UUID.Checked = True
        Me.chk_get_UUID.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_get_UUID.Location = New System.Drawing.Point(374, 541)
        Me.chk_get_UUID.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_get_UUID.Name = "chk_get_UUID"
        Me.chk_get_UUID.Size = New System.Drawing.Size(152, 19)
        Me.chk_get_UUID.TabIndex = 294
        Me.chk_get_UUID.Text = "Get UUID by ZUAL"
        Me.chk_get_UUID.UseVisualStyleBackColor = True
        '
        'chk_protocol_auto_test
        '
        Me.chk_protocol_auto_test.Location = New System.Drawing.Point(374, 598)
        Me.chk_protocol_auto_test.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_protocol_auto_test.Name = "chk_protocol_auto_test"
        Me.chk_protocol_auto_test.Size = New System.Drawing.Size(161, 112)
        Me.chk_protocol_auto_test.TabIndex = 293
        Me.chk_protocol_auto_test.Text = "좌측 선택은 무시하고, CAN ID, CAN Type 바꾸면서 다양한 테스트를 진행합니다."
        Me.chk_protocol_auto_test.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rb_short_msg)
        Me.Panel1.Controls.Add(Me.rb_long_msg)
        Me.Panel1.Location = New System.Drawing.Point(190, 799)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(164, 40)
        Me.Panel1.TabIndex = 292
        '
        'rb_short_msg
        '
        Me.rb_short_msg.AutoSize = True
        Me.rb_short_msg.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_short_msg.Location = New System.Drawing.Point(15, 8)
        Me.rb_short_msg.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_short_msg.Name = "rb_short_msg"
        Me.rb_short_msg.Size = New System.Drawing.Size(64, 21)
        Me.rb_short_msg.TabIndex = 290
        Me.rb_short_msg.Text = "Short"
        Me.rb_short_msg.UseVisualStyleBackColor = True
        '
        'rb_long_msg
        '
        Me.rb_long_msg.AutoSize = True
        Me.rb_long_msg.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_long_msg.Location = New System.Drawing.Point(89, 8)
        Me.rb_long_msg.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_long_msg.Name = "rb_long_msg"
        Me.rb_long_msg.Size = New System.Drawing.Size(61, 21)
        Me.rb_long_msg.TabIndex = 291
        Me.rb_long_msg.Text = "Long"
        Me.rb_long_msg.UseVisualStyleBackColor = True
        '
        'chk_Short_Long_override
        '
        Me.chk_Short_Long_override.AutoSize = True
        Me.chk_Short_Long_override.Location = New System.Drawing.Point(174, 773)
        Me.chk_Short_Long_override.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_Short_Long_override.Name = "chk_Short_Long_override"
        Me.chk_Short_Long_override.Size = New System.Drawing.Size(160, 19)
        Me.chk_Short_Long_override.TabIndex = 289
        Me.chk_Short_Long_override.Text = "Short/Long override"
        Me.chk_Short_Long_override.UseVisualStyleBackColor = True
        '
        'chk_CAN_ID_override
        '
        Me.chk_CAN_ID_override.AutoSize = True
        Me.chk_CAN_ID_override.Location = New System.Drawing.Point(174, 710)
        Me.chk_CAN_ID_override.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_CAN_ID_override.Name = "chk_CAN_ID_override"
        Me.chk_CAN_ID_override.Size = New System.Drawing.Size(132, 19)
        Me.chk_CAN_ID_override.TabIndex = 288
        Me.chk_CAN_ID_override.Text = "CAN ID override"
        Me.chk_CAN_ID_override.UseVisualStyleBackColor = True
        '
        'chk_B_override
        '
        Me.chk_B_override.AutoSize = True
        Me.chk_B_override.Location = New System.Drawing.Point(174, 664)
        Me.chk_B_override.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_B_override.Name = "chk_B_override"
        Me.chk_B_override.Size = New System.Drawing.Size(150, 19)
        Me.chk_B_override.TabIndex = 287
        Me.chk_B_override.Text = "CAN 2.0B override"
        Me.chk_B_override.UseVisualStyleBackColor = True
        '
        'chk_B_over
        '
        Me.chk_B_over.AutoSize = True
        Me.chk_B_over.Location = New System.Drawing.Point(190, 683)
        Me.chk_B_over.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_B_over.Name = "chk_B_over"
        Me.chk_B_over.Size = New System.Drawing.Size(93, 19)
        Me.chk_B_over.TabIndex = 286
        Me.chk_B_over.Text = "CAN 2.0B"
        Me.chk_B_over.UseVisualStyleBackColor = True
        '
        'num_can_id_over
        '
        Me.num_can_id_over.Location = New System.Drawing.Point(174, 737)
        Me.num_can_id_over.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_can_id_over.Maximum = New Decimal(New Integer() {536870912, 0, 0, 0})
        Me.num_can_id_over.Name = "num_can_id_over"
        Me.num_can_id_over.Size = New System.Drawing.Size(173, 25)
        Me.num_can_id_over.TabIndex = 284
        '
        'chk_BRS
        '
        Me.chk_BRS.AutoSize = True
        Me.chk_BRS.Location = New System.Drawing.Point(243, 637)
        Me.chk_BRS.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_BRS.Name = "chk_BRS"
        Me.chk_BRS.Size = New System.Drawing.Size(59, 19)
        Me.chk_BRS.TabIndex = 281
        Me.chk_BRS.Text = "BRS"
        Me.chk_BRS.UseVisualStyleBackColor = True
        '
        'chk_FD
        '
        Me.chk_FD.AutoSize = True
        Me.chk_FD.Location = New System.Drawing.Point(190, 637)
        Me.chk_FD.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chk_FD.Name = "chk_FD"
        Me.chk_FD.Size = New System.Drawing.Size(47, 19)
        Me.chk_FD.TabIndex = 280
        Me.chk_FD.Text = "FD"
        Me.chk_FD.UseVisualStyleBackColor = True
        '
        'btn_V1_3_get_uid_by_id
        '
        Me.btn_V1_3_get_uid_by_id.Location = New System.Drawing.Point(13, 561)
        Me.btn_V1_3_get_uid_by_id.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_V1_3_get_uid_by_id.Name = "btn_V1_3_get_uid_by_id"
        Me.btn_V1_3_get_uid_by_id.Size = New System.Drawing.Size(143, 36)
        Me.btn_V1_3_get_uid_by_id.TabIndex = 279
        Me.btn_V1_3_get_uid_by_id.Text = "V1.3: ZUGD"
        Me.btn_V1_3_get_uid_by_id.UseVisualStyleBackColor = True
        Me.btn_V1_3_get_uid_by_id.Visible = False
        '
        'rb_V1_3_get_uid_by_id
        '
        Me.rb_V1_3_get_uid_by_id.AutoSize = True
        Me.rb_V1_3_get_uid_by_id.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_V1_3_get_uid_by_id.Location = New System.Drawing.Point(174, 569)
        Me.rb_V1_3_get_uid_by_id.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_V1_3_get_uid_by_id.Name = "rb_V1_3_get_uid_by_id"
        Me.rb_V1_3_get_uid_by_id.Size = New System.Drawing.Size(154, 21)
        Me.rb_V1_3_get_uid_by_id.TabIndex = 278
        Me.rb_V1_3_get_uid_by_id.Text = "V1.3: Get UID by ID"
        Me.rb_V1_3_get_uid_by_id.UseVisualStyleBackColor = True
        '
        'btn_V1_3_get_all_uid
        '
        Me.btn_V1_3_get_all_uid.Location = New System.Drawing.Point(13, 532)
        Me.btn_V1_3_get_all_uid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_V1_3_get_all_uid.Name = "btn_V1_3_get_all_uid"
        Me.btn_V1_3_get_all_uid.Size = New System.Drawing.Size(143, 36)
        Me.btn_V1_3_get_all_uid.TabIndex = 277
        Me.btn_V1_3_get_all_uid.Text = "V1.3: ZUAL"
        Me.btn_V1_3_get_all_uid.UseVisualStyleBackColor = True
        Me.btn_V1_3_get_all_uid.Visible = False
        '
        'rb_V1_3_get_all_uid
        '
        Me.rb_V1_3_get_all_uid.AutoSize = True
        Me.rb_V1_3_get_all_uid.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_V1_3_get_all_uid.Location = New System.Drawing.Point(174, 540)
        Me.rb_V1_3_get_all_uid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_V1_3_get_all_uid.Name = "rb_V1_3_get_all_uid"
        Me.rb_V1_3_get_all_uid.Size = New System.Drawing.Size(135, 21)
        Me.rb_V1_3_get_all_uid.TabIndex = 276
        Me.rb_V1_3_get_all_uid.Text = "V1.3: Get All UID"
        Me.rb_V1_3_get_all_uid.UseVisualStyleBackColor = True
        '
        'btn_V1_3_read_2_data_by_uid
        '
        Me.btn_V1_3_read_2_data_by_uid.Location = New System.Drawing.Point(13, 503)
        Me.btn_V1_3_read_2_data_by_uid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_V1_3_read_2_data_by_uid.Name = "btn_V1_3_read_2_data_by_uid"
        Me.btn_V1_3_read_2_data_by_uid.Size = New System.Drawing.Size(143, 36)
        Me.btn_V1_3_read_2_data_by_uid.TabIndex = 275
        Me.btn_V1_3_read_2_data_by_uid.Text = "V1.3: Read 2"
        Me.btn_V1_3_read_2_data_by_uid.UseVisualStyleBackColor = True
        Me.btn_V1_3_read_2_data_by_uid.Visible = False
        '
        'rb_V1_3_read_2_data_by_uid
        '
        Me.rb_V1_3_read_2_data_by_uid.AutoSize = True
        Me.rb_V1_3_read_2_data_by_uid.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_V1_3_read_2_data_by_uid.Location = New System.Drawing.Point(174, 511)
        Me.rb_V1_3_read_2_data_by_uid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_V1_3_read_2_data_by_uid.Name = "rb_V1_3_read_2_data_by_uid"
        Me.rb_V1_3_read_2_data_by_uid.Size = New System.Drawing.Size(192, 21)
        Me.rb_V1_3_read_2_data_by_uid.TabIndex = 274
        Me.rb_V1_3_read_2_data_by_uid.Text = "V1.3: Read 2 data by UID"
        Me.rb_V1_3_read_2_data_by_uid.UseVisualStyleBackColor = True
        '
        'btn_V1_3_write_2_data_by_uid
        '
        Me.btn_V1_3_write_2_data_by_uid.Location = New System.Drawing.Point(13, 445)
        Me.btn_V1_3_write_2_data_by_uid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_V1_3_write_2_data_by_uid.Name = "btn_V1_3_write_2_data_by_uid"
        Me.btn_V1_3_write_2_data_by_uid.Size = New System.Drawing.Size(143, 36)
        Me.btn_V1_3_write_2_data_by_uid.TabIndex = 273
        Me.btn_V1_3_write_2_data_by_uid.Text = "V1.3: Write 2"
        Me.btn_V1_3_write_2_data_by_uid.UseVisualStyleBackColor = True
        Me.btn_V1_3_write_2_data_by_uid.Visible = False
        '
        'rb_V1_3_write_2_data_by_uid
        '
        Me.rb_V1_3_write_2_data_by_uid.AutoSize = True
        Me.rb_V1_3_write_2_data_by_uid.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_V1_3_write_2_data_by_uid.Location = New System.Drawing.Point(174, 453)
        Me.rb_V1_3_write_2_data_by_uid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_V1_3_write_2_data_by_uid.Name = "rb_V1_3_write_2_data_by_uid"
        Me.rb_V1_3_write_2_data_by_uid.Size = New System.Drawing.Size(192, 21)
        Me.rb_V1_3_write_2_data_by_uid.TabIndex = 272
        Me.rb_V1_3_write_2_data_by_uid.Text = "V1.3: Write 2 data by UID"
        Me.rb_V1_3_write_2_data_by_uid.UseVisualStyleBackColor = True
        '
        'btn_V1_3_read_1_data_by_uid
        '
        Me.btn_V1_3_read_1_data_by_uid.Location = New System.Drawing.Point(13, 474)
        Me.btn_V1_3_read_1_data_by_uid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_V1_3_read_1_data_by_uid.Name = "btn_V1_3_read_1_data_by_uid"
        Me.btn_V1_3_read_1_data_by_uid.Size = New System.Drawing.Size(143, 36)
        Me.btn_V1_3_read_1_data_by_uid.TabIndex = 271
        Me.btn_V1_3_read_1_data_by_uid.Text = "V1.3: Read 1"
        Me.btn_V1_3_read_1_data_by_uid.UseVisualStyleBackColor = True
        Me.btn_V1_3_read_1_data_by_uid.Visible = False
        '
        'rb_V1_3_read_1_data_by_uid
        '
        Me.rb_V1_3_read_1_data_by_uid.AutoSize = True
        Me.rb_V1_3_read_1_data_by_uid.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_V1_3_read_1_data_by_uid.Location = New System.Drawing.Point(174, 482)
        Me.rb_V1_3_read_1_data_by_uid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_V1_3_read_1_data_by_uid.Name = "rb_V1_3_read_1_data_by_uid"
        Me.rb_V1_3_read_1_data_by_uid.Size = New System.Drawing.Size(192, 21)
        Me.rb_V1_3_read_1_data_by_uid.TabIndex = 270
        Me.rb_V1_3_read_1_data_by_uid.Text = "V1.3: Read 1 data by UID"
        Me.rb_V1_3_read_1_data_by_uid.UseVisualStyleBackColor = True
        '
        'btn_V1_3_write_1_data_by_uid
        '
        Me.btn_V1_3_write_1_data_by_uid.Location = New System.Drawing.Point(13, 416)
        Me.btn_V1_3_write_1_data_by_uid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_V1_3_write_1_data_by_uid.Name = "btn_V1_3_write_1_data_by_uid"
        Me.btn_V1_3_write_1_data_by_uid.Size = New System.Drawing.Size(143, 36)
        Me.btn_V1_3_write_1_data_by_uid.TabIndex = 269
        Me.btn_V1_3_write_1_data_by_uid.Text = "V1.3: Write 1"
        Me.btn_V1_3_write_1_data_by_uid.UseVisualStyleBackColor = True
        Me.btn_V1_3_write_1_data_by_uid.Visible = False
        '
        'rb_V1_3_write_1_data_by_uid
        '
        Me.rb_V1_3_write_1_data_by_uid.AutoSize = True
        Me.rb_V1_3_write_1_data_by_uid.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_V1_3_write_1_data_by_uid.Location = New System.Drawing.Point(174, 424)
        Me.rb_V1_3_write_1_data_by_uid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_V1_3_write_1_data_by_uid.Name = "rb_V1_3_write_1_data_by_uid"
        Me.rb_V1_3_write_1_data_by_uid.Size = New System.Drawing.Size(192, 21)
        Me.rb_V1_3_write_1_data_by_uid.TabIndex = 268
        Me.rb_V1_3_write_1_data_by_uid.Text = "V1.3: Write 1 data by UID"
        Me.rb_V1_3_write_1_data_by_uid.UseVisualStyleBackColor = True
        '
        'lbl_parsed_many_data
        '
        Me.lbl_parsed_many_data.AutoSize = True
        Me.lbl_parsed_many_data.Location = New System.Drawing.Point(541, 733)
        Me.lbl_parsed_many_data.Name = "lbl_parsed_many_data"
        Me.lbl_parsed_many_data.Size = New System.Drawing.Size(58, 15)
        Me.lbl_parsed_many_data.TabIndex = 267
        Me.lbl_parsed_many_data.Text = "Parsed:"
        Me.lbl_parsed_many_data.Visible = False
        '
        'text_parsed_many_data
        '
        Me.text_parsed_many_data.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.text_parsed_many_data.Location = New System.Drawing.Point(539, 752)
        Me.text_parsed_many_data.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.text_parsed_many_data.Multiline = True
        Me.text_parsed_many_data.Name = "text_parsed_many_data"
        Me.text_parsed_many_data.Size = New System.Drawing.Size(445, 67)
        Me.text_parsed_many_data.TabIndex = 266
        Me.text_parsed_many_data.Visible = False
        '
        'lbl_many_data
        '
        Me.lbl_many_data.AutoSize = True
        Me.lbl_many_data.Location = New System.Drawing.Point(541, 643)
        Me.lbl_many_data.Name = "lbl_many_data"
        Me.lbl_many_data.Size = New System.Drawing.Size(443, 15)
        Me.lbl_many_data.TabIndex = 265
        Me.lbl_many_data.Text = "Data: (예: 주소=값, 주소=값, 콤마로 구분, 주소와 값은 =로 구분)"
        Me.lbl_many_data.Visible = False
        '
        'text_many_data
        '
        Me.text_many_data.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.text_many_data.Location = New System.Drawing.Point(539, 662)
        Me.text_many_data.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.text_many_data.Multiline = True
        Me.text_many_data.Name = "text_many_data"
        Me.text_many_data.Size = New System.Drawing.Size(445, 67)
        Me.text_many_data.TabIndex = 264
        Me.text_many_data.Visible = False
        '
        'btn_V1_5_ZKR2
        '
        Me.btn_V1_5_ZKR2.Location = New System.Drawing.Point(13, 386)
        Me.btn_V1_5_ZKR2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_V1_5_ZKR2.Name = "btn_V1_5_ZKR2"
        Me.btn_V1_5_ZKR2.Size = New System.Drawing.Size(143, 36)
        Me.btn_V1_5_ZKR2.TabIndex = 262
        Me.btn_V1_5_ZKR2.Text = "V1.5: ZKR2"
        Me.btn_V1_5_ZKR2.UseVisualStyleBackColor = True
        Me.btn_V1_5_ZKR2.Visible = False
        '
        'rb_V1_5_ZKR2
        '
        Me.rb_V1_5_ZKR2.AutoSize = True
        Me.rb_V1_5_ZKR2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_V1_5_ZKR2.Location = New System.Drawing.Point(174, 395)
        Me.rb_V1_5_ZKR2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_V1_5_ZKR2.Name = "rb_V1_5_ZKR2"
        Me.rb_V1_5_ZKR2.Size = New System.Drawing.Size(214, 21)
        Me.rb_V1_5_ZKR2.TabIndex = 263
        Me.rb_V1_5_ZKR2.Text = "V1.5: Read n reg, 16 bit addr"
        Me.rb_V1_5_ZKR2.UseVisualStyleBackColor = True
        '
        'btn_V1_5_ZKR1
        '
        Me.btn_V1_5_ZKR1.Location = New System.Drawing.Point(13, 357)
        Me.btn_V1_5_ZKR1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_V1_5_ZKR1.Name = "btn_V1_5_ZKR1"
        Me.btn_V1_5_ZKR1.Size = New System.Drawing.Size(143, 36)
        Me.btn_V1_5_ZKR1.TabIndex = 260
        Me.btn_V1_5_ZKR1.Text = "V1.5: ZKR1"
        Me.btn_V1_5_ZKR1.UseVisualStyleBackColor = True
        Me.btn_V1_5_ZKR1.Visible = False
        '
        'rb_V1_5_ZKR1
        '
        Me.rb_V1_5_ZKR1.AutoSize = True
        Me.rb_V1_5_ZKR1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_V1_5_ZKR1.Location = New System.Drawing.Point(174, 366)
        Me.rb_V1_5_ZKR1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_V1_5_ZKR1.Name = "rb_V1_5_ZKR1"
        Me.rb_V1_5_ZKR1.Size = New System.Drawing.Size(206, 21)
        Me.rb_V1_5_ZKR1.TabIndex = 261
        Me.rb_V1_5_ZKR1.Text = "V1.5: Read n reg, 8 bit addr"
        Me.rb_V1_5_ZKR1.UseVisualStyleBackColor = True
        '
        'btn_V1_5_ZKWX2
        '
        Me.btn_V1_5_ZKWX2.Location = New System.Drawing.Point(13, 328)
        Me.btn_V1_5_ZKWX2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_V1_5_ZKWX2.Name = "btn_V1_5_ZKWX2"
        Me.btn_V1_5_ZKWX2.Size = New System.Drawing.Size(143, 36)
        Me.btn_V1_5_ZKWX2.TabIndex = 258
        Me.btn_V1_5_ZKWX2.Text = "V1.5: ZKWX2"
        Me.btn_V1_5_ZKWX2.UseVisualStyleBackColor = True
        Me.btn_V1_5_ZKWX2.Visible = False
        '
        'rb_v1_5_ZKWX2
        '
        Me.rb_v1_5_ZKWX2.AutoSize = True
        Me.rb_v1_5_ZKWX2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_v1_5_ZKWX2.Location = New System.Drawing.Point(174, 337)
        Me.rb_v1_5_ZKWX2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_v1_5_ZKWX2.Name = "rb_v1_5_ZKWX2"
        Me.rb_v1_5_ZKWX2.Size = New System.Drawing.Size(214, 21)
        Me.rb_v1_5_ZKWX2.TabIndex = 259
        Me.rb_v1_5_ZKWX2.Text = "V1.5: Write n reg, 16 bit addr"
        Me.rb_v1_5_ZKWX2.UseVisualStyleBackColor = True
        '
        'btn_V1_5_ZKWX1
        '
        Me.btn_V1_5_ZKWX1.Location = New System.Drawing.Point(13, 299)
        Me.btn_V1_5_ZKWX1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_V1_5_ZKWX1.Name = "btn_V1_5_ZKWX1"
        Me.btn_V1_5_ZKWX1.Size = New System.Drawing.Size(143, 36)
        Me.btn_V1_5_ZKWX1.TabIndex = 256
        Me.btn_V1_5_ZKWX1.Text = "V1.5: ZKWX1"
        Me.btn_V1_5_ZKWX1.UseVisualStyleBackColor = True
        Me.btn_V1_5_ZKWX1.Visible = False
        '
        'rb_v1_5_ZKWX1
        '
        Me.rb_v1_5_ZKWX1.AutoSize = True
        Me.rb_v1_5_ZKWX1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_v1_5_ZKWX1.Location = New System.Drawing.Point(174, 308)
        Me.rb_v1_5_ZKWX1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_v1_5_ZKWX1.Name = "rb_v1_5_ZKWX1"
        Me.rb_v1_5_ZKWX1.Size = New System.Drawing.Size(206, 21)
        Me.rb_v1_5_ZKWX1.TabIndex = 257
        Me.rb_v1_5_ZKWX1.Text = "V1.5: Write n reg, 8 bit addr"
        Me.rb_v1_5_ZKWX1.UseVisualStyleBackColor = True
        '
        'cb_can_20B
        '
        Me.cb_can_20B.AutoSize = True
        Me.cb_can_20B.Location = New System.Drawing.Point(544, 62)
        Me.cb_can_20B.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cb_can_20B.Name = "cb_can_20B"
        Me.cb_can_20B.Size = New System.Drawing.Size(93, 19)
        Me.cb_can_20B.TabIndex = 255
        Me.cb_can_20B.Text = "CAN 2.0B"
        Me.cb_can_20B.UseVisualStyleBackColor = True
        Me.cb_can_20B.Visible = False
        '
        'btn_V1_2_read_10_bit_addr_2_data
        '
        Me.btn_V1_2_read_10_bit_addr_2_data.Location = New System.Drawing.Point(13, 270)
        Me.btn_V1_2_read_10_bit_addr_2_data.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_V1_2_read_10_bit_addr_2_data.Name = "btn_V1_2_read_10_bit_addr_2_data"
        Me.btn_V1_2_read_10_bit_addr_2_data.Size = New System.Drawing.Size(143, 36)
        Me.btn_V1_2_read_10_bit_addr_2_data.TabIndex = 253
        Me.btn_V1_2_read_10_bit_addr_2_data.Text = "V1.2: G Read"
        Me.btn_V1_2_read_10_bit_addr_2_data.UseVisualStyleBackColor = True
        Me.btn_V1_2_read_10_bit_addr_2_data.Visible = False
        '
        'rb_V1_2_read_10_bit_addr_2_data
        '
        Me.rb_V1_2_read_10_bit_addr_2_data.AutoSize = True
        Me.rb_V1_2_read_10_bit_addr_2_data.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_V1_2_read_10_bit_addr_2_data.Location = New System.Drawing.Point(174, 279)
        Me.rb_V1_2_read_10_bit_addr_2_data.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_V1_2_read_10_bit_addr_2_data.Name = "rb_V1_2_read_10_bit_addr_2_data"
        Me.rb_V1_2_read_10_bit_addr_2_data.Size = New System.Drawing.Size(220, 21)
        Me.rb_V1_2_read_10_bit_addr_2_data.TabIndex = 254
        Me.rb_V1_2_read_10_bit_addr_2_data.Text = "V1.2: Read 10 bit addr, 2 data"
        Me.rb_V1_2_read_10_bit_addr_2_data.UseVisualStyleBackColor = True
        '
        'btn_V1_2_read_10_bit_addr_1_data
        '
        Me.btn_V1_2_read_10_bit_addr_1_data.Location = New System.Drawing.Point(13, 241)
        Me.btn_V1_2_read_10_bit_addr_1_data.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_V1_2_read_10_bit_addr_1_data.Name = "btn_V1_2_read_10_bit_addr_1_data"
        Me.btn_V1_2_read_10_bit_addr_1_data.Size = New System.Drawing.Size(143, 36)
        Me.btn_V1_2_read_10_bit_addr_1_data.TabIndex = 251
        Me.btn_V1_2_read_10_bit_addr_1_data.Text = "V1.2: g Read"
        Me.btn_V1_2_read_10_bit_addr_1_data.UseVisualStyleBackColor = True
        Me.btn_V1_2_read_10_bit_addr_1_data.Visible = False
        '
        'rb_V1_2_read_10_bit_addr_1_data
        '
        Me.rb_V1_2_read_10_bit_addr_1_data.AutoSize = True
        Me.rb_V1_2_read_10_bit_addr_1_data.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_V1_2_read_10_bit_addr_1_data.Location = New System.Drawing.Point(174, 250)
        Me.rb_V1_2_read_10_bit_addr_1_data.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_V1_2_read_10_bit_addr_1_data.Name = "rb_V1_2_read_10_bit_addr_1_data"
        Me.rb_V1_2_read_10_bit_addr_1_data.Size = New System.Drawing.Size(220, 21)
        Me.rb_V1_2_read_10_bit_addr_1_data.TabIndex = 252
        Me.rb_V1_2_read_10_bit_addr_1_data.Text = "V1.2: Read 10 bit addr, 1 data"
        Me.rb_V1_2_read_10_bit_addr_1_data.UseVisualStyleBackColor = True
        '
        'btn_V1_2_write_10_bit_addr_2_data
        '
        Me.btn_V1_2_write_10_bit_addr_2_data.Location = New System.Drawing.Point(13, 212)
        Me.btn_V1_2_write_10_bit_addr_2_data.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_V1_2_write_10_bit_addr_2_data.Name = "btn_V1_2_write_10_bit_addr_2_data"
        Me.btn_V1_2_write_10_bit_addr_2_data.Size = New System.Drawing.Size(143, 36)
        Me.btn_V1_2_write_10_bit_addr_2_data.TabIndex = 249
        Me.btn_V1_2_write_10_bit_addr_2_data.Text = "V1.2: PY Write"
        Me.btn_V1_2_write_10_bit_addr_2_data.UseVisualStyleBackColor = True
        Me.btn_V1_2_write_10_bit_addr_2_data.Visible = False
        '
        'rb_V1_2_write_10_bit_addr_2_data
        '
        Me.rb_V1_2_write_10_bit_addr_2_data.AutoSize = True
        Me.rb_V1_2_write_10_bit_addr_2_data.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_V1_2_write_10_bit_addr_2_data.Location = New System.Drawing.Point(174, 221)
        Me.rb_V1_2_write_10_bit_addr_2_data.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_V1_2_write_10_bit_addr_2_data.Name = "rb_V1_2_write_10_bit_addr_2_data"
        Me.rb_V1_2_write_10_bit_addr_2_data.Size = New System.Drawing.Size(220, 21)
        Me.rb_V1_2_write_10_bit_addr_2_data.TabIndex = 250
        Me.rb_V1_2_write_10_bit_addr_2_data.Text = "V1.2: Write 10 bit addr, 2 data"
        Me.rb_V1_2_write_10_bit_addr_2_data.UseVisualStyleBackColor = True
        '
        'btn_V1_2_write_10_bit_addr_1_data
        '
        Me.btn_V1_2_write_10_bit_addr_1_data.Location = New System.Drawing.Point(13, 183)
        Me.btn_V1_2_write_10_bit_addr_1_data.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_V1_2_write_10_bit_addr_1_data.Name = "btn_V1_2_write_10_bit_addr_1_data"
        Me.btn_V1_2_write_10_bit_addr_1_data.Size = New System.Drawing.Size(143, 36)
        Me.btn_V1_2_write_10_bit_addr_1_data.TabIndex = 247
        Me.btn_V1_2_write_10_bit_addr_1_data.Text = "V1.2: py Write"
        Me.btn_V1_2_write_10_bit_addr_1_data.UseVisualStyleBackColor = True
        Me.btn_V1_2_write_10_bit_addr_1_data.Visible = False
        '
        'rb_V1_2_write_10_bit_addr_1_data
        '
        Me.rb_V1_2_write_10_bit_addr_1_data.AutoSize = True
        Me.rb_V1_2_write_10_bit_addr_1_data.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_V1_2_write_10_bit_addr_1_data.Location = New System.Drawing.Point(174, 192)
        Me.rb_V1_2_write_10_bit_addr_1_data.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_V1_2_write_10_bit_addr_1_data.Name = "rb_V1_2_write_10_bit_addr_1_data"
        Me.rb_V1_2_write_10_bit_addr_1_data.Size = New System.Drawing.Size(220, 21)
        Me.rb_V1_2_write_10_bit_addr_1_data.TabIndex = 248
        Me.rb_V1_2_write_10_bit_addr_1_data.Text = "V1.2: Write 10 bit addr, 1 data"
        Me.rb_V1_2_write_10_bit_addr_1_data.UseVisualStyleBackColor = True
        '
        'btn_ZGid
        '
        Me.btn_ZGid.Location = New System.Drawing.Point(13, 154)
        Me.btn_ZGid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_ZGid.Name = "btn_ZGid"
        Me.btn_ZGid.Size = New System.Drawing.Size(143, 36)
        Me.btn_ZGid.TabIndex = 245
        Me.btn_ZGid.Text = "V1.1: ZGid"
        Me.btn_ZGid.UseVisualStyleBackColor = True
        Me.btn_ZGid.Visible = False
        '
        'rb_ZGid
        '
        Me.rb_ZGid.AutoSize = True
        Me.rb_ZGid.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_ZGid.Location = New System.Drawing.Point(174, 163)
        Me.rb_ZGid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_ZGid.Name = "rb_ZGid"
        Me.rb_ZGid.Size = New System.Drawing.Size(151, 21)
        Me.rb_ZGid.TabIndex = 246
        Me.rb_ZGid.Text = "ZGid - get reg by id"
        Me.rb_ZGid.UseVisualStyleBackColor = True
        '
        'btn_ZSXid
        '
        Me.btn_ZSXid.Location = New System.Drawing.Point(13, 126)
        Me.btn_ZSXid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_ZSXid.Name = "btn_ZSXid"
        Me.btn_ZSXid.Size = New System.Drawing.Size(143, 36)
        Me.btn_ZSXid.TabIndex = 243
        Me.btn_ZSXid.Text = "V1.1: ZSXid"
        Me.btn_ZSXid.UseVisualStyleBackColor = True
        Me.btn_ZSXid.Visible = False
        '
        'rb_ZSXid
        '
        Me.rb_ZSXid.AutoSize = True
        Me.rb_ZSXid.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_ZSXid.Location = New System.Drawing.Point(174, 135)
        Me.rb_ZSXid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_ZSXid.Name = "rb_ZSXid"
        Me.rb_ZSXid.Size = New System.Drawing.Size(256, 21)
        Me.rb_ZSXid.TabIndex = 244
        Me.rb_ZSXid.Text = "ZSXid - Set(and Get) Register by id"
        Me.rb_ZSXid.UseVisualStyleBackColor = True
        '
        'btn_ZGuu_get_reg_by_uid
        '
        Me.btn_ZGuu_get_reg_by_uid.Location = New System.Drawing.Point(13, 97)
        Me.btn_ZGuu_get_reg_by_uid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_ZGuu_get_reg_by_uid.Name = "btn_ZGuu_get_reg_by_uid"
        Me.btn_ZGuu_get_reg_by_uid.Size = New System.Drawing.Size(143, 36)
        Me.btn_ZGuu_get_reg_by_uid.TabIndex = 241
        Me.btn_ZGuu_get_reg_by_uid.Text = "V1.1: ZGuu"
        Me.btn_ZGuu_get_reg_by_uid.UseVisualStyleBackColor = True
        Me.btn_ZGuu_get_reg_by_uid.Visible = False
        '
        'rb_ZGuu_get_reg_by_uid
        '
        Me.rb_ZGuu_get_reg_by_uid.AutoSize = True
        Me.rb_ZGuu_get_reg_by_uid.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_ZGuu_get_reg_by_uid.Location = New System.Drawing.Point(174, 106)
        Me.rb_ZGuu_get_reg_by_uid.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_ZGuu_get_reg_by_uid.Name = "rb_ZGuu_get_reg_by_uid"
        Me.rb_ZGuu_get_reg_by_uid.Size = New System.Drawing.Size(169, 21)
        Me.rb_ZGuu_get_reg_by_uid.TabIndex = 242
        Me.rb_ZGuu_get_reg_by_uid.Text = "ZGuu - get reg by UID"
        Me.rb_ZGuu_get_reg_by_uid.UseVisualStyleBackColor = True
        '
        'cb_write_and_read
        '
        Me.cb_write_and_read.AutoSize = True
        Me.cb_write_and_read.Location = New System.Drawing.Point(539, 96)
        Me.cb_write_and_read.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cb_write_and_read.Name = "cb_write_and_read"
        Me.cb_write_and_read.Size = New System.Drawing.Size(79, 19)
        Me.cb_write_and_read.TabIndex = 240
        Me.cb_write_and_read.Text = "X mode"
        Me.cb_write_and_read.UseVisualStyleBackColor = True
        Me.cb_write_and_read.Visible = False
        '
        'btn_ZSuu
        '
        Me.btn_ZSuu.Location = New System.Drawing.Point(13, 68)
        Me.btn_ZSuu.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_ZSuu.Name = "btn_ZSuu"
        Me.btn_ZSuu.Size = New System.Drawing.Size(143, 36)
        Me.btn_ZSuu.TabIndex = 238
        Me.btn_ZSuu.Text = "V1.1: ZSXuu"
        Me.btn_ZSuu.UseVisualStyleBackColor = True
        Me.btn_ZSuu.Visible = False
        '
        'rb_ZSuu
        '
        Me.rb_ZSuu.AutoSize = True
        Me.rb_ZSuu.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_ZSuu.Location = New System.Drawing.Point(174, 77)
        Me.rb_ZSuu.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_ZSuu.Name = "rb_ZSuu"
        Me.rb_ZSuu.Size = New System.Drawing.Size(274, 21)
        Me.rb_ZSuu.TabIndex = 239
        Me.rb_ZSuu.Text = "ZSXuu - Set(and Get) Register by UID"
        Me.rb_ZSuu.UseVisualStyleBackColor = True
        '
        'lbl_uuid_parsed
        '
        Me.lbl_uuid_parsed.AutoSize = True
        Me.lbl_uuid_parsed.Location = New System.Drawing.Point(546, 316)
        Me.lbl_uuid_parsed.Name = "lbl_uuid_parsed"
        Me.lbl_uuid_parsed.Size = New System.Drawing.Size(96, 15)
        Me.lbl_uuid_parsed.TabIndex = 237
        Me.lbl_uuid_parsed.Text = "Parsed UUID:"
        Me.lbl_uuid_parsed.Visible = False
        '
        'text_uid_parsed
        '
        Me.text_uid_parsed.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.text_uid_parsed.Location = New System.Drawing.Point(541, 334)
        Me.text_uid_parsed.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.text_uid_parsed.Multiline = True
        Me.text_uid_parsed.Name = "text_uid_parsed"
        Me.text_uid_parsed.Size = New System.Drawing.Size(398, 55)
        Me.text_uid_parsed.TabIndex = 236
        Me.text_uid_parsed.Visible = False
        '
        'btn_ZIDS
        '
        Me.btn_ZIDS.Location = New System.Drawing.Point(13, 10)
        Me.btn_ZIDS.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_ZIDS.Name = "btn_ZIDS"
        Me.btn_ZIDS.Size = New System.Drawing.Size(143, 36)
        Me.btn_ZIDS.TabIndex = 234
        Me.btn_ZIDS.Text = "V1.1: ZIDS"
        Me.btn_ZIDS.UseVisualStyleBackColor = True
        Me.btn_ZIDS.Visible = False
        '
        'rb_ZIDS
        '
        Me.rb_ZIDS.AutoSize = True
        Me.rb_ZIDS.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_ZIDS.Location = New System.Drawing.Point(174, 19)
        Me.rb_ZIDS.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_ZIDS.Name = "rb_ZIDS"
        Me.rb_ZIDS.Size = New System.Drawing.Size(274, 21)
        Me.rb_ZIDS.TabIndex = 235
        Me.rb_ZIDS.Text = "ZIDS - set ID2, ID1, CAN Mode by UID"
        Me.rb_ZIDS.UseVisualStyleBackColor = True
        '
        'cb_CAN_Mode
        '
        Me.cb_CAN_Mode.AutoSize = True
        Me.cb_CAN_Mode.Location = New System.Drawing.Point(772, 62)
        Me.cb_CAN_Mode.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cb_CAN_Mode.Name = "cb_CAN_Mode"
        Me.cb_CAN_Mode.Size = New System.Drawing.Size(99, 19)
        Me.cb_CAN_Mode.TabIndex = 233
        Me.cb_CAN_Mode.Text = "CAN Mode"
        Me.cb_CAN_Mode.UseVisualStyleBackColor = True
        Me.cb_CAN_Mode.Visible = False
        '
        'lbl_CAN_MODE
        '
        Me.lbl_CAN_MODE.AutoSize = True
        Me.lbl_CAN_MODE.Location = New System.Drawing.Point(768, 10)
        Me.lbl_CAN_MODE.Name = "lbl_CAN_MODE"
        Me.lbl_CAN_MODE.Size = New System.Drawing.Size(77, 15)
        Me.lbl_CAN_MODE.TabIndex = 231
        Me.lbl_CAN_MODE.Text = "CAN Mode"
        Me.lbl_CAN_MODE.Visible = False
        '
        'num_can_mode
        '
        Me.num_can_mode.Location = New System.Drawing.Point(771, 29)
        Me.num_can_mode.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_can_mode.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.num_can_mode.Name = "num_can_mode"
        Me.num_can_mode.Size = New System.Drawing.Size(107, 25)
        Me.num_can_mode.TabIndex = 232
        Me.num_can_mode.Visible = False
        '
        'cb_ID1
        '
        Me.cb_ID1.AutoSize = True
        Me.cb_ID1.Location = New System.Drawing.Point(659, 62)
        Me.cb_ID1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cb_ID1.Name = "cb_ID1"
        Me.cb_ID1.Size = New System.Drawing.Size(50, 19)
        Me.cb_ID1.TabIndex = 230
        Me.cb_ID1.Text = "ID1"
        Me.cb_ID1.UseVisualStyleBackColor = True
        Me.cb_ID1.Visible = False
        '
        'btn_ZGUu_get_UID_by_id
        '
        Me.btn_ZGUu_get_UID_by_id.Location = New System.Drawing.Point(13, 39)
        Me.btn_ZGUu_get_UID_by_id.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_ZGUu_get_UID_by_id.Name = "btn_ZGUu_get_UID_by_id"
        Me.btn_ZGUu_get_UID_by_id.Size = New System.Drawing.Size(143, 36)
        Me.btn_ZGUu_get_UID_by_id.TabIndex = 228
        Me.btn_ZGUu_get_UID_by_id.Text = "V1.1: ZGUu"
        Me.btn_ZGUu_get_UID_by_id.UseVisualStyleBackColor = True
        Me.btn_ZGUu_get_UID_by_id.Visible = False
        '
        'lbl_crc
        '
        Me.lbl_crc.AutoSize = True
        Me.lbl_crc.Location = New System.Drawing.Point(550, 407)
        Me.lbl_crc.Name = "lbl_crc"
        Me.lbl_crc.Size = New System.Drawing.Size(37, 15)
        Me.lbl_crc.TabIndex = 229
        Me.lbl_crc.Text = "CRC"
        Me.lbl_crc.Visible = False
        '
        'rb_ZGUu_get_uid_by_id
        '
        Me.rb_ZGUu_get_uid_by_id.AutoSize = True
        Me.rb_ZGUu_get_uid_by_id.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_ZGUu_get_uid_by_id.Location = New System.Drawing.Point(174, 48)
        Me.rb_ZGUu_get_uid_by_id.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rb_ZGUu_get_uid_by_id.Name = "rb_ZGUu_get_uid_by_id"
        Me.rb_ZGUu_get_uid_by_id.Size = New System.Drawing.Size(205, 21)
        Me.rb_ZGUu_get_uid_by_id.TabIndex = 228
        Me.rb_ZGUu_get_uid_by_id.Text = "ZGUu - Get UID by ID2, ID1"
        Me.rb_ZGUu_get_uid_by_id.UseVisualStyleBackColor = True
        '
        'timer_update_screen
        '
        '
        'timer_get_uuid
        '
        '
        'btn_V2_2
        '
        Me.btn_V2_2.Location = New System.Drawing.Point(13, 737)
        Me.btn_V2_2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_V2_2.Name = "btn_V2_2"
        Me.btn_V2_2.Size = New System.Drawing.Size(143, 36)
        Me.btn_V2_2.TabIndex = 298
        Me.btn_V2_2.Text = "V2.2"
        Me.btn_V2_2.UseVisualStyleBackColor = True
        '
        'frmProtocolTest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(1013, 874)
        Me.Controls.Add(Me.test_panel)
        Me.Name = "frmProtocolTest"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Protocol Test"
        CType(Me.num_send_len, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_magic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bits, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_bit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_id1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_id2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.test_panel.ResumeLayout(False)
        Me.test_panel.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.num_can_id_over, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_can_mode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_send_len_0_14 As System.Windows.Forms.Label
    Friend WithEvents num_send_len As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_magic As System.Windows.Forms.Label
    Friend WithEvents num_magic As System.Windows.Forms.NumericUpDown
    Friend WithEvents btn_send_seek_uid As System.Windows.Forms.Button
    Friend WithEvents num_data2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_data2 As System.Windows.Forms.Label
    Friend WithEvents num_addr2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_addr2 As System.Windows.Forms.Label
    Friend WithEvents lbl_uuid_text As System.Windows.Forms.Label
    Friend WithEvents txt_crc As System.Windows.Forms.TextBox
    Friend WithEvents text_uid As System.Windows.Forms.TextBox
    Friend WithEvents num_bits As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_bits As System.Windows.Forms.Label
    Friend WithEvents num_bit As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_bit As System.Windows.Forms.Label
    Friend WithEvents num_data1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_data1 As System.Windows.Forms.Label
    Friend WithEvents num_addr1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_addr1 As System.Windows.Forms.Label
    Friend WithEvents num_id1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_id1 As System.Windows.Forms.Label
    Friend WithEvents num_id2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_id2 As System.Windows.Forms.Label
    Friend WithEvents test_panel As System.Windows.Forms.Panel
    Friend WithEvents btn_ZIDS As System.Windows.Forms.Button
    Friend WithEvents rb_ZIDS As System.Windows.Forms.RadioButton
    Friend WithEvents cb_CAN_Mode As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_CAN_MODE As System.Windows.Forms.Label
    Friend WithEvents num_can_mode As System.Windows.Forms.NumericUpDown
    Friend WithEvents cb_ID1 As System.Windows.Forms.CheckBox
    Friend WithEvents btn_ZGUu_get_UID_by_id As System.Windows.Forms.Button
    Friend WithEvents lbl_crc As System.Windows.Forms.Label
    Friend WithEvents rb_ZGUu_get_uid_by_id As System.Windows.Forms.RadioButton
    Friend WithEvents timer_update_screen As System.Windows.Forms.Timer
    Friend WithEvents lbl_uuid_parsed As System.Windows.Forms.Label
    Friend WithEvents text_uid_parsed As System.Windows.Forms.TextBox
    Friend WithEvents btn_ZSuu As System.Windows.Forms.Button
    Friend WithEvents rb_ZSuu As System.Windows.Forms.RadioButton
    Friend WithEvents cb_write_and_read As System.Windows.Forms.CheckBox
    Friend WithEvents btn_ZGuu_get_reg_by_uid As System.Windows.Forms.Button
    Friend WithEvents rb_ZGuu_get_reg_by_uid As System.Windows.Forms.RadioButton
    Friend WithEvents btn_ZGid As System.Windows.Forms.Button
    Friend WithEvents rb_ZGid As System.Windows.Forms.RadioButton
    Friend WithEvents btn_ZSXid As System.Windows.Forms.Button
    Friend WithEvents rb_ZSXid As System.Windows.Forms.RadioButton
    Friend WithEvents btn_V1_2_read_10_bit_addr_2_data As System.Windows.Forms.Button
    Friend WithEvents rb_V1_2_read_10_bit_addr_2_data As System.Windows.Forms.RadioButton
    Friend WithEvents btn_V1_2_read_10_bit_addr_1_data As System.Windows.Forms.Button
    Friend WithEvents rb_V1_2_read_10_bit_addr_1_data As System.Windows.Forms.RadioButton
    Friend WithEvents btn_V1_2_write_10_bit_addr_2_data As System.Windows.Forms.Button
    Friend WithEvents rb_V1_2_write_10_bit_addr_2_data As System.Windows.Forms.RadioButton
    Friend WithEvents btn_V1_2_write_10_bit_addr_1_data As System.Windows.Forms.Button
    Friend WithEvents rb_V1_2_write_10_bit_addr_1_data As System.Windows.Forms.RadioButton
    Friend WithEvents cb_can_20B As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_parsed_many_data As System.Windows.Forms.Label
    Friend WithEvents text_parsed_many_data As System.Windows.Forms.TextBox
    Friend WithEvents lbl_many_data As System.Windows.Forms.Label
    Friend WithEvents text_many_data As System.Windows.Forms.TextBox
    Friend WithEvents btn_V1_5_ZKR2 As System.Windows.Forms.Button
    Friend WithEvents rb_V1_5_ZKR2 As System.Windows.Forms.RadioButton
    Friend WithEvents btn_V1_5_ZKR1 As System.Windows.Forms.Button
    Friend WithEvents rb_V1_5_ZKR1 As System.Windows.Forms.RadioButton
    Friend WithEvents btn_V1_5_ZKWX2 As System.Windows.Forms.Button
    Friend WithEvents rb_v1_5_ZKWX2 As System.Windows.Forms.RadioButton
    Friend WithEvents btn_V1_5_ZKWX1 As System.Windows.Forms.Button
    Friend WithEvents rb_v1_5_ZKWX1 As System.Windows.Forms.RadioButton
    Friend WithEvents btn_V1_3_read_1_data_by_uid As System.Windows.Forms.Button
    Friend WithEvents rb_V1_3_read_1_data_by_uid As System.Windows.Forms.RadioButton
    Friend WithEvents btn_V1_3_write_1_data_by_uid As System.Windows.Forms.Button
    Friend WithEvents rb_V1_3_write_1_data_by_uid As System.Windows.Forms.RadioButton
    Friend WithEvents btn_V1_3_read_2_data_by_uid As System.Windows.Forms.Button
    Friend WithEvents rb_V1_3_read_2_data_by_uid As System.Windows.Forms.RadioButton
    Friend WithEvents btn_V1_3_write_2_data_by_uid As System.Windows.Forms.Button
    Friend WithEvents rb_V1_3_write_2_data_by_uid As System.Windows.Forms.RadioButton
    Friend WithEvents btn_V1_3_get_uid_by_id As System.Windows.Forms.Button
    Friend WithEvents rb_V1_3_get_uid_by_id As System.Windows.Forms.RadioButton
    Friend WithEvents btn_V1_3_get_all_uid As System.Windows.Forms.Button
    Friend WithEvents rb_V1_3_get_all_uid As System.Windows.Forms.RadioButton
    Friend WithEvents chk_BRS As System.Windows.Forms.CheckBox
    Friend WithEvents chk_FD As System.Windows.Forms.CheckBox
    Friend WithEvents num_can_id_over As System.Windows.Forms.NumericUpDown
    Friend WithEvents chk_B_override As System.Windows.Forms.CheckBox
    Friend WithEvents chk_B_over As System.Windows.Forms.CheckBox
    Friend WithEvents chk_CAN_ID_override As System.Windows.Forms.CheckBox
    Friend WithEvents rb_long_msg As System.Windows.Forms.RadioButton
    Friend WithEvents rb_short_msg As System.Windows.Forms.RadioButton
    Friend WithEvents chk_Short_Long_override As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chk_protocol_auto_test As System.Windows.Forms.CheckBox
    Friend WithEvents chk_get_UUID As System.Windows.Forms.CheckBox
    Friend WithEvents timer_get_uuid As System.Windows.Forms.Timer
    Friend WithEvents chk_FDBRS_override As System.Windows.Forms.CheckBox
    Friend WithEvents btn_V1_9 As System.Windows.Forms.Button
    Friend WithEvents btn_V2_1 As System.Windows.Forms.Button
    Friend WithEvents btn_V2_2 As System.Windows.Forms.Button
End Class
