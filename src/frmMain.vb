' Holds the main form's shared state: mode flags, delay values, working, user and factory
' parameter arrays, counters for scanning, calibration and bootloader steps, and the
' designer-declared controls for the sweep-test and LCD-parameter panels. Fields are plain class
' members, so every handler in this partial class reads and writes the same copies. For the LCD,
' the three public wrappers each choose a command letter and a byte width. get_lcd_write then lays
' out the bytes, and SendArray writes a finished array to XSerialPort through serial_write.
Imports System.ComponentModel

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Definitions"

    Private f_save_factory_visible As Boolean
    Private f_factory_mode As Boolean
    Private f_info_enable As Boolean
    Private f_info_clear As Boolean
    Private g_debug_load_param As Boolean
    Private g_enable_dpc_20_test As Boolean
    Private f_pot_data_enable As Boolean
    Public f_pot_cali_enable As Boolean

    Private g_delay_send_data_fw_update_via_bootloader_normal As Integer
    Private g_delay_send_data_fw_update_via_bootloader_RR As Integer

    Private g_delay_after_save As Integer

    Public f_debug_protocol_test_enable As Boolean
    Public f_debug_can_fd_enable As Boolean

#End Region

#Region "Task Controller Init"

    Private thread_no_1 As Threading.Thread
    Public g_task_1_status As String

#End Region

#Region "Params Init"


    Dim load_param As Boolean
    Dim s_list_serialports As String

#End Region

#Region "Read DPC minimal"

    Dim dpc_can As c_read_dpc_can

    Dim g_dpc_can_port As String
    Dim g_dpc_can_info As String

#End Region

#Region "Parameters"
    Dim g_target_servo_id As Integer
    Dim g_target_can_id As Integer

    Dim g_max_read_limit As Integer
    Dim g_max_read_value As Integer

    ''' <summary>
    ''' frmMain_Load gives these arrays Param_Address_Range entries, one a register address.
    ''' </summary>
    Dim Param() As Integer
    Dim ZeroValue As Integer

    Dim fParam() As Boolean
    Dim ParamType() As String
    Dim gModelName As String
    Dim sParamError As String
    Dim fParamLoaded As Boolean

    ''' <summary>
    ''' The user and factory arrays get the same Param_Address_Range entries in frmMain_Load.
    ''' </summary>
    Dim Param_User() As Integer
    Dim fParam_User() As Boolean

    Dim Param_Factory() As Integer
    Dim fParam_Factory() As Boolean

    Dim fParam_Read_User As Boolean
    Dim fParam_Read_Factory As Boolean
    Dim fParam_Read_OK As Boolean

    Dim v_loaded_id1 As Long
    Dim v_loaded_id2 As Long

    Dim getValError As String
    Dim getAddrError As String

    Dim c_param_win As Long
    Dim a_param_win() As frmParam

#End Region

#Region "g_Test"

    Dim c_test_win As Long
    Dim a_test_win() As frmTest


#End Region

#Region "Servo Scan Uid"

    Dim index_of_servo_id_of_uuid_list As Integer
    Dim index_of_node_id_of_uuid_list As Integer
    Dim index_of_uuid_of_uuid_list As Integer

    Dim count_send As Integer

#End Region

#Region "PWM Test"
    Private step_3pin_pwm_test As Integer

#End Region

#Region "LCD"
    Private Const LCD_A_Control As Integer = 1

    ''' <summary>
    ''' These address constants step by two, from 16 to 22. Each is passed as addr to the write
    ''' helpers, which send only its low byte.
    ''' </summary>
    Private Const LCD_C_Kp As Integer = 16
    Private Const LCD_C_Ki As Integer = 18
    Private Const LCD_C_Kd As Integer = 20
    Private Const LCD_C_Kc As Integer = 22


    ''' <summary>
    ''' Command letters come in lowercase and uppercase pairs. The wrappers below pair lowercase p
    ''' with two value bytes, and uppercase P and W with four.
    ''' </summary>
    Private Const LCD_W_Vreg As String = "w"
    Private Const LCD_W_2Vreg As String = "W"
    Private Const LCD_W_Creg As String = "p"
    Private Const LCD_W_2Creg As String = "P"

    ''' <summary>
    ''' A register write: the command letter, the register address, then the value low byte first,
    ''' two bytes for one register and four for two.
    ''' </summary>
    Private Function get_lcd_write(letter As String, addr As Integer, value As Long, n As Integer) As Byte()
        ' The length is n + 2: one letter byte, one address byte, then n value bytes. With n = 2
        ' that gives four bytes, and with n = 4 it gives six.
        Dim D(0 To n + 2 - 1) As Byte
        ' Asc yields the character code of the letter's first character, so case matters: "p"
        ' gives 112 and "P" gives 80.
        D(0) = Asc(letter)
        ' Only the low eight bits of the address are kept, so addresses above 255 wrap; for
        ' example, 300 becomes 44.
        D(1) = addr And &HFF
        For k As Integer = 0 To n - 1
            ' Byte k takes bits 8k to 8k+7 of value. For example, get_lcd_write_c_reg(16, &H1234)
            ' gives {112, 16, &H34, &H12}. Bits above 8n are dropped. Because >> on a Long keeps
            ' the sign, a value of -1 fills every value byte with &HFF.
            D(2 + k) = (value >> (8 * k)) And &HFF
        Next
        Return D
    End Function

    ''' <summary>
    ''' Values wider than 16 bits lose everything above their low 16 bits here.
    ''' </summary>
    Function get_lcd_write_c_reg(addr As Integer, value As Long) As Byte()
        Return get_lcd_write(LCD_W_Creg, addr, value, 2)
    End Function

    ''' <summary>
    ''' The only difference from the V form below is the command byte, P here and W there; the
    ''' four-byte layout is identical.
    ''' </summary>
    Function get_lcd_write_c_2reg(addr As Integer, value As Long) As Byte()
        Return get_lcd_write(LCD_W_2Creg, addr, value, 4)
    End Function

    ''' <summary>
    ''' With n = 4, the full 32-bit low part of value is sent, low byte first, after the letter W
    ''' and the address byte.
    ''' </summary>
    Function get_lcd_write_v_2reg(addr As Integer, value As Long) As Byte()
        Return get_lcd_write(LCD_W_2Vreg, addr, value, 4)
    End Function

    ''' <summary>
    ''' Passes the payload straight to get_lcd32_message and returns that result unchanged.
    ''' </summary>
    Function get_lcd_message(d() As Byte) As Byte()
        Return get_lcd32_message(d)
    End Function

    Sub SendArray(A() As Byte)
        ' Writes the whole array starting at offset 0, so callers must pass exactly the bytes to
        ' send. A Nothing array fails at A.Length before anything is written.
        serial_write(XSerialPort, A, 0, A.Length)
    End Sub

