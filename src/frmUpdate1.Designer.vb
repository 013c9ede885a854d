<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdate1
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
        Me.cbSerialPort = New System.Windows.Forms.ComboBox()
        Me.cbSerialBaudrate = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btn_open = New System.Windows.Forms.Button()
        Me.btn_close = New System.Windows.Forms.Button()
        Me.timer_update_com_port_list = New System.Windows.Forms.Timer(Me.components)
        Me.serialport_1 = New System.IO.Ports.SerialPort(Me.components)
        Me.btn_search = New System.Windows.Forms.Button()
        Me.btn_test = New System.Windows.Forms.Button()
        Me.rtext_log = New System.Windows.Forms.RichTextBox()
        Me.SuspendLayout()
        '
        'cbSerialPort
        '
        Me.cbSerialPort.FormattingEnabled = True
        Me.cbSerialPort.Location = New System.Drawing.Point(12, 24)
        Me.cbSerialPort.Name = "cbSerialPort"
        Me.cbSerialPort.Size = New System.Drawing.Size(95, 20)
        Me.cbSerialPort.TabIndex = 0
        '
        'cbSerialBaudrate
        '
        Me.cbSerialBaudrate.FormattingEnabled = True
        Me.cbSerialBaudrate.Items.AddRange(New Object() {"115200"})
        Me.cbSerialBaudrate.Location = New System.Drawing.Point(113, 24)
        Me.cbSerialBaudrate.Name = "cbSerialBaudrate"
        Me.cbSerialBaudrate.Size = New System.Drawing.Size(73, 20)
        Me.cbSerialBaudrate.TabIndex = 1
        Me.cbSerialBaudrate.Text = "115200"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "ComPort:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(111, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Baudrate:"
        '
        'btn_open
        '
        Me.btn_open.Location = New System.Drawing.Point(192, 9)
        Me.btn_open.Name = "btn_open"
        Me.btn_open.Size = New System.Drawing.Size(75, 35)
        Me.btn_open.TabIndex = 4
        Me.btn_open.Text = "Open"
        Me.btn_open.UseVisualStyleBackColor = True
        '
        'btn_close
        '
        Me.btn_close.Enabled = False
        Me.btn_close.Location = New System.Drawing.Point(273, 9)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Size = New System.Drawing.Size(75, 35)
        Me.btn_close.TabIndex = 5
        Me.btn_close.Text = "Close"
        Me.btn_close.UseVisualStyleBackColor = True
        '
        'timer_update_com_port_list
        '
        '
        'btn_search
        '
        Me.btn_search.Location = New System.Drawing.Point(385, 9)
        Me.btn_search.Name = "btn_search"
        Me.btn_search.Size = New System.Drawing.Size(75, 35)
        Me.btn_search.TabIndex = 6
        Me.btn_search.Text = "Search"
        Me.btn_search.UseVisualStyleBackColor = True
        '
        'btn_test
        '
        Me.btn_test.Location = New System.Drawing.Point(713, 9)
        Me.btn_test.Name = "btn_test"
        Me.btn_test.Size = New System.Drawing.Size(75, 35)
        Me.btn_test.TabIndex = 7
        Me.btn_test.Text = "Test"
        Me.btn_test.UseVisualStyleBackColor = True
        '
        'rtext_log
        '
        Me.rtext_log.Location = New System.Drawing.Point(12, 77)
        Me.rtext_log.Name = "rtext_log"
        Me.rtext_log.Size = New System.Drawing.Size(776, 283)
        Me.rtext_log.TabIndex = 8
        Me.rtext_log.Text = ""
        '
        'frmUpdate1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.rtext_log)
        Me.Controls.Add(Me.btn_test)
        Me.Controls.Add(Me.btn_search)
        Me.Controls.Add(Me.btn_close)
        Me.Controls.Add(Me.btn_open)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbSerialBaudrate)
        Me.Controls.Add(Me.cbSerialPort)
        Me.Name = "frmUpdate1"
        Me.Text = "CAN Update 2021_09_25_01"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cbSerialPort As System.Windows.Forms.ComboBox
    Friend WithEvents cbSerialBaudrate As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btn_open As System.Windows.Forms.Button
    Friend WithEvents btn_close As System.Windows.Forms.Button
    Friend WithEvents timer_update_com_port_list As System.Windows.Forms.Timer
    Friend WithEvents serialport_1 As System.IO.Ports.SerialPort
    Friend WithEvents btn_search As System.Windows.Forms.Button
    Friend WithEvents btn_test As System.Windows.Forms.Button
    Friend WithEvents rtext_log As System.Windows.Forms.RichTextBox
End Class
