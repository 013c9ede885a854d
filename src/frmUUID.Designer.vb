<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUUID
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_uuid = New System.Windows.Forms.TextBox()
        Me.txt_node_id = New System.Windows.Forms.TextBox()
        Me.txt_servo_id = New System.Windows.Forms.TextBox()
        Me.btn_set_id_by_uuid = New System.Windows.Forms.Button()
        Me.btn_cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "UID"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(118, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Node ID"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Servo ID"
        '
        'txt_uuid
        '
        Me.txt_uuid.Location = New System.Drawing.Point(14, 24)
        Me.txt_uuid.Name = "txt_uuid"
        Me.txt_uuid.Size = New System.Drawing.Size(375, 21)
        Me.txt_uuid.TabIndex = 3
        '
        'txt_node_id
        '
        Me.txt_node_id.Location = New System.Drawing.Point(120, 77)
        Me.txt_node_id.Name = "txt_node_id"
        Me.txt_node_id.Size = New System.Drawing.Size(161, 21)
        Me.txt_node_id.TabIndex = 4
        '
        'txt_servo_id
        '
        Me.txt_servo_id.Location = New System.Drawing.Point(14, 77)
        Me.txt_servo_id.Name = "txt_servo_id"
        Me.txt_servo_id.Size = New System.Drawing.Size(100, 21)
        Me.txt_servo_id.TabIndex = 5
        '
        'btn_set_id_by_uuid
        '
        Me.btn_set_id_by_uuid.Location = New System.Drawing.Point(14, 122)
        Me.btn_set_id_by_uuid.Name = "btn_set_id_by_uuid"
        Me.btn_set_id_by_uuid.Size = New System.Drawing.Size(166, 43)
        Me.btn_set_id_by_uuid.TabIndex = 6
        Me.btn_set_id_by_uuid.Text = "Set IDs"
        Me.btn_set_id_by_uuid.UseVisualStyleBackColor = True
        '
        'btn_cancel
        '
        Me.btn_cancel.Location = New System.Drawing.Point(186, 122)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(166, 43)
        Me.btn_cancel.TabIndex = 7
        Me.btn_cancel.Text = "Cancel"
        Me.btn_cancel.UseVisualStyleBackColor = True
        '
        'frmUUID
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(401, 177)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_set_id_by_uuid)
        Me.Controls.Add(Me.txt_servo_id)
        Me.Controls.Add(Me.txt_node_id)
        Me.Controls.Add(Me.txt_uuid)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmUUID"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Set ID by UID"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt_uuid As System.Windows.Forms.TextBox
    Friend WithEvents txt_node_id As System.Windows.Forms.TextBox
    Friend WithEvents txt_servo_id As System.Windows.Forms.TextBox
    Friend WithEvents btn_set_id_by_uuid As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
End Class
