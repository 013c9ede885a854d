Namespace My
    Partial Friend Class MyApplication
        ''' <summary>
        ''' At startup the application framework shows frmMain's default instance as the main form.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.CANservo_UI.frmMain
        End Sub
    End Class
End Namespace
