Imports System.IO
Imports System.Security.Cryptography

''' <summary>
''' The two firmware updates the parameter window starts, through the simulated servo.
''' </summary>
Public Class FirmwareTests
    ''' <summary>
    ''' The bytes come from Random seeded with n, so the same length always gives the same content.
    ''' d(n - 1) declares n elements.
    ''' </summary>
    Private Shared Function Firmware(n As Integer) As Byte()
        Dim d(n - 1) As Byte
        Call New Random(n).NextBytes(d)
        Return d
    End Function

    ''' <summary>
    ''' A new GUID in each name keeps files from colliding. The file is not deleted afterwards.
    ''' </summary>
    Private Shared Function TempFile(data() As Byte, ext As String) As String
        Dim p As String = Path.Combine(Path.GetTempPath(), "fw-" & Guid.NewGuid().ToString("N") & ext)
        File.WriteAllBytes(p, data)
        Return p
    End Function

    ''' <summary>
    ''' A .xhy image as fw_file_t reads it: the tag, "Y", the info block (here the image's first
    ''' 32 bytes), the image's length and the image, then slack bytes if any, then a SHA-256 of all
    ''' that.
    ''' </summary>
    Private Shared Function Xhy(f As frmMain, app() As Byte, Optional broken As Boolean = False, Optional slack As Integer = 0) As Byte()
        ' The maker's name, as the main window's title shows it.
        Dim d As New List(Of Byte)(Text.Encoding.ASCII.GetBytes(f.Text.Split(" "c)(0) & "004Y"))
        ' The bytes 32, 0 come before the 32 info bytes taken next. An image shorter than 32 bytes
        ' would make Take yield fewer.
        d.AddRange({32, 0})
        d.AddRange(app.Take(32))
        ' BitConverter gives four bytes in machine order, which is low byte first on little-endian
        ' hosts: 3000 becomes B8 0B 00 00.
        d.AddRange(BitConverter.GetBytes(app.Length))
        d.AddRange(app)
        ' New Byte(slack - 1) {} is slack zero bytes, and none when slack is 0.
        d.AddRange(New Byte(slack - 1) {})
        ' The hash covers everything added so far, slack included, and is appended last.
        Dim hash() As Byte = SHA256.Create().ComputeHash(d.ToArray())
        ' Flipping the low bit of the first hash byte keeps the file the same length but makes its
        ' check fail.
        If broken Then hash(0) = hash(0) Xor CByte(1)
        d.AddRange(hash)
        Return d.ToArray()
    End Function

    <Fact>
    Public Sub InApp_TheServoAsksForTheFilePieceByPiece_AndKeepsTheImage()
        Adapter.ParamWindow(Sub(f, p, a)
                        Dim app() As Byte = Firmware(3000)
                        ' The dialog handler hands the button this temp file, so no user has to
                        ' pick it.
                        UI.OnFileDialog(p.opendialog_firmware_update, TempFile(Xhy(f, app), ".xhy"))
                        p.btn_frimware_update_in_app.PerformClick()
                        ' The servo's update stages are logged in the main log; up to 20 s is
                        ' allowed for "Done".
                        Assert.True(UI.Pump(20000, Function() UI.LogText().Contains("(0999) Update: Done")))
                        Dim log As String = UI.LogText()
                        For Each stage As String In {"(0000) Update: Begin", "(0001) App image checking", "(0010) Valid app image"}
                            Assert.Contains(stage, log)
                        Next
                        ' The servo's .image file beside its settings must equal the image alone,
                        ' without the tag, info, length or hash.
                        Assert.Equal(app, File.ReadAllBytes(a.Settings & ".image"))
                    End Sub)
    End Sub

    <Fact>
    Public Sub InApp_ADamagedFile_IsRefusedByTheServo_AndNotKept()
        Adapter.ParamWindow(Sub(f, p, a)
                        UI.OnFileDialog(p.opendialog_firmware_update, TempFile(Xhy(f, Firmware(3000), broken:=True), ".xhy"))
                        p.btn_frimware_update_in_app.PerformClick()
                        Assert.True(UI.Pump(20000, Function() UI.LogText().Contains("(e011) Error: invalid app image")))
                        Assert.DoesNotContain("(0010) Valid app image", UI.LogText())
                        ' A refused image must leave no .image file behind.
                        Assert.False(File.Exists(a.Settings & ".image"))
                    End Sub)
    End Sub

    ''' <summary>
    ''' Slack between the image and the hash is covered by the hash and not written.
    ''' </summary>
    <Theory>
    <InlineData(0)>
    <InlineData(16)>
    Public Sub ViaBootloader_ErasesWritesAndChecksTheImage(slack As Integer)
        Adapter.ParamWindow(Sub(f, p, a)
                        Dim app() As Byte = Firmware(3000)
                        UI.OnFileDialog(p.opendialog_firmware_update, TempFile(Xhy(f, app, slack:=slack), ".xhy"))
                        ' A refused file shows a message box: closing it lets the checks below fail.
                        UI.OnDialog(Of Form)(Sub(d) d.Close(), Function(d) d.GetType().Name = "MessageBoxForm" AndAlso Not p.IsDisposed)
                        p.btn_firmware_update_via_bootloader.PerformClick()
                        ' The log is read straight after the click, so every stage must already be
                        ' logged by the time PerformClick returns.
                        Dim log As String = UI.LogText()
                        Dim at As Integer = 0
                        For Each stage As String In {"Servo not found in bootloader", "Switch to Bootloader", "Invalid F/W", "erase sectors", "Write Begin", "Write Done", "Same FW", " -> FW OK", "Update FW: Done", "Restart Servo"}
                            ' Each search starts where the last stage was found, so the stages
                            ' must appear in the listed order. A missing one gives -1, and the
                            ' assert then reports that stage.
                            at = log.IndexOf(stage, at)
                            Assert.True(at >= 0, stage)
                        Next
                        ' The servo keeps the image when the program tells it to restart.
                        Assert.True(UI.Pump(3000, Function() File.Exists(a.Settings & ".image") AndAlso New FileInfo(a.Settings & ".image").Length = app.Length))
                        ' Matching the length first avoids reading a file that is still being
                        ' written, and then the content must equal the image.
                        Assert.Equal(app, File.ReadAllBytes(a.Settings & ".image"))
                    End Sub)
    End Sub

    <Fact>
    Public Sub ViaBootloader_AFileWhoseCheckFails_IsRefused()
        Adapter.ParamWindow(Sub(f, p, a)
                        Dim shown As String = Nothing
                        Dim file As String = TempFile(Xhy(f, Firmware(3000), broken:=True), ".xhy")
                        UI.OnFileDialog(p.opendialog_firmware_update, file)
                        UI.OnMessageBox(Sub(t) shown = t)
                        p.btn_firmware_update_via_bootloader.PerformClick()
                        ' The refusal message carries the file's path, and the program never
                        ' switches the servo to its bootloader.
                        Assert.Equal("Error Load File:" & file, shown)
                        Assert.DoesNotContain("Switch to Bootloader", UI.LogText())
                    End Sub)
    End Sub

    <Fact>
    Public Sub ViaBootloader_AServoThatStopsAnsweringHalfWay_EndsInTheFailure()
        Adapter.ParamWindow(Sub(f, p, a)
                        Dim file As String = TempFile(Xhy(f, Firmware(3000)), ".xhy")
                        UI.OnFileDialog(p.opendialog_firmware_update, file)
                        p.btn_firmware_update_via_bootloader.PerformClick()
                        ' The "fw_stop_after=1200" option passed to ParamWindow makes the servo
                        ' stop answering partway. The write still ends, but the info check finds
                        ' nothing and the update fails.
                        Dim log As String = UI.LogText()
                        Assert.Contains("Write Done", log)
                        Assert.Contains("-> No Info", log)
                        Assert.Contains("Update F/W - Fail", log)
                        Assert.DoesNotContain("FW OK", log)
                        ' The image cut off is no valid one: a second try writes it again.
                        Global.CANservo_UI.My.MyProject.Forms.frmLog.txt_log.Clear()
                        UI.OnFileDialog(p.opendialog_firmware_update, file)
                        p.btn_firmware_update_via_bootloader.PerformClick()
                        Assert.Contains("Invalid F/W", UI.LogText())
                        Assert.DoesNotContain("Same FW", UI.LogText())
                    End Sub, "fw_stop_after=1200")
    End Sub
End Class
