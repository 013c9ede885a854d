<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProtocolV1_9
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
        Me.lbl_parsed_many_data = New System.Windows.Forms.Label()
        Me.text_parsed_many_data = New System.Windows.Forms.TextBox()
        Me.lbl_many_data = New System.Windows.Forms.Label()
        Me.text_many_data = New System.Windows.Forms.TextBox()
        Me.lbl_uuid_parsed = New System.Windows.Forms.Label()
        Me.text_uid_parsed = New System.Windows.Forms.TextBox()
        Me.num_id2 = New System.Windows.Forms.NumericUpDown()
        Me.lbl_id2 = New System.Windows.Forms.Label()
        Me.lbl_id1 = New System.Windows.Forms.Label()
        Me.num_id1 = New System.Windows.Forms.NumericUpDown()
        Me.text_uid = New System.Windows.Forms.TextBox()
        Me.btn_send = New System.Windows.Forms.Button()
        Me.rb_ID = New System.Windows.Forms.RadioButton()
        Me.rb_UID = New System.Windows.Forms.RadioButton()
        Me.lbl_uuid_text = New System.Windows.Forms.Label()
        Me.rb_R_mode_0 = New System.Windows.Forms.RadioButton()
        Me.rb_R_mode_1 = New System.Windows.Forms.RadioButton()
        Me.rb_R_mode_2 = New System.Windows.Forms.RadioButton()
        Me.rb_R_mode_3 = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbl_comments = New System.Windows.Forms.Label()
        Me.chk_CAN_ID_p_4 = New System.Windows.Forms.CheckBox()
        CType(Me.num_id2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_id1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbl_parsed_many_data
        '
        Me.lbl_parsed_many_data.AutoSize = True
        Me.lbl_parsed_many_data.Location = New System.Drawing.Point(12, 313)
        Me.lbl_parsed_many_data.Name = "lbl_parsed_many_data"
        Me.lbl_parsed_many_data.Size = New System.Drawing.Size(58, 15)
        Me.lbl_parsed_many_data.TabIndex = 306
        Me.lbl_parsed_many_data.Text = "Parsed:"
        Me.lbl_parsed_many_data.Visible = False
        '
        'text_parsed_many_data
        '
        Me.text_parsed_many_data.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.text_parsed_many_data.Location = New System.Drawing.Point(10, 332)
        Me.text_parsed_many_data.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.text_parsed_many_data.Multiline = True
        Me.text_parsed_many_data.Name = "text_parsed_many_data"
        Me.text_parsed_many_data.Size = New System.Drawing.Size(445, 67)
        Me.text_parsed_many_data.TabIndex = 305
        '
        'lbl_many_data
        '
        Me.lbl_many_data.AutoSize = True
        Me.lbl_many_data.Location = New System.Drawing.Point(12, 223)
        Me.lbl_many_data.Name = "lbl_many_data"
        Me.lbl_many_data.Size = New System.Drawing.Size(292, 15)
        Me.lbl_many_data.TabIndex = 304
        Me.lbl_many_data.Text = "Address: (예: 주소, 주소, ... ) 콤마로 구분"
        '
        'text_many_data
        '
        Me.text_many_data.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.text_many_data.Location = New System.Drawing.Point(10, 242)
        Me.text_many_data.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.text_many_data.Multiline = True
        Me.text_many_data.Name = "text_many_data"
        Me.text_many_data.Size = New System.Drawing.Size(445, 67)
        Me.text_many_data.TabIndex = 303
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
        'btn_send
        '
        Me.btn_send.Location = New System.Drawing.Point(475, 209)
        Me.btn_send.Name = "btn_send"
        Me.btn_send.Size = New System.Drawing.Size(157, 42)
        Me.btn_send.TabIndex = 307
        Me.btn_send.Text = "Send"
        Me.btn_send.UseVisualStyleBackColor = True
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
        'lbl_comments
        '
        Me.lbl_comments.Location = New System.Drawing.Point(486, 290)
        Me.lbl_comments.Name = "lbl_comments"
        Me.lbl_comments.Size = New System.Drawing.Size(191, 58)
        Me.lbl_comments.TabIndex = 400
        Me.lbl_comments.Text = "ZZT@ (r=ID,R=UID)"
        '
        'chk_CAN_ID_p_4
        '
        Me.chk_CAN_ID_p_4.AutoSize = True
        Me.chk_CAN_ID_p_4.Location = New System.Drawing.Point(489, 257)
        Me.chk_CAN_ID_p_4.Name = "chk_CAN_ID_p_4"
        Me.chk_CAN_ID_p_4.Size = New System.Drawing.Size(101, 19)
        Me.chk_CAN_ID_p_4.TabIndex = 401
        Me.chk_CAN_ID_p_4.Text = "CAN ID + 4"
        Me.chk_CAN_ID_p_4.UseVisualStyleBackColor = True
        '
        'frmProtocolV1_9
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(680, 410)
        Me.Controls.Add(Me.chk_CAN_ID_p_4)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lbl_uuid_text)
        Me.Controls.Add(Me.rb_UID)
        Me.Controls.Add(Me.rb_ID)
        Me.Controls.Add(Me.btn_send)
        Me.Controls.Add(Me.lbl_parsed_many_data)
        Me.Controls.Add(Me.text_parsed_many_data)
        Me.Controls.Add(Me.lbl_many_data)
        Me.Controls.Add(Me.text_many_data)
        Me.Controls.Add(Me.lbl_uuid_parsed)
        Me.Controls.Add(Me.text_uid_parsed)
        Me.Controls.Add(Me.num_id2)
        Me.Controls.Add(Me.lbl_id2)
        Me.Controls.Add(Me.lbl_id1)
        Me.Controls.Add(Me.num_id1)
        Me.Controls.Add(Me.text_uid)
        Me.Controls.Add(Me.lbl_comments)
        Me.Name = "frmProtocolV1_9"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Protocol V1.9"
        CType(Me.num_id2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_id1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_parsed_many_data As System.Windows.Forms.Label
    Friend WithEvents text_parsed_many_data As System.Windows.Forms.TextBox
    Friend WithEvents lbl_many_data As System.Windows.Forms.Label
    Friend WithEvents text_many_data As System.Windows.Forms.TextBox
    Friend WithEvents lbl_uuid_parsed As System.Windows.Forms.Label
    Friend WithEvents text_uid_parsed As System.Windows.Forms.TextBox
    Friend WithEvents num_id2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_id2 As System.Windows.Forms.Label
    Friend WithEvents lbl_id1 As System.Windows.Forms.Label
    Friend WithEvents num_id1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents text_uid As System.Windows.Forms.TextBox
    Friend WithEvents btn_send As System.Windows.Forms.Button
    Friend WithEvents rb_ID As System.Windows.Forms.RadioButton
    Friend WithEvents rb_UID As System.Windows.Forms.RadioButton
    Friend WithEvents lbl_uuid_text As System.Windows.Forms.Label
    Friend WithEvents rb_R_mode_0 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_R_mode_1 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_R_mode_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_R_mode_3 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lbl_comments As System.Windows.Forms.Label
    Friend WithEvents chk_CAN_ID_p_4 As System.Windows.Forms.CheckBox
End Class
