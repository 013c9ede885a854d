Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            ' The application framework calls this at startup; the update window becomes the main
            ' form.
            Me.MainForm = New Global.CANservo_UI.frmUpdate1
        End Sub
    End Class
End Namespace
