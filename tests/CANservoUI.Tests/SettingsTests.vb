Imports System.IO

Public Class SettingsTests
    ''' <summary>
    ''' Runs the body with the ini holding the given text (none when Nothing), and puts back what
    ''' the ini held before.
    ''' </summary>
    Private Sub WithIni(text As String, body As Action)
        ' The ini contents are saved first: Nothing means no file existed. The Finally then
        ' restores that state, either by rewriting the saved text or by deleting the file, even if
        ' the body fails. File.Delete does not throw when the file is missing, so Nothing is
        ' accepted in both places.
        Dim path As String = get_ini_file_path()
        Dim before As String = If(File.Exists(path), File.ReadAllText(path), Nothing)
        Try
            If text Is Nothing Then File.Delete(path) Else File.WriteAllText(path, text)
            UI.Run(body)
        Finally
            If before Is Nothing Then File.Delete(path) Else File.WriteAllText(path, before)
        End Try
    End Sub

    <Fact>
    Public Sub Params_SavedInOneRun_AreLoadedInTheNext()
        WithIni(Nothing, Sub()
                             Dim f As frmMain = UI.Main()
                             f.cb_SerialPort.Text = "COM9"
                             f.rb_protocol_CAN_20B.Checked = True
                             f.num_scan_wait_msec.Value = 77
                             ' Writing (True), then changing all three controls, then reading back
                             ' (False) proves the asserted values came from the ini and not from
                             ' controls left unchanged.
                             f.WriteRead_Params(True)
                             f.cb_SerialPort.Text = ""
                             f.rb_protocol_CAN_20A.Checked = True
                             f.num_scan_wait_msec.Value = 50
                             f.WriteRead_Params(False)
                             Assert.Equal("COM9", f.cb_SerialPort.Text)
                             Assert.True(f.rb_protocol_CAN_20B.Checked)
                             Assert.Equal(77D, f.num_scan_wait_msec.Value)
                             ' Puts the protocol radio back to CAN 2.0A on the form once the
                             ' checks are done.
                             f.rb_protocol_CAN_20A.Checked = True
                         End Sub)
    End Sub

    <Fact>
    Public Sub SetupIdRanges_SurviveARestart_AndShowInTextSetup()
        WithIni(Nothing, Sub()
                             Dim f As frmMain = UI.Main()
                             ' Pressing OK in the setup window is expected to write the three IDs
                             ' to the ini.
                             StartUp()
                             Dim s As frmSetup1 = Global.CANservo_UI.My.MyProject.Forms.frmSetup1
                             s.Show()
                             s.num_start_can_20a.Value = &H123
                             s.num_start_servo_id.Value = &H12
                             s.numTerminal_ID.Value = &H1234
                             s.btn_ok.PerformClick()
                             ' Zeroing the globals means the restarted window can only show the
                             ' IDs by loading them from the ini.
                             IDs_CAN_20A(0) = 0
                             IDs_CAN_Servo(0) = 0
                             ID_Upper_Terminal_CAN_ID = 0
                             f.Close()
                             f = UI.Main()
                             ' The setup text fills only after the new window has loaded, so the
                             ' test pumps until it is no longer empty.
                             UI.Pump(3000, Function() f.text_setup.Text <> "")
                             Assert.Contains("CAN 2.0A: 0x123 ~", f.text_setup.Text)
                             ' The terminal ID entered as 0x1234 is shown shifted 16 bits, as
                             ' 0x12340000. The servo ID is shown padded to eight hex digits.
                             Assert.Contains("Terminal: 0x12340000 ~", f.text_setup.Text)
                             Assert.Contains("Servo ID: 0x00000012 ~", f.text_setup.Text)
                             s = Global.CANservo_UI.My.MyProject.Forms.frmSetup1
                             s.Show()
                             Assert.Equal(CDec(&H12), s.num_start_servo_id.Value)
                             Assert.StartsWith("0x00000012 ~", s.lbl_servo_id_range.Text)
                             s.Close()
                         End Sub)
    End Sub
End Class
