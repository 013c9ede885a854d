<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmValue2Y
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
        Me.btn_send = New System.Windows.Forms.Button()
        Me.btn_default = New System.Windows.Forms.Button()
        Me.btn_close = New System.Windows.Forms.Button()
        Me.lbl_addr_1 = New System.Windows.Forms.Label()
        Me.lbl_default_1 = New System.Windows.Forms.Label()
        Me.txt_default_1 = New System.Windows.Forms.TextBox()
        Me.num_value_1 = New System.Windows.Forms.NumericUpDown()
        Me.txt_name = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.num_value_2 = New System.Windows.Forms.NumericUpDown()
        Me.lbl_addr_2 = New System.Windows.Forms.Label()
        Me.txt_default_2 = New System.Windows.Forms.TextBox()
        Me.lbl_default_2 = New System.Windows.Forms.Label()
        CType(Me.num_value_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_value_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_send
        '
        Me.btn_send.Location = New System.Drawing.Point(277, 62)
        Me.btn_send.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_send.Name = "btn_send"
        Me.btn_send.Size = New System.Drawing.Size(86, 29)
        Me.btn_send.TabIndex = 0
        Me.btn_send.Text = "Send"
        Me.btn_send.UseVisualStyleBackColor = True
        '
        'btn_default
        '
        Me.btn_default.Location = New System.Drawing.Point(277, 98)
        Me.btn_default.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_default.Name = "btn_default"
        Me.btn_default.Size = New System.Drawing.Size(86, 29)
        Me.btn_default.TabIndex = 1
        Me.btn_default.Text = "Default"
        Me.btn_default.UseVisualStyleBackColor = True
        Me.btn_default.Visible = False
        '
        'btn_close
        '
        Me.btn_close.Location = New System.Drawing.Point(277, 135)
        Me.btn_close.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Size = New System.Drawing.Size(86, 29)
        Me.btn_close.TabIndex = 2
        Me.btn_close.Text = "Close"
        Me.btn_close.UseVisualStyleBackColor = True
        '
        'lbl_addr_1
        '
        Me.lbl_addr_1.AutoSize = True
        Me.lbl_addr_1.Location = New System.Drawing.Point(14, 69)
        Me.lbl_addr_1.Name = "lbl_addr_1"
        Me.lbl_addr_1.Size = New System.Drawing.Size(78, 15)
        Me.lbl_addr_1.TabIndex = 7
        Me.lbl_addr_1.Text = "Address 1:"
        '
        'lbl_default_1
        '
        Me.lbl_default_1.AutoSize = True
        Me.lbl_default_1.Location = New System.Drawing.Point(138, 69)
        Me.lbl_default_1.Name = "lbl_default_1"
        Me.lbl_default_1.Size = New System.Drawing.Size(57, 15)
        Me.lbl_default_1.TabIndex = 12
        Me.lbl_default_1.Text = "Default:"
        Me.lbl_default_1.Visible = False
        '
        'txt_default_1
        '
        Me.txt_default_1.Location = New System.Drawing.Point(140, 88)
        Me.txt_default_1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txt_default_1.Name = "txt_default_1"
        Me.txt_default_1.Size = New System.Drawing.Size(114, 25)
        Me.txt_default_1.TabIndex = 13
        Me.txt_default_1.Visible = False
        '
        'num_value_1
        '
        Me.num_value_1.Location = New System.Drawing.Point(16, 89)
        Me.num_value_1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_value_1.Maximum = New Decimal(New Integer() {1023, 0, 0, 0})
        Me.num_value_1.Name = "num_value_1"
        Me.num_value_1.Size = New System.Drawing.Size(114, 25)
        Me.num_value_1.TabIndex = 14
        '
        'txt_name
        '
        Me.txt_name.Location = New System.Drawing.Point(16, 30)
        Me.txt_name.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txt_name.Name = "txt_name"
        Me.txt_name.Size = New System.Drawing.Size(235, 25)
        Me.txt_name.TabIndex = 16
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 15)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Name:"
        '
        'num_value_2
        '
        Me.num_value_2.Location = New System.Drawing.Point(16, 144)
        Me.num_value_2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.num_value_2.Maximum = New Decimal(New Integer() {1023, 0, 0, 0})
        Me.num_value_2.Name = "num_value_2"
        Me.num_value_2.Size = New System.Drawing.Size(114, 25)
        Me.num_value_2.TabIndex = 19
        '
        'lbl_addr_2
        '
        Me.lbl_addr_2.AutoSize = True
        Me.lbl_addr_2.Location = New System.Drawing.Point(14, 124)
        Me.lbl_addr_2.Name = "lbl_addr_2"
        Me.lbl_addr_2.Size = New System.Drawing.Size(78, 15)
        Me.lbl_addr_2.TabIndex = 18
        Me.lbl_addr_2.Text = "Address 2:"
        '
        'txt_default_2
        '
        Me.txt_default_2.Location = New System.Drawing.Point(140, 143)
        Me.txt_default_2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txt_default_2.Name = "txt_default_2"
        Me.txt_default_2.Size = New System.Drawing.Size(114, 25)
        Me.txt_default_2.TabIndex = 21
        Me.txt_default_2.Visible = False
        '
        'lbl_default_2
        '
        Me.lbl_default_2.AutoSize = True
        Me.lbl_default_2.Location = New System.Drawing.Point(138, 124)
        Me.lbl_default_2.Name = "lbl_default_2"
        Me.lbl_default_2.Size = New System.Drawing.Size(57, 15)
        Me.lbl_default_2.TabIndex = 20
        Me.lbl_default_2.Text = "Default:"
        Me.lbl_default_2.Visible = False
        '
        'frmValue2Y
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 186)
        Me.Controls.Add(Me.txt_default_2)
        Me.Controls.Add(Me.lbl_default_2)
        Me.Controls.Add(Me.num_value_2)
        Me.Controls.Add(Me.lbl_addr_2)
        Me.Controls.Add(Me.txt_name)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.num_value_1)
        Me.Controls.Add(Me.txt_default_1)
        Me.Controls.Add(Me.lbl_default_1)
        Me.Controls.Add(Me.lbl_addr_1)
        Me.Controls.Add(Me.btn_close)
        Me.Controls.Add(Me.btn_default)
        Me.Controls.Add(Me.btn_send)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmValue2Y"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "2 address (Y msg format)"
        CType(Me.num_value_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_value_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_send As System.Windows.Forms.Button
    Friend WithEvents btn_default As System.Windows.Forms.Button
    Friend WithEvents btn_close As System.Windows.Forms.Button
    Friend WithEvents lbl_addr_1 As System.Windows.Forms.Label
    Friend WithEvents lbl_default_1 As System.Windows.Forms.Label
    Friend WithEvents txt_default_1 As System.Windows.Forms.TextBox
    Friend WithEvents num_value_1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents txt_name As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents num_value_2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_addr_2 As System.Windows.Forms.Label
    Friend WithEvents txt_default_2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_default_2 As System.Windows.Forms.Label
End Class
