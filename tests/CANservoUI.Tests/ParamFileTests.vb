Imports System.IO

''' <summary>
''' The main window's parameter-file jobs ([SPECIAL] PARAM): load a file, write it to the servo,
''' read it back and save it; and its trim and zero panel, against the serial-adapter stand-in.
''' </summary>
Public Class ParamFileTests
    Private Const GOOD As String = "MODEL,T1" & vbCrLf & "116,1100" & vbCrLf & "50,1" & vbCrLf & "62,16" & vbCrLf & "204,1234" & vbCrLf & "0xCE,77" & vbCrLf

    ''' <summary>
    ''' Sets all three ini switches to the same value and reloads them. It then sets the port box
    ''' again and calls Update_Screen so the buttons follow the switches.
    ''' </summary>
    Private Shared Sub Switches(f As frmMain, port As String, value As String)
        WriteRead_Value(True, "SPECIAL", "PARAM", value, "")
        WriteRead_Value(True, "DEBUG", "LOAD_PARAM", value, "")
        WriteRead_Value(True, "FACTORY", "ENABLED", value, "")
        f.WriteRead_Params(False)
        f.cb_SerialPort.Text = port
        f.Update_Screen()
    End Sub

    ''' <summary>
    ''' The main window with the parameter functions shown, connected to the stand-in's servo,
    ''' scanned and selected.
    ''' </summary>
    Private Shared Sub Selected(body As Action(Of frmMain, Adapter), ParamArray servo() As String)
        ' The servo options go to Adapter.Connected. The scan fills ListServo and its first entry
        ' is selected. The Finally turns the switches off again.
        Adapter.Connected(Sub(f, a)
                              Switches(f, a.Port, "Yes")
                              Try
                                  f.btn_Scan.PerformClick()
                                  f.ListServo.Items(0).Selected = True
                                  f.Update_Screen()
                                  body(f, a)
                              Finally
                                  Switches(f, a.Port, "No")
                              End Try
                          End Sub, servo)
    End Sub

    ''' <summary>
    ''' Returns the text of the message box the load shows, or Nothing if none appears.
    ''' </summary>
    Private Shared Function Load(f As frmMain, file As String) As String
        Dim shown As String = Nothing
        UI.OnFileDialog(f.openfile_loadparam, file)
        UI.OnMessageBox(Sub(t) shown = t)
        f.btn_Load_Param_File.PerformClick()
        Return shown
    End Function

    ''' <summary>
    ''' When text is Nothing only a path is made and no file is written, which serves as a save
    ''' target.
    ''' </summary>
    Private Shared Function TempFile(text As String) As String
        Dim p As String = Path.Combine(Path.GetTempPath(), "param-" & Guid.NewGuid().ToString("N") & ".csv")
        If text IsNot Nothing Then File.WriteAllText(p, text)
        Return p
    End Function

    <Fact>
    Public Sub LoadParamFile_ListsItsValues_AndItsBadRow()
        UI.Run(Sub()
                   Dim f As frmMain = UI.Main()
                   ' An empty port means no adapter is used for the load-only check.
                   Switches(f, "", "Yes")
                   Try
                       ' The dump goes into Documents. It is deleted first so that its existence
                       ' proves this load wrote it.
                       Dim dump As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "CAN-UI-Loaded.txt")
                       File.Delete(dump)
                       Dim shown As String = Load(f, TempFile(GOOD & "0x123,5" & vbCrLf))
                       Assert.Contains("--> Error", shown)
                       ' The bad row is reported with its line number and text, and its address is
                       ' named as the format error.
                       Assert.Contains("> Line 7: 0x123,5" & vbCrLf & "[(Addr) Format Error: 0x123]", shown)
                       Assert.Contains("MODEL: T1", f.text_load_param.Text)
                       Assert.Contains("204 = 1234 (0x04D2)", f.text_load_param.Text)
                       Assert.Contains("206 = 77 (0x004D)", f.text_load_param.Text)
                       Assert.True(File.Exists(dump))
                       ' After a file with an error, writing stays disabled.
                       Assert.False(f.btn_Write_Param.Enabled)
                   Finally
                       Switches(f, "", "No")
                   End Try
               End Sub)
    End Sub

    <Theory>
    <InlineData("", "OK", "Echo Check OK")>
    <InlineData("fixed=206", "NG", "Echo Check OK")>
    <InlineData("56=4" & vbLf & "fixed=56", "NG", "Echo Check Timeout")>
    Public Sub WriteParam_WritesSavesResetsAndVerifies(servo As String, lamp As String, echo As String)
        Selected(Sub(f, a)
                     ' Each row gives the servo options, the lamp expected and the echo text
                     ' expected; only the first row expects OK.
                     Assert.Contains("--> OK", Load(f, TempFile(GOOD)))
                     ' Enables factory writing and picks speed index 3 with CAN 2.0A as the
                     ' defaults written along with the file.
                     f.chk_Enable_Write_Factory.Checked = True
                     f.cb_default_speed.SelectedIndex = 3
                     f.rb_default_can_20a.Checked = True
                     Assert.True(f.btn_Write_Param.Enabled)
                     f.btn_Write_Param.PerformClick()
                     Assert.Contains(echo, f.txt_log.Text)
                     ' Exactly the expected lamp is visible: btn_ok for OK and btn_ng for NG.
                     Assert.Equal(lamp = "OK", f.btn_ok.Visible)
                     Assert.Equal(lamp = "NG", f.btn_ng.Visible)
                     Assert.True(f.btn_Write_Param.Enabled)
                     ' Register 204 is checked only when the echo came back OK.
                     If echo = "Echo Check OK" Then Assert.Equal(1234, f.Read_Value(204))
                 End Sub, servo)
    End Sub

    <Fact>
    Public Sub ReadParam_ThenSave_WritesFilesThatLoadAgainToTheSameValues()
        Selected(Sub(f, a)
                     Load(f, TempFile(GOOD))
                     ' The servo gets 4321 directly, unlike the file's 1234, so the read has to
                     ' fetch the servo's value.
                     f.Write_Command(204, 4321)
                     f.chk_verify_factory.Checked = True
                     f.btn_read_param.PerformClick()
                     ' 5/5 matches the five registers listed in GOOD.
                     Assert.Contains("User: Read = 5/5", f.txt_log.Text)
                     Assert.Contains("Factory: Read = 5/5", f.txt_log.Text)
                     Dim saved As String = TempFile(Nothing)
                     Dim shown As String = Nothing
                     UI.OnFileDialog(f.save_param_to_file_dialog, saved)
                     UI.OnMessageBox(Sub(t) shown = t)
                     f.btn_save_param_to_file.PerformClick()
                     Assert.Contains("Saved " & saved & ".fac", shown)
                     ' The saved rows are sorted by address under MODEL,SAVE. 204 holds the
                     ' servo's 4321, and 206 reads 0 because loading the file did not write 77 to
                     ' the servo.
                     Assert.Equal("MODEL,SAVE" & vbCrLf & "50,1" & vbCrLf & "62,16" & vbCrLf & "116,1100" & vbCrLf & "204,4321" & vbCrLf & "206,0" & vbCrLf, File.ReadAllText(saved))
                     ' A .fac file is written beside it, where 204 is 0.
                     Assert.Contains("204,0" & vbCrLf, File.ReadAllText(saved & ".fac"))
                     Assert.Contains("--> OK", Load(f, saved))
                     ' Loading the saved file gives 4321 = 0x10E1 again.
                     Assert.Contains("204 = 4321 (0x10E1)", f.text_load_param.Text)
                 End Sub)
    End Sub

    <Theory>
    <InlineData("106=0")>
    <InlineData("106=1")>
    Public Sub TrimAndZero_FindsThePosition_AndPlus4WritesItPlus4(protocol As String)
        Selected(Sub(f, a)
                     ' Register 12 starts at 5000. The options 106=0 and 106=1 run the same steps
                     ' for both settings.
                     f.Write_Command(12, 5000)
                     f.chk_trim_and_zero.Checked = True
                     Try
                         f.btn_trim_zero_start.PerformClick()
                         ' The +1 button becoming enabled marks that the position was found; the
                         ' end button must be enabled too.
                         Assert.True(UI.Pump(3000, Function() f.btn_trim_p1.Enabled))
                         Assert.True(f.btn_trim_zero_end.Enabled)
                         f.btn_trim_p1.PerformClick()
                         ' One press of btn_trim_p1 makes register 30 read 5004, four above the
                         ' 5000 put in register 12.
                         Assert.Equal(5004, f.Read_Value(30))
                     Finally
                         f.chk_trim_and_zero.Checked = False
                     End Try
                 End Sub, protocol)
    End Sub
End Class