#End Region

#Region "FW Update via Bootloader"
    Private count_57_connecting As Integer
    Private time_57_disconnected As Integer

#End Region

#Region "Pot Cali"
    ''' <summary>
    ''' Param_Address_Range entries, from frmMain_Load.
    ''' </summary>
    Private OptionData() As Integer
    Private T_Pot_Cali_Start As DateTime
    Private pot_cali_count As Integer

    Dim f_search_uid As Boolean
    Dim g_send_seek_step As Integer
#End Region

#Region "Reset DPC CAN"
    Dim g_reset_dpc_can As Integer
#End Region

#Region "Open DPC Device"
    Private g_time_open_dpc_device As DateTime
#End Region

#Region "Stay Connect"
    Private g_time_stay_connected_sec As Long

#End Region

#Region "Trim and Zero"
    Private count_trim_and_zero_read_position As Integer

#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in this class bind directly to these controls'
    ''' events.
    ''' </summary>
    Friend WithEvents num_dpc20_pwm_sweep_test_interval As NumericUpDown
    Friend WithEvents num_dpc20_pwm_sweep_test_max As NumericUpDown
    Friend WithEvents lbl_dpc20_sweep_test_min As Label
    Friend WithEvents lbl_dpc20_sweep_test_max As Label
    Friend WithEvents lbl_dpc20_sweep_test_interval As Label
    Friend WithEvents lbl_dpc20_sweep_test_var As Label
    Friend WithEvents num_dpc20_pwm_sweep_test_var As NumericUpDown
    Friend WithEvents lbl_dpc20_sweep_test_now As Label
    Friend WithEvents num_dpc20_pwm_sweep_test_now As NumericUpDown
    Friend WithEvents timer_dpc20_sweep_test As Timer
    Friend WithEvents chk_dpc20_sweep_test_direction As CheckBox
    Friend WithEvents chk_dpc20_sweep_test_in_pwm As CheckBox
    Friend WithEvents panel_dpc20_sweep_test As Panel
    Friend WithEvents btn_send_lcd_param As Button
    Friend WithEvents panel_lcd_param As Panel
    Friend WithEvents num_dpc20_a5 As NumericUpDown
    Friend WithEvents chk_dpc20_r5 As CheckBox
    Friend WithEvents num_dpc20_v5 As NumericUpDown
    Friend WithEvents num_dpc20_a4 As NumericUpDown
    Friend WithEvents chk_dpc20_r4 As CheckBox
    Friend WithEvents num_dpc20_v4 As NumericUpDown
    Friend WithEvents num_dpc20_a3 As NumericUpDown
    Friend WithEvents chk_dpc20_r3 As CheckBox
    Friend WithEvents num_dpc20_v3 As NumericUpDown
    Friend WithEvents num_dpc20_a2 As NumericUpDown
    Friend WithEvents chk_dpc20_r2 As CheckBox
    Friend WithEvents num_dpc20_v2 As NumericUpDown
    Friend WithEvents num_dpc20_a1 As NumericUpDown
    Friend WithEvents chk_dpc20_r1 As CheckBox
    Friend WithEvents num_dpc20_v1 As NumericUpDown
    Friend WithEvents btn_load_p As Button
    Friend WithEvents openfile_loadP As OpenFileDialog
    Friend WithEvents lbl_c_gain As Label
    Friend WithEvents num_c_gain As NumericUpDown
    Friend WithEvents btn_pwm_capture_on As Button
    Friend WithEvents btn_pwm_capture_off As Button

End Class
