' Loads a CSV of address and value pairs into the form's shared Param, fParam and ParamType
' arrays, writes the flagged entries to a connected device, then reads them back to check them.
' Loading parses each line through getAddr and getVal and drops addresses listed by except_items.
' The IDs found at addresses 50, 60 and 62 are kept only if the whole file is accepted. Writing
' checks the product ID outside factory mode, unlocks the device, sends each flagged address,
' saves, resets, switches the host CAN settings to the new defaults, and then compares the
' device's values with Param. Reading fills Param_User and Param_Factory from the same flagged
' addresses, so with nothing flagged in fParam the per-address loops touch no address.
Imports System.Windows.Forms.DataVisualization.Charting

Imports System.Threading
Imports System.IO.Ports


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parses an address either as exactly two hex digits after a 0x or 0X prefix, or as a plain
    ''' decimal in canonical form. Failure is reported through getAddrError, not through the return
    ''' value: on error it returns 0, which is itself a valid address, so callers must test
    ''' getAddrError. For example "0x0A" returns 10, while "0xA", "0x00A" and "010" all fail.
    ''' </summary>
    Function getAddr(s As String) As Integer
        ' Cleared on entry so that a message left by an earlier call cannot mark this one as
        ' failed.
        getAddrError = ""
        s = Trim(s)

        Dim fHexType = False
        ' More than two characters are needed, so a bare "0x" takes the decimal path, where Val
        ' yields 0 and "0" differs from the input, giving a format error.
        If s.Length > 2 Then
            If s.Chars(0) = "0" And (s.Chars(1) = "x" Or s.Chars(1) = "X") Then fHexType = True
        End If

        If fHexType Then
            Dim fok = True
            Dim s2 = Mid(s, 3)
            Dim value As Integer
            Try
                ' Base-16 conversion throws on any non-hex character; the flag is then cleared,
                ' and the return below is skipped whatever the digits compare to.
                value = Convert.ToInt32(s2, 16)
            Catch ex As Exception
                fok = False
            End Try
            ' Round-trip check: Hex gives the digits without leading zeros, so the input must
            ' equal that text once its leading zeros are removed. Tracing "0x0A": s2 is "0A",
            ' value is 10, s3 is "A", ms0 is 1, s2's first character is "0", the remainder "A"
            ' matches, and 10 is returned.
            Dim s3 = Hex(value)

            ' Only two-digit input is accepted; any other length goes straight to the format
            ' error.
            If s2.Length >= s3.Length And s2.Length = 2 Then
                Dim ms0 = s2.Length - s3.Length
                If ms0 > 0 Then
                    For k = 0 To ms0 - 1
                        If Not (s2.Chars(k) = "0") Then
                            fok = False
                            Exit For
                        End If
                    Next
                End If

                If fok Then
                    Dim s3_cmp = Mid(s2, ms0 + 1)
                    ' The comparison ignores case, so "0x0a" passes as well.
                    If s3_cmp.ToUpper = s3.ToUpper Then
                        Return value
                    End If
                End If
            End If
        Else
            Dim value As Integer
            Try
                ' Val reads leading numeric text as a Double. CInt throws OverflowException beyond
                ' Integer range, which leaves value at 0 so the round-trip below fails. CInt also
                ' rounds, so "1.5" becomes 2 and then fails the comparison.
                value = CInt(Val(s))
            Catch ex As OverflowException
            End Try
            Dim s3 = value.ToString
            ' The text must equal the number's own ToString, so leading zeros, a plus sign, inner
            ' spaces and fractions are rejected, while "-3" is accepted.
            If s3 = s Then
                Return value
            End If
        End If

        getAddrError = "(Addr) Format Error: " & s
        Return 0
    End Function


    ''' <summary>
    ''' Every loaded parameter and the model name are reset before the dialog opens, so cancelling
    ''' it leaves nothing loaded and fParamLoaded False. IDs gathered while parsing stay in these
    ''' locals and reach v_loaded_id1 and v_loaded_id2 only if the whole file is accepted.
    ''' </summary>
    Private Sub btn_Load_Param_File_Click(sender As Object, e As EventArgs) Handles btn_Load_Param_File.Click
        Dim loaded_id1 As Int64 = 0
        Dim loaded_id2 As Int64 = 0

        ' The result buttons are hidden so that an earlier run's OK or NG is not shown against a
        ' new file.
        btn_run.Visible = False
        btn_ok.Visible = False
        btn_ng.Visible = False

        text_load_param.Text = ""
        sParamError = ""

        gModelName = ""
        For k = 0 To fParam.Count - 1
            fParam(k) = False
        Next
        For k = 0 To Param.Count - 1
            Param(k) = 0
        Next
        For k = 0 To ParamType.Count - 1
            ParamType(k) = ""
        Next

        fParamLoaded = False

        With openfile_loadparam
            .FileName = "*.csv"
            .Title = "Select Param File"
            .Filter = "CSV | *.csv | ALL | *.*"
            .ValidateNames = True

            Dim out = ""


            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim fParamOK = False
                Try
                    'Read All Text and free file
                    Dim sAll = My.Computer.FileSystem.ReadAllText(.FileName)
                    Dim sAll2 = Split(sAll, vbCrLf)

                    ' Start values chosen so that, with no data line parsed, minAddr stays above
                    ' maxAddr and the acceptance test below fails.
                    Dim minAddr = 999999
                    Dim maxAddr = -1
                    Dim sModel = ""

                    'Parsing all
                    If sAll2.Count > 0 Then
                        For k = 0 To sAll2.Count - 1
                            ' Fields are split on commas with no quote handling. Lines with fewer
                            ' than two fields, such as blank lines, are skipped without any error.
                            Dim s() = Split(sAll2(k), ",")

                            'line at least 2 item
                            If s.Count >= 2 Then
                                out = out & "[" & sAll2(k) & "]" & vbCrLf

                                'line 0 can contain modelname
                                If k = 0 And s(0).Trim.ToUpper = "MODEL" And s(1).Trim <> "" Then
                                    sModel = s(1).Trim
                                    text_load_param.Text &= "MODEL: " & sModel & vbCrLf
                                End If

                                'Parsing all item line > 0, line 0 is model
                                If k > 0 Then
                                    out = out & "ADDR=" & s(0) & ",VALUE=" & s(1) & vbCrLf

                                    Dim Addr = getAddr(s(0))
                                    Dim value = getVal(s(1))

                                    Dim val_ppwm As Integer

                                    'Get Param Type if available
                                    Dim s_type As String = ""
                                    ' The optional third field is a type tag; a missing field
                                    ' throws, the exception is swallowed and the tag stays empty.
                                    ' A "WW" tag makes the write handler skip the read-back of
                                    ' that address, and makes the read handler leave it out.
                                    Try
                                        s_type = s(2)
                                    Catch
                                    End Try

                                    val_ppwm = value

                                    ' The range is tracked before validation, so a failed line
                                    ' still moves it. Any such failure also adds to sParamError,
                                    ' which blocks acceptance anyway.
                                    If Addr < minAddr Then minAddr = Addr
                                    If Addr > maxAddr Then maxAddr = Addr

                                    ' Accepted values run from -32768 to 65535, which covers both
                                    ' the signed and the unsigned 16-bit forms.
                                    If value < &H10000 And value >= -32768 And getValError = "" And getAddrError = "" Then
                                        If except_items(Addr) Then
                                            text_load_param.Text &= Addr.ToString & " = " & value.ToString & " (0x" + Hex4(value) & ") -> EXCEPT" & vbCrLf
                                        Else
                                            'Valid Param
                                            While value < 0
                                                value = value + &H10000
                                            End While
                                            ' Param is indexed directly by address; an address
                                            ' past the array bounds throws, and the outer handler
                                            ' turns the whole load into an error. A repeated
                                            ' address keeps the value from its last line.
                                            Param(Addr) = value
                                            fParam(Addr) = True
                                            ParamType(Addr) = s_type

                                            'Display
                                            text_load_param.Text &= Addr.ToString & " = " & value.ToString & " (0x" + Hex4(value) & ")" & vbCrLf

                                            Dim fDoubleValue = False

                                            ' Addresses 50, 60 and 62 supply the servo and node
                                            ' IDs used by factory verification. Address 60 gives
                                            ' the high 16 bits and 62 the low bits, so 60 = 1 and
                                            ' 62 = 2 give loaded_id2 = 65538. Both are ORed in, so
                                            ' the order of the two lines does not matter.
                                            If Addr = 50 Then
                                                loaded_id1 = value
                                            End If

                                            If Addr = 62 Then
                                                loaded_id2 = loaded_id2 Or value
                                            End If

                                            If Addr = 60 Then
                                                loaded_id2 = loaded_id2 Or (&H10000 * value)
                                            End If

                                        End If
                                    Else
                                        ' The report uses 1-based file line numbers, followed by
                                        ' whichever helper messages are set.
                                        sParamError &= "> Line " & (k + 1).ToString & ": " & sAll2(k) & vbCrLf
                                        If getAddrError <> "" Then sParamError &= "[" & getAddrError & "]"
                                        If getValError <> "" Then sParamError &= "[" & getValError & "]"
                                        sParamError &= vbCrLf
                                    End If

                                    'Test Convert Table
                                    out = out & Addr.ToString & "," & value.ToString & "," & val_ppwm.ToString + vbCrLf
                                End If
                            End If
                        Next

                        ' The model name is kept even when the file is rejected, so the summary
                        ' can still show it.
                        gModelName = sModel

                        ' Acceptance needs at least two distinct addresses, a highest address
                        ' above 0 and no line errors. Lines dropped by except_items do not count
                        ' as errors.
                        If minAddr < maxAddr And maxAddr > 0 And sParamError = "" Then
                            fParamOK = True
                            fParamLoaded = True
                            v_loaded_id1 = loaded_id1
                            v_loaded_id2 = loaded_id2
                        End If

                    End If
                Catch ex As Exception
                    ' Any exception, including a failed file read or an address out of range,
                    ' leaves fParamOK False. Entries already stored in Param stay there, but
                    ' fParamLoaded remains False.
                    out = out & "Exception Error" & vbCrLf
                End Try

                'Show And Write to file
                Dim fDisplayLog = True
                Dim s_msg = ""
                s_msg = s_msg & "Load Param: " & .FileName & vbCrLf
                If gModelName <> "" Then s_msg = s_msg & "> Model = " & gModelName & vbCrLf

                If fParamOK Then
                    s_msg = s_msg & "--> OK" + vbCrLf
                Else
                    s_msg = s_msg & "--> Error" + vbCrLf
                End If

                If out <> "" Then
                    ' The raw and parsed trace is written to a text file in My Documents only when
                    ' g_debug_load_param is set; a failed write is ignored.
                    If g_debug_load_param Then
                        Try
                            My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\\CAN-UI-Loaded.txt", out, False)
                        Catch ex As Exception
                        End Try
                    End If
                End If


                If sParamError <> "" Then
                    s_msg = s_msg & "Error:" + vbCrLf
                    s_msg = s_msg + sParamError
                End If

                text_load_param.Text &= s_msg
                MsgBox(s_msg)

            End If
        End With

        ' Runs whether or not the dialog was confirmed, so after a cancel the screen reflects the
        ' cleared state.
        Update_Screen()
    End Sub


    Private Sub chk_Enable_Write_Factory_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Enable_Write_Factory.CheckedChanged
        ' Only refreshes the screen; nothing is sent to the device.
        Update_Screen()
    End Sub

    ''' <summary>
    ''' Addresses here are never loaded from a file, written by the per-address write loop, or
    ''' checked by the verify and read loops. Three entries are the values of LCD_C_Ki, LCD_C_Kd and
    ''' LCD_C_Kc. The handlers write 70, 112, 114, 198 and 248 directly as commands, outside those
    ''' loops.
    ''' </summary>
    Function except_items(addr As Integer) As Boolean
        If addr = 0 Then Return True
        If addr = 6 Then Return True
        If addr = 8 Then Return True
        If addr = 10 Then Return True

        If addr = 12 Then Return True

        If addr = 14 Then Return True
        If addr = 16 Then Return True
        If addr = LCD_C_Ki Then Return True
        If addr = LCD_C_Kd Then Return True
        If addr = LCD_C_Kc Then Return True

        If addr = 24 Then Return True
        If addr = 26 Then Return True
        If addr = 28 Then Return True
        If addr = 30 Then Return True
        If addr = 32 Then Return True
        If addr = 34 Then Return True
        If addr = 36 Then Return True
        If addr = 70 Then Return True

        If addr = 72 Then Return True
        If addr = 110 Then Return True
        If addr = 112 Then Return True
        If addr = 114 Then Return True
        If addr = 146 Then Return True
        If addr = 198 Then Return True
        If addr = 200 Then Return True
        If addr = 202 Then Return True

        If addr = 208 Then Return True
        If addr = 210 Then Return True
        If addr = 212 Then Return True
        If addr = 236 Then Return True
        If addr = 240 Then Return True
        If addr = 242 Then Return True
        If addr = 244 Then Return True
        If addr = 246 Then Return True
        If addr = 248 Then Return True
        If addr = 252 Then Return True
        If addr = 254 Then Return True
        Return False
    End Function


    Public Function get_time_string() As String
        ' Now.ToString follows the current culture's date and time format.
        Return Now.ToString & ": "
    End Function

    Public Sub add_log(ByRef t As TextBox, s As String)
        ' New entries are prepended, so the newest is at the top. Refresh repaints at once because
        ' the handlers keep the UI thread busy with device I/O and sleeps.
        t.Text = get_time_string() & s & vbCrLf & t.Text
        t.Refresh()
    End Sub


    Public Sub Set_Param(A As Integer, D As Integer)
        ' The address is flagged as well as set, so the write loop sends it; without the flag the
        ' value would be ignored.
        Param(A) = D
        fParam(A) = True
    End Sub

    Private Sub btn_Write_Param_Click(sender As Object, e As EventArgs) Handles btn_Write_Param.Click
        ' Reset here and reported in the last log line.
        g_max_read_value = 0

        Dim fWriteFactory As Boolean = False
        ' Factory mode counts only when its checkbox is both visible and checked; the product ID
        ' check below tests the same pair.
        If chk_factory_mode.Visible Then
            If chk_factory_mode.Checked Then
                fWriteFactory = True
            End If
        End If

        'Len Gear
        If chk_Len_Gear.Visible Then
            ' Each visible option group needs a choice; without one the handler stops with a
            ' message before any device traffic. The chosen values are stored only in factory
            ' mode, but a choice is required in every mode.
            If chk_Len_Gear.Checked Then
                Dim out = ""

                If gb_HLS12_mm.Visible Then
                    Dim ok = False
                    If rb_HLS12_mm_30.Checked Then
                        If fWriteFactory Then
                            Set_Param(165, 30)
                            Set_Param(78, LCD_C_Kd)
                        End If
                        ok = True
                    End If

                    If rb_HLS12_mm_50.Checked Then
                        If fWriteFactory Then
                            Set_Param(165, 50)
                            Set_Param(78, 30)
                        End If
                        ok = True
                    End If

                    If rb_HLS12_mm_100.Checked Then
                        If fWriteFactory Then
                            Set_Param(165, 100)
                            Set_Param(78, 50)
                        End If
                        ok = True
                    End If


                    If Not ok Then
                        out = "Legnth"
                    End If

                End If


                If gb_HLS12_gear.Visible Then
                    Dim ok = False
                    If rb_HLS12_gear_50.Checked Then
                        If fWriteFactory Then
                            Set_Param(167, 50)
                            ' Address 167 gets the option's number and address 169 a fixed value
                            ' for each option; Set_Param flags both so the write loop sends them.
                            Set_Param(169, 25408) '~200,   42 CPR + 20:1
                        End If
                        ok = True
                    End If

                    If rb_HLS12_gear_100.Checked Then
                        If fWriteFactory Then
                            Set_Param(167, 100)
                            Set_Param(169, 25390) '~400,  42 CPR + 40:1
                        End If
                        ok = True
                    End If
                    If rb_HLS12_gear_210.Checked Then
                        If fWriteFactory Then
                            Set_Param(167, 210)
                            Set_Param(169, 25377) '~840, 42 CPR + 150:1
                        End If
                        ok = True
                    End If
                    If rb_HLS12_gear_380.Checked Then
                        If fWriteFactory Then
                            Set_Param(167, 380)
                            Set_Param(169, 25363) '~1520,42 CPR + 300:1
                        End If
                        ok = True
                    End If

                    If Not ok Then
                        If out <> "" Then
                            out = out & ", "
                        End If
                        out = out & "Gear Ratio"
                    End If
                End If

                If out <> "" Then
                    MsgBox("HLS12 need product's " + out)
                    Return
                End If
            End If
        End If
        'End Len Gear


        btn_ok.Visible = False
        ' Each change is followed by Refresh so the state is shown before the blocking work
        ' begins.
        btn_ok.Refresh()
        btn_ng.Visible = False
        btn_ng.Refresh()
        btn_run.Visible = True
        btn_run.Refresh()

        btn_Write_Param.Enabled = False
        btn_Write_Param.Refresh()

        txt_log.Text = ""


        'Get Product ID
        Dim fPIDok = False
        Dim fContinue = True
        ' Factory mode skips this check. Otherwise the device's address 116 must be non-zero and
        ' equal the loaded Param(116). A negative read, which this file treats as a read error,
        ' never equals a loaded value because loading stores only 0 to 65535, so it is reported as
        ' a mismatch.
        If chk_factory_mode.Checked And chk_factory_mode.Visible Then
            fPIDok = True
        Else
            add_log(txt_log, "Check Product ID")
            Dim xid0 As Long = Param(116)
            add_log(txt_log, "  LOADED ID = " & xid0.ToString)
            Dim xid As Long = Read_Value(116)
            add_log(txt_log, "  PRODUCT ID = " & xid.ToString)

            If xid = 0 Then
                'Empty ID
                add_log(txt_log, " ---> ID Erased")
                fContinue = False
                MsgBox("PRODUCT ID Erased")
            Else

                'not empty null
                If xid0 = xid Then
                Else
                    'mismatch
                    add_log(txt_log, " ---> ID Mismatched")
                    fContinue = False

                    MsgBox("PRODUCT ID Mismatched")


                End If

            End If
        End If

        ' When the ID check fails, everything down to the end log lines is skipped and the run
        ' button stays shown; the write button is still re-enabled.
        If fContinue Then

            'End PRODUCT ID

            add_log(txt_log, "Write Param: Begin")


            add_log(txt_log, " -> Unlock 1 ")
            ' Unlock codes go to address 114 before any parameter write; the second code is sent
            ' only when chk_lock_level_2 is checked.
            Write_Command(114, &H4E54)

            If chk_lock_level_2.Checked Then
                Write_Command(114, &H7934)
                add_log(txt_log, " -> Unlock 2 ")
            End If


            ' Address 70 is written here and again with 1 after saving; the per-address loop never
            ' sends it.
            Write_Command(70, 512) 'RESET PID for HLS12
            add_log(txt_log, "Write: ")


            ' Marks that no zero value has been captured yet. The check after the loop and both
            ' verifications depend on it staying at or below -999999999 until a read succeeds.
            ZeroValue = -999999999

            'check write first or read product 1 first
            'Write CMD
            Dim fSetZero = False
            Dim fWrite_Done = True
            ' This filter is repeated in both verify loops and partly in the read handler. A
            ' change to which addresses are written must be made in each, or verification will
            ' count addresses that were never sent. 70, 114 and 236 are also in except_items.
            For k = 0 To fParam.Count - 1
                Dim fWrite = True

                If except_items(k) Then fWrite = False
                If k = 114 Then fWrite = False
                If k = 70 Then fWrite = False 'reset PID after load zero
                If k = 236 Then fWrite = False 'set zero
                ' Address 174 is sent only when HLS12 or zero-now is checked. HLS12 takes priority
                ' and sends 0x3000, while zero-now sends 1 in place of the loaded value.
                If k = 174 Then
                    If chk_write_with_zero_now.Checked Or chk_HLS12.Checked Then
                    Else
                        fWrite = False
                    End If
                End If
                ' Under DroneCAN, addresses 0 to 3 are left alone.
                If g_selected_protocol = xProtocol.xDroneCAN Then
                    If k <= 3 Then
                        fWrite = False
                    End If
                End If

                ' Address 116, the product ID compared above, is written only in factory mode.
                If Not fWriteFactory Then
                    If k = 116 Then fWrite = False
                End If


                If fWrite Then
                    If fParam(k) Then
                        Dim value As Integer = Param(k)

                        If k = 174 Then
                            If chk_HLS12.Checked Then
                                add_log(txt_log, "HLS12: Clear Zero")
                                value = &H3000
                                add_log(txt_log, "-> Write Command: " & modFunc.getVstr(value, 0))
                            Else
                                If chk_write_with_zero_now.Checked Then
                                    fSetZero = True
                                    value = 1
                                    add_log(txt_log, "Set Zero Now")
                                Else
                                    'Use Original Value
                                End If
                            End If
                        End If

                        ' For zero-now the write is repeated, with a 500 ms wait, until address
                        ' 174 reads back non-negative. That reading becomes the expected value in
                        ' both verifies. Cancelling the retry prompt is the only other exit.
                        Do ' while(true)
                            add_log(txt_log, "  Write: " & modFunc.getVstr(k, 0) & " " & modFunc.getVstr(value, 0))
                            Write_Command(k, value)

                            If k = 174 And chk_write_with_zero_now.Checked = True And chk_HLS12.Checked = False Then
                                Thread.Sleep(500)
                                Dim Zero = Read_Value(174)
                                If Zero >= 0 Then
                                    ZeroValue = Zero
                                    Exit Do
                                Else
                                    If MsgBox("Set Zero: no response. Retry?", MsgBoxStyle.RetryCancel) = MsgBoxResult.Cancel Then Exit Do
                                    add_log(txt_log, " -> Retry: Write Zero")
                                End If
                            Else
                                Exit Do
                            End If
                        Loop
                    End If
                End If
            Next

            ' The error is only reported; the sequence goes on through saving and verification,
            ' where 174 will then fail.
            If fSetZero Then
                If chk_write_with_zero_now.Checked Then
                    If ZeroValue <= -999999999 Then
                        MsgBox("Set Zero Error")
                    End If
                End If
            End If

            Dim protocol_index As Integer = 0
            ' The combo's index is itself the speed code written to 56, and the protocol index 0,
            ' 1 or 2 goes to 106. Both are sent after the loop, so they replace any file values at
            ' those addresses, and the verify loops expect these indexes instead of Param.
            Dim can_speed = cb_default_speed.SelectedIndex
            Write_Command(56, can_speed)


            'default can mode
            Dim save_protocol As Boolean = True
            Dim can_index = 0 '0 = 11-bit
            If rb_default_can_20b.Checked Then can_index = 1
            If rb_default_dronecan.Checked Then can_index = 2
            protocol_index = can_index
            Write_Command(106, can_index)
            'end


            Write_Command(198, 1)
            add_log(txt_log, "Save")
            Write_Command(112, &HF0F)

            ' Integer division selects product IDs 8000 to 8999; for example 8123 \ 1000 = 8.
            ' These get an extra 1.5 s before the configured g_delay_after_save.
            If Param(116) \ 1000 = 8 Then
                add_log(txt_log, "SR Model: More Wait 1.5 sec")
                Thread.Sleep(1500)
            End If

            Thread.Sleep(g_delay_after_save)
            add_log(txt_log, "Reset")
            ' Reset after saving, then a 500 ms wait before the host changes its own CAN settings.
            Write_Command(70, 1)
            Thread.Sleep(500)

            add_log(txt_log, "Change Mode: ")

            ' The host's protocol and speed controls are set to the defaults just written, and
            ' Update_DPC_CAN_Config applies them, so the reads that follow use the device's new
            ' configuration.
            If rb_default_can_20a.Checked Then rb_protocol_CAN_20A.Checked = True
            If rb_default_can_20b.Checked Then rb_protocol_CAN_20B.Checked = True
            If rb_default_dronecan.Checked Then rb_protocol_DroneCAN.Checked = True

            cb_can_speed.SelectedIndex = cb_default_speed.SelectedIndex

            Update_DPC_CAN_Config()
            'End Save to Flash


            add_log(txt_log, "Read: ")

            Dim echoOK = False
            ' A negative read ends the handler early: NG is shown and the button is re-enabled,
            ' but the end log lines are not written. A non-zero value only logs FAIL, and
            ' verification continues.
            Dim Fval = Read_Value(198) 'Verify
            If Fval >= 0 Then
                If Fval = 0 Then
                    echoOK = True
                    add_log(txt_log, "Echo Check OK")
                Else
                    add_log(txt_log, "Echo Check FAIL")
                End If
            Else
                add_log(txt_log, "Echo Check Timeout")
                btn_run.Visible = False
                btn_ng.Visible = True
                btn_Write_Param.Enabled = True
                Return
            End If


            'user
            add_log(txt_log, "Verify User Values")

            Dim fReadUserOK = True
            Dim fReadFacOK = True

            Dim fVerifyLoad = True
            ' User verification starts as failed. It passes only if every checked address matches
            ' and at least one address was checked; WW-typed addresses count as passed without a
            ' read.
            fReadUserOK = False
            Dim fCheck = 0
            Dim fCheck_OK = 0
            For k = 0 To fParam.Count - 1
                Dim fAnalys = True
                If except_items(k) Then fAnalys = False
                If k = 114 Then fAnalys = False
                If k = 70 Then fAnalys = False 'reset PID after load zero
                If k = 236 Then fAnalys = False 'set zero
                If k = 174 Then
                    If chk_write_with_zero_now.Checked Or chk_HLS12.Checked Then
                    Else
                        fAnalys = False
                    End If
                End If
                If g_selected_protocol = xProtocol.xDroneCAN Then
                    If k <= 3 Then
                        fAnalys = False
                    End If
                End If
                If Not fWriteFactory Then
                    If k = 116 Then fAnalys = False 'user 4
                End If

                If fAnalys Then
                    If fParam(k) Then
                        fCheck = fCheck + 1

                        ' The expected value is Param, except for 56 and 106, which use the
                        ' indexes written above, and 174, which is 0 for HLS12 or the captured
                        ' ZeroValue for zero-now.
                        Dim pavg = Param(k)
                        If k = 56 Then pavg = can_speed
                        If k = 106 Then pavg = protocol_index
                        If k = 174 Then
                            If chk_HLS12.Checked Then
                                pavg = 0 'Zero - 12 bit = 0
                            Else
                                If chk_write_with_zero_now.Checked Then
                                    pavg = ZeroValue
                                End If
                            End If
                        End If

                        Dim fSkipWriteTypeVerifyTemp = False
                        If ParamType(k) = "WW" Then
                            fSkipWriteTypeVerifyTemp = True
                        End If

                        If Not fSkipWriteTypeVerifyTemp Then
                            Dim cid = Read_Value(k)
                            If cid >= 0 Then
                                If pavg = cid Then
                                    add_log(txt_log, "  " & modFunc.getVstr(k, 0) & " -> " & modFunc.getVstr(pavg, 0) & " => OK")
                                    fCheck_OK = fCheck_OK + 1
                                Else
                                    add_log(txt_log, "  " & modFunc.getVstr(k, 0) & " => ERROR: Must be " & modFunc.getVstr(Param(k), 0))
                                End If
                            Else
                                add_log(txt_log, "  " & modFunc.getVstr(k, 0) & " => Read Error")
                            End If
                        Else
                            add_log(txt_log, "  " & modFunc.getVstr(k, 0) & " => Skip Verify")
                            fCheck_OK = fCheck_OK + 1
                        End If

                    End If
                End If
            Next

            add_log(txt_log, "User: Verify = " & fCheck_OK.ToString & "/" & fCheck.ToString)
            If fCheck = fCheck_OK And fCheck > 0 Then
                fReadUserOK = True
            End If


            'factory
            If chk_verify_factory.Visible Then
                ' Factory verification runs only when its checkbox is visible and checked;
                ' otherwise fReadFacOK stays True and the user result alone decides OK or NG. It
                ' first points g_selected_node_id and g_selected_servo_id at the IDs taken from
                ' the loaded file.
                If chk_verify_factory.Checked Then
                    g_selected_node_id = v_loaded_id2
                    g_selected_servo_id = v_loaded_id1

                    add_log(txt_log, "Check Factory Values")
                    fReadFacOK = False
                    Dim fCheckFac = 0
                    Dim fCheckFac_OK = 0

                    For k = 0 To fParam.Count - 1
                        Dim fAnalys = True
                        If except_items(k) Then fAnalys = False
                        If k = 114 Then fAnalys = False
                        If k = 70 Then fAnalys = False 'reset PID after load zero
                        If k = 236 Then fAnalys = False 'set zero
                        If k = 174 Then
                            If chk_write_with_zero_now.Checked Or chk_HLS12.Checked Then
                            Else
                                fAnalys = False
                            End If
                        End If
                        If g_selected_protocol = xProtocol.xDroneCAN Then
                            If k <= 3 Then
                                fAnalys = False
                            End If
                        End If
                        If Not fWriteFactory Then
                            If k = 116 Then fAnalys = False 'user 5
                        End If

                        If fAnalys Then
                            If fParam(k) Then
                                Dim pavg = Param(k)
                                If k = 56 Then pavg = can_speed
                                If k = 106 Then pavg = protocol_index
                                If k = 174 Then
                                    If chk_HLS12.Checked Then
                                        pavg = 0 'Zero - 12 bit = 0
                                    Else
                                        If chk_write_with_zero_now.Checked Then
                                            pavg = ZeroValue
                                        End If
                                    End If
                                End If

                                fCheckFac = fCheckFac + 1
                                'new Report

                                Clear_Comm()
                                ' Each 16-bit value is read as two bytes. The index 24576 + 2k
                                ' (low byte) or 24576 + 2k + 1 (high byte) is written to 248, then
                                ' 248 is read and passed to dec_pz_value with the index's low
                                ' byte. For k = 50 the indexes are 24676 and 24677, with low bytes
                                ' 100 and 101.
                                Dim addr As Int64 = 24576 + k * 2 + 0
                                Write_Command(248, addr)
                                Dim R0 = Read_Value(248)
                                R0 = dec_pz_value(R0, addr And &HFF, 0)

                                addr = 24576 + k * 2 + 1
                                Write_Command(248, addr)
                                Dim R1 = Read_Value(248)
                                R1 = dec_pz_value(R1, addr And &HFF, 0)
                                ' A negative result from either half counts as a read error for
                                ' that address.
                                If R0 >= 0 And R1 >= 0 Then
                                    R0 = R0 And &HFF
                                    R1 = R1 And &HFF

                                    ' The low byte plus the high byte times 256, so R0 = 0x34 and
                                    ' R1 = 0x12 give 0x1234 = 4660.
                                    Dim RV As Integer = R0 + R1 * &H100

                                    If pavg = RV Then
                                        add_log(txt_log, "  " & modFunc.getVstr(k, 0) & " -> " & modFunc.getVstr(RV, 0) & " => OK")
                                        fCheckFac_OK = fCheckFac_OK + 1
                                    Else
                                        add_log(txt_log, "  " & modFunc.getVstr(k, 0) & " -> " & modFunc.getVstr(RV, 0) & " => ERROR: Must be " & modFunc.getVstr(pavg, 0))
                                    End If
                                Else
                                    add_log(txt_log, "  " & modFunc.getVstr(k, 0) & " => Read Error")
                                End If
                            End If
                        End If
                    Next k

                    add_log(txt_log, "Factory: Verify = " & fCheckFac_OK.ToString & "/" & fCheckFac.ToString)
                    If fCheckFac = fCheckFac_OK And fCheckFac > 0 Then
                        fReadFacOK = True
                    End If

                End If
            End If


            btn_run.Visible = False
            ' NG is shown unless both verifications passed.
            If fReadUserOK And fReadFacOK Then
                btn_ok.Visible = True
            Else
                btn_ng.Visible = True
            End If
        End If

        'button
        add_log(txt_log, "Write Param: End")


        add_log(txt_log, "Max Read Count = " & g_max_read_value.ToString)

        btn_Write_Param.Enabled = True
    End Sub


    ''' <summary>
    ''' Only addresses flagged in fParam are read, so a file must be loaded first. Results go to
    ''' Param_User and Param_Factory with their per-address flags, and fParam_Read_User,
    ''' fParam_Read_Factory and fParam_Read_OK report whether each part succeeded.
    ''' </summary>
    Private Sub btn_read_param_Click(sender As Object, e As EventArgs) Handles btn_read_param.Click

        ' Cleared first so that a failed or partial read never leaves an earlier success flag set.
        fParam_Read_User = False
        fParam_Read_Factory = False
        fParam_Read_OK = False


        btn_run.Visible = False
        btn_ok.Visible = False
        btn_ng.Visible = False

        btn_read_param.Enabled = False
        btn_read_param.Refresh()

        txt_log.Text = ""

        'User Config
        add_log(txt_log, "Read User Values")

        For k = 0 To fParam_User.Count - 1
            ' Per-address flags are cleared so that only addresses read in this run are marked.
            fParam_User(k) = False
        Next

        For k = 0 To fParam_Factory.Count - 1
            fParam_Factory(k) = False
        Next

        Dim fVerify_User_OK = True
        Dim fVerify_Factory_OK = True


        Dim fVerifyLoad = True
        fVerify_User_OK = False

        Dim fCheck = 0
        Dim fCheck_OK = 0
        ' Unlike the write handler, this filter skips WW-typed addresses entirely. It has no rules
        ' for 174, for DroneCAN addresses 0 to 3 or for 116, so it may read addresses the write
        ' handler did not send.
        For k = 0 To fParam.Count - 1
            Dim fAnalys = True
            If except_items(k) Then fAnalys = False
            If k = 114 Then fAnalys = False
            If k = 70 Then fAnalys = False 'reset PID after load zero
            If k = 236 Then fAnalys = False 'set zero
            If ParamType(k) = "WW" Then fAnalys = False 'dont read wrong type item user
            If fAnalys Then
                If fParam(k) Then
                    Dim pavg = Param(k)
                    fCheck = fCheck + 1
                    Dim ReadV = Read_Value(k)
                    ' Only non-negative reads are stored; a failed read leaves that address
                    ' unflagged and the count short, so the user part fails.
                    If ReadV >= 0 Then
                        fParam_User(k) = True
                        Param_User(k) = ReadV

                        add_log(txt_log, "  " & modFunc.getVstr(k, 0) & " -> " & modFunc.getVstr(ReadV, 0) & " => OK")
                        fCheck_OK = fCheck_OK + 1

                    Else
                        add_log(txt_log, "  " & modFunc.getVstr(k, 0) & " => Read Error")
                    End If

                End If
            End If
        Next k

        add_log(txt_log, "User: Read = " & fCheck_OK.ToString & "/" & fCheck.ToString)
        If fCheck = fCheck_OK And fCheck > 0 Then
            fVerify_User_OK = True
            fParam_Read_User = True
        End If


        If chk_verify_factory.Visible Then
            If chk_verify_factory.Checked Then
                'Check factory values

                add_log(txt_log, "Read Factory Values")

                ' Uses the same two-byte read through address 248 as factory verification, but
                ' with no WW filter, and it does not change g_selected_node_id or
                ' g_selected_servo_id.
                fVerify_Factory_OK = False
                Dim fCheckFac = 0
                Dim fCheckFac_OK = 0
                For k = 0 To fParam.Count - 1
                    Dim fAnalys = True
                    If except_items(k) Then fAnalys = False
                    If k = 114 Then fAnalys = False
                    If k = 70 Then fAnalys = False 'reset PID after load zero
                    If k = 236 Then fAnalys = False 'set zero
                    If fAnalys Then
                        If fParam(k) Then
                            'These values must be verified
                            Dim pavg = Param(k)
                            fCheckFac = fCheckFac + 1

                            'new report
                            Clear_Comm()
                            Dim addr As Int64
                            addr = 24576 + k * 2 + 0
                            Write_Command(248, addr)
                            Dim R0 = Read_Value(248)
                            R0 = dec_pz_value(R0, addr And &HFF, 0)

                            addr = 24576 + k * 2 + 1
                            Write_Command(248, addr)
                            Dim R1 = Read_Value(248)
                            R1 = dec_pz_value(R1, addr And &HFF, 0)
                            If R0 >= 0 And R1 >= 0 Then
                                R0 = R0 And &HFF
                                R1 = R1 And &HFF

                                ' Combined as the low byte plus the high byte times 256.
                                Dim RV As Integer = R0 + R1 * &H100
                                fParam_Factory(k) = True
                                Param_Factory(k) = RV
                                add_log(txt_log, "  " & modFunc.getVstr(k, 0) & " -> " & modFunc.getVstr(RV, 0))
                                fCheckFac_OK = fCheckFac_OK + 1
                            Else
                                add_log(txt_log, "  " & modFunc.getVstr(k, 0) & " => Read Error")
                            End If

                        End If
                    End If
                Next

                add_log(txt_log, "Factory: Read = " & fCheckFac_OK.ToString & "/" & fCheckFac.ToString)
                If fCheckFac = fCheckFac_OK And fCheckFac > 0 Then
                    fVerify_Factory_OK = True
                    fParam_Read_Factory = True
                End If
            End If
        End If

        btn_run.Visible = False
        ' With factory reading off, fVerify_Factory_OK stays True, so the user result alone sets
        ' fParam_Read_OK.
        If fVerify_User_OK And fVerify_Factory_OK Then
            btn_ok.Visible = True
            fParam_Read_OK = True
        Else
            btn_ng.Visible = True
        End If


        'button
        add_log(txt_log, "Read Param: End")

        btn_read_param.Enabled = True

        ' The screen is refreshed after the result flags are final.
        Update_Screen()
    End Sub


End Class
