''' <summary>
''' Edits a parameter whose value packs two numbers, each 0 to 1023, into one integer through
''' encode_Y2_address and decode_Y2_address. Setup runs first: it stores the ParamDef and unpacks
''' the current value, and the default if there is one, into the spinners and text boxes. Every
''' spinner change re-encodes the pair, and a negative result turns both spinners red and disables
''' Send. Send writes the encoded value with the channel, bus and CAN ID taken from param_window. It
''' then asks that window to refresh the entry at target_index.
''' </summary>
Public Class frmValue2Y

    Public param_list As ParamList
    Public param_window As frmParam
    Public data_def As ParamDef
    Public target_index As Integer = -1

    Sub UpdateScreen()
        Dim ret As Integer

        ' A negative encoding marks the pair as invalid, so Send is enabled only for a
        ' non-negative result.
        ret = encode_Y2_address(num_value_1.Value, num_value_2.Value)
        btn_send.Enabled = (ret >= 0)

    End Sub

    Public Sub Setup(ByRef def As ParamDef)
        Dim addr1 As Integer
        Dim addr2 As Integer

        data_def = def

        txt_name.Text = def.s_name

        If def.f_default Then
            'Setup default field
            addr1 = 0
            addr2 = 0
            decode_Y2_address(addr1, addr2, CInt(def.v_default))
            txt_default_1.Text = addr1.ToString
            txt_default_2.Text = addr2.ToString
            lbl_default_1.Visible = True
            lbl_default_2.Visible = True
            txt_default_1.Visible = True
            txt_default_2.Visible = True
        End If
        btn_default.Enabled = def.f_default

        addr1 = 0
        addr2 = 0
        decode_Y2_address(addr1, addr2, CInt(def.v_value))
        ' The limits are set before Value so that they already apply. A decoded part outside 0 to
        ' 1023 throws, and the empty Catch leaves that spinner at its previous value.
        Try
            num_value_1.Minimum = 0
            num_value_1.Maximum = 1023
            num_value_1.Value = addr1
            num_value_2.Minimum = 0
            num_value_2.Maximum = 1023
            num_value_2.Value = addr2
        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmValue_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' backup is never shown. It only keeps the spinners' original colours so that SetColor can
        ' restore them after an error.
        backup.ForeColor = num_value_1.ForeColor
        backup.BackColor = num_value_1.BackColor
    End Sub

    Private Sub btn_send_Click(sender As Object, e As EventArgs) Handles btn_send.Click
        Dim channel As xProtocol = xProtocol.xCAN20A            'Channel assign by Param Window
        Dim canID As Long = 0                                   'CAN ID assigned by Param Window
        Dim canbus As Integer = 0

        Dim temp_int1 As Long = -1
        Dim temp_int2 As Long = -1
        Dim data_int As Long = -1

        ' get_comm supplies the channel, bus and CAN ID for the write. The initial values above
        ' are used only if it leaves them unchanged.
        param_window.get_comm(channel, canbus, canID)

        temp_int1 = num_value_1.Value
        temp_int2 = num_value_2.Value

        Dim final_int As Integer = encode_Y2_address(temp_int1, temp_int2)
        data_int = final_int


        If data_int >= 0 Then
            'Build CAN Frame
            'Basic Data Type - UINT
            frmMain.Write_Command(data_def.v_addr, data_int, channel, canbus, canID)

        Else
            'Some out of range value returned!
        End If

        ' The refresh is requested even when the encoding was negative and nothing was written.
        param_window.update_index = target_index
        param_window.Start_Update()

        If data_def.f_need_fresh_list Then param_list.f_need_refresh_list = True

    End Sub

    Private Sub btn_default_Click(sender As Object, e As EventArgs) Handles btn_default.Click
        If txt_default_1.Enabled = True Then
            Try
                ' Val returns 0 for text with no leading number. A result past the spinner limits
                ' throws and is ignored.
                num_value_1.Value = Val(txt_default_1.Text)
                num_value_2.Value = Val(txt_default_2.Text)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub btn_close_Click(sender As Object, e As EventArgs) Handles btn_close.Click
        Me.Close()
    End Sub

    Dim backup As New NumericUpDown

    Sub SetColor(ByRef Num As NumericUpDown, ByVal fOK As Boolean)
        If fOK Then
            Num.ForeColor = backup.ForeColor
            Num.BackColor = backup.BackColor
        Else
            Num.ForeColor = Color.White
            Num.BackColor = Color.Red
        End If
    End Sub

    Private Sub num_value_1_ValueChanged(sender As Object, e As EventArgs) Handles num_value_1.ValueChanged
        Dim ret As Integer
        ' Both spinners are recoloured because validity belongs to the pair, not to either value
        ' alone.
        ret = encode_Y2_address(num_value_1.Value, num_value_2.Value)
        SetColor(num_value_1, ret >= 0)
        SetColor(num_value_2, ret >= 0)
        UpdateScreen()
    End Sub

    Private Sub num_value_2_ValueChanged(sender As Object, e As EventArgs) Handles num_value_2.ValueChanged
        Dim ret As Integer
        ret = encode_Y2_address(num_value_1.Value, num_value_2.Value)
        SetColor(num_value_1, ret >= 0)
        SetColor(num_value_2, ret >= 0)
        UpdateScreen()
    End Sub
End Class
