<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProtocolV2_2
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
        Me.lbl_id1 = New System.Windows.Forms.Label()
        Me.num_id1 = New System.Windows.Forms.NumericUpDown()
        Me.btn_write = New System.Windows.Forms.Button()
        Me.rb_R_mode_0 = New System.Windows.Forms.RadioButton()
        Me.rb_R_mode_1 = New System.Windows.Forms.RadioButton()
        Me.rb_R_mode_2 = New System.Windows.Forms.RadioButton()
        Me.rb_R_mode_3 = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbl_addr1 = New System.Windows.Forms.Label()
        Me.num_addr1 = New System.Windows.Forms.NumericUpDown()
        Me.lbl_data1 = New System.Windows.Forms.Label()
        Me.num_data1 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr2 = New System.Windows.Forms.NumericUpDown()
        Me.num_data2 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr3 = New System.Windows.Forms.NumericUpDown()
        Me.num_data3 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr4 = New System.Windows.Forms.NumericUpDown()
        Me.num_data4 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr5 = New System.Windows.Forms.NumericUpDown()
        Me.num_data5 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr6 = New System.Windows.Forms.NumericUpDown()
        Me.num_data6 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr7 = New System.Windows.Forms.NumericUpDown()
        Me.num_data7 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr8 = New System.Windows.Forms.NumericUpDown()
        Me.num_data8 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr9 = New System.Windows.Forms.NumericUpDown()
        Me.num_data9 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr10 = New System.Windows.Forms.NumericUpDown()
        Me.num_data10 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr11 = New System.Windows.Forms.NumericUpDown()
        Me.num_data11 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr12 = New System.Windows.Forms.NumericUpDown()
        Me.num_data12 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr13 = New System.Windows.Forms.NumericUpDown()
        Me.num_data13 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr14 = New System.Windows.Forms.NumericUpDown()
        Me.num_data14 = New System.Windows.Forms.NumericUpDown()
        Me.num_addr15 = New System.Windows.Forms.NumericUpDown()
        Me.num_data15 = New System.Windows.Forms.NumericUpDown()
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
        Me.rb_1 = New System.Windows.Forms.RadioButton()
        Me.rb_2 = New System.Windows.Forms.RadioButton()
        Me.chk_CAN_ID_p_4 = New System.Windows.Forms.CheckBox()
        Me.lbl_comments = New System.Windows.Forms.Label()
        CType(Me.num_id1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.num_addr1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_addr15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_data15, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_id1
        '
        Me.lbl_id1.AutoSize = True
        Me.lbl_id1.Location = New System.Drawing.Point(122, 10)
        Me.lbl_id1.Name = "lbl_id1"
        Me.lbl_id1.Size = New System.Drawing.Size(28, 15)
        Me.lbl_id1.TabIndex = 298
        Me.lbl_id1.Text = "ID1"
        '
        'num_id1
        '
        Me.num_id1.Location = New System.Drawing.Point(125, 29)
        Me.num_id1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_id1.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.num_id1.Name = "num_id1"
        Me.num_id1.Size = New System.Drawing.Size(107, 25)
        Me.num_id1.TabIndex = 299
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
        Me.lbl_data1.Location = New System.Drawing.Point(681, 12)
        Me.lbl_data1.Name = "lbl_data1"
        Me.lbl_data1.Size = New System.Drawing.Size(42, 15)
        Me.lbl_data1.TabIndex = 318
        Me.lbl_data1.Text = "Data:"
        '
        'num_data1
        '
        Me.num_data1.Enabled = False
        Me.num_data1.Location = New System.Drawing.Point(684, 31)
        Me.num_data1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data1.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data1.Name = "num_data1"
        Me.num_data1.Size = New System.Drawing.Size(107, 25)
        Me.num_data1.TabIndex = 319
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
        Me.num_data2.Location = New System.Drawing.Point(684, 64)
        Me.num_data2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data2.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data2.Name = "num_data2"
        Me.num_data2.Size = New System.Drawing.Size(107, 25)
        Me.num_data2.TabIndex = 325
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
        Me.num_data3.Location = New System.Drawing.Point(684, 97)
        Me.num_data3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data3.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data3.Name = "num_data3"
        Me.num_data3.Size = New System.Drawing.Size(107, 25)
        Me.num_data3.TabIndex = 329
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
        Me.num_data4.Location = New System.Drawing.Point(685, 130)
        Me.num_data4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data4.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data4.Name = "num_data4"
        Me.num_data4.Size = New System.Drawing.Size(107, 25)
        Me.num_data4.TabIndex = 333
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
        Me.num_data5.Location = New System.Drawing.Point(684, 163)
        Me.num_data5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data5.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data5.Name = "num_data5"
        Me.num_data5.Size = New System.Drawing.Size(107, 25)
        Me.num_data5.TabIndex = 337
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
        Me.num_data6.Location = New System.Drawing.Point(684, 196)
        Me.num_data6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data6.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data6.Name = "num_data6"
        Me.num_data6.Size = New System.Drawing.Size(107, 25)
        Me.num_data6.TabIndex = 341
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
        Me.num_data7.Location = New System.Drawing.Point(685, 229)
        Me.num_data7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data7.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data7.Name = "num_data7"
        Me.num_data7.Size = New System.Drawing.Size(107, 25)
        Me.num_data7.TabIndex = 345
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
        Me.num_data8.Location = New System.Drawing.Point(684, 262)
        Me.num_data8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data8.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data8.Name = "num_data8"
        Me.num_data8.Size = New System.Drawing.Size(107, 25)
        Me.num_data8.TabIndex = 349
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
        Me.num_data9.Location = New System.Drawing.Point(685, 295)
        Me.num_data9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data9.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data9.Name = "num_data9"
        Me.num_data9.Size = New System.Drawing.Size(107, 25)
        Me.num_data9.TabIndex = 353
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
        Me.num_data10.Location = New System.Drawing.Point(684, 328)
        Me.num_data10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data10.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data10.Name = "num_data10"
        Me.num_data10.Size = New System.Drawing.Size(107, 25)
        Me.num_data10.TabIndex = 357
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
        Me.num_data11.Location = New System.Drawing.Point(685, 361)
        Me.num_data11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data11.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data11.Name = "num_data11"
        Me.num_data11.Size = New System.Drawing.Size(107, 25)
        Me.num_data11.TabIndex = 361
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
        Me.num_data12.Location = New System.Drawing.Point(684, 394)
        Me.num_data12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data12.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data12.Name = "num_data12"
        Me.num_data12.Size = New System.Drawing.Size(107, 25)
        Me.num_data12.TabIndex = 365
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
        Me.num_data13.Location = New System.Drawing.Point(685, 427)
        Me.num_data13.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data13.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data13.Name = "num_data13"
        Me.num_data13.Size = New System.Drawing.Size(107, 25)
        Me.num_data13.TabIndex = 369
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
        Me.num_data14.Location = New System.Drawing.Point(685, 460)
        Me.num_data14.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data14.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data14.Name = "num_data14"
        Me.num_data14.Size = New System.Drawing.Size(107, 25)
        Me.num_data14.TabIndex = 373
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
        Me.num_data15.Location = New System.Drawing.Point(685, 493)
        Me.num_data15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_data15.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.num_data15.Name = "num_data15"
        Me.num_data15.Size = New System.Drawing.Size(107, 25)
        Me.num_data15.TabIndex = 377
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
        'rb_1
        '
        Me.rb_1.AutoSize = True
        Me.rb_1.Checked = True
        Me.rb_1.Location = New System.Drawing.Point(425, 12)
        Me.rb_1.Name = "rb_1"
        Me.rb_1.Size = New System.Drawing.Size(115, 19)
        Me.rb_1.TabIndex = 308
        Me.rb_1.TabStop = True
        Me.rb_1.Text = "Addr size = 1"
        Me.rb_1.UseVisualStyleBackColor = True
        '
        'rb_2
        '
        Me.rb_2.AutoSize = True
        Me.rb_2.Location = New System.Drawing.Point(425, 37)
        Me.rb_2.Name = "rb_2"
        Me.rb_2.Size = New System.Drawing.Size(115, 19)
        Me.rb_2.TabIndex = 309
        Me.rb_2.Text = "Addr size = 2"
        Me.rb_2.UseVisualStyleBackColor = True
        '
        'chk_CAN_ID_p_4
        '
        Me.chk_CAN_ID_p_4.AutoSize = True
        Me.chk_CAN_ID_p_4.Location = New System.Drawing.Point(185, 270)
        Me.chk_CAN_ID_p_4.Name = "chk_CAN_ID_p_4"
        Me.chk_CAN_ID_p_4.Size = New System.Drawing.Size(101, 19)
        Me.chk_CAN_ID_p_4.TabIndex = 397
        Me.chk_CAN_ID_p_4.Text = "CAN ID + 4"
        Me.chk_CAN_ID_p_4.UseVisualStyleBackColor = True
        '
        'lbl_comments
        '
        Me.lbl_comments.Location = New System.Drawing.Point(23, 361)
        Me.lbl_comments.Name = "lbl_comments"
        Me.lbl_comments.Size = New System.Drawing.Size(191, 58)
        Me.lbl_comments.TabIndex = 398
        Me.lbl_comments.Text = "Zk@@" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "@ = W, X, R" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "@ = addr" & _
    " size = 1 or 2"
        '
        'frmProtocolV2_2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(801, 530)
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
        Me.Controls.Add(Me.num_addr14)
        Me.Controls.Add(Me.num_data14)
        Me.Controls.Add(Me.num_addr13)
        Me.Controls.Add(Me.num_data13)
        Me.Controls.Add(Me.num_addr12)
        Me.Controls.Add(Me.num_data12)
        Me.Controls.Add(Me.num_addr11)
        Me.Controls.Add(Me.num_data11)
        Me.Controls.Add(Me.num_addr10)
        Me.Controls.Add(Me.num_data10)
        Me.Controls.Add(Me.num_addr9)
        Me.Controls.Add(Me.num_data9)
        Me.Controls.Add(Me.num_addr8)
        Me.Controls.Add(Me.num_data8)
        Me.Controls.Add(Me.num_addr7)
        Me.Controls.Add(Me.num_data7)
        Me.Controls.Add(Me.num_addr6)
        Me.Controls.Add(Me.num_data6)
        Me.Controls.Add(Me.num_addr5)
        Me.Controls.Add(Me.num_data5)
        Me.Controls.Add(Me.num_addr4)
        Me.Controls.Add(Me.num_data4)
        Me.Controls.Add(Me.num_addr3)
        Me.Controls.Add(Me.num_data3)
        Me.Controls.Add(Me.num_addr2)
        Me.Controls.Add(Me.num_data2)
        Me.Controls.Add(Me.lbl_addr1)
        Me.Controls.Add(Me.num_addr1)
        Me.Controls.Add(Me.lbl_data1)
        Me.Controls.Add(Me.num_data1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.rb_2)
        Me.Controls.Add(Me.rb_1)
        Me.Controls.Add(Me.btn_write)
        Me.Controls.Add(Me.lbl_id1)
        Me.Controls.Add(Me.num_id1)
        Me.Name = "frmProtocolV2_2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Protocol V2.2: Zk@@: Write/Read N Registgers by ID1"
        CType(Me.num_id1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.num_addr1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_addr15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_data15, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lbl_id1 As System.Windows.Forms.Label
    Friend WithEvents num_id1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents btn_write As System.Windows.Forms.Button
    Friend WithEvents rb_R_mode_0 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_R_mode_1 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_R_mode_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_R_mode_3 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lbl_addr1 As System.Windows.Forms.Label
    Friend WithEvents num_addr1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_data1 As System.Windows.Forms.Label
    Friend WithEvents num_data1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_addr2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_addr3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_addr4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_addr5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_addr6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_addr7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_addr9 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data9 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_addr10 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data10 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_addr11 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data11 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_addr12 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data12 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_addr13 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data13 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_addr14 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data14 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_addr15 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_data15 As System.Windows.Forms.NumericUpDown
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
    Friend WithEvents rb_1 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_2 As System.Windows.Forms.RadioButton
    Friend WithEvents chk_CAN_ID_p_4 As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_comments As System.Windows.Forms.Label
End Class
