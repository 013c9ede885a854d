<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPeakBaudrate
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
        Me.gb_MHz = New System.Windows.Forms.GroupBox()
        Me.rb_60 = New System.Windows.Forms.RadioButton()
        Me.rb_80 = New System.Windows.Forms.RadioButton()
        Me.gb_norminal = New System.Windows.Forms.GroupBox()
        Me.rb_125 = New System.Windows.Forms.RadioButton()
        Me.rb_150 = New System.Windows.Forms.RadioButton()
        Me.rb_200 = New System.Windows.Forms.RadioButton()
        Me.rb_250 = New System.Windows.Forms.RadioButton()
        Me.rb_400 = New System.Windows.Forms.RadioButton()
        Me.rb_500 = New System.Windows.Forms.RadioButton()
        Me.rb_750 = New System.Windows.Forms.RadioButton()
        Me.rb_800 = New System.Windows.Forms.RadioButton()
        Me.rb_1000 = New System.Windows.Forms.RadioButton()
        Me.gb_data = New System.Windows.Forms.GroupBox()
        Me.rb_8M = New System.Windows.Forms.RadioButton()
        Me.rb_7M = New System.Windows.Forms.RadioButton()
        Me.rb_6M = New System.Windows.Forms.RadioButton()
        Me.rb_5M = New System.Windows.Forms.RadioButton()
        Me.rb_4M = New System.Windows.Forms.RadioButton()
        Me.rb_3M = New System.Windows.Forms.RadioButton()
        Me.rb_2M = New System.Windows.Forms.RadioButton()
        Me.rb_1M = New System.Windows.Forms.RadioButton()
        Me.btn_ok = New System.Windows.Forms.Button()
        Me.btn_cancel = New System.Windows.Forms.Button()
        Me.gb_MHz.SuspendLayout()
        Me.gb_norminal.SuspendLayout()
        Me.gb_data.SuspendLayout()
        Me.SuspendLayout()
        '
        'gb_MHz
        '
        Me.gb_MHz.Controls.Add(Me.rb_60)
        Me.gb_MHz.Controls.Add(Me.rb_80)
        Me.gb_MHz.Location = New System.Drawing.Point(12, 12)
        Me.gb_MHz.Name = "gb_MHz"
        Me.gb_MHz.Size = New System.Drawing.Size(108, 92)
        Me.gb_MHz.TabIndex = 0
        Me.gb_MHz.TabStop = False
        Me.gb_MHz.Text = "MHz"
        '
        'rb_60
        '
        Me.rb_60.AutoSize = True
        Me.rb_60.Location = New System.Drawing.Point(6, 49)
        Me.rb_60.Name = "rb_60"
        Me.rb_60.Size = New System.Drawing.Size(79, 19)
        Me.rb_60.TabIndex = 1
        Me.rb_60.TabStop = True
        Me.rb_60.Text = "60 MHz"
        Me.rb_60.UseVisualStyleBackColor = True
        '
        'rb_80
        '
        Me.rb_80.AutoSize = True
        Me.rb_80.Location = New System.Drawing.Point(6, 24)
        Me.rb_80.Name = "rb_80"
        Me.rb_80.Size = New System.Drawing.Size(79, 19)
        Me.rb_80.TabIndex = 0
        Me.rb_80.TabStop = True
        Me.rb_80.Text = "80 MHz"
        Me.rb_80.UseVisualStyleBackColor = True
        '
        'gb_norminal
        '
        Me.gb_norminal.Controls.Add(Me.rb_125)
        Me.gb_norminal.Controls.Add(Me.rb_150)
        Me.gb_norminal.Controls.Add(Me.rb_200)
        Me.gb_norminal.Controls.Add(Me.rb_250)
        Me.gb_norminal.Controls.Add(Me.rb_400)
        Me.gb_norminal.Controls.Add(Me.rb_500)
        Me.gb_norminal.Controls.Add(Me.rb_750)
        Me.gb_norminal.Controls.Add(Me.rb_800)
        Me.gb_norminal.Controls.Add(Me.rb_1000)
        Me.gb_norminal.Location = New System.Drawing.Point(126, 12)
        Me.gb_norminal.Name = "gb_norminal"
        Me.gb_norminal.Size = New System.Drawing.Size(89, 259)
        Me.gb_norminal.TabIndex = 2
        Me.gb_norminal.TabStop = False
        Me.gb_norminal.Text = "Norminal"
        '
        'rb_125
        '
        Me.rb_125.AutoSize = True
        Me.rb_125.Location = New System.Drawing.Point(6, 224)
        Me.rb_125.Name = "rb_125"
        Me.rb_125.Size = New System.Drawing.Size(52, 19)
        Me.rb_125.TabIndex = 10
        Me.rb_125.TabStop = True
        Me.rb_125.Text = "125"
        Me.rb_125.UseVisualStyleBackColor = True
        '
        'rb_150
        '
        Me.rb_150.AutoSize = True
        Me.rb_150.Location = New System.Drawing.Point(6, 199)
        Me.rb_150.Name = "rb_150"
        Me.rb_150.Size = New System.Drawing.Size(52, 19)
        Me.rb_150.TabIndex = 9
        Me.rb_150.TabStop = True
        Me.rb_150.Text = "150"
        Me.rb_150.UseVisualStyleBackColor = True
        '
        'rb_200
        '
        Me.rb_200.AutoSize = True
        Me.rb_200.Location = New System.Drawing.Point(6, 174)
        Me.rb_200.Name = "rb_200"
        Me.rb_200.Size = New System.Drawing.Size(52, 19)
        Me.rb_200.TabIndex = 8
        Me.rb_200.TabStop = True
        Me.rb_200.Text = "200"
        Me.rb_200.UseVisualStyleBackColor = True
        '
        'rb_250
        '
        Me.rb_250.AutoSize = True
        Me.rb_250.Location = New System.Drawing.Point(6, 149)
        Me.rb_250.Name = "rb_250"
        Me.rb_250.Size = New System.Drawing.Size(52, 19)
        Me.rb_250.TabIndex = 7
        Me.rb_250.TabStop = True
        Me.rb_250.Text = "250"
        Me.rb_250.UseVisualStyleBackColor = True
        '
        'rb_400
        '
        Me.rb_400.AutoSize = True
        Me.rb_400.Location = New System.Drawing.Point(6, 124)
        Me.rb_400.Name = "rb_400"
        Me.rb_400.Size = New System.Drawing.Size(52, 19)
        Me.rb_400.TabIndex = 6
        Me.rb_400.TabStop = True
        Me.rb_400.Text = "400"
        Me.rb_400.UseVisualStyleBackColor = True
        '
        'rb_500
        '
        Me.rb_500.AutoSize = True
        Me.rb_500.Location = New System.Drawing.Point(6, 99)
        Me.rb_500.Name = "rb_500"
        Me.rb_500.Size = New System.Drawing.Size(52, 19)
        Me.rb_500.TabIndex = 5
        Me.rb_500.TabStop = True
        Me.rb_500.Text = "500"
        Me.rb_500.UseVisualStyleBackColor = True
        '
        'rb_750
        '
        Me.rb_750.AutoSize = True
        Me.rb_750.Location = New System.Drawing.Point(6, 74)
        Me.rb_750.Name = "rb_750"
        Me.rb_750.Size = New System.Drawing.Size(52, 19)
        Me.rb_750.TabIndex = 4
        Me.rb_750.TabStop = True
        Me.rb_750.Text = "750"
        Me.rb_750.UseVisualStyleBackColor = True
        '
        'rb_800
        '
        Me.rb_800.AutoSize = True
        Me.rb_800.Location = New System.Drawing.Point(6, 49)
        Me.rb_800.Name = "rb_800"
        Me.rb_800.Size = New System.Drawing.Size(52, 19)
        Me.rb_800.TabIndex = 3
        Me.rb_800.TabStop = True
        Me.rb_800.Text = "800"
        Me.rb_800.UseVisualStyleBackColor = True
        '
        'rb_1000
        '
        Me.rb_1000.AutoSize = True
        Me.rb_1000.Location = New System.Drawing.Point(6, 24)
        Me.rb_1000.Name = "rb_1000"
        Me.rb_1000.Size = New System.Drawing.Size(60, 19)
        Me.rb_1000.TabIndex = 2
        Me.rb_1000.TabStop = True
        Me.rb_1000.Text = "1000"
        Me.rb_1000.UseVisualStyleBackColor = True
        '
        'gb_data
        '
        Me.gb_data.Controls.Add(Me.rb_8M)
        Me.gb_data.Controls.Add(Me.rb_7M)
        Me.gb_data.Controls.Add(Me.rb_6M)
        Me.gb_data.Controls.Add(Me.rb_5M)
        Me.gb_data.Controls.Add(Me.rb_4M)
        Me.gb_data.Controls.Add(Me.rb_3M)
        Me.gb_data.Controls.Add(Me.rb_2M)
        Me.gb_data.Controls.Add(Me.rb_1M)
        Me.gb_data.Location = New System.Drawing.Point(221, 12)
        Me.gb_data.Name = "gb_data"
        Me.gb_data.Size = New System.Drawing.Size(89, 259)
        Me.gb_data.TabIndex = 11
        Me.gb_data.TabStop = False
        Me.gb_data.Text = "Data"
        '
        'rb_8M
        '
        Me.rb_8M.AutoSize = True
        Me.rb_8M.Location = New System.Drawing.Point(6, 199)
        Me.rb_8M.Name = "rb_8M"
        Me.rb_8M.Size = New System.Drawing.Size(60, 19)
        Me.rb_8M.TabIndex = 9
        Me.rb_8M.TabStop = True
        Me.rb_8M.Text = "8000"
        Me.rb_8M.UseVisualStyleBackColor = True
        '
        'rb_7M
        '
        Me.rb_7M.AutoSize = True
        Me.rb_7M.Location = New System.Drawing.Point(6, 174)
        Me.rb_7M.Name = "rb_7M"
        Me.rb_7M.Size = New System.Drawing.Size(60, 19)
        Me.rb_7M.TabIndex = 8
        Me.rb_7M.TabStop = True
        Me.rb_7M.Text = "7000"
        Me.rb_7M.UseVisualStyleBackColor = True
        '
        'rb_6M
        '
        Me.rb_6M.AutoSize = True
        Me.rb_6M.Location = New System.Drawing.Point(6, 149)
        Me.rb_6M.Name = "rb_6M"
        Me.rb_6M.Size = New System.Drawing.Size(60, 19)
        Me.rb_6M.TabIndex = 7
        Me.rb_6M.TabStop = True
        Me.rb_6M.Text = "6000"
        Me.rb_6M.UseVisualStyleBackColor = True
        '
        'rb_5M
        '
        Me.rb_5M.AutoSize = True
        Me.rb_5M.Location = New System.Drawing.Point(6, 124)
        Me.rb_5M.Name = "rb_5M"
        Me.rb_5M.Size = New System.Drawing.Size(60, 19)
        Me.rb_5M.TabIndex = 6
        Me.rb_5M.TabStop = True
        Me.rb_5M.Text = "5000"
        Me.rb_5M.UseVisualStyleBackColor = True
        '
        'rb_4M
        '
        Me.rb_4M.AutoSize = True
        Me.rb_4M.Location = New System.Drawing.Point(6, 99)
        Me.rb_4M.Name = "rb_4M"
        Me.rb_4M.Size = New System.Drawing.Size(60, 19)
        Me.rb_4M.TabIndex = 5
        Me.rb_4M.TabStop = True
        Me.rb_4M.Text = "4000"
        Me.rb_4M.UseVisualStyleBackColor = True
        '
        'rb_3M
        '
        Me.rb_3M.AutoSize = True
        Me.rb_3M.Location = New System.Drawing.Point(6, 74)
        Me.rb_3M.Name = "rb_3M"
        Me.rb_3M.Size = New System.Drawing.Size(60, 19)
        Me.rb_3M.TabIndex = 4
        Me.rb_3M.TabStop = True
        Me.rb_3M.Text = "3000"
        Me.rb_3M.UseVisualStyleBackColor = True
        '
        'rb_2M
        '
        Me.rb_2M.AutoSize = True
        Me.rb_2M.Location = New System.Drawing.Point(6, 49)
        Me.rb_2M.Name = "rb_2M"
        Me.rb_2M.Size = New System.Drawing.Size(60, 19)
        Me.rb_2M.TabIndex = 3
        Me.rb_2M.TabStop = True
        Me.rb_2M.Text = "2000"
        Me.rb_2M.UseVisualStyleBackColor = True
        '
        'rb_1M
        '
        Me.rb_1M.AutoSize = True
        Me.rb_1M.Location = New System.Drawing.Point(6, 24)
        Me.rb_1M.Name = "rb_1M"
        Me.rb_1M.Size = New System.Drawing.Size(60, 19)
        Me.rb_1M.TabIndex = 2
        Me.rb_1M.TabStop = True
        Me.rb_1M.Text = "1000"
        Me.rb_1M.UseVisualStyleBackColor = True
        '
        'btn_ok
        '
        Me.btn_ok.Location = New System.Drawing.Point(316, 217)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(108, 54)
        Me.btn_ok.TabIndex = 12
        Me.btn_ok.Text = "OK"
        Me.btn_ok.UseVisualStyleBackColor = True
        '
        'btn_cancel
        '
        Me.btn_cancel.Location = New System.Drawing.Point(316, 157)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(108, 54)
        Me.btn_cancel.TabIndex = 13
        Me.btn_cancel.Text = "Cancel"
        Me.btn_cancel.UseVisualStyleBackColor = True
        '
        'frmPeakBaudrate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(435, 288)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.gb_data)
        Me.Controls.Add(Me.gb_norminal)
        Me.Controls.Add(Me.gb_MHz)
        Me.Name = "frmPeakBaudrate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "PEAK CAN-FD baudrate"
        Me.gb_MHz.ResumeLayout(False)
        Me.gb_MHz.PerformLayout()
        Me.gb_norminal.ResumeLayout(False)
        Me.gb_norminal.PerformLayout()
        Me.gb_data.ResumeLayout(False)
        Me.gb_data.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gb_MHz As System.Windows.Forms.GroupBox
    Friend WithEvents rb_60 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_80 As System.Windows.Forms.RadioButton
    Friend WithEvents gb_norminal As System.Windows.Forms.GroupBox
    Friend WithEvents rb_125 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_150 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_200 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_250 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_400 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_500 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_750 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_800 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_1000 As System.Windows.Forms.RadioButton
    Friend WithEvents gb_data As System.Windows.Forms.GroupBox
    Friend WithEvents rb_8M As System.Windows.Forms.RadioButton
    Friend WithEvents rb_7M As System.Windows.Forms.RadioButton
    Friend WithEvents rb_6M As System.Windows.Forms.RadioButton
    Friend WithEvents rb_5M As System.Windows.Forms.RadioButton
    Friend WithEvents rb_4M As System.Windows.Forms.RadioButton
    Friend WithEvents rb_3M As System.Windows.Forms.RadioButton
    Friend WithEvents rb_2M As System.Windows.Forms.RadioButton
    Friend WithEvents rb_1M As System.Windows.Forms.RadioButton
    Friend WithEvents btn_ok As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
End Class
