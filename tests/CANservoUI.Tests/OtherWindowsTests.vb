Imports System.IO

''' <summary>
''' The LCD P window's OK and the CAN Update window.
''' </summary>
Public Class OtherWindowsTests
    <Fact>
    Public Sub LcdpOk_ClosesTheWindow_AfterAPFileWasLoaded()
        UI.Run(Sub()
                   Dim f As frmMain = UI.Main()
                   f.btn_load_p.Visible = True
                   ' The click opens frmLCDP, and the test uses its default instance from
                   ' My.Forms.
                   f.btn_load_p.PerformClick()
                   Dim l As frmLCDP = Global.CANservo_UI.My.MyProject.Forms.frmLCDP
                   Dim p As String = Path.Combine(Path.GetTempPath(), "lcd_p-" & Guid.NewGuid().ToString("N") & ".txt")
                   ' The file holds a model row, a kp row and an END row.
                   File.WriteAllText(p, "model,3" & vbCrLf & "kp,120" & vbCrLf & "END" & vbCrLf)
                   Dim shown As String = Nothing
                   UI.OnFileDialog(l.openfile_load_p_file, p)
                   UI.OnMessageBox(Sub(t) shown = t)
                   l.btn_load_p_file.PerformClick()
                   ' The model from the file shows up in the message box, and kp 120 becomes the
                   ' window's p gain.
                   Assert.Contains("Model : 3", shown)
                   Assert.Equal(120D, l.num_p_gain.Value)
                   l.btn_close.PerformClick()
                   Assert.False(l.Visible)
                   ' OK must both hide the default instance and dispose it.
                   Assert.True(l.IsDisposed)
               End Sub)
    End Sub

    <Fact>
    Public Sub CanUpdate_OpensAndClosesTheAdapter_AndTestShowsTheServersMenu()
        ' Runs the update server under mono, giving it its www folder and port 7791.
        Dim server As Process = Process.Start(New ProcessStartInfo("mono", String.Join(" ", {
            """" & Path.Combine(Adapter.Root(), "stubs", "update-server", "bin", "Debug", "net48", "UpdateServer.exe") & """",
            """" & Path.Combine(Adapter.Root(), "stubs", "update-server", "www") & """", "7791"})) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' ReadLine blocks until the server writes its first line, which is taken as the sign that
        ' it is listening.
        server.StandardOutput.ReadLine()
        ' The proxy setting is process-wide and is not reset after the test.
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:7791")
        Dim here As String = Environment.CurrentDirectory
        Using a As New Adapter()
            ' The window runs with the adapter's folder as its current directory; the Finally
            ' restores the previous one.
            Environment.CurrentDirectory = a.Dir
            Try
                UI.Run(Sub()
                           Dim u As New frmUpdate1
                           u.Show()
                           ' COM5 has to be listed before it can be chosen, and the open button
                           ' has to be enabled before it is pressed.
                           Assert.True(UI.Pump(3000, Function() u.cbSerialPort.Items.Contains("COM5")))
                           u.cbSerialPort.Text = "COM5"
                           Assert.True(UI.Pump(3000, Function() u.btn_open.Enabled))
                           Dim shown As String = Nothing
                           UI.OnMessageBox(Sub(t) shown = t)
                           u.btn_open.PerformClick()
                           Assert.Equal("DPC-CAN 3.1 B1T0(31) Connected", shown)
                           u.btn_test.PerformClick()
                           Assert.Contains("CAN Update menu", u.rtext_log.Text)
                           ' The server is killed and waited for, so the next Test press finds
                           ' nothing and the log shows "(nothing)".
                           server.Kill()
                           server.WaitForExit()
                           u.btn_test.PerformClick()
                           Assert.Contains("(nothing)", u.rtext_log.Text)
                           Assert.True(UI.Pump(3000, Function() u.btn_close.Enabled))
                           ' Close is no unplugged adapter, so no message box follows it.
                           shown = Nothing
                           ' Any message box shown while closing is recorded and dismissed, so
                           ' Assert.Null catches it instead of the test hanging.
                           UI.OnDialog(Of Form)(Sub(d)
                                                    shown = "a message box"
                                                    d.Close()
                                                End Sub, Function(d) d.GetType().Name = "MessageBoxForm" AndAlso Not u.IsDisposed)
                           u.btn_close.PerformClick()
                           Assert.True(UI.Pump(3000, Function() u.btn_open.Enabled))
                           Assert.Null(shown)
                           ' After Close, the serial port must no longer be open.
                           Assert.False(u.serialport_1.IsOpen)
                           u.Close()
                       End Sub)
            Finally
                Environment.CurrentDirectory = here
                ' If a check failed before the kill, the Finally stops the server.
                If Not server.HasExited Then server.Kill()
            End Try
        End Using
    End Sub
End Class
