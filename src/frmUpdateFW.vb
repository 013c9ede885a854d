''' <summary>
''' Loading colours the warning label like lbl_on; pressing OK starts timer_update.
''' </summary>
Public Class frmUpdateFW

    Private Sub btn_1_ok_Click(sender As Object, e As EventArgs) Handles btn_1_ok.Click
        timer_update.Enabled = True
    End Sub

    Private Sub timer_update_Tick(sender As Object, e As EventArgs) Handles timer_update.Tick

    End Sub

    Private Sub frmUpdateFW_Load(sender As Object, e As EventArgs) Handles Me.Load
        lbl_1_dont_connect_or_disconnect_servo.ForeColor = lbl_on.ForeColor
    End Sub
End Class
