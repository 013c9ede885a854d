''' <summary>
''' Keeps CAN identifier ranges as start/end pairs, with index 0 the start and index 1 the end, plus
''' a terminal ID and a flag. It clamps them to fixed limits, passes them to the settings helpers in
''' either direction, and formats them as text. StartUp reads them through WriteRead_Params, and
''' get_ID_range_string shows whatever values are current.
''' </summary>
Module modCANservoUI
    Public ID_Upper_Terminal_CAN_ID As UInt64

    Public IDs_CAN_20A(1) As UInt64
    Public IDs_CAN_20B(1) As UInt64
    Public IDs_CAN_Servo(1) As UInt64
    Public IDs_CAN_Node(1) As UInt64
    Public IDs_CAN_Actuator(1) As UInt64

    Public F_Rule_Servo_First As Boolean = False


    Public Function get_ID_range_string() As String
        Dim s As String = ""
        s &= "CAN 2.0A: 0x" & Hex3(IDs_CAN_20A(0)) & " ~ 0x" & Hex3(IDs_CAN_20A(1))
        s &= vbCrLf
        s &= "CAN 2.0B: 0x" & Hex8(IDs_CAN_20B(0)) & " ~ 0x" & Hex8(IDs_CAN_20B(1))
        s &= vbCrLf
        s &= "Servo ID: 0x" & Hex8(IDs_CAN_Servo(0)) & " ~ 0x" & Hex8(IDs_CAN_Servo(1))
        s &= vbCrLf
        s &= "Node  ID: 0x" & Hex2(IDs_CAN_Node(0)) & " ~ 0x" & Hex2(IDs_CAN_Node(1))
        s &= vbCrLf
        s &= "Actuator: 0x" & Hex2(IDs_CAN_Actuator(0)) & " ~ 0x" & Hex2(IDs_CAN_Actuator(1))
        s &= vbCrLf
        ' Each terminal ID owns a block of 0x10000 identifiers, so ID 1 gives 0x00010000 ~
        ' 0x0001FFFF. The largest allowed ID, 0x1FFF, gives 0x1FFF0000 ~ 0x1FFFFFFF.
        s &= "Terminal: 0x" & Hex8(ID_Upper_Terminal_CAN_ID * &H10000) & " ~ 0x" & Hex8(ID_Upper_Terminal_CAN_ID * &H10000 + &HFFFF)
        Return s
    End Function
    ''' <summary>
    ''' Clamps V in place to V0..V1. The lower bound is applied first, so if V0 exceeds V1 the
    ''' result is V1.
    ''' </summary>
    Public Sub Range(ByRef V As UInt64, ByRef V0 As UInt64, ByRef V1 As UInt64)
        If V < V0 Then V = V0
        If V > V1 Then V = V1
    End Sub
    ''' <summary>
    ''' Every lower bound is 1, so a zero becomes 1. The upper bounds are 0x7FF for standard IDs,
    ''' 0x1FFFFFFF for extended IDs, 0xFF for servo IDs, 0x7F for node and actuator IDs and 0x1FFF
    ''' for the terminal ID.
    ''' </summary>
    Public Sub Check_Params()
        Range(IDs_CAN_20A(0), 1, &H7FF)
        Range(IDs_CAN_20A(1), 1, &H7FF)

        Range(IDs_CAN_20B(0), 1, &H1FFFFFFF)
        Range(IDs_CAN_20B(1), 1, &H1FFFFFFF)

        Range(IDs_CAN_Servo(0), 1, &HFF)
        Range(IDs_CAN_Servo(1), 1, &HFF)

        Range(IDs_CAN_Node(0), 1, &H7F)
        Range(IDs_CAN_Node(1), 1, &H7F)

        Range(IDs_CAN_Actuator(0), 1, &H7F)
        Range(IDs_CAN_Actuator(1), 1, &H7F)

        Range(ID_Upper_Terminal_CAN_ID, 1, &H1FFF)
    End Sub
    Public Sub WriteRead_Params(fWrite As Boolean)
        ' Clamping before the transfer keeps out-of-range values from being written, and the call
        ' at the end clamps whatever was read back.
        Check_Params()
        WriteRead_UInt64(fWrite, "IDs", "20A Start", IDs_CAN_20A(0), 1)
        WriteRead_UInt64(fWrite, "IDs", "20A End", IDs_CAN_20A(1), &H7FF)

        WriteRead_UInt64(fWrite, "IDs", "20B Start", IDs_CAN_20B(0), 1)
        WriteRead_UInt64(fWrite, "IDs", "20B End", IDs_CAN_20B(1), &HFFFF)

        WriteRead_UInt64(fWrite, "IDs", "Servo Start", IDs_CAN_Servo(0), 1)
        WriteRead_UInt64(fWrite, "IDs", "Servo End", IDs_CAN_Servo(1), &HFF)

        WriteRead_UInt64(fWrite, "IDs", "Node Start", IDs_CAN_Node(0), 1)
        WriteRead_UInt64(fWrite, "IDs", "Node End", IDs_CAN_Node(1), &H7F)

        WriteRead_UInt64(fWrite, "IDs", "Actuator Start", IDs_CAN_Actuator(0), 1)
        WriteRead_UInt64(fWrite, "IDs", "Actuator End", IDs_CAN_Actuator(1), &H7F)
       
        WriteRead_UInt64(fWrite, "IDs", "Terminal ID", ID_Upper_Terminal_CAN_ID, &H1FFF)
        WriteRead_Value(fWrite, "Flag", "Rule Servo First", F_Rule_Servo_First, False)

        Check_Params()
    End Sub
    Public Sub StartUp()
        WriteRead_Params(False)
    End Sub
End Module
