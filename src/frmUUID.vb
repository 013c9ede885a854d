''' <summary>
''' Shows a device's 16-byte UUID with its node and servo IDs, and sends a CAN command that assigns
''' those IDs to the device with that UUID. Setup must run first: it stores the UUID in the form's
''' field and fills the text boxes. The set button reads the boxes back, builds the payload with
''' Get_Command_IDs_By_UUID, and sends it with fLong set and ID 2046.
''' </summary>
Public Class frmUUID
    Dim protocol As modCANprotocol.xProtocol = modCANprotocol.xProtocol.xCAN20A
    Dim UUID(15) As Byte

    Public Sub Setup(ByVal UUID() As Byte, ByVal servo_id As Byte, ByVal node_id As Long)
        Dim t As String = ""

        ' The caller's array needs at least 16 bytes, or indexing throws.
        For i = 0 To 15
            Me.UUID(i) = UUID(i)
            If (i > 0) Then t += " "
            t += UUID(i).ToString("X2")
        Next

        txt_uuid.Text = t
        txt_node_id.Text = node_id.ToString()
        txt_servo_id.Text = servo_id.ToString()

    End Sub

    Private Sub frmUUID_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btn_cancel_Click(sender As Object, e As EventArgs) Handles btn_cancel.Click
        Me.Close()
    End Sub

    Private Sub btn_set_id_by_uuid_Click(sender As Object, e As EventArgs) Handles btn_set_id_by_uuid.Click
        Try
            ' Val returns 0 for non-numeric text, so bad input becomes ID 0; CLng overflow lands
            ' in the outer Catch.
            Dim nodeID As Long = CLng(Val(txt_node_id.Text))
            Dim servoID As Long = CLng(Val(txt_servo_id.Text))
            Dim b() As Byte = Get_Command_IDs_By_UUID(UUID, nodeID, servoID, -1L)
            Dim tx As New CanMsgC
            tx.CAN_DATA = b
            tx.CAN_LEN = b.Length
            tx.fLong = True
            tx.SetID(2046UL)
            Try
                Send_CAN_Message(tx)
            Catch sendEx As Exception
                MsgBox("Send failed: " & sendEx.Message)
                Return
            End Try
        Catch ex As Exception
            ' Exceptions raised while building the message end up here.
            MsgBox("Check ID Value" & vbCrLf & ex.Message)
        End Try
    End Sub
End Class
