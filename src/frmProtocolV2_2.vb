''' <summary>
''' A form that builds one CAN message from up to fifteen address/data rows and sends it as either a
''' write or a read request. Loading the form starts timer_first, and its first tick gathers the
''' fifteen checkboxes and thirty numeric boxes into index-matched arrays, sets fWork, and enables
''' or disables each row to match its checkbox. Both buttons call Proc_V2_2, which packs the checked
''' rows, the selected mode, the id and the option flags into bytes through Get_ZkXX_V2_2, then
''' passes the message to Test_CAN_Message. Row checkbox events go to CheckChanged, which does
''' nothing until that first tick has filled the arrays.
''' </summary>
Public Class frmProtocolV2_2
    ''' <summary>
    ''' Each array declared with bound 14 holds fifteen slots, 0 to 14, and slot i of all three
    ''' arrays belongs to the same row. The slots stay Nothing until timer_first_Tick fills them.
    ''' </summary>
    Dim checkbox(14) As CheckBox
    Dim num_addr(14) As NumericUpDown
    Dim num_data(14) As NumericUpDown
    Dim z_addr(100) As Integer
    Dim z_value(100) As Integer
    Dim zf_values(100) As Boolean
    Dim zf_value As Boolean
    Dim count_values As Integer = 0
    Dim g_need_value As Boolean = False
    ''' <summary>
    ''' Guards CheckChanged. A CheckedChanged event that arrives before the first timer tick would
    ''' otherwise index slots that are still Nothing.
    ''' </summary>
    Dim fWork As Boolean = False
    Public Sub UpdateScreen()

    End Sub

    Private Sub frmProtocolV1_9_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UpdateScreen()
        ' The control arrays are filled on the first tick, after Load has returned, rather than
        ' inside this handler.
        Me.timer_first.Enabled = True
    End Sub

    Private Sub rb_ID_CheckedChanged(sender As Object, e As EventArgs) Handles rb_1.CheckedChanged
        UpdateScreen()

    End Sub

    Private Sub rb_UID_CheckedChanged(sender As Object, e As EventArgs) Handles rb_2.CheckedChanged
        UpdateScreen()
    End Sub
    Sub Proc_V2_2(fWrite As Boolean)
        ' NumericUpDown.Value is a Decimal and is implicitly converted to Long here.
        Dim n_id As Long = num_id1.Value
        Dim R_mode As Integer = 0
        ' If no mode button is checked, R_mode keeps its default of 0. The checks run in order, so
        ' the last checked button would set the value.
        If rb_R_mode_0.Checked Then R_mode = 0
        If rb_R_mode_1.Checked Then R_mode = 1
        If rb_R_mode_2.Checked Then R_mode = 2
        If rb_R_mode_3.Checked Then R_mode = 3
        Dim n1 As Integer = get_N1_from_Mode(R_mode)

        Dim msg As New CanMsgC

        ' Checked rows are packed to the front of these arrays in row order. For example, with
        ' rows 2 and 5 checked, addr(0) comes from num_addr(1) and addr(1) from num_addr(4), cnt
        ' ends at 2, and the remaining slots stay 0.
        Dim addr(14) As Integer
        Dim data(14) As Integer
        Dim cnt As Integer = 0
        ' Reads checkbox(i), so this relies on timer_first_Tick having already filled the arrays.
        For i = 0 To 14
            If checkbox(i).Checked Then
                addr(cnt) = num_addr(i).Value
                data(cnt) = num_data(i).Value
                cnt = cnt + 1
            End If
        Next
        Dim addr_1_or_2 As Boolean
        ' True when rb_1 is checked and False otherwise, which is the rb_2 case.
        addr_1_or_2 = Me.rb_1.Checked
        Dim x_mode As Boolean = Me.chk_x_mode.Checked
        ' The full fifteen-slot arrays are passed, and cnt tells the builder how many leading
        ' entries are in use.
        Dim bytes() As Byte = Get_ZkXX_V2_2(n_id, addr_1_or_2, cnt, n1, fWrite, x_mode, addr, data)
        msg.CAN_DATA = bytes
        ' The length comes from whatever array the builder returned, so it follows the number of
        ' rows packed.
        msg.CAN_LEN = bytes.Length
        ' With the box checked, the ID is the selected node id plus 4, so node 10 gives ID 14. The
        ' extended flag is set only under xCAN20B. With the box unchecked, the fixed ID 2046 is
        ' used.
        If chk_CAN_ID_p_4.Checked Then
            msg.SetID(g_selected_node_id + 4)
            If g_selected_protocol = modCANprotocol.xProtocol.xCAN20B Then
                msg.SetB(True)
            End If
        Else
            msg.SetID(2046)
        End If
        msg.fLong = True
        Test_CAN_Message(msg, g_protocol_auto_test)
    End Sub
    Private Sub btn_send_Click(sender As Object, e As EventArgs) Handles btn_write.Click
        ' The Write button passes True and the Read button passes False. Everything else is built
        ' the same way.
        Proc_V2_2(True)
    End Sub

    Private Sub btn_read_Click(sender As Object, e As EventArgs) Handles btn_read.Click
        Proc_V2_2(False)
    End Sub
    ''' <summary>
    ''' index 0 to 14 maps to chk_data_1 through chk_data_15 and to the address and data boxes in
    ''' the same slot.
    ''' </summary>
    Sub CheckChanged(index As Integer)
        If fWork Then
            Dim fEn As Boolean = checkbox(index).Checked
            num_addr(index).Enabled = fEn
            num_data(index).Enabled = fEn
        End If
    End Sub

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

    Private Sub timer_first_Tick(sender As Object, e As EventArgs) Handles timer_first.Tick
        ' The timer is turned off first, so this setup runs only once.
        Me.timer_first.Enabled = False
        Dim index As Integer
        index = -1
        index += 1
        Me.checkbox(index) = Me.chk_data_1
        index += 1
        Me.checkbox(index) = Me.chk_data_2
        index += 1
        Me.checkbox(index) = Me.chk_data_3
        index += 1
        Me.checkbox(index) = Me.chk_data_4
        index += 1
        Me.checkbox(index) = Me.chk_data_5
        index += 1
        Me.checkbox(index) = Me.chk_data_6
        index += 1
        Me.checkbox(index) = Me.chk_data_7
        index += 1
        Me.checkbox(index) = Me.chk_data_8
        index += 1
        Me.checkbox(index) = Me.chk_data_9
        index += 1
        Me.checkbox(index) = Me.chk_data_10
        index += 1
        Me.checkbox(index) = Me.chk_data_11
        index += 1
        Me.checkbox(index) = Me.chk_data_12
        index += 1
        Me.checkbox(index) = Me.chk_data_13
        index += 1
        Me.checkbox(index) = Me.chk_data_14
        index += 1
        Me.checkbox(index) = Me.chk_data_15

        index = -1
        index += 1
        Me.num_addr(index) = Me.num_addr1
        index += 1
        Me.num_addr(index) = Me.num_addr2
        index += 1
        Me.num_addr(index) = Me.num_addr3
        index += 1
        Me.num_addr(index) = Me.num_addr4
        index += 1
        Me.num_addr(index) = Me.num_addr5
        index += 1
        Me.num_addr(index) = Me.num_addr6
        index += 1
        Me.num_addr(index) = Me.num_addr7
        index += 1
        Me.num_addr(index) = Me.num_addr8
        index += 1
        Me.num_addr(index) = Me.num_addr9
        index += 1
        Me.num_addr(index) = Me.num_addr10
        index += 1
        Me.num_addr(index) = Me.num_addr11
        index += 1
        Me.num_addr(index) = Me.num_addr12
        index += 1
        Me.num_addr(index) = Me.num_addr13
        index += 1
        Me.num_addr(index) = Me.num_addr14
        index += 1
        Me.num_addr(index) = Me.num_addr15

        index = -1
        index += 1
        Me.num_data(index) = Me.num_data1
        index += 1
        Me.num_data(index) = Me.num_data2
        index += 1
        Me.num_data(index) = Me.num_data3
        index += 1
        Me.num_data(index) = Me.num_data4
        index += 1
        Me.num_data(index) = Me.num_data5
        index += 1
        Me.num_data(index) = Me.num_data6
        index += 1
        Me.num_data(index) = Me.num_data7
        index += 1
        Me.num_data(index) = Me.num_data8
        index += 1
        Me.num_data(index) = Me.num_data9
        index += 1
        Me.num_data(index) = Me.num_data10
        index += 1
        Me.num_data(index) = Me.num_data11
        index += 1
        Me.num_data(index) = Me.num_data12
        index += 1
        Me.num_data(index) = Me.num_data13
        index += 1
        Me.num_data(index) = Me.num_data14
        index += 1
        Me.num_data(index) = Me.num_data15

        Me.fWork = True
        ' The array count is 15, so max is 14 and every row's enabled state is synced to its
        ' current checkbox state, including boxes already checked in the designer.
        Dim max As Integer = Me.num_addr.Count - 1
        For i As Integer = 0 To max
            CheckChanged(i)
        Next
    End Sub
End Class
