<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdateFW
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
        Me.lbl_1_dont_connect_or_disconnect_servo = New System.Windows.Forms.Label()
        Me.btn_1_ok = New System.Windows.Forms.Button()
        Me.lbl_step_2_check_servo = New System.Windows.Forms.Label()
        Me.lbl_step_3_switch_to_bootloader = New System.Windows.Forms.Label()
        Me.lbl_step_4_check_bootloader = New System.Windows.Forms.Label()
        Me.lbl_step_5_erase_sectors = New System.Windows.Forms.Label()
        Me.lbl_step_6_download_fw = New System.Windows.Forms.Label()
        Me.lbl_step_7_check_fw = New System.Windows.Forms.Label()
        Me.timer_update = New System.Windows.Forms.Timer(Me.components)
        Me.lbl_on = New System.Windows.Forms.Label()
        Me.lbl_off = New System.Windows.Forms.Label()
        Me.lbl_step_8_done = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lbl_1_dont_connect_or_disconnect_servo
        '
        Me.lbl_1_dont_connect_or_disconnect_servo.AutoSize = True
        Me.lbl_1_dont_connect_or_disconnect_servo.Location = New System.Drawing.Point(12, 14)
        Me.lbl_1_dont_connect_or_disconnect_servo.Name = "lbl_1_dont_connect_or_disconnect_servo"
        Me.lbl_1_dont_connect_or_disconnect_servo.Size = New System.Drawing.Size(305, 12)
        Me.lbl_1_dont_connect_or_disconnect_servo.TabIndex = 0
        Me.lbl_1_dont_connect_or_disconnect_servo.Text = "Step 1: Please, Do NOT connect or disconnect servo"
        '
        'btn_1_ok
        '
        Me.btn_1_ok.Location = New System.Drawing.Point(337, 9)
        Me.btn_1_ok.Name = "btn_1_ok"
        Me.btn_1_ok.Size = New System.Drawing.Size(75, 23)
        Me.btn_1_ok.TabIndex = 1
        Me.btn_1_ok.Text = "OK"
        Me.btn_1_ok.UseVisualStyleBackColor = True
        '
        'lbl_step_2_check_servo
        '
        Me.lbl_step_2_check_servo.AutoSize = True
        Me.lbl_step_2_check_servo.Location = New System.Drawing.Point(12, 44)
        Me.lbl_step_2_check_servo.Name = "lbl_step_2_check_servo"
        Me.lbl_step_2_check_servo.Size = New System.Drawing.Size(120, 12)
        Me.lbl_step_2_check_servo.TabIndex = 2
        Me.lbl_step_2_check_servo.Text = "Step 2: Check Servo"
        '
        'lbl_step_3_switch_to_bootloader
        '
        Me.lbl_step_3_switch_to_bootloader.AutoSize = True
        Me.lbl_step_3_switch_to_bootloader.Location = New System.Drawing.Point(12, 72)
        Me.lbl_step_3_switch_to_bootloader.Name = "lbl_step_3_switch_to_bootloader"
        Me.lbl_step_3_switch_to_bootloader.Size = New System.Drawing.Size(163, 12)
        Me.lbl_step_3_switch_to_bootloader.TabIndex = 3
        Me.lbl_step_3_switch_to_bootloader.Text = "Step 3: Switch to bootloader"
        '
        'lbl_step_4_check_bootloader
        '
        Me.lbl_step_4_check_bootloader.AutoSize = True
        Me.lbl_step_4_check_bootloader.Location = New System.Drawing.Point(12, 98)
        Me.lbl_step_4_check_bootloader.Name = "lbl_step_4_check_bootloader"
        Me.lbl_step_4_check_bootloader.Size = New System.Drawing.Size(148, 12)
        Me.lbl_step_4_check_bootloader.TabIndex = 4
        Me.lbl_step_4_check_bootloader.Text = "Step 4: Check Bootloader"
        '
        'lbl_step_5_erase_sectors
        '
        Me.lbl_step_5_erase_sectors.AutoSize = True
        Me.lbl_step_5_erase_sectors.Location = New System.Drawing.Point(12, 123)
        Me.lbl_step_5_erase_sectors.Name = "lbl_step_5_erase_sectors"
        Me.lbl_step_5_erase_sectors.Size = New System.Drawing.Size(128, 12)
        Me.lbl_step_5_erase_sectors.TabIndex = 5
        Me.lbl_step_5_erase_sectors.Text = "Step 5: Erase Sectors"
        '
        'lbl_step_6_download_fw
        '
        Me.lbl_step_6_download_fw.AutoSize = True
        Me.lbl_step_6_download_fw.Location = New System.Drawing.Point(12, 149)
        Me.lbl_step_6_download_fw.Name = "lbl_step_6_download_fw"
        Me.lbl_step_6_download_fw.Size = New System.Drawing.Size(131, 12)
        Me.lbl_step_6_download_fw.TabIndex = 6
        Me.lbl_step_6_download_fw.Text = "Step 6: Download F/W"
        '
        'lbl_step_7_check_fw
        '
        Me.lbl_step_7_check_fw.AutoSize = True
        Me.lbl_step_7_check_fw.Location = New System.Drawing.Point(12, 174)
        Me.lbl_step_7_check_fw.Name = "lbl_step_7_check_fw"
        Me.lbl_step_7_check_fw.Size = New System.Drawing.Size(111, 12)
        Me.lbl_step_7_check_fw.TabIndex = 7
        Me.lbl_step_7_check_fw.Text = "Step 7: Check F/W"
        '
        'timer_update
        '
        '
        'lbl_on
        '
        Me.lbl_on.AutoSize = True
        Me.lbl_on.ForeColor = System.Drawing.Color.Blue
        Me.lbl_on.Location = New System.Drawing.Point(362, 98)
        Me.lbl_on.Name = "lbl_on"
        Me.lbl_on.Size = New System.Drawing.Size(305, 12)
        Me.lbl_on.TabIndex = 8
        Me.lbl_on.Text = "Step 1: Please, Do NOT connect or disconnect servo"
        Me.lbl_on.Visible = False
        '
        'lbl_off
        '
        Me.lbl_off.AutoSize = True
        Me.lbl_off.Location = New System.Drawing.Point(362, 123)
        Me.lbl_off.Name = "lbl_off"
        Me.lbl_off.Size = New System.Drawing.Size(305, 12)
        Me.lbl_off.TabIndex = 9
        Me.lbl_off.Text = "Step 1: Please, Do NOT connect or disconnect servo"
        Me.lbl_off.Visible = False
        '
        'lbl_step_8_done
        '
        Me.lbl_step_8_done.AutoSize = True
        Me.lbl_step_8_done.Location = New System.Drawing.Point(12, 202)
        Me.lbl_step_8_done.Name = "lbl_step_8_done"
        Me.lbl_step_8_done.Size = New System.Drawing.Size(77, 12)
        Me.lbl_step_8_done.TabIndex = 10
        Me.lbl_step_8_done.Text = "Step 8: Done"
        '
        'frmUpdateFW
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(433, 233)
        Me.Controls.Add(Me.lbl_step_8_done)
        Me.Controls.Add(Me.lbl_off)
        Me.Controls.Add(Me.lbl_on)
        Me.Controls.Add(Me.lbl_step_7_check_fw)
        Me.Controls.Add(Me.lbl_step_6_download_fw)
        Me.Controls.Add(Me.lbl_step_5_erase_sectors)
        Me.Controls.Add(Me.lbl_step_4_check_bootloader)
        Me.Controls.Add(Me.lbl_step_3_switch_to_bootloader)
        Me.Controls.Add(Me.lbl_step_2_check_servo)
        Me.Controls.Add(Me.btn_1_ok)
        Me.Controls.Add(Me.lbl_1_dont_connect_or_disconnect_servo)
        Me.Name = "frmUpdateFW"
        Me.Text = "frmUpdateFW"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lbl_1_dont_connect_or_disconnect_servo As System.Windows.Forms.Label
    Friend WithEvents btn_1_ok As System.Windows.Forms.Button
    Friend WithEvents lbl_step_2_check_servo As System.Windows.Forms.Label
    Friend WithEvents lbl_step_3_switch_to_bootloader As System.Windows.Forms.Label
    Friend WithEvents lbl_step_4_check_bootloader As System.Windows.Forms.Label
    Friend WithEvents lbl_step_5_erase_sectors As System.Windows.Forms.Label
    Friend WithEvents lbl_step_6_download_fw As System.Windows.Forms.Label
    Friend WithEvents lbl_step_7_check_fw As System.Windows.Forms.Label
    Friend WithEvents timer_update As System.Windows.Forms.Timer
    Friend WithEvents lbl_on As System.Windows.Forms.Label
    Friend WithEvents lbl_off As System.Windows.Forms.Label
    Friend WithEvents lbl_step_8_done As System.Windows.Forms.Label
End Class
