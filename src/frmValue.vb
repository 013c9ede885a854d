''' <summary>
''' Edits one parameter value and writes it to a device over the link chosen in the parent parameter
''' window. Setup loads a definition into the form and shows either a list of named choices or a
''' numeric box. The send button reads the entry and merges it into a bit field spread over one or
''' two 16-bit registers, using frmMain's read and write calls. It then asks the parent window to
''' refresh the row at target_index. Setup must run before send, because send relies on data_def,
''' fENUM, param_window and param_list being set.
''' </summary>
Public Class frmValue

    Public param_list As modCANprotocol.ParamList
    Public param_window As frmParam
    Public data_def As modCANprotocol.ParamDef
    Public target_index As Integer = -1
    ''' <summary>
    ''' Set by Setup; decides whether send and default use the combo box or the numeric box.
    ''' </summary>
    Dim fENUM As Boolean = False
    Public Sub Setup(ByRef def As modCANprotocol.ParamDef)

        data_def = def

        txt_name.Text = def.s_name

        If def.f_default Then txt_default.Text = def.v_default.ToString
        btn_default.Enabled = def.f_default
        txt_default.Enabled = def.f_default


        txt_min.Text = def.v_min.ToString
        txt_max.Text = def.v_max.ToString


        fENUM = False

        If def.c_array > 0 And def.s_array IsNot Nothing Then
            ' Named choices are used only when each value in range has exactly one name, e.g.
            ' v_min 0, v_max 3, c_array 4 with four names.
            If def.s_array.Count = def.c_array And (def.v_max - def.v_min) + 1 = def.c_array Then
                fENUM = True
            End If
        End If


        If fENUM Then
            cb_value.Items.Clear()
            For a As Integer = 0 To def.c_array - 1
                cb_value.Items.Add(def.s_array(a))
            Next

            Try       'select value to match setting
                ' v_value minus v_min is used as the item index; an index outside the list throws and
                ' shows ERROR.
                cb_value.Text = cb_value.Items(CInt(def.v_value - def.v_min))
            Catch ex As Exception
                cb_value.Text = "ERROR"
            End Try


            cb_value.Visible = True
            num_value.Visible = False
        Else
            cb_value.Visible = False
            num_value.Visible = True

            ' These assignments throw if the value is outside the limits or the minimum exceeds
            ' the maximum; the error is ignored and the box keeps its earlier settings.
            Try
                num_value.Minimum = def.v_min
                num_value.Maximum = def.v_max
                num_value.Value = def.v_value
            Catch ex As Exception
            End Try


        End If

    End Sub

    Private Sub frmValue_Load(sender As Object, e As EventArgs) Handles MyBase.Load


    End Sub


    Private Sub btn_send_Click(sender As Object, e As EventArgs) Handles btn_send.Click

        Dim comm As xProtocol = xProtocol.xCAN20A
        Dim serial As Long = 0
        Dim node_ID As Integer = 0
        param_window.get_comm(comm, node_ID, serial)

        Dim value As Long = -1

        If fENUM Then       'read from combo box
            ' Turns the list position back into a value, so index 0 gives v_min.
            value = cb_value.SelectedIndex + data_def.v_min

        Else                    'read from box
            value = num_value.Value

        End If

        ' A negative entry is wrapped by adding max_value until it is non-negative, e.g. with
        ' v_bits 8, -3 becomes 253.
        Dim max_value As Long = SHL(1, data_def.v_bits)

        While value < 0
            value = value + max_value
        End While

        Dim Read_Value As Long = -1
        Dim dolive As Boolean = True
        ' No pre-read is needed when the field fills the whole register: 32 bits at bit 0 with a
        ' high address, or 16 bits at bit 0 without one. Otherwise the current value is read so
        ' the other bits survive.
        If data_def.f_addr_H Then
            If data_def.v_bit = 0 And data_def.v_bits = 32 Then
                dolive = False
            End If
        Else
            If data_def.v_bit = 0 And data_def.v_bits = 16 Then
                dolive = False
            End If

        End If

        If dolive Then      'need to preread data or create data if in 16 bit mode
            If data_def.f_addr_H Then
                Dim v1 As Long = frmMain.Read_Value(data_def.v_addr, comm, node_ID, serial)
                Dim v2 As Long = frmMain.Read_Value(data_def.v_addr_H, comm, node_ID, serial)
                If v1 >= 0 And v2 >= 0 Then
                    ' Combines the low and high words; if either read is negative, Read_Value
                    ' stays -1 and nothing is written.
                    Read_Value = v1 + (v2 * &H10000)

                End If
            Else                'find data
                Dim v1 As Long = frmMain.Read_Value(data_def.v_addr, comm, node_ID, serial)
                If v1 >= 0 Then
                    Read_Value = v1
                End If

            End If

        Else            'data is already here
            Read_Value = value
        End If


        If Read_Value >= 0 Then
            ' Example: v_bits 4 and v_bit 8 give mask &HF00, which clears those bits before the
            ' shifted value is OR'd in.
            Dim mask1 As Long = (SHL(1, data_def.v_bits) - 1)
            mask1 = SHL(mask1, data_def.v_bit)
            Read_Value = Read_Value And Not mask1           'clear
            Read_Value = Read_Value Or SHL(value, data_def.v_bit)

        End If

        If Read_Value >= 0 Then     ' write data out 
            ' Splits the value into a low and a high 16-bit word; the high word is written before
            ' the low one.
            If data_def.f_addr_H Then
                Dim a As Long = Read_Value And &HFFFF
                Dim b As Long = Read_Value \ &H10000

                frmMain.Write_Command(data_def.v_addr_H, b, comm, node_ID, serial)
                frmMain.Write_Command(data_def.v_addr, a, comm, node_ID, serial)
            Else            'find data
                frmMain.Write_Command(data_def.v_addr, Read_Value, comm, node_ID, serial)
            End If
        End If

        ' Makes the parent window re-read this parameter's row.
        param_window.update_index = target_index
        param_window.Start_Update()

        If data_def.f_need_fresh_list Then
            param_list.f_need_refresh_list = True
        End If


    End Sub

    Private Sub btn_default_Click(sender As Object, e As EventArgs) Handles btn_default.Click
        If txt_default.Enabled = True Then
            Try
                If fENUM Then
                    ' Val takes the leading number of the text; an index outside the list throws,
                    ' and the error is ignored.
                    cb_value.SelectedIndex = CInt(Val(txt_default.Text) - data_def.v_min)
                Else
                    num_value.Value = Val(txt_default.Text)
                End If
            Catch ex As Exception
            End Try

        End If
    End Sub

    Private Sub btn_close_Click(sender As Object, e As EventArgs) Handles btn_close.Click
        Me.Close()
    End Sub
End Class
