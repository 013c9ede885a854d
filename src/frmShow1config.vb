''' <summary>
''' Lets a user view and edit one Show1Config_t, kept in V, with each field paired to a numeric or
''' check box control. A caller sets ConfValue before the form loads. Load then runs
''' Display_Values(True) over every pair. OK sets f_ok, runs Display_Values(False) over the same
''' pairs and closes the form. Cancel closes the form without that second pass and without setting
''' f_ok, so the caller checks f_ok before using ConfValue.
''' </summary>
Public Class frmShow1config
    ''' <summary>
    ''' One list of control and field pairs serves both directions, because fDisplay is passed
    ''' through to each call: True on load, False on OK. A new field needs only one line here to
    ''' take part in both passes.
    ''' </summary>
    Sub Display_Values(ByVal fDisplay As Boolean)

        With V
            Display_Value(fDisplay, num_ready_deg, .vReadyDeg)
            Display_Value(fDisplay, num_accel_deg, .vUpDeg)
            Display_Value(fDisplay, num_moving_deg, .vMovDeg)
            Display_Value(fDisplay, num_dec_deg, .vDownDeg)

            Display_Value(fDisplay, num_accel_spd, .vAccelSpd)
            Display_Value(fDisplay, num_dec_spd, .vDecSpd)
            Display_Value(fDisplay, num_mov_spd, .vNormalSpd)

            Display_Value(fDisplay, chk_reverse, .fReverse)
            Display_Value(fDisplay, num_max_speed_value, .vSpeedMaxValue)

            Display_Value(fDisplay, num_jog_up_spd, .vJogUpSpd)
            Display_Value(fDisplay, num_jog_down_spd, .vJogDownSpd)
            Display_Value(fDisplay, num_jog_mov_deg, .vJogMovDeg)

            Display_Value(fDisplay, num_moving_step_deg, .vMovingStepDeg)

            Display_Value(fDisplay, num_accel_speed_up_time, .vTimeAccelSpeedUp)
            Display_Value(fDisplay, num_accel_speed_down_time, .vTimeAccelSpeedDown)
            Display_Value(fDisplay, num_moving_speed_up_time, .vTimeMovingSpeedUp)
            Display_Value(fDisplay, num_moving_speed_down_time, .vTimeMovingSpeedDown)
            Display_Value(fDisplay, num_dec_speed_up_time, .vTimeDecSpeedUp)
            Display_Value(fDisplay, num_dec_speed_down_time, .vTimeDecSpeedDown)
            Display_Value(fDisplay, num_jog_speed_up_time, .vTimeJogSpeedUp)
            Display_Value(fDisplay, num_jog_speed_down_time, .vTimeJogSpeedDown)

            Display_Value(fDisplay, num_delay_ready, .v_delay_ready)
            Display_Value(fDisplay, num_delay_top, .v_delay_top)
            Display_Value(fDisplay, num_delay_sleep, .v_delay_sleep)

            Display_Value(fDisplay, num_count_max, .v_count_max)
            Display_Value(fDisplay, num_time_max, .v_time_max)

            Display_Value(fDisplay, num_speed_up_step_deg, .vSpeedUpStepDeg)
            Display_Value(fDisplay, num_speed_down_step_deg, .vSpeedDownStepDeg)
            Display_Value(fDisplay, num_top_margin_deg, .vTopMarginDeg)

            ' The five read slots are zero-based. For example, chk_read_3 pairs with f_read(2),
            ' and num_read_3_a and num_read_3_b pair with n_read(2, 0) and n_read(2, 1).
            Display_Value(fDisplay, chk_read_1, .f_read(0))
            Display_Value(fDisplay, chk_read_2, .f_read(1))
            Display_Value(fDisplay, chk_read_3, .f_read(2))
            Display_Value(fDisplay, chk_read_4, .f_read(3))
            Display_Value(fDisplay, chk_read_5, .f_read(4))

            Display_Value(fDisplay, num_read_1_a, .n_read(0, 0))
            Display_Value(fDisplay, num_read_1_b, .n_read(0, 1))
            Display_Value(fDisplay, num_read_2_a, .n_read(1, 0))
            Display_Value(fDisplay, num_read_2_b, .n_read(1, 1))
            Display_Value(fDisplay, num_read_3_a, .n_read(2, 0))
            Display_Value(fDisplay, num_read_3_b, .n_read(2, 1))
            Display_Value(fDisplay, num_read_4_a, .n_read(3, 0))
            Display_Value(fDisplay, num_read_4_b, .n_read(3, 1))
            Display_Value(fDisplay, num_read_5_a, .n_read(4, 0))
            Display_Value(fDisplay, num_read_5_b, .n_read(4, 1))

            Display_Value(fDisplay, num_display_sec, .v_display_sec)

        End With
    End Sub

    ''' <summary>
    ''' Only the OK handler sets this. Because it starts False, closing by Cancel or by the window
    ''' frame reports no acceptance.
    ''' </summary>
    Public f_ok As Boolean = False
    Dim V As Show1Config_t
    ''' <summary>
    ''' Set this before the form is shown, because Load hands V's fields to the controls at that
    ''' moment.
    ''' </summary>
    Public Property ConfValue() As Show1Config_t
        Get
            Return V
        End Get
        Set(ByVal value As Show1Config_t)
            V = value
        End Set
    End Property

    Private Sub frmShow1config_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Display_Values(True)
    End Sub

    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        ' The flag is set before the False pass and the close, so it is already True when the
        ' caller resumes.
        f_ok = True
        Call Display_Values(False)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Skipping the False pass here means edits made in the controls are not passed back into V.
    ''' </summary>
    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        Me.Close()
    End Sub
End Class
