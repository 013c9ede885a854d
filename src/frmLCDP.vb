''' <summary>
''' Edits a set of controller parameters held in numeric controls, including a 16-bit config word
''' (num_config) that is mirrored bit by bit in sixteen checkboxes. Values can be loaded from a
''' comma-separated "key, value" text file, and the current values are packed into a little-endian
''' byte array and passed to frmMain.SendLCDP_ALL. num_config is the single source for the config
''' bits: setconfig writes a bit into it and then refreshes the matching checkbox. The f_check flag
''' keeps those refreshes from firing the checkbox handlers back into setconfig.
''' </summary>
Public Class frmLCDP

    ''' <summary>
    ''' True normally; setconfigselections clears it while it sets Checked itself, so the
    ''' CheckedChanged handlers ignore those changes.
    ''' </summary>
    Dim f_check As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Sets or clears one bit of num_config; any nonzero v sets it. Bit numbers outside 0..15 are
    ''' ignored. Example: config 5 (binary 101), ibit 1, v 1 gives 5 And Not 2 = 5, then 5 Or 2 = 7.
    ''' </summary>
    Public Sub setconfig(ByVal ibit As Integer, ByVal v As Integer)
        If (ibit >= 0 And ibit <= 15) Then
            ' Clears the target bit first so that the Or below can only leave it as 0 or 1.
            Dim d As UInt16 = Convert.ToUInt16(num_config.Value) : d = d And Not (1 << ibit)
            Dim bb As Integer = 1 : If v = 0 Then bb = 0
            d = d Or (bb << ibit)
            num_config.Value = d
            ' Refreshes only the checkbox for this bit, not all sixteen.
            setconfigselections(ibit)
        End If
    End Sub

    ''' <summary>
    ''' Maps a file key to its bit number; an unknown key leaves ibit at -1, so nothing changes.
    ''' </summary>
    Public Sub setconfig(ByVal key As String, ByVal v As Integer)
        Dim ibit As Integer = -1
        Select Case key
            Case "b_reverse" : ibit = 0
            Case "b_clear_integral_in_deadband" : ibit = 1
            Case "b_output_zero_in_deadband" : ibit = 2
            Case "b_side_func" : ibit = 3
        End Select
        If ibit >= 0 And ibit <= 15 Then
            setconfig(ibit, v)
        End If
    End Sub

    Public Sub setconfigselections(ByVal ibit As Integer)
        ' Array index must equal bit number, so the order of these assignments matters.
        Dim cb(15) As CheckBox : Dim ic As Integer = 0
        cb(ic) = chk_config_b0_reverse : ic += 1
        cb(ic) = chk_config_b1_clear_integral_in_deadband : ic += 1
        cb(ic) = chk_config_b2_output_zero_in_deadband : ic += 1
        cb(ic) = chk_config_b3_side_func : ic += 1
        cb(ic) = chk_config_b4 : ic += 1
        cb(ic) = chk_config_b5 : ic += 1
        cb(ic) = chk_config_b6 : ic += 1
        cb(ic) = chk_config_b7 : ic += 1
        cb(ic) = chk_config_b8 : ic += 1
        cb(ic) = chk_config_b9 : ic += 1
        cb(ic) = chk_config_b10 : ic += 1
        cb(ic) = chk_config_b11 : ic += 1
        cb(ic) = chk_config_b12 : ic += 1
        cb(ic) = chk_config_b13 : ic += 1
        cb(ic) = chk_config_b14 : ic += 1
        cb(ic) = chk_config_b15 : ic += 1

        ' Convert.ToUInt16 throws if num_config holds a value outside 0..65535.
        Dim vv As UInt16 = Convert.ToUInt16(num_config.Value)

        f_check = False
        Dim bb As UInt16
        For i = 0 To 15
            ' ibit -1 refreshes all sixteen boxes; otherwise only the box at index ibit.
            If ibit = -1 Or ibit = i Then
                ' Example: vv 5, i 2 gives (5 >> 2) And 1 = 1, so box 2 is checked.
                bb = (vv >> (i And 15)) And 1
                cb(i).Checked = bb = 1
            End If
        Next
        f_check = True
    End Sub

    ''' <summary>
    ''' Parses text that is split on CRLF only, one "key, value" per line, skipping blank lines.
    ''' Problems are collected in ErrS instead of stopping the load. Lines apply in file order, so a
    ''' later b_* line overrides the same bit set by an earlier config line. Always returns True.
    ''' </summary>
    Public Function load_p_file(ByVal txt As String) As Boolean
        Dim ErrS As String = ""
        Dim lnes() As String = Split(txt, vbCrLf)
        Dim sFormat As String = ""
        For iline As Integer = 0 To lnes.Count() - 1
            Dim fgood As Boolean = True
            Dim w() As String
            Dim k As String = ""
            Dim value As Integer = 0
            Dim a As String = lnes(iline).Trim()
            If a <> "" Then
                Try
                    w = Split(lnes(iline), ",")
                Catch ex As Exception
                    ErrS = ErrS & "ERROR: {" & lnes(iline) & "}" & vbCrLf : fgood = False
                End Try
                Try
                    k = w(0).Trim()
                Catch ex As Exception
                    ErrS = ErrS & "ERROR: key[" & k & "] {" & lnes(iline) & "}"
                End Try
                ' END only appends a summary to ErrS; parsing continues with any lines after it.
                If k = "END" Then
                    ErrS = ErrS & "Format : " & sFormat & vbCrLf
                    ErrS = ErrS & "Model : " & num_model.Value.ToString() & vbCrLf
                    ErrS = ErrS & "END" & vbCrLf
                ElseIf k = "FORMAT" Then
                    Try
                        sFormat = w(1).Trim()
                    Catch ex As Exception
                        ErrS = ErrS & "ERROR: FORMAT: " & a & vbCrLf
                    End Try
                Else
                    Try
                        ' Val reads the leading number of the field and gives 0 for non-numeric
                        ' text. A line with no comma has no w(1), so it lands in the Catch and is
                        ' skipped.
                        value = Val(w(1).Trim())
                    Catch ex As Exception
                        ErrS = ErrS & "ERROR: value [" & value.ToString() & "] {" & lnes(iline) & "}" & vbCrLf
                        fgood = False
                    End Try
                    If fgood = True Then
                        ' A NumericUpDown throws when given a value outside its Minimum..Maximum;
                        ' that is reported as RANGE and the control keeps its old value. Keys not
                        ' listed below are ignored silently.
                        Try
                            Select Case (k)
                                Case "model" : num_model.Value = value
                                ' Sets the whole word at once, then resyncs every checkbox because
                                ' many bits may have changed.
                                Case "config" : num_config.Value = value : setconfigselections(-1)
                                Case "b_reverse" : setconfig(k, value)
                                Case "b_clear_integral_in_deadband" : setconfig(k, value)
                                Case "b_output_zero_in_deadband" : setconfig(k, value)
                                Case "b_side_func" : setconfig(k, value)
                                Case "deadband" : num_deadband.Value = value
                                Case "mid" : num_mid.Value = value
                                Case "min" : num_min.Value = value
                                Case "max" : num_max.Value = value
                                Case "pwm_min" : num_pwm_min.Value = value
                                Case "power_zone" : num_power_zone.Value = value
                                Case "kp" : num_p_gain.Value = value
                                Case "ki" : num_i_gain.Value = value
                                Case "kd" : num_d_gain.Value = value
                                Case "kc" : num_c_gain.Value = value
                                Case "imax" : num_i_max.Value = value
                            End Select
                        Catch ex As Exception
                            ErrS = ErrS & "RANGE: value [" & value.ToString() & "] {" & lnes(iline) & "}" & vbCrLf
                            fgood = False
                        End Try
                    End If
                End If
            End If
        Next
        ' Shown after every load, even when ErrS only holds the END summary or is empty.
        MsgBox("LoadP: " & ErrS)
        Return True
    End Function

    Private Sub btn_load_p_file_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_load_p_file.Click
        Dim o As OpenFileDialog = openfile_load_p_file
        o.FileName = "*.txt" : o.Title = "Select LCD P File"
        o.Filter = "pFile | lcd_p*.txt | ALL | *.*"
        o.ValidateNames = True
        Dim sDir As String = ""
        If (o.ShowDialog() = DialogResult.OK) Then
            Dim fAdded As Boolean = False
            Dim vf As String : vf = My.Computer.FileSystem.ReadAllText(o.FileName)
            ' The returned flag is not used afterwards.
            fAdded = load_p_file(vf)
        End If : o = Nothing
    End Sub

    Private Sub frmLCDP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' The bit number comes from the checkbox's Tag, not from the handler name, so each Tag must
    ''' hold its bit number as text.
    ''' </summary>
    Private Sub chk_config_b0_reverse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_config_b0_reverse.CheckedChanged
        Dim cb As CheckBox = sender
        ' Skips changes made by setconfigselections, which would otherwise write the same bit
        ' back.
        If f_check = True Then
            Dim ibit As Integer = Val(cb.Tag)
            Dim v As Integer = If(cb.Checked = True, 1, 0)
            setconfig(ibit, v)
        End If
    End Sub

    Private Sub chk_config_b1_clear_integral_in_deadband_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_config_b1_clear_integral_in_deadband.CheckedChanged
        Dim cb As CheckBox = sender
        If f_check = True Then
            Dim ibit As Integer = Val(cb.Tag)
            Dim v As Integer = If(cb.Checked = True, 1, 0)
            setconfig(ibit, v)
        End If
    End Sub

    Private Sub chk_config_b2_output_zero_in_deadband_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_config_b2_output_zero_in_deadband.CheckedChanged
        Dim cb As CheckBox = sender
        If f_check = True Then
            Dim ibit As Integer = Val(cb.Tag)
            Dim v As Integer = If(cb.Checked = True, 1, 0)
            setconfig(ibit, v)
        End If
    End Sub

    Private Sub chk_config_b3_side_func_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_config_b3_side_func.CheckedChanged
        Dim cb As CheckBox = sender
        If f_check = True Then
            Dim ibit As Integer = Val(cb.Tag)
            Dim v As Integer = If(cb.Checked = True, 1, 0)
            setconfig(ibit, v)
        End If
    End Sub

    ''' <summary>
    ''' One handler serves bits 4 to 15; each box's Tag tells which bit it is.
    ''' </summary>
    Private Sub chk_config_b4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_config_b4.CheckedChanged, chk_config_b5.CheckedChanged, chk_config_b6.CheckedChanged, chk_config_b7.CheckedChanged, chk_config_b8.CheckedChanged, chk_config_b9.CheckedChanged, chk_config_b10.CheckedChanged, chk_config_b11.CheckedChanged, chk_config_b12.CheckedChanged, chk_config_b13.CheckedChanged, chk_config_b14.CheckedChanged, chk_config_b15.CheckedChanged
        Dim cb As CheckBox = sender
        If f_check = True Then
            Dim ibit As Integer = Val(cb.Tag)
            Dim v As Integer = If(cb.Checked = True, 1, 0)
            setconfig(ibit, v)
        End If
    End Sub

    ''' <summary>
    ''' Returns byte i of V, counting from the low byte. Example: V &amp;H1234, i 1 gives &amp;H12.
    ''' Negative control values cannot convert to UInt32 and throw.
    ''' </summary>
    Private Function B(ByVal V As UInt32, ByVal i As Integer) As Byte
        Return (V >> (8 * i)) And &HFF
    End Function

    Private Sub btn_send_p_param_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_send_p_param.Click
        ' Allocated large and trimmed after packing. The layout is fixed, low byte first: model 4
        ' bytes, config 2, deadband 1, mid 2, min 2, max 2, pwm_min 1, power_zone 2, then kp, ki,
        ' kd, kc and imax at 2 each.
        LCDP_Data = New Byte(1024) {} : Dim ib As Integer = 0
        LCDP_Data(ib) = B(num_model.Value, 0) : ib += 1
        LCDP_Data(ib) = B(num_model.Value, 1) : ib += 1
        LCDP_Data(ib) = B(num_model.Value, 2) : ib += 1
        LCDP_Data(ib) = B(num_model.Value, 3) : ib += 1
        LCDP_Data(ib) = B(num_config.Value, 0) : ib += 1
        LCDP_Data(ib) = B(num_config.Value, 1) : ib += 1
        ' Only the low byte is sent, so a deadband above 255 arrives truncated; pwm_min below
        ' works the same way.
        LCDP_Data(ib) = B(num_deadband.Value, 0) : ib += 1
        LCDP_Data(ib) = B(num_mid.Value, 0) : ib += 1
        LCDP_Data(ib) = B(num_mid.Value, 1) : ib += 1
        LCDP_Data(ib) = B(num_min.Value, 0) : ib += 1
        LCDP_Data(ib) = B(num_min.Value, 1) : ib += 1
        LCDP_Data(ib) = B(num_max.Value, 0) : ib += 1
        LCDP_Data(ib) = B(num_max.Value, 1) : ib += 1
        LCDP_Data(ib) = B(num_pwm_min.Value, 0) : ib += 1
        LCDP_Data(ib) = B(num_power_zone.Value, 0) : ib += 1
        LCDP_Data(ib) = B(num_power_zone.Value, 1) : ib += 1
        LCDP_Data(ib) = B(num_p_gain.Value, 0) : ib += 1
        LCDP_Data(ib) = B(num_p_gain.Value, 1) : ib += 1
        LCDP_Data(ib) = B(num_i_gain.Value, 0) : ib += 1
        LCDP_Data(ib) = B(num_i_gain.Value, 1) : ib += 1
        LCDP_Data(ib) = B(num_d_gain.Value, 0) : ib += 1
        LCDP_Data(ib) = B(num_d_gain.Value, 1) : ib += 1
        LCDP_Data(ib) = B(num_c_gain.Value, 0) : ib += 1
        LCDP_Data(ib) = B(num_c_gain.Value, 1) : ib += 1
        LCDP_Data(ib) = B(num_i_max.Value, 0) : ib += 1
        LCDP_Data(ib) = B(num_i_max.Value, 1) : ib += 1
        ' Shrinks the buffer to the 26 bytes actually written, keeping their contents.
        ReDim Preserve LCDP_Data(0 To ib - 1)
        Dim str As String = ""
        For ib = 0 To LCDP_Data.Count - 1
            str = str & "D[" & ib.ToString() & "] = " & LCDP_Data(ib).ToString() & vbCrLf
        Next
        Dim Q As Boolean = False
        ' Hands the packed bytes to the main form, which does the sending.
        frmMain.SendLCDP_ALL(LCDP_Data, False)
    End Sub

    Private Sub btn_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_close.Click
        Me.Close()
    End Sub
End Class
