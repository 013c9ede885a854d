Imports System.IO

''' <summary>
''' The serial-adapter stand-in, started by a test in a folder of its own with a servo made from
''' stubs/servo.ini and the changes the test asks for.
''' </summary>
Public Class Adapter
    Implements IDisposable

    Public ReadOnly Dir As String
    Public ReadOnly Settings As String

    Public Shared Function Root() As String
        Dim d As String = AppDomain.CurrentDomain.BaseDirectory
        While Not File.Exists(Path.Combine(d, "stubs", "adapter"))
            d = Path.GetDirectoryName(d.TrimEnd(Path.DirectorySeparatorChar))
        End While
        Return d
    End Function

    ''' <summary>
    ''' A servo settings file in a new folder: stubs/servo.ini with the given lines added after it,
    ''' so they win.
    ''' </summary>
    Public Shared Function ServoSettings(dir As String, ParamArray changes() As String) As String
        Dim f As String = Path.Combine(dir, "servo.ini")
        File.WriteAllText(f, File.ReadAllText(Path.Combine(Root(), "stubs", "servo.ini")) & vbLf & String.Join(vbLf, changes) & vbLf)
        Return f
    End Function

    Public Sub New(ParamArray changes() As String)
        Dir = Path.Combine(Path.GetTempPath(), "adapter-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Dir)
        Settings = ServoSettings(Dir, changes)
        Shell("--start """ & Dir & """ """ & Settings & """")
    End Sub

    Private Shared Sub Shell(args As String)
        Using p As Process = Process.Start(New ProcessStartInfo("sh", """" & Path.Combine(Root(), "stubs", "adapter") & """ " & args) With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
    End Sub

    Public ReadOnly Property Port As String
        Get
            Return Path.Combine(Dir, "COM5")
        End Get
    End Property

    Public Function Log() As String
        Return File.ReadAllText(Path.Combine(Dir, "adapter.log"))
    End Function

    ''' <summary>
    ''' Starts the stand-in with the servo changes given, opens its port from the main window at the
    ''' servo's speed and protocol, runs the body and closes the port again.
    ''' </summary>
    Public Shared Sub Connected(body As Action(Of frmMain, Adapter), ParamArray servo() As String)
        Using a As New Adapter(servo)
            UI.Run(Sub()
                       Dim f As frmMain = UI.Main()
                       f.cb_SerialPort.Text = a.Port
                       f.btnOpen.PerformClick()
                       Try
                           f.cb_can_speed.SelectedIndex = 3
                           f.rb_protocol_CAN_20A.Checked = True
                           f.btn_set_can_speed.Visible = True
                           f.btn_set_can_speed.PerformClick()
                           body(f, a)
                       Finally
                           f.btnClose.PerformClick()
                       End Try
                   End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' The parameter window of the stand-in's servo, opened from the scanned list as a user opens
    ''' it.
    ''' </summary>
    Public Shared Sub ParamWindow(body As Action(Of frmMain, frmParam, Adapter), ParamArray servo() As String)
        Adapter.Connected(Sub(f, a)
                              f.btn_Scan.PerformClick()
                              f.ListServo.Items(0).Selected = True
                              UI.DoubleClick(f.ListServo)
                              Dim p As frmParam = Application.OpenForms.OfType(Of frmParam)().First()
                              Try
                                  Assert.True(UI.Pump(10000, Function() p.ListParam.Items.Count > 10))
                                  UI.LogText()
                                  Global.CANservo_UI.My.MyProject.Forms.frmLog.txt_log.Clear()
                                  body(f, p, a)
                              Finally
                                  p.Close()
                              End Try
                          End Sub, servo)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Shell("--stop """ & Dir & """")
    End Sub
End Class
