Public Class AdapterTests

    <Fact>
    Public Sub Open_ShowsTheAdapterVersion_AndCloseReleasesThePort()
        Adapter.Connected(Sub(f, a)
                              Assert.True(g_ok_can)
                              Assert.Equal(a.Port & ": 3.1 B1T0", f.text_log.Text)
                          End Sub)
        UI.Run(Sub()
                   Dim f As frmMain = UI.Main()
                   Assert.False(f.XSerialPort.IsOpen)
                   Assert.True(f.btnOpen.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub Open_OnAPortThatDoesNotExist_ShowsConnectFail()
        UI.Run(Sub()
                   Dim f As frmMain = UI.Main()
                   f.cb_SerialPort.Text = IO.Path.Combine(IO.Path.GetTempPath(), "no-such-port")
                   f.btnOpen.PerformClick()
                   Assert.Equal("Connect Fail", f.text_log.Text)
                   Assert.False(g_ok_can)
               End Sub)
    End Sub

    <Theory>
    <InlineData("0", "16", "CAN 2.0A")>
    <InlineData("1", "4660", "CAN 2.0B")>
    Public Sub Scan_ListsTheServo_WithItsIdNodeAndProtocol(protocol As String, node As String, shown As String)
        Adapter.Connected(Sub(f, a)
                              f.btn_Scan.PerformClick()
                              Assert.Equal(1, f.ListServo.Items.Count)
                              Dim row = f.ListServo.Items(0).SubItems
                              Assert.Equal(shown, row(s_list_all.index_of_protocol).Text)
                              Assert.Equal("7", row(s_list_all.index_of_servo_id).Text)
                              Assert.Equal(node, row(s_list_all.index_of_node_id).Text)
                              Assert.Equal("500", f.cb_can_speed.Text)
                          End Sub, "106=" & protocol, "62=" & node, "50=7")
    End Sub

    <Fact>
    Public Sub ARegisterWritten_AndSaved_ReadsBackAfterReset()
        Adapter.Connected(Sub(f, a)
                              Assert.Equal(16, f.Read_Value(62, xProtocol.xCAN20A, 1, 16))
                              f.Write_Command(204, 4321, xProtocol.xCAN20A, 1, 16)
                              Assert.Equal(4321, f.Read_Value(204, xProtocol.xCAN20A, 1, 16))
                              f.Write_Command(112, &HFFFF, xProtocol.xCAN20A, 1, 16)
                              f.Write_Command(206, 99, xProtocol.xCAN20A, 1, 16)
                              f.Write_Command(70, 1, xProtocol.xCAN20A, 1, 16)
                              Assert.Equal(4321, f.Read_Value(204, xProtocol.xCAN20A, 1, 16))
                              Assert.Equal(0, f.Read_Value(206, xProtocol.xCAN20A, 1, 16))
                              Assert.Equal(-1, f.Read_Value(62, xProtocol.xCAN20A, 2, 16))
                          End Sub)
    End Sub
End Class
