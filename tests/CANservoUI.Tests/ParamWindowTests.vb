''' <summary>
''' The parameter window's jobs and the windows it opens, against the simulated servo.
''' </summary>
Public Class ParamWindowTests
    ''' <summary>
    ''' Sets a register through the window's custom set, as a user does with [CUSTOM] GETSET.
    ''' </summary>
    Private Shared Sub CustomSet(p As frmParam, addr As Integer, value As Integer)
        p.num_cus_addr.Value = addr
        p.num_cus_data.Value = value
        p.btn_cus_set.PerformClick()
    End Sub

    <Fact>
    Public Sub Show1_RunsAndFollowsThePositionTheServoReports()
        Adapter.ParamWindow(Sub(f, p, a)
                                IniSwitch(f, "CUSTOM", "GETSET", "Yes")
                                p.Update_Screen()
                                Try
                                    p.btn_show1.PerformClick()
                                    Dim s As frmShow1 = p.xShow1Form
                                    UI.OnDialog(Of frmShow1config)(Sub(d)
                                                                       d.num_ready_deg.Value = 100 : d.num_moving_deg.Value = 90
                                                                       d.num_accel_spd.Value = 10 : d.num_mov_spd.Value = 20
                                                                       d.num_max_speed_value.Value = 1000 : d.num_moving_step_deg.Value = 10
                                                                       d.chk_read_1.Checked = True : d.num_read_1_a.Value = 12 : d.num_read_1_b.Value = 24
                                                                       d.btn_ok.PerformClick()
                                                                   End Sub)
                                    s.btn_config.PerformClick()
                                    CustomSet(p, 12, 8192)  ' half a turn
                                    CustomSet(p, 24, 0)
                                    Assert.True(UI.Pump(3000, Function() s.num_position_now.Value = 180 AndAlso s.btn_start.Enabled))
                                    s.btn_start.PerformClick()
                                    Assert.True(s.f_want_run)
                                    CustomSet(p, 12, 4096)
                                    Assert.True(UI.Pump(3000, Function() s.num_position_now.Value = 90 AndAlso s.chart_1.Series(0).Points.Y.LastOrDefault() = 90))
                                    Assert.True(s.f_want_run)
                                    s.btn_stop.PerformClick()
                                    s.Close()
                                Finally
                                    IniSwitch(f, "CUSTOM", "GETSET", "No")
                                End Try
                            End Sub)
    End Sub

    <Fact>
    Public Sub CustomGetAndSet_OfARegisterAbove255_RoundTrip()
        Adapter.ParamWindow(Sub(f, p, a)
                                IniSwitch(f, "CUSTOM", "GETSET", "Yes")
                                p.Update_Screen()
                                Try
                                    CustomSet(p, 300, 4321)
                                    p.num_cus_data.Value = 0
                                    p.btn_cus_get.PerformClick()
                                    Assert.Equal(4321D, p.num_cus_data.Value)
                                Finally
                                    IniSwitch(f, "CUSTOM", "GETSET", "No")
                                End Try
                            End Sub)
    End Sub
End Class
