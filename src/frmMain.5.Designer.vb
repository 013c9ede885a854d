Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents btn_pot_cali_ng As System.Windows.Forms.Button
    Friend WithEvents btn_pot_cali_ok As System.Windows.Forms.Button
    Friend WithEvents timer_pot_cali As System.Windows.Forms.Timer
    Friend WithEvents btn_pot_cali_xxx As System.Windows.Forms.Button
    Friend WithEvents btn_pot_cali_timeout As System.Windows.Forms.Button
    Friend WithEvents num_pot_cali_timeout_sec As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents btn_pot_calibration_clear As System.Windows.Forms.Button
    Friend WithEvents btnPeakCAN As System.Windows.Forms.Button
    Friend WithEvents chk_all_uid As System.Windows.Forms.CheckBox
    Friend WithEvents btn_uid_search_start As System.Windows.Forms.Button
    Friend WithEvents btn_uid_search_next As System.Windows.Forms.Button
    Friend WithEvents timer_search_uid As System.Windows.Forms.Timer
    Friend WithEvents btn_uid_search_auto As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents num_uid_search_send_count As System.Windows.Forms.NumericUpDown
    Friend WithEvents timer_read_serial_fast As System.Windows.Forms.Timer
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents num_search_wait_msec As System.Windows.Forms.NumericUpDown
    Friend WithEvents chk_uid_search As System.Windows.Forms.CheckBox
    Friend WithEvents chk_auto_uid_seek_test As System.Windows.Forms.CheckBox
    Friend WithEvents timer_auto_uid_seek_test As System.Windows.Forms.Timer
    Friend WithEvents btn_test_long_msg As System.Windows.Forms.Button
    Friend WithEvents btn_reset_dpc_can As System.Windows.Forms.Button
    Friend WithEvents timer_reset_dpc_can As System.Windows.Forms.Timer

    Friend WithEvents chk_stay_connected As System.Windows.Forms.CheckBox
    Friend WithEvents timer_stay_connected As System.Windows.Forms.Timer
    Friend WithEvents timer_Hz As System.Windows.Forms.Timer
    Friend WithEvents timer_check_dpc_20 As System.Windows.Forms.Timer
    Friend WithEvents btn_get_dpc_conf As System.Windows.Forms.Button
    Friend WithEvents btn_set_report_on As System.Windows.Forms.Button
    Friend WithEvents btn_set_report_off As System.Windows.Forms.Button
    Friend WithEvents btn_set_can_speed As System.Windows.Forms.Button
    Friend WithEvents chk_trim_and_zero As System.Windows.Forms.CheckBox
    Friend WithEvents panel_trim_and_zero As System.Windows.Forms.Panel
    Friend WithEvents btn_trim_zero_end As System.Windows.Forms.Button
    Friend WithEvents btn_trim_zero_start As System.Windows.Forms.Button
    Friend WithEvents btn_trim_p2 As System.Windows.Forms.Button
    Friend WithEvents btn_trim_p1 As System.Windows.Forms.Button
    Friend WithEvents btn_trim_m1 As System.Windows.Forms.Button
    Friend WithEvents btn_trim_m2 As System.Windows.Forms.Button
    Friend WithEvents timer_trim_and_zero_read_position As System.Windows.Forms.Timer
    Friend WithEvents chk_resume_after_scan As System.Windows.Forms.CheckBox
    Friend WithEvents chk_BRS As System.Windows.Forms.CheckBox
    Friend WithEvents chk_FD As System.Windows.Forms.CheckBox
    Friend WithEvents num_p_gain As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_p_gain As System.Windows.Forms.Label
    Friend WithEvents lbl_i_gain As System.Windows.Forms.Label
    Friend WithEvents num_i_gain As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_d_gain As System.Windows.Forms.Label
    Friend WithEvents num_d_gain As System.Windows.Forms.NumericUpDown
    Friend WithEvents num_dpc20_pwm_sweep_test_min As System.Windows.Forms.NumericUpDown
    Friend WithEvents chk_test_sweep_dpc20 As System.Windows.Forms.CheckBox
End Class
