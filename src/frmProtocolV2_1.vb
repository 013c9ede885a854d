' Builds a CAN message that reads or writes up to 15 address/value rows on a node addressed either
' by two numeric IDs or by a UID typed as text, and passes it to the protocol test routine. On
' Load, UpdateScreen shows the addressing controls for the chosen mode and timer_first is started.
' The timer's first tick fills the five row arrays from the designer controls and sets fWork,
' after which each checkbox enables or disables its row. The Read and Write buttons both call
' Proc_V2_1, which packs the checked rows, gets the payload from modCANprotocol2.Get_ZbXX_V2_1,
' picks the CAN ID and sends it on.
Option Strict Off
Option Explicit On

Imports CANservo_UI.modCAN
Imports CANservo_UI.modFunc
Imports CANservo_UI.modCANprotocol
Imports CANservo_UI.modCANprotocol2

Public Class frmProtocolV2_1
    ''' <summary>
    ''' Shows the two numeric ID fields or the four UID text controls, depending on which radio
    ''' button is checked. If neither button is checked, both groups are hidden.
    ''' </summary>
    Public Sub UpdateScreen()

        Dim fID As Boolean
        Dim fUID As Boolean

        fID = rb_ID.Checked
        fUID = rb_UID.Checked

        num_id1.Visible = fID
        num_id2.Visible = fID
        lbl_id1.Visible = fID
        lbl_id2.Visible = fID

        text_uid.Visible = fUID
        text_uid_parsed.Visible = fUID
        lbl_uuid_text.Visible = fUID
        lbl_uuid_parsed.Visible = fUID

    End Sub
    ''' <summary>
    ''' The row arrays are not filled here but on timer_first's first tick, which runs after Load
    ''' has returned.
    ''' </summary>
    Private Sub frmProtocolV1_9_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UpdateScreen()
        timer_first.Enabled = True

    End Sub

    Private Sub rb_ID_CheckedChanged(sender As Object, e As EventArgs) Handles rb_ID.CheckedChanged
        UpdateScreen()
    End Sub

    Private Sub rb_UID_CheckedChanged(sender As Object, e As EventArgs) Handles rb_UID.CheckedChanged
        UpdateScreen()
    End Sub

    ''' <summary>
    ''' These are parallel arrays of 15 entries (indices 0 to 14), one per row. Index i holds the
    ''' designer controls numbered i+1, so chk_data_1 is at index 0.
    ''' </summary>
    Dim checkbox(14) As CheckBox
    Dim num_addr(14) As NumericUpDown
    Dim num_data(14) As NumericUpDown
    Dim num_bit(14) As NumericUpDown
    Dim num_bits(14) As NumericUpDown

    Dim z_addr(100) As Integer
    Dim z_value(100) As Integer
    Dim zf_values(100) As Boolean
    Dim zf_value As Boolean
    Dim count_values As Integer = 0

    Dim g_need_value As Boolean = False

    ''' <summary>
    ''' fWrite is True from btn_write and False from btn_read. It is passed straight to
    ''' Get_ZbXX_V2_1, which is the only place the two paths differ here.
    ''' </summary>
    Sub Proc_V2_1(fWrite As Boolean)

        Dim tuuid() As Byte

        ' This may be Nothing when the text does not parse, as text_uid_TextChanged shows. It is
        ' passed on as is, even when ID mode is selected.
        tuuid = modFunc.get_uuid_from_text_input(text_uid.Text)

        Dim tid2 As Int64
        Dim tid1 As Int64

        tid2 = num_id2.Value
        tid1 = num_id1.Value

        Dim nmode As Integer = 0

        ' Each check overwrites nmode, so the last checked button in this order wins. If none is
        ' checked, nmode stays 0.
        If rb_R_mode_0.Checked Then nmode = 0
        If rb_R_mode_1.Checked Then nmode = 1
        If rb_R_mode_2.Checked Then nmode = 2
        If rb_R_mode_3.Checked Then nmode = 3

        Dim n1 As Integer = get_N1_from_Mode(nmode)

        Dim cmsg As New CanMsgC
        Dim arr_taddr(14), arr_tvalue(14), arr_tbit(14), arr_tbits(14) As Integer
        Dim n As Integer = 0
        Dim index As Integer
        ' Checked rows are packed to the front of the arrays. For example, if only rows 2 and 5
        ' are checked, entry 0 takes row 2's values, entry 1 takes row 5's, and n ends at 2. Later
        ' entries stay 0, so n tells the builder how many entries are valid.
        For index = 0 To 14
            If checkbox(index).Checked Then
                arr_taddr(n) = num_addr(index).Value
                arr_tvalue(n) = num_data(index).Value
                arr_tbit(n) = num_bit(index).Value
                arr_tbits(n) = num_bits(index).Value
                n = n + 1
            End If

        Next

        ' Both flags are read at send time, so the current UI state decides how the message is
        ' addressed.
        Dim fUID As Boolean = rb_UID.Checked
        Dim fX As Boolean = chk_x_mode.Checked

        Dim tba() As Byte = modCANprotocol2.Get_ZbXX_V2_1(tuuid, tid2, tid1, fUID, n, n1, fWrite, fX, arr_taddr, arr_tvalue, arr_tbit, arr_tbits)

        ' The length comes from the returned array, so the payload size is set entirely by
        ' Get_ZbXX_V2_1.
        cmsg.CAN_DATA = tba
        cmsg.CAN_LEN = tba.Length

        ' With this box checked, the ID is the selected node ID plus 4; for example, node 10 gives
        ' ID 14. SetB(True) is called only when the selected protocol is xCAN20B. Without the box,
        ' the fixed ID 2046 is used.
        If chk_CAN_ID_p_4.Checked Then
            cmsg.SetID(modCANprotocol.g_selected_node_id + 4)
            If modCANprotocol.g_selected_protocol = modCANprotocol.xProtocol.xCAN20B Then cmsg.SetB(True)
        Else
            cmsg.SetID(2046)
        End If
        cmsg.fLong = True

        ' The message goes out with the module-wide g_protocol_auto_test flag. This form keeps no
        ' reference to the message afterwards.
        modCANprotocol2.Test_CAN_Message(cmsg, modCAN.g_protocol_auto_test)


    End Sub

    Private Sub btn_send_Click(sender As Object, e As EventArgs) Handles btn_write.Click
        Proc_V2_1(True)


    End Sub

    Private Sub btn_read_Click(sender As Object, e As EventArgs) Handles btn_read.Click

        Proc_V2_1(False)

    End Sub

    ''' <summary>
    ''' Re-parses on every edit so the user sees the bytes that Proc_V2_1 would send.
    ''' "&lt;ERROR&gt;" is shown whenever the parser returns Nothing.
    ''' </summary>
    Private Sub text_uid_TextChanged(sender As Object, e As EventArgs) Handles text_uid.TextChanged

        Dim t() As Byte
        t = modFunc.get_uuid_from_text_input(text_uid.Text)
        If t Is Nothing Then
            text_uid_parsed.Text = "<ERROR>"
        Else
            text_uid_parsed.Text = modFunc.get_string_from_byte_arrayA(t)
        End If
    End Sub

    ''' <summary>
    ''' fWork stays False until timer_first has filled the row arrays. Checkbox events that fire
    ''' earlier, such as during form setup, return at once instead of reading empty array slots.
    ''' </summary>
    Dim fWork As Boolean
    ''' <summary>
    ''' Enables or disables the four inputs of row index to match its checkbox. Proc_V2_1 reads rows
    ''' by their Checked state only, not by whether their inputs are enabled.
    ''' </summary>
    Sub CheckChanged(index As Integer)
        If Not fWork Then Exit Sub

        Dim fC As Boolean = checkbox(index).Checked

        num_addr(index).Enabled = fC
        num_data(index).Enabled = fC
        num_bit(index).Enabled = fC
        num_bits(index).Enabled = fC


    End Sub


    ''' <summary>
    ''' Each chk_data_k handler forwards index k-1, matching the order in which timer_first fills
    ''' the checkbox array.
    ''' </summary>
    Private Sub chk_data_1_CheckedChanged(sender As Object, e As EventArgs) Handles chk_data_1.CheckedChanged
        CheckChanged(0)
    End Sub

    Private Sub chk_data_2_CheckedChanged(sender As Object, e As EventArgs) Handles chk_data_2.CheckedChanged
        CheckChanged(1)
    End Sub

    Private Sub chk_data_3_CheckedChanged(sender As Object, e As EventArgs) Handles chk_data_3.CheckedChanged
        CheckChanged(2)
    End Sub

    Private Sub chk_data_4_CheckedChanged(sender As Object, e As EventArgs) Handles chk_data_4.CheckedChanged
        CheckChanged(3)
    End Sub

    Private Sub chk_data_5_CheckedChanged(sender As Object, e As EventArgs) Handles chk_data_5.CheckedChanged
        CheckChanged(4)
    End Sub

    Private Sub chk_data_6_CheckedChanged(sender As Object, e As EventArgs) Handles chk_data_6.CheckedChanged
        CheckChanged(5)
    End Sub

    Private Sub chk_data_7_CheckedChanged(sender As Object, e As EventArgs) Handles chk_data_7.CheckedChanged
        CheckChanged(6)
    End Sub

    Private Sub chk_data_8_CheckedChanged(sender As Object, e As EventArgs) Handles chk_data_8.CheckedChanged
        CheckChanged(7)
    End Sub

    Private Sub chk_data_9_CheckedChanged(sender As Object, e As EventArgs) Handles chk_data_9.CheckedChanged
        CheckChanged(8)
    End Sub

    Private Sub chk_data_10_CheckedChanged(sender As Object, e As EventArgs) Handles chk_data_10.CheckedChanged
        CheckChanged(9)
    End Sub

    Private Sub chk_data_11_CheckedChanged(sender As Object, e As EventArgs) Handles chk_data_11.CheckedChanged
        CheckChanged(10)
    End Sub

    Private Sub chk_data_12_CheckedChanged(sender As Object, e As EventArgs) Handles chk_data_12.CheckedChanged
        CheckChanged(11)
    End Sub

    Private Sub chk_data_13_CheckedChanged(sender As Object, e As EventArgs) Handles chk_data_13.CheckedChanged
        CheckChanged(12)
    End Sub

    Private Sub chk_data_14_CheckedChanged(sender As Object, e As EventArgs) Handles chk_data_14.CheckedChanged
        CheckChanged(13)
    End Sub

    Private Sub chk_data_15_CheckedChanged(sender As Object, e As EventArgs) Handles chk_data_15.CheckedChanged
        CheckChanged(14)
    End Sub

    ''' <summary>
    ''' The timer disables itself first, so this setup runs only once.
    ''' </summary>
    Private Sub timer_first_Tick(sender As Object, e As EventArgs) Handles timer_first.Tick
        timer_first.Enabled = False

        ' pi starts at -1 and is incremented before each assignment, so chk_data_1 lands at index
        ' 0 and chk_data_15 at index 14.
        Dim pi As Integer = -1

        pi = pi + 1
        checkbox(pi) = chk_data_1
        pi = pi + 1
        checkbox(pi) = chk_data_2
        pi = pi + 1
        checkbox(pi) = chk_data_3
        pi = pi + 1
        checkbox(pi) = chk_data_4
        pi = pi + 1
        checkbox(pi) = chk_data_5
        pi = pi + 1
        checkbox(pi) = chk_data_6
        pi = pi + 1
        checkbox(pi) = chk_data_7
        pi = pi + 1
        checkbox(pi) = chk_data_8

        pi = pi + 1
        checkbox(pi) = chk_data_9
        pi = pi + 1
        checkbox(pi) = chk_data_10
        pi = pi + 1
        checkbox(pi) = chk_data_11
        pi = pi + 1
        checkbox(pi) = chk_data_12
        pi = pi + 1
        checkbox(pi) = chk_data_13
        pi = pi + 1
        checkbox(pi) = chk_data_14
        pi = pi + 1
        checkbox(pi) = chk_data_15


        ' pi is reset to -1 before each array so that every array uses the same row numbering.
        pi = -1
        pi = pi + 1
        num_addr(pi) = num_addr1
        pi = pi + 1
        num_addr(pi) = num_addr2
        pi = pi + 1
        num_addr(pi) = num_addr3
        pi = pi + 1
        num_addr(pi) = num_addr4
        pi = pi + 1
        num_addr(pi) = num_addr5
        pi = pi + 1
        num_addr(pi) = num_addr6
        pi = pi + 1
        num_addr(pi) = num_addr7
        pi = pi + 1
        num_addr(pi) = num_addr8

        pi = pi + 1
        num_addr(pi) = num_addr9
        pi = pi + 1
        num_addr(pi) = num_addr10
        pi = pi + 1
        num_addr(pi) = num_addr11
        pi = pi + 1
        num_addr(pi) = num_addr12
        pi = pi + 1
        num_addr(pi) = num_addr13
        pi = pi + 1
        num_addr(pi) = num_addr14
        pi = pi + 1
        num_addr(pi) = num_addr15


        pi = -1
        pi = pi + 1
        num_data(pi) = num_data1
        pi = pi + 1
        num_data(pi) = num_data2
        pi = pi + 1
        num_data(pi) = num_data3
        pi = pi + 1
        num_data(pi) = num_data4
        pi = pi + 1
        num_data(pi) = num_data5
        pi = pi + 1
        num_data(pi) = num_data6
        pi = pi + 1
        num_data(pi) = num_data7
        pi = pi + 1
        num_data(pi) = num_data8

        pi = pi + 1
        num_data(pi) = num_data9
        pi = pi + 1
        num_data(pi) = num_data10
        pi = pi + 1
        num_data(pi) = num_data11
        pi = pi + 1
        num_data(pi) = num_data12
        pi = pi + 1
        num_data(pi) = num_data13
        pi = pi + 1
        num_data(pi) = num_data14
        pi = pi + 1
        num_data(pi) = num_data15


        pi = -1
        pi = pi + 1
        num_bit(pi) = num_bit1
        pi = pi + 1
        num_bit(pi) = num_bit2
        pi = pi + 1
        num_bit(pi) = num_bit3
        pi = pi + 1
        num_bit(pi) = num_bit4
        pi = pi + 1
        num_bit(pi) = num_bit5
        pi = pi + 1
        num_bit(pi) = num_bit6
        pi = pi + 1
        num_bit(pi) = num_bit7
        pi = pi + 1
        num_bit(pi) = num_bit8

        pi = pi + 1
        num_bit(pi) = num_bit9
        pi = pi + 1
        num_bit(pi) = num_bit10
        pi = pi + 1
        num_bit(pi) = num_bit11
        pi = pi + 1
        num_bit(pi) = num_bit12
        pi = pi + 1
        num_bit(pi) = num_bit13
        pi = pi + 1
        num_bit(pi) = num_bit14
        pi = pi + 1
        num_bit(pi) = num_bit15


        pi = -1
        pi = pi + 1
        num_bits(pi) = num_bits1
        pi = pi + 1
        num_bits(pi) = num_bits2
        pi = pi + 1
        num_bits(pi) = num_bits3
        pi = pi + 1
        num_bits(pi) = num_bits4
        pi = pi + 1
        num_bits(pi) = num_bits5
        pi = pi + 1
        num_bits(pi) = num_bits6
        pi = pi + 1
        num_bits(pi) = num_bits7
        pi = pi + 1
        num_bits(pi) = num_bits8

        pi = pi + 1
        num_bits(pi) = num_bits9
        pi = pi + 1
        num_bits(pi) = num_bits10
        pi = pi + 1
        num_bits(pi) = num_bits11
        pi = pi + 1
        num_bits(pi) = num_bits12
        pi = pi + 1
        num_bits(pi) = num_bits13
        pi = pi + 1
        num_bits(pi) = num_bits14
        pi = pi + 1
        num_bits(pi) = num_bits15


        ' This is set only after all five arrays are filled, so CheckChanged never reaches an
        ' unfilled slot.
        fWork = True

        Dim i As Integer
        ' num_addr.Count is 15, so every row is brought in line with its checkbox's current state,
        ' including rows that were checked before fWork was set.
        For i = 0 To num_addr.Count - 1
            CheckChanged(i)
        Next

    End Sub

End Class
