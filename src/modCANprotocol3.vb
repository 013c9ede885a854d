' Packs the two IDs with a fixed code, unused, boot_valid and secure values into a byte payload,
' then sends it as a long CAN message with ID 2046 through SendMultipacket1.
Option Strict Off
Option Explicit On


Imports System.IO.Ports


Module modCANprotocol3
    Public Sub SendResetCommand_V1_1(id2 As Int64, id1 As Int64)
        Dim zs_code As Int64 = 70
        Dim unused As Int64 = 0
        Dim boot_valid As Int64 = 1
        Dim secure As Int64 = 1
        Dim b() As Byte
        b = Get_ZSid_V1_1(id2, id1, zs_code, unused, boot_valid, secure, True)
        Dim cmsg As CanMsgC = New CanMsgC
        cmsg.CAN_DATA = b
        cmsg.CAN_LEN = b.Length
        cmsg.SetID(2046)
        cmsg.fLong = True
        SendMultipacket1(cmsg)
    End Sub

End Module
