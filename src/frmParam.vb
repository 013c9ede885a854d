''' <summary>
''' Window for one servo reached over CAN 2.0A, CAN 2.0B or DroneCAN. It reads the device's identity
''' and parameter set through frmMain, shows them in ListParam, and sends edit, reset, save, default
''' and firmware-update requests. Read_Servo_Info runs first and fills the version, bootloader,
''' product and v_ParamList state that Read_Param then turns into rows; btn_read and the
''' timer_load_first tick both call them in that order. Rows before line_number_of_start are
''' information lines, and each later row maps to v_ParamList.Data at the same offset, a mapping
''' that the edit dialogs and timer_update rely on. Values read go into the ServoReg cache, which
''' Update_Screen uses to enable buttons, and the list can be exported to a file or compared with a
''' saved one. Child test windows are created once, kept in public fields and closed with this form.
''' </summary>
Public Class frmParam
    ''' <summary>
    ''' List row that timer_update refreshes on its next tick; -1 means none, and any value below
    ''' line_number_of_start is ignored there.
    ''' </summary>
    Public update_index As Integer = -1
    ''' <summary>
    ''' Row index of the first parameter row, set by Read_Param after the information rows, so list
    ''' row r holds v_ParamList.Data(r - line_number_of_start).
    ''' </summary>
    Private line_number_of_start As Integer = 0
    ''' <summary>
    ''' Cache of raw register words keyed by address; Load_Reg_Def stores each successful read here,
    ''' and Read_Param and Update_Screen take the run mode and button conditions from it.
    ''' </summary>
    Public ServoReg As New ServoRegSet
    ''' <summary>
    ''' Stays False until timer_init_resize records the baseline sizes, so frmParam_Resize does
    ''' nothing before then.
    ''' </summary>
    Private f_enable_resize As Boolean = False

    ''' <summary>
    ''' Handed back to frmMain.close_param_win when the form closes.
    ''' </summary>
    Public index_of_servo As Long = -1
    ''' <summary>
    ''' Public; selects the entry of the g_go_boot_param tables used by the bootloader update.
    ''' </summary>
    Public index_of_baudrate As Integer = -1
    ''' <summary>
    ''' Run mode from cached word 68 after Read_Param: 0 or 1 when that word is 0 or 1, otherwise
    ''' -1; passed to the test windows.
    ''' </summary>
    Private v_run_mode As Integer = -1

    ''' <summary>
    ''' Column positions; get_param_list leaves out the columns at index_of_index and index_of_addr,
    ''' and Read_Param sets the others each time it rebuilds the columns.
    ''' </summary>
    Private index_of_index As Integer = 0
    Private index_of_addr As Integer = 0
    Private index_of_name As Integer = 0
    Private index_of_default As Integer = 0
    Private index_of_value As Integer = 0
    Private index_of_min As Integer = 0
    Private index_of_max As Integer = 0

    ''' <summary>
    ''' Text and numeric forms of the firmware version built by Read_Servo_Info; VersionValue stays
    ''' -1 until a version read succeeds and gates features through thresholds such as 1040, 1041
    ''' and 1090.
    ''' </summary>
    Dim sVersion As String = "???"
    Dim sAppVersion As String = "???"
    Dim sParamVersion As String = "???"
    Dim sBootloaderVersion As String = "B?"
    Dim sBootloaderID As String = "?"
    Dim VersionValue As Integer = -1
    ''' <summary>
    ''' Set by Read_Servo_Info from the bootloader ID: f_App_To_Bootloader enables the bootloader
    ''' update button, f_R2CAN forces the R2CAN flag of that update, and f_SetCanID marks an ID with
    ''' a custom number.
    ''' </summary>
    Dim f_App_To_Bootloader As Boolean = False
    Dim f_SetCanID As Boolean = False
    Dim f_R2CAN As Boolean = False

    ''' <summary>
    ''' sProductNo_0 keeps the decoded product text with its raw code; sProductNo is what the list
    ''' shows, replaced for some models, with max_power and max_current set alongside it.
    ''' </summary>
    Public sProductNo_0 As String = "?"
    Public sProductNo As String = "?"
    Public max_power As Integer = 0
    Public max_current As Integer = 0

    ''' <summary>
    ''' Parameter definitions filled by Load_Param_List at the end of Read_Servo_Info; parameter
    ''' rows follow their order.
    ''' </summary>
    Private v_ParamList As New ParamList()
    ''' <summary>
    ''' Firmware family taken from the version word; it stays A until a /C or /U version is decoded.
    ''' </summary>
    Private v_FW_Type As xTypeFW = xTypeFW.xFW_A
    ''' <summary>
    ''' Becomes True once a version of 1090 or more is read and is not cleared in this class; it
    ''' adds the Default column in Read_Param.
    ''' </summary>
    Private f_default_exist As Boolean = False

    ''' <summary>
    ''' Enables the update buttons from the last decoded version and the cached registers; ServoReg
    ''' holds only words Load_Reg_Def has stored, so the register tests reflect the last Read_Param
    ''' pass. The custom get/set controls follow f_custom_getset_enable.
    ''' </summary>
    Public Sub Update_Screen()
        Dim v_allow_firmware_update_in_app As Boolean = False

        ' Example: VersionValue 1090 with word 50 = 1 and word 62 = 3 enables the in-app update;
        ' word 50 = 0 disables it whatever 60 and 62 hold.
        v_allow_firmware_update_in_app = (VersionValue >= 1090) And (ServoReg.Data(50) > 0) And ((ServoReg.Data(60) > 0) Or (ServoReg.Data(62) > 0))
        btn_frimware_update_in_app.Enabled = v_allow_firmware_update_in_app

        ' Bootloader update needs version 1041 or later and a bootloader ID that Read_Servo_Info
        ' recognised.
        btn_firmware_update_via_bootloader.Enabled = (VersionValue >= 1041) And (f_App_To_Bootloader = True)

        chk_cus_minus.Visible = f_custom_getset_enable
        num_cus_addr.Visible = f_custom_getset_enable
        num_cus_data.Visible = f_custom_getset_enable
        btn_cus_get.Visible = f_custom_getset_enable
        btn_cus_set.Visible = f_custom_getset_enable
    End Sub


    ''' <summary>
    ''' Reads the word or words behind one definition, stores them in RegSet, extracts the bit
    ''' field, applies the sign and formats display text, also updating Def.v_value. A negative read
    ''' result counts as failure and gives "READ ERROR" without touching RegSet.
    ''' </summary>
    Public Function Load_Reg_Def(ByRef RegSet As ServoRegSet, ByRef Def As ParamDef) As String
        Dim sServoID As Integer = CInt(num_servo_id.Value)
        Dim sNodeID As Integer = CInt(num_node_id.Value)
        Dim v_value As Long = -1
        Dim s_value As String

        ' Any combo text other than the two checked falls back to CAN 2.0A.
        Dim v_protocol As xProtocol = xProtocol.xCAN20A
        If cb_protocol.Text = "CAN 2.0B" Then v_protocol = xProtocol.xCAN20B
        If cb_protocol.Text = "DroneCAN" Then v_protocol = xProtocol.xDroneCAN

        Dim vLower As Long = -1
        Dim vUpper As Long = -1
        ' Wide parameters span two addresses, the low word at v_addr and the high word at
        ' v_addr_H; if either read fails, neither is stored.
        If Def.f_addr_H = True Then
            vLower = frmMain.Read_Value(Def.v_addr, v_protocol, sServoID, sNodeID)
            vUpper = frmMain.Read_Value(Def.v_addr_H, v_protocol, sServoID, sNodeID)
            If vLower >= 0 And vUpper >= 0 Then
                RegSet.Data(Def.v_addr) = vLower
                RegSet.Data(Def.v_addr_H) = vUpper

                ' Example: low 0x0010 and high 0x0002 give 16 + 2 * 65536 = 131088.
                v_value = vLower + vUpper * 65536
            End If
        Else
            v_value = frmMain.Read_Value(Def.v_addr, v_protocol, sServoID, sNodeID)
            If v_value >= 0 Then
                RegSet.Data(Def.v_addr) = v_value
            End If
        End If

        If v_value >= 0 Then
            ' Example: raw 0x1234 with v_bit 4 and v_bits 8: shifting gives 0x123, the mask is
            ' 0xFF, and the field is 0x23 = 35.
            v_value = SHR(v_value, Def.v_bit)

            Dim v_mask As Long = SHL(1, Def.v_bits) - 1
            v_value = v_value And v_mask
            Def.v_value = v_value

            ' Two's complement within v_bits: with v_bits 8 a field of 200 is at least 128, so 256
            ' is subtracted once to give -56, while values below 128 pass unchanged.
            If Def.f_Sign Then
                Dim v_full As Long = SHL(1, Def.v_bits)
                Do
                    If v_value < v_full / 2 Then
                        Exit Do
                    End If

                    v_value = v_value - v_full
                Loop
                Def.v_value = v_value
            End If

            Dim mFlag_Use_Array_String_Defs As Boolean = False
            ' Labels from s_array are used only when their count equals c_array and c_array equals
            ' v_max - v_min + 1. The value less v_min is the index, and an index outside s_array
            ' shows "ERROR".
            If Def.c_array = Def.v_max - Def.v_min + 1 And Not Def.s_array Is Nothing Then
                If Def.s_array.Count = Def.c_array Then mFlag_Use_Array_String_Defs = True
            End If

            ' Example: v_min 1, v_max 3 and three labels: a value of 2 shows s_array(1).
            If mFlag_Use_Array_String_Defs = True Then
                Try
                    s_value = Def.s_array(CInt(v_value - Def.v_min))
                Catch ex As Exception
                    s_value = "ERROR"
                End Try
            Else
                ' A zero Y-type value means no address pair; any other value is split by
                ' decode_Y2_address into two numbers shown as "a, b".
                Select Case Def.v_type
                    Case ParamDefType.e_2addr_y_type
                        If v_value = 0 Then
                            s_value = "None"
                        Else
                            Dim v1 As Integer = 0
                            Dim v2 As Integer = 0
                            decode_Y2_address(v1, v2, CInt(v_value))
                            s_value = v1.ToString & ", " & v2.ToString
                        End If
                    Case Else
                        s_value = v_value.ToString
                End Select
            End If
        Else
            s_value = "READ ERROR"
        End If
        Return s_value
    End Function
    ''' <summary>
    ''' Identity is read first so the parameter list and columns are current before the rows are
    ''' filled.
    ''' </summary>
    Private Sub btn_read_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_read.Click
        Read_Servo_Info()
        Read_Param()
    End Sub

    ''' <summary>
    ''' After confirmation writes one fixed command word to the selected servo; the result of
    ''' Write_Command is not examined here.
    ''' </summary>
    Private Sub btn_reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_reset.Click
        Dim v_protocol As xProtocol = xProtocol.xCAN20A
        Dim servo_id As Integer = 0
        Dim node_id As Long = 0
        Dim v_data As Long = 0

        Dim msg As String
        msg = "Do you want reset this servo ?"

        Dim mResponse As Microsoft.VisualBasic.MsgBoxResult
        mResponse = MsgBox(msg, MsgBoxStyle.YesNo)
        If mResponse = MsgBoxResult.Yes Then
            get_comm(v_protocol, servo_id, node_id)

            frmMain.Write_Command(70, 1, v_protocol, servo_id, node_id)
        End If
    End Sub

    ''' <summary>
    ''' Same confirmation pattern as reset, writing a fixed value to address 112.
    ''' </summary>
    Private Sub btn_save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_save.Click
        Dim v_protocol As xProtocol = xProtocol.xCAN20A
        Dim servo_id As Integer = 0
        Dim node_id As Long = 0
        Dim v_data As Long = 0

        Dim msg As String
        msg = "Do you want save parameter ?"

        Dim mResponse As Microsoft.VisualBasic.MsgBoxResult
        mResponse = MsgBox(msg, MsgBoxStyle.YesNo)
        If mResponse = MsgBoxResult.Yes Then
            get_comm(v_protocol, servo_id, node_id)
            frmMain.Write_Command(112, &HFFFF, v_protocol, servo_id, node_id)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, writing a fixed value to address 110; the list is not reread afterwards.
    ''' </summary>
    Private Sub btn_default_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_default.Click
        Dim v_protocol As xProtocol = xProtocol.xCAN20A
        Dim servo_id As Integer = 0
        Dim node_id As Long = 0
        Dim v_data As Long = 0

        Dim msg As String
        msg = "Do you want change all values to default value ?"

        Dim mResponse As Microsoft.VisualBasic.MsgBoxResult
        mResponse = MsgBox(msg, MsgBoxStyle.YesNo)
        If mResponse = MsgBoxResult.Yes Then
            get_comm(v_protocol, servo_id, node_id)
            frmMain.Write_Command(110, &HF0F, v_protocol, servo_id, node_id)
        End If
    End Sub

    ''' <summary>
    ''' Fills the connection controls; a protocol other than the three leaves the combo text as it
    ''' was.
    ''' </summary>
    Public Sub Setup(ByVal protocol As xProtocol, ByVal servo_id As Long, ByVal node_id As Long)
        If protocol = xProtocol.xCAN20A Then cb_protocol.Text = "CAN 2.0A"
        If protocol = xProtocol.xCAN20B Then cb_protocol.Text = "CAN 2.0B"
        If protocol = xProtocol.xDroneCAN Then cb_protocol.Text = "DroneCAN"
        ' NumericUpDown rejects a value outside its Minimum and Maximum with an exception; the
        ' empty Catch keeps the previous value.
        Try
            num_node_id.Value = node_id
        Catch ex As Exception

        End Try
        Try
            ' Only the low 8 bits of the servo id are kept, so 300 becomes 44.
            num_servo_id.Value = servo_id And 255
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads the connection settings back from the controls; if the combo text matches none of the
    ''' three, protocol keeps what the caller passed in, which each caller here sets to CAN 2.0A
    ''' first.
    ''' </summary>
    Public Sub get_comm(ByRef protocol As xProtocol, ByRef servo_id As Integer, ByRef node_id As Long)
        node_id = CLng(num_node_id.Value)
        servo_id = CInt(num_servo_id.Value)

        If cb_protocol.Text = "CAN 2.0A" Then protocol = xProtocol.xCAN20A
        If cb_protocol.Text = "CAN 2.0B" Then protocol = xProtocol.xCAN20B
        If cb_protocol.Text = "DroneCAN" Then protocol = xProtocol.xDroneCAN
    End Sub

    ''' <summary>
    ''' Queries identity registers and the device's indirect data area, builds the version, date,
    ''' parameter version, bootloader and product texts, then rebuilds v_ParamList. The flags are
    ''' cleared first so a failed or unrecognised read cannot leave them set from an earlier servo.
    ''' Everything after the first two reads runs only when both succeed; otherwise the version,
    ''' date and bootloader texts stay at their reset values and the parameter list is not reloaded.
    ''' </summary>
    Public Sub Read_Servo_Info()
        f_App_To_Bootloader = False
        f_SetCanID = False
        f_R2CAN = False

        Dim sServoID As Integer = CInt(num_servo_id.Value)
        Dim sNodeID As Integer = CInt(num_node_id.Value)
        Dim v_protocol As xProtocol = xProtocol.xCAN20A
        If cb_protocol.Text = "CAN 2.0B" Then v_protocol = xProtocol.xCAN20B
        If cb_protocol.Text = "DroneCAN" Then v_protocol = xProtocol.xDroneCAN
        ' In this method, DroneCAN reads are addressed with node id 0.
        If v_protocol = xProtocol.xDroneCAN Then sNodeID = 0

        Dim v1 As Integer = frmMain.Read_Value(252, v_protocol, sServoID, sNodeID)
        Dim v2 As Integer = frmMain.Read_Value(254, v_protocol, sServoID, sNodeID)

        Dim v_hw_version As Integer = frmMain.Read_Value(58, v_protocol, sServoID, sNodeID)
        Dim sub_version As Integer = 0
        Dim result As Integer = 0
        sVersion = "???"
        sAppVersion = "???"
        sBootloaderVersion = "???"
        ' The version is read twice, at 252 and as its complement at 254, and is trusted only when
        ' the low 16 bits agree: 0x0C1C at 252 needs 0xF3E3 in the low 16 bits at 254.
        If v1 >= 0 And v2 >= 0 Then
            v2 = Not v2
            If (v1 And &HFFFF) = (v2 And &HFFFF) Then
                v1 = v1 And &HFFFF
                ' Bit 15 of the version word selects the bootloader generation text; the other 15
                ' bits hold the version number.
                If v1 And &H8000 Then
                    sBootloaderVersion = "B1"
                Else
                    sBootloaderVersion = "B2+"
                End If

                Dim v_value As UInt32 = v1 And &H7FFF
                If v_value = 2012 Then
                    sVersion = "1.1(2) /U [OLD 2.1(2)]"
                    VersionValue = 1012
                    v_FW_Type = xTypeFW.xFW_U
                Else
                    ' The number splits into r1 = thousands and up, r2 = tens and hundreds, r3 =
                    ' units; r1 3-9 is /A less 2, 11-19 is /C less 10, and 21-29 is /U less 20.
                    ' Example: 4123 gives r1 2, r2 12, r3 3, text "2.12(3) /A" and VersionValue
                    ' 2123. An r1 outside those ranges leaves sVersion at "???" but still goes
                    ' into VersionValue.
                    Dim r1 As Integer = CInt(v_value \ 1000)

                    Dim r2 As Integer = CInt((v_value \ 10) Mod 100)
                    Dim r3 As Integer = CInt(v_value Mod 10)
                    If r1 >= 3 And r1 < 10 Then
                        r1 = r1 - 2
                        sVersion = r1.ToString() & "." & r2.ToString() & "(" & r3.ToString() & ") /A"
                        v_FW_Type = xTypeFW.xFW_A
                    End If
                    If r1 >= 11 And r1 < 20 Then
                        r1 = r1 - 10
                        sVersion = r1.ToString() & "." & r2.ToString() & "(" & r3.ToString() & ") /C"
                        v_FW_Type = xTypeFW.xFW_C
                    End If
                    If r1 >= 21 And r1 < 30 Then
                        r1 = r1 - 20
                        sVersion = r1.ToString() & "." & r2.ToString() & "(" & r3.ToString() & ") /U"
                        v_FW_Type = xTypeFW.xFW_U
                    End If

                    VersionValue = r1 * 1000 + r2 * 10 + r3
                End If
            Else '<< not equal, error
                ' A mismatched pair sets VersionValue to 0, which fails each version test in this
                ' class.
                sVersion = "?.?"
                sBootloaderVersion = "?"
                VersionValue = 0
            End If

            If Not VersionValue < 1090 Then '<< 2.1(0)
                f_default_exist = True
            End If

            Dim f_app_version_success As Boolean = True
            sAppVersion = "?"
            ' Eight bytes are fetched one at a time: the byte address is written to 248, the reply
            ' is read back from 248 and passed to dec_pz_value with that address's low byte and
            ' the version. One failed byte abandons the whole string, which then stays "?".
            Dim v_ar(7) As Byte
            Dim f_app_version_None_read As Boolean = True
            For i As Integer = 0 To v_ar.Count - 1
                Clear_Comm()
                Dim raw_addr As Long = &H2010 + i
                frmMain.Write_Command(248, raw_addr, v_protocol, sServoID, sNodeID)
                Dim read_data As Integer = frmMain.Read_Value(248, v_protocol, sServoID, sNodeID)
                read_data = dec_pz_value(read_data, CByte(raw_addr And &HFF), VersionValue)
                If read_data >= 0 Then
                    v_ar(i) = read_data And &HFF
                Else
                    f_app_version_success = False
                    Exit For
                End If
            Next
            If f_app_version_success = True Then
                sAppVersion = ""
                For i As Integer = 0 To v_ar.Count - 1
                    sAppVersion &= v_ar(i).ToString("X2")
                Next
                ' The 16 hex digits are split from the right so earlier positions stay valid:
                ' 0123456789ABCDEF becomes 0123-45-67-89 AB-CD-EF.
                sAppVersion = sAppVersion.Insert(14, "-")
                sAppVersion = sAppVersion.Insert(12, "-")
                sAppVersion = sAppVersion.Insert(10, " ")
                sAppVersion = sAppVersion.Insert(8, "-")
                sAppVersion = sAppVersion.Insert(6, "-")
                sAppVersion = sAppVersion.Insert(4, "-")
            End If

            Dim f_param_version_success As Boolean = True
            sParamVersion = "?"
            ' Register 120 supplies a count and registers 74 and 76 a signature pair.
            Dim v_pz_count As Long = frmMain.Read_Value(120, v_protocol, sServoID, sNodeID)
            Dim v_pz_signature_array_1 As Long = frmMain.Read_Value(74, v_protocol, sServoID, sNodeID)
            Dim v_pz_signature_array_2 As Long = frmMain.Read_Value(76, v_protocol, sServoID, sNodeID)
            If v_pz_signature_array_1 >= 0 And v_pz_signature_array_2 >= 0 Then
                sParamVersion = ""
                Dim v_param_version As Long = 0
                ' Each signature word gives its value without the last digit to the leading part
                ' and its last digit to the final two digits. Example: 12345 and 67890 give 1234 *
                ' 10000 + 6789 = 12346789, times 100 plus 5 * 10 + 0 = 1234678950, shown as
                ' 1234-67-89-50; D10 pads shorter values with leading zeros.
                v_param_version = (v_pz_signature_array_1 \ 10) * 10000 + (v_pz_signature_array_2 \ 10)
                v_param_version = v_param_version * 100
                v_param_version = v_param_version + ((v_pz_signature_array_1 Mod 10) * 10 + (v_pz_signature_array_2 Mod 10))
                sParamVersion = v_param_version.ToString("D10")
                sParamVersion = sParamVersion.Insert(8, "-")
                sParamVersion = sParamVersion.Insert(6, "-")
                sParamVersion = sParamVersion.Insert(4, "-")
            End If
            ' A positive count follows " / ", or stands alone when the signature read failed.
            If v_pz_count > 0 Then
                If sParamVersion = "?" Then
                    sParamVersion = ""
                Else
                    sParamVersion &= " / "
                End If
                sParamVersion &= v_pz_count.ToString()
            End If

            Dim f_bootloader_id_success As Boolean = True
            sBootloaderID = ""

            Dim f_bootloader_read_version_success As Boolean = True
            ' Four words at consecutive indirect addresses form the bootloader ID; only their low
            ' bytes are used, joined from the last read to the first into eight hex digits.
            Dim v_bootloader_id(3) As Long
            For i As Integer = 0 To 3
                Clear_Comm()
                Dim raw_addr As Long = &H10B4 + i
                frmMain.Write_Command(248, raw_addr, v_protocol, sServoID, sNodeID)
                Dim read_data As Integer = frmMain.Read_Value(248, v_protocol, sServoID, sNodeID)
                read_data = dec_pz_value(read_data, CByte(raw_addr And &HFF), VersionValue)
                If read_data >= 0 Then
                    v_bootloader_id(i) = read_data
                Else
                    f_bootloader_read_version_success = False
                    Exit For
                End If
            Next
            If f_bootloader_read_version_success = True Then
                For i As Integer = 3 To 0 Step -1
                    sBootloaderID &= (v_bootloader_id(i) And &HFF).ToString("X2")
                Next

                ' Only the B2+ generation is identified further. Mid is 1-based: characters 1-4
                ' are main, 1 main major, 2 change, 5 rename, 6-8 sub and 6-7 sub major. Example:
                ' 30000011 has main 3000, rename 0 and sub 011, so it is defined with no custom
                ' number and shows "B3 (30000011)".
                If sBootloaderVersion = "B2+" Then
                    Dim f_is_define As Boolean = False

                    Dim ID_Main As String = Mid(sBootloaderID, 1, 4)
                    Dim ID_Main_Major As String = Mid(sBootloaderID, 1, 1)
                    Dim ID_Sub As String = Mid(sBootloaderID, 6, 3)
                    Dim ID_Sub_Major As String = Mid(sBootloaderID, 6, 2)
                    Dim ID_Rename As String = Mid(sBootloaderID, 5, 1)
                    Dim ID_Change As String = Mid(sBootloaderID, 2, 1)
                    Dim v_custom_id As Integer = 0
                    ' A parse failure of the rename digit leaves the custom number at 0.
                    If ID_Rename <> "" Then
                        Try
                            v_custom_id = CInt(get_value_from_hex_string("0x" & ID_Rename))
                        Catch ex As Exception

                        End Try
                    End If


                    Dim v_can_id_0 As Integer = 0
                    If ID_Main = "3000" Then
                        If ID_Sub = "001" Then f_is_define = True : f_App_To_Bootloader = True
                        If ID_Sub = "002" Then f_is_define = True : f_App_To_Bootloader = True
                        If ID_Sub = "011" Then f_is_define = True : f_App_To_Bootloader = True '<< New Change
                        If ID_Sub = "012" Then f_is_define = True : f_App_To_Bootloader = True '<< New Change
                        If ID_Sub = "022" Then f_is_define = True : f_App_To_Bootloader = True '<< New Change
                        If ID_Sub = "031" Then f_is_define = True : f_App_To_Bootloader = True
                        If ID_Sub = "033" Then f_is_define = True : f_App_To_Bootloader = True
                        If ID_Sub = "034" Then f_is_define = True : f_App_To_Bootloader = True
                        If ID_Sub = "043" Then f_is_define = True : f_App_To_Bootloader = True
                        If ID_Sub = "044" Then f_is_define = True : f_App_To_Bootloader = True
                    End If
                    ' For main major 5, change digit 2 sets the R2CAN flag, and a custom number of
                    ' 3 or more enables the bootloader update even for an unlisted sub major; such
                    ' an ID is still not defined, and its text becomes "?".
                    If ID_Main_Major = "5" Then
                        If ID_Sub_Major = "03" Then f_is_define = True : f_App_To_Bootloader = True '<< MDB700
                        If ID_Sub_Major = "04" Then f_is_define = True : f_App_To_Bootloader = True '<< SG33

                        If ID_Change = "2" Then f_R2CAN = True

                        If v_custom_id >= 3 Then
                            f_App_To_Bootloader = True
                        End If
                    End If

                    ' A defined ID with a non-zero custom number shows as "B" plus that number and
                    ' sets f_SetCanID.
                    If f_is_define Then
                        If v_custom_id > 0 Then
                            sBootloaderVersion = "B" & v_custom_id.ToString()
                            f_SetCanID = True
                        Else
                            sBootloaderVersion = "B3"
                        End If
                        sBootloaderVersion &= " (" & sBootloaderID & ")"
                    Else
                        sBootloaderVersion = "?"
                    End If
                End If
            End If

            Dim f_SR As Boolean = False

            Dim f_product_code_success As Boolean = True
            Dim s_prefix As String = ""
            Dim v_code_1 As Integer
            Dim v_code_2 As Integer
            Dim v_code_c_1 As Integer
            Dim v_code_c_2 As Integer
            Dim v_code_3 As Integer = 0
            Dim v_code_4 As Integer = 0

            ' The product code at 116 gives the model name; word 118 picks between two ratings of
            ' one model, and bit 0 of word 94 marks a variant of another.
            v_code_1 = frmMain.Read_Value(116, v_protocol, sServoID, sNodeID)
            v_code_c_1 = frmMain.Read_Value(118, v_protocol, sServoID, sNodeID)
            v_code_2 = frmMain.Read_Value(94, v_protocol, sServoID, sNodeID)

            Dim v_product_option As UInt32
            Dim v_max_voltage As UInt32

            If v_code_1 >= 0 Then
                result = v_code_1

                ' The code splits into type = code \ 1000 and series = code Mod 1000; codes 20000
                ' to 29999 take the extended branch instead, with series = code Mod 10000.
                ' Example: 6700 gives type 6 and series 700, so "MDB700 (X)".
                Dim xType As Integer = CInt(result \ 1000)
                Dim xSeries As Integer = CInt(result Mod 1000)

                Dim xType_ex As Integer = CInt(result \ 10000)
                Dim xSeries_ex As Integer = CInt(result Mod 10000)

                Dim sProduct As String = ""
                If xType_ex = 2 Then
                    ' In the extended branch the name prefix comes from up to four bytes of two
                    ' factory words, low byte first, taken as characters up to the first zero
                    ' byte; an empty prefix becomes "MDB", and a failed read gives "P" and the
                    ' code.
                    Dim v_code_10_25 As Long = frmMain.get_factory_pz(1)
                    Dim v_code_26_41 As Long = frmMain.get_factory_pz(3)

                    Dim mFlag_Read_Prefix_Success As Boolean = False
                    If v_code_10_25 >= 0 And v_code_26_41 >= 0 Then
                        Dim v_code_10_41(3) As Integer
                        v_code_10_41(0) = CInt(v_code_10_25 And &HFF)
                        v_code_10_41(1) = CInt((v_code_10_25 \ 256) And &HFF)
                        v_code_10_41(2) = CInt(v_code_26_41 And &HFF)
                        v_code_10_41(3) = CInt((v_code_26_41 \ 256) And &HFF)

                        Dim v_code_10_41_str As String = ""
                        For i As Integer = 0 To 3
                            If v_code_10_41(i) > 0 Then
                                v_code_10_41_str &= Chr(v_code_10_41(i))
                            Else
                                Exit For
                            End If
                        Next
                        If v_code_10_41_str = "" Then v_code_10_41_str = "MDB"
                        sProduct = v_code_10_41_str & xSeries_ex.ToString()
                    Else
                        sProduct = "P" & result.ToString()
                    End If
                Else
                    If xType = 1 Or xType = 10 Then sProduct = "MD" & xSeries.ToString() '<< MD Series Model
                    If xType = 2 Then sProduct = "SG" & xSeries.ToString() '<< SG Series Model
                    If xType = 3 Then sProduct = "MDB" & xSeries.ToString() & " (RB)" '<< MD Model(Round), 6:1
                    If xType = 4 Then sProduct = "MD" & xSeries.ToString() '<< MD Model(Round), 8:1
                    If xType = 5 Then sProduct = "MDB" & xSeries.ToString() & " (DB)"
                    If xType = 6 Then sProduct = "MDB" & xSeries.ToString() & " (X)"
                    If xType = 7 Then sProduct = "MDB" & xSeries.ToString()
                    If xType = 8 Then sProduct = "SR" & xSeries.ToString() : f_SR = True
                    ' Type 9 appends words 165 and 167 when positive: series 100 with 2 and 5
                    ' gives "HLS100-25"; the second is added only after the first.
                    If xType = 9 Then
                        sProduct = "HLS" & xSeries.ToString()
                        v_code_3 = frmMain.Read_Value(165, v_protocol, sServoID, sNodeID)
                        v_code_4 = frmMain.Read_Value(167, v_protocol, sServoID, sNodeID)
                        If v_code_3 > 0 Then
                            sProduct &= "-" & v_code_3.ToString()
                            If v_code_4 > 0 Then
                                sProduct &= v_code_4.ToString()
                            End If
                        End If
                    End If
                    If xType = 11 Then sProduct = "SU" & xSeries.ToString()
                End If
                ' Unknown types fall back to "P-" and the code, and the raw code is then appended
                ' in brackets, e.g. "MDB700 (X) (6700)", while the Select below matches the name
                ' without it.
                If sProduct = "" Then sProduct = "P-" & v_code_1.ToString()
                Dim sProductName As String = sProduct
                sProduct &= " (" & v_code_1.ToString() & ")"

                sProductNo_0 = sProduct
                sProductNo = sProduct

                ' Only the listed names change sProductNo or set max_power and max_current; other
                ' models leave both ratings at their earlier values.
                Select Case sProductName
                    Case "MDB700 (X)"
                        sProductNo = "MDB961 (X)"
                        max_power = 4000
                        max_current = 5000
                    Case "MDB961 (DB)"
                        sProductNo = "MDB961 (DB)"
                        max_power = 4000
                        max_current = 5000
                    Case "MDB961"
                        ' 32768 + 1 in word 118 selects the higher rating.
                        If v_code_c_1 = 32768 + 1 Then
                            max_power = 8000
                            max_current = 7000
                        Else
                            max_power = 4000
                            max_current = 5000
                        End If
                    Case "SG33"
                        ' sProductNo already carries the code here, so the suffix lands after it:
                        ' "SG33 (2033) (Speed)".
                        If (v_code_2 And &H1) = 1 Then sProductNo &= " (Speed)"
                    Case Else

                End Select
            End If

            Dim v_Read_Fail_Fail As Integer = frmMain.Read_Value(162, v_protocol, sServoID, sNodeID)

            ' The list is rebuilt from the product, version, read-failure word, protocol, firmware
            ' family and whether word 58 is non-zero after shifting right by 15.
            Load_Param_List(v_ParamList, f_SR, VersionValue, v_Read_Fail_Fail, v_protocol, v_FW_Type, SHR(v_hw_version, 15) <> 0, Me)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds ListParam from the current identity texts and v_ParamList, then reads each
    ''' parameter from the servo, so Read_Servo_Info must have run first. Reading through
    ''' Load_Reg_Def also refreshes ServoReg, which the run mode and Update_Screen then use.
    ''' </summary>
    Public Sub Read_Param()
        v_run_mode = -1

        Dim sServoID As Integer = CInt(num_servo_id.Value)
        Dim sNodeID As Integer = CInt(num_node_id.Value)
        Dim v_protocol As xProtocol = xProtocol.xCAN20A
        If cb_protocol.Text = "CAN 2.0B" Then v_protocol = xProtocol.xCAN20B
        If cb_protocol.Text = "DroneCAN" Then v_protocol = xProtocol.xDroneCAN
        If v_protocol = xProtocol.xDroneCAN Then sNodeID = 0

        With ListParam
            .FullRowSelect = True
            .Clear()
            .View = View.Details

            ' Column order is Idx, Addr, Name, Value, Min, Max and, from version 1090, Default.
            With .Columns
                .Add("Idx", 30) : index_of_addr = 0

                .Add("Addr", 30) : index_of_addr = 1
                .Add("Name", 100) : index_of_name = 2
                .Add("Value", 100) : index_of_value = 3
                .Add("Min", 40) : index_of_min = 4
                .Add("Max", 60) : index_of_max = 5
                If f_default_exist Then
                    .Add("Default", 80) : index_of_default = 6
                End If
            End With

            ' Width 0 hides the Addr column while each row keeps its address text.
            .Columns(1).Width = 0

            Dim v_index_of_select As Integer = 0

            ' Information rows have only Idx, Addr, Name and Value cells; each added row advances
            ' v_index_of_select so .Items(v_index_of_select) is the row just added.
            If sProductNo <> "?" Then
                .Items.Add((v_index_of_select + 1).ToString())
                .Items(v_index_of_select).SubItems.Add("") '<<-- addr
                .Items(v_index_of_select).SubItems.Add("Product")
                .Items(v_index_of_select).SubItems.Add(sProductNo)

                v_index_of_select += 1
            End If

            ' An empty or unidentified bootloader text omits this row and shifts later rows up by
            ' one.
            If sBootloaderVersion <> "" And sBootloaderVersion <> "?" Then
                .Items.Add((v_index_of_select + 1).ToString())
                .Items(v_index_of_select).SubItems.Add("") '<<-- addr
                .Items(v_index_of_select).SubItems.Add("Bootloader")
                .Items(v_index_of_select).SubItems.Add(sBootloaderVersion)

                v_index_of_select += 1
            End If

            Dim f_use_Array_Option As Boolean = False

            .Items.Add((v_index_of_select + 1).ToString())
            .Items(v_index_of_select).SubItems.Add("") '<<-- addr
            .Items(v_index_of_select).SubItems.Add("FW Version")
            .Items(v_index_of_select).SubItems.Add(sVersion)

            v_index_of_select += 1

            .Items.Add((v_index_of_select + 1).ToString())
            .Items(v_index_of_select).SubItems.Add("") '<<-- addr
            .Items(v_index_of_select).SubItems.Add("FW Date")
            .Items(v_index_of_select).SubItems.Add(sAppVersion)

            v_index_of_select += 1

            .Items.Add((v_index_of_select + 1).ToString())
            .Items(v_index_of_select).SubItems.Add("") '<<-- addr
            .Items(v_index_of_select).SubItems.Add("Param Version")
            .Items(v_index_of_select).SubItems.Add(sParamVersion)

            v_index_of_select += 1
            line_number_of_start = v_index_of_select

            Dim index As Integer = line_number_of_start
            Dim f_group_first As Boolean = True
            If v_ParamList.count > 0 Then
                ' Rows get "???" placeholders that the next loop replaces, and each row gets a
                ' seventh cell, the default or empty, whether or not the Default column exists.
                For Each v_param As ParamDef In v_ParamList.Data
                    .Items.Add((index + 1).ToString())

                    With .Items(index).SubItems
                        .Add(v_param.v_addr.ToString()) '<<-- addr
                        .Add(v_param.s_name)
                        .Add("???")
                        .Add(v_param.v_min.ToString())
                        .Add(v_param.v_max.ToString())

                        If v_param.f_default Then
                            .Add(v_param.v_default.ToString())
                        Else
                            .Add("")
                        End If

                    End With

                    index += 1
                Next

                ' Each Load_Reg_Def call reads the device, so this loop's time grows with the
                ' number of parameters.
                For i As Integer = 0 To v_ParamList.count - 1
                    .Items(line_number_of_start + i).SubItems(index_of_value).Text = Load_Reg_Def(ServoReg, v_ParamList.Data(i))
                Next

                UpdateList()
                ' Saving to a file becomes possible only after a parameter list has been shown.
                btn_save_param_to_file.Enabled = True
            End If

        End With

        ' Word 68 as cached by the reads above sets the run mode passed to the test windows.
        If ServoReg.Data(68) = 0 Then v_run_mode = 0
        If ServoReg.Data(68) = 1 Then v_run_mode = 1

        Update_Screen()
    End Sub
    ''' <summary>
    ''' Sizes each column from index 2 on to its content, leaving Idx and the hidden Addr column at
    ''' their set widths.
    ''' </summary>
    Public Sub UpdateList()
        With ListParam
            For i As Integer = 0 To .Columns.Count - 1
                If i <> index_of_addr And i >= 2 Then .Columns(i).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Reading is deferred to timer_load_first so the Load handler returns before the servo is
    ''' queried.
    ''' </summary>
    Private Sub frmParam_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        timer_load_first.Enabled = True
        btn_save_param_to_file.Enabled = False

    End Sub

    Private Sub ListParam_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListParam.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Opens a modal editor for the first selected row; information rows above line_number_of_start
    ''' are ignored.
    ''' </summary>
    Private Sub ListParam_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListParam.DoubleClick
        Dim index As Integer = ListParam.SelectedIndices(0)
        If index < line_number_of_start Then Exit Sub

        ' The row-to-definition mapping holds only while ListParam matches v_ParamList, that is,
        ' since the last Read_Param.
        Dim v_param As ParamDef = v_ParamList.Data(index - line_number_of_start)

        Select Case v_param.v_type
            Case ParamDefType.e_2addr_y_type
                With New frmValue2Y
                    .param_list = v_ParamList
                    .param_window = Me
                    .target_index = index
                    .Setup(v_param)
                    .ShowDialog()
                    .Dispose()

                End With
                ' An editor that sets f_need_refresh_list causes a full reread on the next
                ' timer_load_first tick; the flag is cleared first so this fires once.
                If v_ParamList.f_need_refresh_list Then
                    v_ParamList.f_need_refresh_list = False
                    timer_load_first.Enabled = True
                End If
                Exit Sub
            Case Else

        End Select

        With New frmValue
            .param_list = v_ParamList
            .param_window = Me
            .target_index = index
            .Setup(v_param)
            .ShowDialog()
            .Dispose()

        End With
        If v_ParamList.f_need_refresh_list Then
            v_ParamList.f_need_refresh_list = False
            timer_load_first.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Callers set update_index to a list row before calling this, and the tick handler refreshes
    ''' that row once.
    ''' </summary>
    Public Sub Start_Update()
        timer_update.Enabled = True
    End Sub

    ''' <summary>
    ''' One-shot: rereads only the value at update_index, resizes columns, resets update_index to -1
    ''' and disables itself even when there was nothing to do.
    ''' </summary>
    Private Sub timer_update_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timer_update.Tick
        If update_index >= line_number_of_start Then
            Dim li As ListViewItem = ListParam.Items(update_index)
            li.SubItems(index_of_value).Text = Load_Reg_Def(ServoReg, v_ParamList.Data(update_index - line_number_of_start))
            li = Nothing

            UpdateList()
            update_index = -1
        End If

        timer_update.Enabled = False
    End Sub

    ''' <summary>
    ''' Disabled before reading so a slow read cannot start a second pass; the same timer also
    ''' serves full refreshes after edits.
    ''' </summary>
    Private Sub timer_load_first_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timer_load_first.Tick
        timer_load_first.Enabled = False
        Read_Servo_Info()
        Read_Param()
    End Sub

    ''' <summary>
    ''' Sends the chosen file through frmMain using the current connection settings; the button is
    ''' enabled only by Update_Screen's version and register test.
    ''' </summary>
    Private Sub btn_frimware_update_in_app_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_frimware_update_in_app.Click
        With opendialog_firmware_update
            .FileName = "*.*"
            .Title = "Select F/W File"
            .Filter = "XHY|*.xhy|Bin|*.bin|ALL|*.*"
            .ValidateNames = True
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                Dim v_protocol As xProtocol = xProtocol.xCAN20A
                Dim servo_id As Integer = 0
                Dim node_id As Long = 0
                get_comm(v_protocol, servo_id, node_id)

                frmMain.Load_File_And_Send_Reqeust(v_protocol, servo_id, node_id, .FileName)

            End If
        End With
    End Sub

    Private H0 As Single = 0
    Private W0 As Single = 0

    Private ListH0 As Single = 0
    Private ListW0 As Single = 0
    ''' <summary>
    ''' Records the form and list sizes that frmParam_Resize uses as its baseline, then turns
    ''' resizing on.
    ''' </summary>
    Private Sub timer_init_resize_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timer_init_resize.Tick
        H0 = Me.Height
        W0 = Me.Width

        ListW0 = ListParam.Width
        ListH0 = ListParam.Height

        f_enable_resize = True
    End Sub

    Private Sub frmParam_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If f_enable_resize = True Then
            Dim H As Single
            Dim W As Single

            H = Me.Height
            W = Me.Width

            Dim ListH As Single
            Dim ListW As Single

            ListH = ListParam.Height
            ListW = ListParam.Width

            ' The list changes size by the same amount as the form: a form 100 wider than its
            ' baseline gives a list 100 wider than ListW0.
            ListParam.Size = New System.Drawing.Size(CInt(ListW0 + (W - W0)), CInt(ListH0 + (H - H0)))
        End If
    End Sub

    ''' <summary>
    ''' Loads a firmware image, picks bit timing for index_of_baudrate from g_go_boot_param and
    ''' hands everything to frmMain.update_fw_via_bootloader; nothing is sent if loading throws or
    ''' the image is refused.
    ''' </summary>
    Private Sub btn_firmware_update_via_bootloader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_firmware_update_via_bootloader.Click


        With opendialog_firmware_update
            .FileName = "*.xhy"
            .Title = "Select F/W File"
            .Filter = "XHY|*.xhy|ALL|*.*"
            .ValidateNames = True
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                Dim mFile As New fw_file_t

                Dim f_success As Boolean = False
                Try
                    mFile.Load_File(.FileName)
                    ' An image whose check failed is refused as a file that can't be loaded.
                    If Not mFile.fAppImage Then Throw New IO.InvalidDataException(.FileName)
                    f_success = True
                Catch ex As Exception
                    MsgBox("Error Load File:" & .FileName)
                End Try
                If f_success Then
                    Dim v_protocol As xProtocol = xProtocol.xCAN20A
                    Dim servo_id As Integer = 0
                    Dim node_id As Long = 0
                    get_comm(v_protocol, servo_id, node_id)

                    ' InitValues runs before the tables are indexed.
                    g_go_boot_param.InitValues()
                    Dim v_prescaler As Integer = g_go_boot_param.v_prescaler(index_of_baudrate)
                    Dim v_c1 As Integer = g_go_boot_param.v_c1(index_of_baudrate)
                    Dim v_c2 As Integer = g_go_boot_param.v_c2(index_of_baudrate)

                    Dim v_baudrate As Integer = g_go_boot_param.v_baudrate(index_of_baudrate)
                    ' A non-positive rate falls back to 125, and the bit delay is 1000 / rate,
                    ' e.g. 8 for 125 and 2 for 500.
                    If v_baudrate <= 0 Then v_baudrate = 125
                    Dim v_bit_delay As Double = 1000 / v_baudrate

                    ' R2CAN mode follows a case-sensitive "RRcan" in the file path or the
                    ' bootloader ID read earlier.
                    Dim f_R2CAN_TMP As Boolean = .FileName.Contains("RRcan")
                    If f_R2CAN Then f_R2CAN_TMP = True

                    frmMain.update_fw_via_bootloader(mFile, g_update_firmware_can_id, v_prescaler, CByte(v_c1), CByte(v_c2), v_protocol, CByte(servo_id), CUInt(node_id), v_bit_delay, f_R2CAN_TMP)
                End If

            End If
        End With
    End Sub

    ''' <summary>
    ''' index_of_servo is narrowed to Integer for frmMain.close_param_win.
    ''' </summary>
    Private Sub frmParam_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        frmMain.close_param_win(CInt(index_of_servo))
    End Sub

    Public xTestForm As frmTest
    Public xShow1Form As frmShow1
    Public xProtocolTestForm As frmProtocolTest
    ''' <summary>
    ''' The test window is created and configured only once; later clicks show the same instance,
    ''' which keeps the settings it got at creation.
    ''' </summary>
    Private Sub btn_test_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_test.Click
        Dim f_need_create As Boolean = False
        If xTestForm Is Nothing Then f_need_create = True : xTestForm = New frmTest

        If f_need_create Then
            xTestForm.x_frmParam = Me
            xTestForm.fromParam = True
            xTestForm.index_of_baudrate = 0
            xTestForm.index_of_servo = 0

            xTestForm.chk_enable_zero.Enabled = (VersionValue >= 1040)

            xTestForm.Setup(cb_protocol.SelectedIndex, CLng(num_servo_id.Value), CLng(num_node_id.Value), v_run_mode)
        End If

        If Not xTestForm Is Nothing Then
            xTestForm.Show()
            xTestForm.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Same create-once pattern as btn_test_Click, without the zero-enable check.
    ''' </summary>
    Private Sub btn_protocol_test_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_protocol_test.Click
        Dim f_need_create As Boolean = False
        If xProtocolTestForm Is Nothing Then f_need_create = True : xProtocolTestForm = New frmProtocolTest

        If f_need_create Then
            xProtocolTestForm.x_frmParam = Me
            xProtocolTestForm.fromParam = True
            xProtocolTestForm.index_of_baudrate = 0
            xProtocolTestForm.index_of_servo = 0

            xProtocolTestForm.Setup(cb_protocol.SelectedIndex, CLng(num_servo_id.Value), CLng(num_node_id.Value), v_run_mode)
        End If

        If Not xProtocolTestForm Is Nothing Then
            xProtocolTestForm.Show()
            xProtocolTestForm.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Each child form is closed inside Try because its field may be Nothing or the form already
    ''' closed; each field is then cleared.
    ''' </summary>
    Private Sub frmParam_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            xTestForm.Close()
        Catch ex As Exception

        End Try
        xTestForm = Nothing

        Try
            xShow1Form.Close()
        Catch ex As Exception

        End Try
        xShow1Form = Nothing

        Try
            xProtocolTestForm.Close()
        Catch ex As Exception

        End Try
        xProtocolTestForm = Nothing
    End Sub


    ''' <summary>
    ''' Same create-once pattern; recvData forwards incoming data to this window.
    ''' </summary>
    Private Sub btn_show1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_show1.Click
        Dim f_need_create As Boolean = False
        If xShow1Form Is Nothing Then f_need_create = True : xShow1Form = New frmShow1

        If f_need_create Then
            xShow1Form.x_frmParam = Me
            xShow1Form.fromParam = True
            xShow1Form.index_of_baudrate = 0
            xShow1Form.index_of_servo = 0

            xShow1Form.chk_enable_zero.Enabled = (VersionValue >= 1040)

            xShow1Form.Setup(cb_protocol.SelectedIndex, CLng(num_servo_id.Value), CLng(num_node_id.Value))
        End If

        If Not xShow1Form Is Nothing Then
            xShow1Form.Show()
            xShow1Form.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Live values received per address, with time, a seen flag and a receive count; 256 entries
    ''' cover every Byte address.
    ''' </summary>
    Public a_param(255) As Integer
    Public a_time(255) As Date
    Public f_param(255) As Boolean
    Public f_updated As Boolean
    Public c_param(255) As Long

    ''' <summary>
    ''' Stores an incoming pair of address/value readings when the IDs match the servo and node set
    ''' in this form, counting and time-stamping each, then calls xShow1Form.Process; data for other
    ''' IDs is ignored.
    ''' </summary>
    Public Sub recvData(ByVal ID1 As Byte, ByVal ID2 As Integer, ByVal addrA As Byte, ByVal dataA As Int32, ByVal addrB As Byte, ByVal dataB As Int32)
        Dim v_protocol As xProtocol = xProtocol.xCAN20A
        Dim servo_id As Integer = 0
        Dim node_id As Long = 0
        get_comm(v_protocol, servo_id, node_id)

        If servo_id = ID1 And node_id = ID2 Then
            ' If addrA equals addrB, the count rises by two and dataB is the value kept.
            c_param(addrA) += 1
            c_param(addrB) += 1

            a_param(addrA) = dataA
            a_time(addrA) = Now
            f_param(addrA) = True

            a_param(addrB) = dataB
            a_time(addrB) = Now
            f_param(addrB) = True


            f_updated = True

            xShow1Form.Process()
        End If
    End Sub

    ''' <summary>
    ''' Reads one chosen address; with chk_cus_minus checked it applies 16-bit two's complement, so
    ''' 65535 shows -1 and 32768 shows -32768.
    ''' </summary>
    Private Sub btn_send_cus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_cus_get.Click
        Dim v_protocol As xProtocol = xProtocol.xCAN20A
        Dim servo_id As Integer = 0
        Dim node_id As Long = 0
        get_comm(v_protocol, servo_id, node_id)

        Dim xaddr As Integer = CInt(num_cus_addr.Value)

        Dim v_value As Integer
        v_value = frmMain.Read_Value(xaddr, v_protocol, servo_id, node_id)
        If v_value >= 0 Then
            If chk_cus_minus.Checked Then
                If v_value >= 32768 Then
                    v_value = v_value - 65536
                End If
            End If

            num_cus_data.Value = v_value
            num_cus_data.BackColor = num_cus_addr.BackColor
            num_cus_data.ForeColor = num_cus_addr.ForeColor
        Else
            num_cus_data.BackColor = Color.Red
            num_cus_data.ForeColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Negative entries are wrapped to 16 bits before sending, so -1 goes as 65535 and -32768 as
    ''' 32768; non-negative values go as entered.
    ''' </summary>
    Private Sub btn_cus_set_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_cus_set.Click
        Dim v_protocol As xProtocol = xProtocol.xCAN20A
        Dim servo_id As Integer = 0
        Dim node_id As Long = 0
        get_comm(v_protocol, servo_id, node_id)

        Dim xaddr As Integer = CInt(num_cus_addr.Value)
        Dim v_data As Integer = CInt(num_cus_data.Value)
        If v_data < 0 Then
            v_data = v_data + 65536
        End If
        frmMain.Write_Command(xaddr, v_data, v_protocol, servo_id, node_id)
    End Sub

    ''' <summary>
    ''' Builds comma-separated text from ListParam: a header of column titles, then one line per
    ''' row, skipping columns index_of_addr and index_of_index and putting a comma after each cell.
    ''' The saved file and the current side of the comparison both come from this function.
    ''' </summary>
    Public Function get_param_list() As String
        Dim v_result As String = ""

        With ListParam
            Dim col_skip_index As Integer = 0
            '---- first row
            Dim col_max As Integer = 0

            With .Columns
                col_max = .Count
                For i As Integer = 0 To .Count - 1
                    If i <> index_of_addr And i <> index_of_index Then
                        v_result &= .Item(i).Text
                        v_result &= ","
                    End If
                Next
            End With
            v_result &= vbCrLf
            '-----
            For i As Integer = 0 To .Items.Count - 1
                Dim li As ListViewItem = .Items(i)
                ' Cells beyond a row's subitems, such as Min and Max on information rows, throw on
                ' access and are written empty; cells past the column count are never read.
                For i2 As Integer = 0 To col_max - 1
                    If i2 <> index_of_addr And i2 <> index_of_index Then
                        Dim v_item_text As String = ""
                        Try
                            v_item_text = li.SubItems(i2).Text
                        Catch ex As Exception

                        End Try
                        v_result &= v_item_text
                        v_result &= ","
                    End If
                Next
                li = Nothing
                v_result &= vbCrLf
            Next
        End With

        Return v_result
    End Function

    Private Sub btn_save_param_to_file_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_save_param_to_file.Click
        With dialog_save_param_to_file
            .FileName = "*.cpa"
            .Title = "Select Save File"
            .Filter = "CPA | *.cpa | ALL | *.*"
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim v_text As String = get_param_list()
                Try
                    ' An existing file is overwritten.
                    My.Computer.FileSystem.WriteAllText(.FileName, v_text, False)

                    MsgBox("Save OK: " & .FileName)
                Catch ex As Exception
                    MsgBox("Save Error: " & .FileName)
                End Try
            End If

        End With
    End Sub

    ''' <summary>
    ''' Compares a saved file with the current list in data1; a read failure leaves NewText empty,
    ''' and the comparison still runs.
    ''' </summary>
    Private Sub btn_load_param_from_file_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_load_param_from_file.Click
        With dialog_load_param_from_file
            .FileName = "*.cpa"
            .Title = "Select Saved File"
            .Filter = "CPA | *.cpa | ALL | *.*"
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                Dim OldText As String = get_param_list()
                Dim NewText As String = ""
                Try
                    NewText = My.Computer.FileSystem.ReadAllText(.FileName)

                Catch ex As Exception

                End Try
                data1.Visible = True

                Me.OldText = OldText
                Me.NewText = NewText

                DisplayDiffs()
            End If
        End With
    End Sub

    ''' <summary>
    ''' The last compared texts, kept so that toggling chk_view_changed_only can redraw without
    ''' rereading.
    ''' </summary>
    Private OldText As String
    Private NewText As String

    ''' <summary>
    ''' Redraws data1 from the stored texts, with chk_view_changed_only as the last argument.
    ''' </summary>
    Public Sub DisplayDiffs()
        modLibDiff.DisplayDiff(data1, OldText, NewText, chk_view_changed_only.Checked)
    End Sub

    ''' <summary>
    ''' Redraws only after a comparison is showing.
    ''' </summary>
    Private Sub chk_view_changed_only_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_view_changed_only.CheckedChanged
        If data1.Visible Then
            DisplayDiffs()
        End If
    End Sub


End Class
