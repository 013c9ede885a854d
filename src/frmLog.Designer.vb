<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLog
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
        Me.txt_log = New System.Windows.Forms.TextBox()
        Me.timer_update = New System.Windows.Forms.Timer(Me.components)
        Me.chk_update = New System.Windows.Forms.CheckBox()
        Me.btn_clear = New System.Windows.Forms.Button()
        Me.chk_log_packet = New System.Windows.Forms.CheckBox()
        Me.lbl_Hz_recv_packet = New System.Windows.Forms.Label()
        Me.chk_dpc_recv = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'txt_log
        '
        Me.txt_log.Font = New System.Drawing.Font("나눔고딕코딩", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txt_log.Location = New System.Drawing.Point(14, 51)
        Me.txt_log.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txt_log.Multiline = True
        Me.txt_log.Name = "txt_log"
        Me.txt_log.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_log.Size = New System.Drawing.Size(1400, 554)
        Me.txt_log.TabIndex = 0
        '
        'timer_update
        '
        '
        'chk_update
        '
        Me.chk_update.AutoSize = True
        Me.chk_update.Checked = True
        Me.chk_update.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_update.Location = New System.Drawing.Point(14, 18)
        Me.chk_update.Name = "chk_update"
        Me.chk_update.Size = New System.Drawing.Size(75, 19)
        Me.chk_update.TabIndex = 1
        Me.chk_update.Text = "Update"
        Me.chk_update.UseVisualStyleBackColor = True
        '
        'btn_clear
        '
        Me.btn_clear.Location = New System.Drawing.Point(95, 9)
        Me.btn_clear.Name = "btn_clear"
        Me.btn_clear.Size = New System.Drawing.Size(136, 35)
        Me.btn_clear.TabIndex = 2
        Me.btn_clear.Text = "Clear"
        Me.btn_clear.UseVisualStyleBackColor = True
        '
        'chk_log_packet
        '
        Me.chk_log_packet.AutoSize = True
        Me.chk_log_packet.Location = New System.Drawing.Point(261, 18)
        Me.chk_log_packet.Name = "chk_log_packet"
        Me.chk_log_packet.Size = New System.Drawing.Size(74, 19)
        Me.chk_log_packet.TabIndex = 3
        Me.chk_log_packet.Text = "Packet"
        Me.chk_log_packet.UseVisualStyleBackColor = True
        Me.chk_log_packet.Visible = False
        '
        'lbl_Hz_recv_packet
        '
        Me.lbl_Hz_recv_packet.AutoSize = True
        Me.lbl_Hz_recv_packet.Location = New System.Drawing.Point(376, 22)
        Me.lbl_Hz_recv_packet.Name = "lbl_Hz_recv_packet"
        Me.lbl_Hz_recv_packet.Size = New System.Drawing.Size(38, 15)
        Me.lbl_Hz_recv_packet.TabIndex = 4
        Me.lbl_Hz_recv_packet.Text = "? Hz"
        '
        'chk_dpc_recv
        '
        Me.chk_dpc_recv.AutoSize = True
        Me.chk_dpc_recv.Location = New System.Drawing.Point(484, 18)
        Me.chk_dpc_recv.Name = "chk_dpc_recv"
        Me.chk_dpc_recv.Size = New System.Drawing.Size(98, 19)
        Me.chk_dpc_recv.TabIndex = 5
        Me.chk_dpc_recv.Text = "DPC Recv"
        Me.chk_dpc_recv.UseVisualStyleBackColor = True
        Me.chk_dpc_recv.Visible = False
        '
        'frmLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1426, 618)
        Me.Controls.Add(Me.chk_dpc_recv)
        Me.Controls.Add(Me.lbl_Hz_recv_packet)
        Me.Controls.Add(Me.chk_log_packet)
        Me.Controls.Add(Me.btn_clear)
        Me.Controls.Add(Me.chk_update)
        Me.Controls.Add(Me.txt_log)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmLog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmLog"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txt_log As System.Windows.Forms.TextBox
    Friend WithEvents timer_update As System.Windows.Forms.Timer
    Friend WithEvents chk_update As System.Windows.Forms.CheckBox
    Friend WithEvents btn_clear As System.Windows.Forms.Button
    Friend WithEvents chk_log_packet As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_Hz_recv_packet As System.Windows.Forms.Label
    Friend WithEvents chk_dpc_recv As System.Windows.Forms.CheckBox
End Class
