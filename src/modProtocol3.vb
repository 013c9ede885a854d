''' <summary>
''' Reads two ID values and a CAN mode from a device over CAN, then lets callers compare them with
''' expected values. read sends two read-by-UUID request frames on ID 0x7FE and polls the bus until
''' registers 0x32, 0x6A, 0x3E and 0x3C have all arrived. check relies on the fields that read fills
''' in, and those fields start at -1.
''' </summary>
Module modProtocol3



    Public Class c_read_ids_by_uuid
        Public aa As multi_packet
        Public id1 As Long = -1
        Public id2 As Long = -1
        Public can_mode As Long = -1

        ''' <summary>
        ''' Up to five rounds run: each sends both frames 10 ms apart, then scans for at most
        ''' timeout_msec/5. For example, a timeout of 1000 gives five windows of 200 ms each.
        ''' </summary>
        Public Function read(ByVal timeout_msec As Long, ByVal FD As Boolean, ByVal BRS As Boolean) As Boolean 'returns fail if True
            aa.UUID_Reg_Clear()
            Dim res(1) As CanMsgC
            Dim b() As Byte = Get_Read_2_data_by_UID_V1_3(aa.UUID_reg_by_UUID.S, &H32, &H6A)
            Dim b2() As Byte = Get_Read_2_data_by_UID_V1_3(aa.UUID_reg_by_UUID.S, &H3E, &H3C)



            res(0) = New CanMsgC
            res(0).SetID(&H7FEUL)
            res(0).SetFD(FD)
            res(0).SetBRS(BRS)
            res(0).fLong = True
            res(0).CAN_DATA = b
            res(0).CAN_LEN = b.Length

            res(1) = New CanMsgC
            res(1).SetID(&H7FEUL)
            res(1).SetFD(FD)
            res(1).SetBRS(BRS)
            res(1).fLong = True
            res(1).CAN_DATA = b
            res(1).CAN_LEN = b.Length

            ' The second frame first copied the first request, so overwriting it here makes it
            ' carry the 0x3E/0x3C request instead.
            res(1).CAN_DATA = b2
            res(1).CAN_LEN = b2.Length

            Dim i2 = 0
            Dim i3 = 0
            Do
                add_sys_log("-- Send Msg")
                Dim w = False
                For j = 0 To 1
                    Send_CAN_Message_0(res(j))
                    delay_msec(10)
                Next
                Dim dt1 = Now
                Dim dt2 As Date
                Do
                    g_dpc_can.Scan(frmMain.XSerialPort, Nothing)

                    ' A register counts as received once its value is non-negative, and the round
                    ' ends only when all four have arrived.
                    If aa.v_reg_by_UUID(&H32) >= 0 And aa.v_reg_by_UUID(&H6A) >= 0 Then
                        If aa.v_reg_by_UUID(&H3E) >= 0 And aa.v_reg_by_UUID(&H3C) >= 0 Then
                            w = True
                            i2 = 3
                            Exit Do

                        End If

                    End If
                    dt2 = Now
                    Dim d2 As TimeSpan = dt2 - dt1
                    If d2.TotalMilliseconds > timeout_msec / 5 Then
                        Exit Do
                    End If
                Loop
                If w Then
                    Exit Do
                End If
                i3 += 1
            Loop While i3 < 5

            If i2 = 3 Then
                can_mode = aa.v_reg_by_UUID(&H6A)
                id1 = aa.v_reg_by_UUID(&H32)
                ' 0x3E is the low part and 0x3C is shifted up 16 bits. For example, 5 and 2 give 5
                ' + 131072 = 131077.
                id2 = aa.v_reg_by_UUID(&H3E) + aa.v_reg_by_UUID(&H3C) * 256 * 256
            Else
                Return True
            End If


            Return False
        End Function
        ''' <summary>
        ''' All three tests must pass; a negative argument matches anything. For example, check(-1,
        ''' 7, -1) is True whenever id1 is 7.
        ''' </summary>
        Public Function check(ByVal i2 As Long, ByVal i1 As Long, ByVal c As Long) As Boolean
            Dim res As Byte = 0
            If i2 < 0 Or i2 = id2 Then
                res = res Or 1
            End If
            If i1 < 0 Or i1 = id1 Then
                res = res Or 2
            End If
            If c < 0 Or c = can_mode Then
                res = res Or 4
            End If
            Return res = 7
        End Function
    End Class

End Module
