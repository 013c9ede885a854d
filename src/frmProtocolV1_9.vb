''' <summary>
''' A form that builds and sends one CAN message carrying a list of addresses. The message targets
''' either two numeric IDs or a UID typed as text. Check_Many_Data_Box parses the data text box into
''' the shared z_addr, z_value and zf_values arrays and sets count_values. btn_send_Click reruns
''' that parse before reading those fields, so the message matches the current text. The radio
''' buttons pick the addressing form and a mode, and UpdateScreen shows only the inputs that the
''' chosen addressing uses.
''' </summary>
Public Class frmProtocolV1_9

    ''' <summary>
    ''' Parallel arrays with indexes 0 to 100, where index i of each describes the same parsed item.
    ''' </summary>
    Private z_addr(100) As Integer
    Private z_value(100) As Integer
    Private zf_values(100) As Boolean
    Private zf_value As Boolean
    ''' <summary>
    ''' Item count from the last parse, which can be negative after a conversion error.
    ''' </summary>
    Private count_values As Integer = 0

    Private g_need_value As Boolean = False

    Public Sub UpdateScreen()
        ' Each input group follows its own radio button, so if neither button is checked both
        ' groups are hidden.
        Dim flag_ID As Boolean = rb_ID.Checked
        Dim flag_UID As Boolean = rb_UID.Checked

        Me.num_id1.Visible = flag_ID
        Me.num_id2.Visible = flag_ID
        Me.lbl_id1.Visible = flag_ID
        Me.lbl_id2.Visible = flag_ID

        Me.text_uid.Visible = flag_UID
        Me.text_uid_parsed.Visible = flag_UID
        Me.lbl_uuid_text.Visible = flag_UID
        Me.lbl_uuid_parsed.Visible = flag_UID
    End Sub

    Private Sub frmProtocolV1_9_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UpdateScreen()
    End Sub

    Private Sub rb_ID_CheckedChanged(sender As Object, e As EventArgs) Handles rb_ID.CheckedChanged
        UpdateScreen()
    End Sub

    Private Sub rb_UID_CheckedChanged(sender As Object, e As EventArgs) Handles rb_UID.CheckedChanged
        UpdateScreen()
    End Sub


    Private Sub btn_send_Click(sender As Object, e As EventArgs) Handles btn_send.Click
        'get the parameters...

        Check_Many_Data_Box()

        ' The UID is parsed even in ID mode, but only the UID branch uses it.
        Dim uid() As Byte = get_uuid_from_text_input(text_uid.Text)
        Dim id2 As Long = CLng(num_id2.Value)
        Dim id1 As Long = CLng(num_id1.Value)
        ' Mode stays 0 unless a button is checked, and a later check overrides an earlier one.
        Dim mode As Integer = 0
        If (rb_R_mode_0.Checked) Then mode = 0
        If (rb_R_mode_1.Checked) Then mode = 1
        If (rb_R_mode_2.Checked) Then mode = 2
        If (rb_R_mode_3.Checked) Then mode = 3

        Dim count As Integer = count_values
        ' Caps the count, so 20 parsed addresses send only the first 15.
        If (count > 15) Then
            count = 15
        End If

        Dim N1 As Integer = get_N1_from_Mode(mode)
        Dim msg_out As CanMsgC = New CanMsgC()
        Dim fOK As Boolean = False


        If (Me.rb_ID.Checked) Then
            Dim data() As Byte = Get_ZZTr_V1_9(id2, id1, z_addr, count, CByte(N1))
            msg_out.CAN_DATA = data
            msg_out.CAN_LEN = data.Length
            fOK = True
        End If


        If (Me.rb_UID.Checked) Then

            ' A UID that fails to parse leaves fOK False, so nothing is sent.
            If (uid Is Nothing) Then
                'ERROR Bad UUID
            Else
                Dim data() As Byte = Get_ZZTr_V1_9(uid, z_addr, count, CByte(N1))
                msg_out.CAN_DATA = data
                msg_out.CAN_LEN = data.Length
                fOK = True
            End If

        End If

        If fOK Then

            ' With the box checked the ID is the selected node ID plus 4 (node 10 gives 14),
            ' marked extended only under CAN 2.0B; otherwise it is fixed at 2046.
            If (Me.chk_CAN_ID_p_4.Checked) Then
                msg_out.SetID(CULng(g_selected_node_id + 4L))
                If (g_selected_protocol = xProtocol.xCAN20B) Then
                    msg_out.SetB(True)
                End If
            Else
                msg_out.SetID(2046UL)
            End If

            msg_out.fLong = True
            'done!
            Test_CAN_Message(msg_out, g_protocol_auto_test)
        End If

    End Sub

    Public Sub Check_Many_Data_Box()

        ' Fresh arrays stop entries from a longer earlier parse from lingering past the new count.
        z_addr = New Integer(100) {}
        z_value = New Integer(100) {}
        zf_values = New Boolean(100) {}

        Dim cnt As Integer = get_addr_and_values(text_many_data.Text, z_addr, z_value, zf_values, zf_value, Me.g_need_value)
        'zf_value is set to whether everything is OK
        'zf_values(xx) is set to whether that particular item's value is OK
        Dim text As String = "???"
        If cnt > 0 Then
            text = ""
            For i As Integer = 0 To cnt - 1
                ' When values are not required, every address is listed; when they are, only items
                ' with a valid value are listed, as "addr=value".
                If (Me.g_need_value And zf_values(i)) Or (Me.g_need_value = False) Then
                    If text <> "" Then text = text & ","
                    text = text & z_addr(i).ToString()
                    If Me.g_need_value Then
                        If zf_values(i) Then
                            text = text & "=" & z_value(i).ToString()
                        End If
                    End If
                End If
            Next i
        End If
        ' The zf_value flag covers the whole parse, and when it is false a value-error note is
        ' appended.
        If zf_value Then
            'OK nothing to do here!
        Else
            'data error, the user probably entered something invalid like a word without a value
            text = text & " [값 오류 있음]"
        End If

        ' These replace the summary and any error note, so an empty parse shows "No Data >>
        ' Count=0".
        If cnt = 0 Then text = "No Data"
        If cnt < 0 Then text = "Convert Error"

        text = text & " >> Count=" & cnt.ToString()
        ' btn_send_Click reads this count after calling this method.
        count_values = cnt

        text_parsed_many_data.Text = text
    End Sub

    Private Sub text_many_data_TextChanged(sender As Object, e As EventArgs) Handles text_many_data.TextChanged

        Check_Many_Data_Box()

    End Sub

    Private Sub text_uid_TextChanged(sender As Object, e As EventArgs) Handles text_uid.TextChanged

        ' Gives a live preview of the parsed UID, and shows "<ERROR>" when parsing returns
        ' Nothing.
        Dim uid() As Byte = get_uuid_from_text_input(text_uid.Text)
        If uid Is Nothing Then
            text_uid_parsed.Text = "<ERROR>"
        Else
            text_uid_parsed.Text = CStr(get_string_from_byte_arrayA(uid))
        End If

    End Sub
End Class
