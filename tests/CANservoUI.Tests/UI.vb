Imports System.Collections.Concurrent
Imports System.Runtime.ExceptionServices

''' <summary>
''' Runs test code on one long-lived thread, so that every test sees the same default form
''' instances (My.Forms keeps one per thread) and the forms' timers tick while it waits.
''' </summary>
Public Module UI
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private worker As Thread

    Public Sub Run(body As Action)
        SyncLock work
            If worker Is Nothing Then
                worker = New Thread(Sub()
                                        For Each a In work.GetConsumingEnumerable()
                                            a()
                                        Next
                                    End Sub)
                worker.IsBackground = True
                worker.SetApartmentState(ApartmentState.STA)
                worker.Start()
            End If
        End SyncLock
        Dim failure As ExceptionDispatchInfo = Nothing
        Using done As New ManualResetEventSlim()
            work.Add(Sub()
                         Try
                             body()
                         Catch ex As Exception
                             failure = ExceptionDispatchInfo.Capture(ex)
                         Finally
                             done.Set()
                         End Try
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>
    ''' Lets the forms' timers and events run for a while, or until the condition holds.
    ''' </summary>
    Public Function Pump(msec As Integer, Optional until As Func(Of Boolean) = Nothing) As Boolean
        Dim t As Date = Now
        Do
            Application.DoEvents()
            If until IsNot Nothing AndAlso until() Then Return True
            Thread.Sleep(1)
        Loop While (Now - t).TotalMilliseconds < msec
        Return until IsNot Nothing AndAlso until()
    End Function

    ''' <summary>
    ''' Acts on the next window of type T once it shows: a modal dialog runs its own message loop, so
    ''' the test answers it from a timer.
    ''' </summary>
    Public Sub OnDialog(Of T As Form)(act As Action(Of T), Optional fits As Func(Of T, Boolean) = Nothing)
        Dim timer As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim d As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) fits Is Nothing OrElse fits(x))
                                   If d IsNot Nothing AndAlso d.Visible Then
                                       timer.Dispose()
                                       Try
                                           act(d)
                                       Catch
                                           d.Close()
                                           Throw
                                       End Try
                                   End If
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>
    ''' The main form as the program makes it, shown once.
    ''' </summary>
    Public Function Main() As frmMain
        Dim f As frmMain = Global.CANservo_UI.My.MyProject.Forms.frmMain
        If Not f.Visible Then f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' The log window's text, with everything logged so far shown.
    ''' </summary>
    Public Function LogText() As String
        Dim l As frmLog = Global.CANservo_UI.My.MyProject.Forms.frmLog
        If Not l.Visible Then l.Show()
        l.Update1()
        Return l.txt_log.Text
    End Function

    ''' <summary>
    ''' Double-clicks a control, as the user does on a list row.
    ''' </summary>
    Public Sub DoubleClick(c As Control)
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    Private Function Field(o As Object, name As String) As Object
        Return GetType(FileDialog).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(o)
    End Function

    ''' <summary>
    ''' Answers the next showing of a file dialog as a user would: types the path and presses its
    ''' Open or Save button.
    ''' </summary>
    Public Sub OnFileDialog(dialog As FileDialog, path As String)
        Dim timer As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim form As Form = CType(Field(dialog, "form"), Form)
                                   If form IsNot Nothing AndAlso form.Visible Then
                                       timer.Dispose()
                                       CType(Field(dialog, "fileNameComboBox"), ComboBox).Text = path
                                       CType(Field(dialog, "openSaveButton"), Button).PerformClick()
                                   End If
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>
    ''' Closes the next message box once it shows, or presses its button with the answer's text,
    ''' handing its text to the test.
    ''' </summary>
    Public Sub OnMessageBox(read As Action(Of String), Optional answer As String = Nothing)
        OnDialog(Of Form)(Sub(d)
                              read(CStr(d.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(d)))
                              Dim b As Button = d.Controls.OfType(Of Button)().FirstOrDefault(Function(x) x.Text.Replace("&", "") = answer)
                              If b Is Nothing Then d.Close() Else b.PerformClick()
                          End Sub, Function(d) d.GetType().Name = "MessageBoxForm")
    End Sub

    ''' <summary>
    ''' Sets a switch in the ini as a user does by hand, and has the main window read the ini again;
    ''' what the window shows is saved first, so it stays.
    ''' </summary>
    Public Sub IniSwitch(f As frmMain, section As String, key As String, value As String)
        f.WriteRead_Params(True)
        WriteRead_Value(True, section, key, value, "")
        f.WriteRead_Params(False)
        f.Update_Screen()
    End Sub

    ''' <summary>
    ''' The log window's Packet switch, which logs each frame sent and received.
    ''' </summary>
    Public Sub PacketLog(value As Boolean)
        Global.CANservo_UI.My.MyProject.Forms.frmLog.chk_log_packet.Checked = value
    End Sub
End Module
