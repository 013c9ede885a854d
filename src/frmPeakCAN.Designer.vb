<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPeakCAN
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lst_channel = New System.Windows.Forms.ListBox()
        Me.btn_baudrate = New System.Windows.Forms.Button()
        Me.lbl_baudrate = New System.Windows.Forms.Label()
        Me.btn_connect = New System.Windows.Forms.Button()
        Me.btn_disconnect = New System.Windows.Forms.Button()
        Me.lbl_status = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lst_channel
        '
        Me.lst_channel.FormattingEnabled = True
        Me.lst_channel.ItemHeight = 12
        Me.lst_channel.Location = New System.Drawing.Point(12, 12)
        Me.lst_channel.Name = "lst_channel"
        Me.lst_channel.Size = New System.Drawing.Size(260, 64)
        Me.lst_channel.TabIndex = 0
        '
        'btn_baudrate
        '
        Me.btn_baudrate.Location = New System.Drawing.Point(12, 86)
        Me.btn_baudrate.Name = "btn_baudrate"
        Me.btn_baudrate.Size = New System.Drawing.Size(90, 28)
        Me.btn_baudrate.TabIndex = 1
        Me.btn_baudrate.Text = "Baudrate"
        Me.btn_baudrate.UseVisualStyleBackColor = True
        '
        'lbl_baudrate
        '
        Me.lbl_baudrate.AutoSize = True
        Me.lbl_baudrate.Location = New System.Drawing.Point(110, 94)
        Me.lbl_baudrate.Name = "lbl_baudrate"
        Me.lbl_baudrate.Size = New System.Drawing.Size(0, 12)
        Me.lbl_baudrate.TabIndex = 2
        '
        'btn_connect
        '
        Me.btn_connect.Location = New System.Drawing.Point(12, 122)
        Me.btn_connect.Name = "btn_connect"
        Me.btn_connect.Size = New System.Drawing.Size(90, 28)
        Me.btn_connect.TabIndex = 3
        Me.btn_connect.Text = "Connect"
        Me.btn_connect.UseVisualStyleBackColor = True
        '
        'btn_disconnect
        '
        Me.btn_disconnect.Enabled = False
        Me.btn_disconnect.Location = New System.Drawing.Point(110, 122)
        Me.btn_disconnect.Name = "btn_disconnect"
        Me.btn_disconnect.Size = New System.Drawing.Size(90, 28)
        Me.btn_disconnect.TabIndex = 4
        Me.btn_disconnect.Text = "Disconnect"
        Me.btn_disconnect.UseVisualStyleBackColor = True
        '
        'lbl_status
        '
        Me.lbl_status.AutoSize = True
        Me.lbl_status.Location = New System.Drawing.Point(12, 160)
        Me.lbl_status.Name = "lbl_status"
        Me.lbl_status.Size = New System.Drawing.Size(0, 12)
        Me.lbl_status.TabIndex = 5
        '
        'frmPeakCAN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 184)
        Me.Controls.Add(Me.lst_channel)
        Me.Controls.Add(Me.btn_baudrate)
        Me.Controls.Add(Me.lbl_baudrate)
        Me.Controls.Add(Me.btn_connect)
        Me.Controls.Add(Me.btn_disconnect)
        Me.Controls.Add(Me.lbl_status)
        Me.Name = "frmPeakCAN"
        Me.Text = "PEAK CAN-FD"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lst_channel As System.Windows.Forms.ListBox
    Friend WithEvents btn_baudrate As System.Windows.Forms.Button
    Friend WithEvents lbl_baudrate As System.Windows.Forms.Label
    Friend WithEvents btn_connect As System.Windows.Forms.Button
    Friend WithEvents btn_disconnect As System.Windows.Forms.Button
    Friend WithEvents lbl_status As System.Windows.Forms.Label
End Class
