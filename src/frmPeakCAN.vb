Imports System.Text

''' <summary>
''' Lets the user pick an attached PEAK channel, connect it with the bit-rate settings from
''' frmPeakBaudrate, and disconnect it. Its shared WritePacketFD and read_packet convert between
''' CanMsgC and the FD message type on the one connected channel.
''' </summary>
Public Class frmPeakCAN
    ''' <summary>
    ''' Shared, because modCAN reaches the channel from worker threads too, and a default form
    ''' instance is per thread. PCAN_NONEBUS while nothing is connected.
    ''' </summary>
    Private Shared peak_channel As UInt16 = PCANBasic.PCAN_NONEBUS
    ''' <summary>
    ''' Filled by the attached-channels query on load. The list box's items follow its order one to
    ''' one, so btn_connect_Click takes the handle at the selected index.
    ''' </summary>
    Dim channels(15) As TPCANChannelInformation

    Private Sub frmPeakCAN_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lst_channel.Items.Clear()
        If PCANBasic.GetValue(PCANBasic.PCAN_NONEBUS, TPCANParameter.PCAN_ATTACHED_CHANNELS, channels, CUInt(channels.Length)) = TPCANStatus.PCAN_ERROR_OK Then
            For i As Integer = 0 To channels.Length - 1
                ' A handle of PCAN_NONEBUS marks the first unused entry, so the listing stops
                ' there.
                If channels(i).channel_handle = PCANBasic.PCAN_NONEBUS Then Exit For
                lst_channel.Items.Add(channels(i).device_name & " (" & Hex(channels(i).channel_handle) & "h)")
            Next
        End If
        If lst_channel.Items.Count > 0 Then lst_channel.SelectedIndex = 0
        lbl_baudrate.Text = g_peak_baudrate_desc
        show_state()
    End Sub

    Private Sub show_state()
        ' Connect and baud-rate change are offered only while disconnected, and Disconnect only
        ' while connected.
        btn_connect.Enabled = Not g_ok_peak
        btn_disconnect.Enabled = g_ok_peak
        btn_baudrate.Enabled = Not g_ok_peak
    End Sub

    Private Sub btn_baudrate_Click(sender As Object, e As EventArgs) Handles btn_baudrate.Click
        frmPeakBaudrate.ShowDialog()
        lbl_baudrate.Text = g_peak_baudrate_desc
    End Sub

    Private Sub btn_connect_Click(sender As Object, e As EventArgs) Handles btn_connect.Click
        If lst_channel.SelectedIndex < 0 Then Exit Sub
        Dim ch As UInt16 = channels(lst_channel.SelectedIndex).channel_handle
        ' Only on success are peak_channel and g_ok_peak set, so a failed connect leaves the
        ' earlier state and shows the library's error text instead.
        Dim r As TPCANStatus = PCANBasic.InitializeFD(ch, g_peak_baudrate_conf)
        If r = TPCANStatus.PCAN_ERROR_OK Then
            peak_channel = ch
            g_ok_peak = True
            lbl_status.Text = "Connected: " & g_peak_baudrate_desc
        Else
            Dim S As New StringBuilder(256)
            PCANBasic.GetErrorText(r, 0, S)
            lbl_status.Text = "Connect Fail: " & S.ToString()
        End If
        show_state()
    End Sub

    Private Sub btn_disconnect_Click(sender As Object, e As EventArgs) Handles btn_disconnect.Click
        g_ok_peak = False
        PCANBasic.Uninitialize(peak_channel)
        ' Back to the value it holds while nothing is connected.
        peak_channel = PCANBasic.PCAN_NONEBUS
        lbl_status.Text = "Disconnected"
        show_state()
    End Sub

    Public Shared Sub WritePacketFD(packet As CanMsgC)
        Dim M As New TPCANMsgFD
        M.ID = CUInt(packet.getID())
        ' An extended ID when getB is set. The FD and bit-rate-switch flags are added from the
        ' packet.
        M.MSGTYPE = If(packet.getB(), TPCANMessageType.PCAN_MESSAGE_EXTENDED, TPCANMessageType.PCAN_MESSAGE_STANDARD)
        If packet.getFD() Then M.MSGTYPE = M.MSGTYPE Or TPCANMessageType.PCAN_MESSAGE_FD
        If packet.getBRS() Then M.MSGTYPE = M.MSGTYPE Or TPCANMessageType.PCAN_MESSAGE_BRS
        M.DLC = GetDLCfromLength(packet.CAN_LEN)
        ' The data buffer is always 64 bytes, and at most 64 bytes of CAN_DATA are copied into it.
        ReDim M.DATA(63)
        Array.Copy(packet.CAN_DATA, M.DATA, Math.Min(packet.CAN_LEN, 64))
        PCANBasic.WriteFD(peak_channel, M)
    End Sub

    ''' <summary>
    ''' One received frame as a new CanMsgC, or Nothing when the receive queue is empty.
    ''' </summary>
    Public Shared Function read_packet() As CanMsgC
        Dim M As New TPCANMsgFD
        Dim t As UInt64
        ' Any status other than OK, an empty receive queue included, gives Nothing.
        If PCANBasic.ReadFD(peak_channel, M, t) <> TPCANStatus.PCAN_ERROR_OK Then Return Nothing
        Dim packet As New CanMsgC
        packet.SetID(M.ID)
        packet.SetB((M.MSGTYPE And TPCANMessageType.PCAN_MESSAGE_EXTENDED) <> 0)
        packet.SetFD((M.MSGTYPE And TPCANMessageType.PCAN_MESSAGE_FD) <> 0)
        packet.SetBRS((M.MSGTYPE And TPCANMessageType.PCAN_MESSAGE_BRS) <> 0)
        Dim lengths() As Integer = {12, 16, 20, 24, 32, 48, 64}
        ' DLC 0 to 8 is the byte count itself, and 9 to 15 index the table. For example, DLC 13
        ' gives lengths(4) = 32 bytes.
        packet.CAN_LEN = If(M.DLC <= 8, M.DLC, lengths(M.DLC - 9))
        Array.Copy(M.DATA, packet.CAN_DATA, packet.CAN_LEN)
        Return packet
    End Function
End Class
