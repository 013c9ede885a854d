<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmValue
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txt_type = New System.Windows.Forms.TextBox()
        Me.txt_min = New System.Windows.Forms.TextBox()
        Me.txt_max = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txt_default = New System.Windows.Forms.TextBox()
        Me.num_value = New System.Windows.Forms.NumericUpDown()
        Me.txt_name = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cb_value = New System.Windows.Forms.ComboBox()
        CType(Me.num_value, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_send
        '
        Me.btn_send.Location = New System.Drawing.Point(145, 68)
        Me.btn_send.Name = "btn_send"
        Me.btn_send.Size = New System.Drawing.Size(75, 23)
        Me.btn_send.TabIndex = 0
        Me.btn_send.Text = "Send"
        Me.btn_send.UseVisualStyleBackColor = True
        '
        'btn_default
        '
        Me.btn_default.Location = New System.Drawing.Point(145, 97)
        Me.btn_default.Name = "btn_default"
        Me.btn_default.Size = New System.Drawing.Size(75, 23)
        Me.btn_default.TabIndex = 1
        Me.btn_default.Text = "Default"
        Me.btn_default.UseVisualStyleBackColor = True
        '
        'btn_close
        '
        Me.btn_close.Location = New System.Drawing.Point(145, 126)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Size = New System.Drawing.Size(75, 23)
        Me.btn_close.TabIndex = 2
        Me.btn_close.Text = "Close"
        Me.btn_close.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 12)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Type:"
        Me.Label1.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 92)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 12)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Min:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 131)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Max:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 170)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Value:"
        '
        'txt_type
        '
        Me.txt_type.Location = New System.Drawing.Point(14, 68)
        Me.txt_type.Name = "txt_type"
        Me.txt_type.Size = New System.Drawing.Size(100, 21)
        Me.txt_type.TabIndex = 8
        Me.txt_type.Visible = False
        '
        'txt_min
        '
        Me.txt_min.Location = New System.Drawing.Point(14, 107)
        Me.txt_min.Name = "txt_min"
        Me.txt_min.Size = New System.Drawing.Size(100, 21)
        Me.txt_min.TabIndex = 9
        '
        'txt_max
        '
        Me.txt_max.Location = New System.Drawing.Point(14, 146)
        Me.txt_max.Name = "txt_max"
        Me.txt_max.Size = New System.Drawing.Size(100, 21)
        Me.txt_max.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(118, 170)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 12)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Default:"
        '
        'txt_default
        '
        Me.txt_default.Location = New System.Drawing.Point(120, 185)
        Me.txt_default.Name = "txt_default"
        Me.txt_default.Size = New System.Drawing.Size(100, 21)
        Me.txt_default.TabIndex = 13
        '
        'num_value
        '
        Me.num_value.Location = New System.Drawing.Point(14, 186)
        Me.num_value.Name = "num_value"
        Me.num_value.Size = New System.Drawing.Size(100, 21)
        Me.num_value.TabIndex = 14
        '
        'txt_name
        '
        Me.txt_name.Location = New System.Drawing.Point(14, 24)
        Me.txt_name.Name = "txt_name"
        Me.txt_name.Size = New System.Drawing.Size(206, 21)
        Me.txt_name.TabIndex = 16
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 12)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Name:"
        '
        'cb_value
        '
        Me.cb_value.FormattingEnabled = True
        Me.cb_value.Location = New System.Drawing.Point(14, 187)
        Me.cb_value.Name = "cb_value"
        Me.cb_value.Size = New System.Drawing.Size(100, 20)
        Me.cb_value.TabIndex = 17
        '
        'frmValue
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(234, 220)
        Me.Controls.Add(Me.txt_name)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.num_value)
        Me.Controls.Add(Me.txt_default)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txt_max)
        Me.Controls.Add(Me.txt_min)
        Me.Controls.Add(Me.txt_type)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btn_close)
        Me.Controls.Add(Me.btn_default)
        Me.Controls.Add(Me.btn_send)
        Me.Controls.Add(Me.cb_value)
        Me.Name = "frmValue"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmValue"
        CType(Me.num_value, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btn_send As System.Windows.Forms.Button
    Friend WithEvents btn_default As System.Windows.Forms.Button
    Friend WithEvents btn_close As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txt_type As System.Windows.Forms.TextBox
    Friend WithEvents txt_min As System.Windows.Forms.TextBox
    Friend WithEvents txt_max As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt_default As System.Windows.Forms.TextBox
    Friend WithEvents num_value As System.Windows.Forms.NumericUpDown
    Friend WithEvents txt_name As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cb_value As System.Windows.Forms.ComboBox
End Class
