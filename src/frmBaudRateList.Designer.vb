<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBaudRateList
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
        Me.ListBaudRate = New System.Windows.Forms.ListView()
        Me.btn_ok = New System.Windows.Forms.Button()
        Me.btn_cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ListBaudRate
        '
        Me.ListBaudRate.FullRowSelect = True
        Me.ListBaudRate.GridLines = True
        Me.ListBaudRate.Location = New System.Drawing.Point(12, 13)
        Me.ListBaudRate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ListBaudRate.MultiSelect = False
        Me.ListBaudRate.Name = "ListBaudRate"
        Me.ListBaudRate.Size = New System.Drawing.Size(776, 371)
        Me.ListBaudRate.TabIndex = 60
        Me.ListBaudRate.UseCompatibleStateImageBehavior = False
        '
        'btn_ok
        '
        Me.btn_ok.Enabled = False
        Me.btn_ok.Location = New System.Drawing.Point(536, 391)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(123, 47)
        Me.btn_ok.TabIndex = 61
        Me.btn_ok.Text = "OK"
        Me.btn_ok.UseVisualStyleBackColor = True
        '
        'btn_cancel
        '
        Me.btn_cancel.Location = New System.Drawing.Point(665, 391)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(123, 47)
        Me.btn_cancel.TabIndex = 62
        Me.btn_cancel.Text = "Cancel"
        Me.btn_cancel.UseVisualStyleBackColor = True
        '
        'frmBaudRateList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.ListBaudRate)
        Me.Name = "frmBaudRateList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "formBaudRateList"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListBaudRate As System.Windows.Forms.ListView
    Friend WithEvents btn_ok As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
End Class
