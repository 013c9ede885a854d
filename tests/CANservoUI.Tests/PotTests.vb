''' <summary>
''' frmMain's pot data and pot calibration ([DEBUG] POT_DATA and POT_CALI), against the
''' serial-adapter stand-in.
''' </summary>
Public Class PotTests
    ''' <summary>
    ''' The main window with the pot panels shown, the stand-in's servo scanned and selected.
    ''' </summary>
    Private Shared Sub Connected(body As Action(Of frmMain, Adapter), ParamArray servo() As String)
        ' Both pot switches are turned on before the scan. The Finally turns them back to No even
        ' when an assertion throws, so no later test starts with the pot panels shown. The servo
        ' strings go unchanged to Adapter.Connected, which configures the simulated servo with
        ' them.
        Adapter.Connected(Sub(f, a)
                              IniSwitch(f, "DEBUG", "POT_DATA", "Yes")
                              IniSwitch(f, "DEBUG", "POT_CALI", "Yes")
                              Try
                                  ' The scan must come first, because ListServo has no Items(0) to
                                  ' select until the scan has filled it.
                                  f.btn_Scan.PerformClick()
                                  f.ListServo.Items(0).Selected = True
                                  body(f, a)
                              Finally
                                  IniSwitch(f, "DEBUG", "POT_DATA", "No")
                                  IniSwitch(f, "DEBUG", "POT_CALI", "No")
                              End Try
                          End Sub, servo)
    End Sub

    <Fact>
    Public Sub CalibrationPoints_AtMinus60Plus60AndCenter_ReadBackAsPotData()
        Connected(Sub(f, a)
                      ' Each button is made visible before it is clicked. They are clicked in the
                      ' order start, the two end points, center, end.
                      For Each b As Button In {f.btn_start_pot_cali_points, f.Button1, f.Button2, f.btn_set_pot_cali_points_center, f.btn_end_pot_cali_points}
                          b.Visible = True
                          b.PerformClick()
                      Next
                      ' Ending the point calibration leaves register 114 at 0x9C85 and register
                      ' 112 at 0xF09. The next test expects 0xF08 and 0xF03 in register 112 for
                      ' the other two commands.
                      Assert.Equal(&H9C85, f.Read_Value(114))
                      Assert.Equal(&HF09, f.Read_Value(112))
                      UI.LogText()
                      f.num_pot_data_count.Value = 10
                      f.btn_read_pot_data.PerformClick()
                      Assert.True(UI.Pump(2000, Function() UI.LogText().Contains("Index=2, P=0,")))
                      Dim log As String = UI.LogText()
                      Assert.Contains("ZPVS: ID2=0x10(16) ID1=0x1(1)", log)
                      ' Worked numbers: index 0 reads back as P = 65536 - 2731 = 62805, which is
                      ' -2731 as an unsigned 16-bit word. Its V = (8192 - 2731) * 4095 \ 16384 =
                      ' 22362795 \ 16384 = 1364 by integer division.
                      Assert.Contains("Index=0, P=" & (65536 - 2731).ToString & ", V=" & ((8192 - 2731) * 4095 \ 16384).ToString, log)
                      Assert.Contains("Index=1, P=2731, V=", log)
                      ' Ten entries were requested, but only the three stored points, indexes 0 to
                      ' 2, are logged.
                      Assert.DoesNotContain("Index=3", log)
                  End Sub)
    End Sub

    <Fact>
    Public Sub PotCalibrationAndClear_UnlockAndSendTheirCommands()
        Connected(Sub(f, a)
                      f.btn_pot_calibration.PerformClick()
                      Assert.Equal(&H9C85, f.Read_Value(114))
                      Assert.Equal(&HF08, f.Read_Value(112))
                      f.btn_pot_calibration_clear.PerformClick()
                      Assert.Equal(&HF03, f.Read_Value(112))
                  End Sub)
    End Sub

    <Theory>
    <InlineData("autocal_ms=1000", "OK")>
    <InlineData("autocal_fail=1", "NG")>
    <InlineData("autocal_ms=0", "TIMEOUT")>
    Public Sub AutoCalibration_EndsOnTheLampTheServoGives(servo As String, lamp As String)
        Connected(Sub(f, a)
                      f.num_pot_cali_gear_info.Value = 2692
                      f.num_pot_cali_timeout_sec.Value = 5
                      f.btn_start_pot_cali_auto.PerformClick()
                      Assert.True(f.btn_pot_cali_run.Visible)
                      ' The 8-second pump outlasts the 5-second timeout set above, so the
                      ' autocal_ms=0 case can reach its TIMEOUT lamp before the wait gives up.
                      Assert.True(UI.Pump(8000, Function() Not f.timer_pot_cali.Enabled))
                      Dim shown = {f.btn_pot_cali_run, f.btn_pot_cali_ok, f.btn_pot_cali_ng, f.btn_pot_cali_timeout}.Where(Function(b) b.Visible).Select(Function(b) b.Text)
                      ' Comparing against a one-element array checks two things at once: that
                      ' exactly one lamp is visible, and that it carries the expected text.
                      Assert.Equal({lamp}, shown)
                  End Sub, servo)
    End Sub
End Class
