Imports System.Runtime.InteropServices

''' <summary>
''' Sequential layout. Field order and sizes must match the native PCAN-Basic structures these are
''' passed to.
''' </summary>
<StructLayout(LayoutKind.Sequential)> Public Structure TPCANTimestamp
    Public millis As UInt32
    Public millis_overflow As UInt16
    Public micros As UInt16
End Structure

''' <summary>
''' Represents a PCAN message
''' </summary>
<StructLayout(LayoutKind.Sequential)> Public Structure TPCANMsg

    ''' <summary>
    ''' 11/29-bit message ID
    ''' </summary>
    Public ID As UInt32

    ''' <summary>
    ''' Type of the message
    ''' </summary>
    <MarshalAs(UnmanagedType.U1)> Public MSGTYPE As TPCANMessageType

    ''' <summary>
    ''' Data Length Code of the message (0..8)
    ''' </summary>
    Public LEN As Byte
    ''' <summary>
    ''' Data of the message (DATA[0]..DATA[7])
    ''' </summary>
    <MarshalAs(UnmanagedType.ByValArray, SizeConst:=8)>
    Public DATA() As Byte

End Structure

''' <summary>
''' SizeConst fixes the native data area at 64 bytes. The DLC code, not the array length, gives how
''' many bytes are used.
''' </summary>
<StructLayout(LayoutKind.Sequential)> Public Structure TPCANMsgFD

    ''' <summary>
    ''' 11/29-bit message ID
    ''' </summary>
    Public ID As UInt32

    ''' <summary>
    ''' Type of the message
    ''' </summary>
    <MarshalAs(UnmanagedType.U1)> Public MSGTYPE As TPCANMessageType

    ''' <summary>
    ''' Data Length Code of the message (0..15)
    ''' </summary>
    Public DLC As Byte
    ''' <summary>
    ''' Data of the message (DATA[0]..DATA[63])
    ''' </summary>
    <MarshalAs(UnmanagedType.ByValArray, SizeConst:=64)>
    Public DATA() As Byte

End Structure

<StructLayout(LayoutKind.Sequential)> Public Structure TPCANMsgXL
    Public PID As UInt32
    Public VCID As Byte
    ''' <summary>
    ''' Marshalled as two bytes to match the UInt16 flag enum, since the XL types use bits above
    ''' &amp;HFF.
    ''' </summary>
    <MarshalAs(UnmanagedType.U2)> Public MSGTYPE As TPCANMessageTypeXL
    Public DLC As UInt16
    Public SDT As Byte
    Public AF As UInt32
    <MarshalAs(UnmanagedType.U1)> Public RRS As Byte
    <MarshalAs(UnmanagedType.U1)> Public SEC As Byte
    <MarshalAs(UnmanagedType.ByValArray, SizeConst:=2048)>
    Public DATA() As Byte
End Structure


<StructLayout(LayoutKind.Sequential)> Public Structure TPCANChannelInformation
    <MarshalAs(UnmanagedType.U2)> Public channel_handle As UInt16
    ''' <summary>
    ''' One byte, matching the Byte-based enum.
    ''' </summary>
    <MarshalAs(UnmanagedType.U1)> Public device_type As TPCANDevice
    Public controller_number As Byte
    Public device_features As UInt32
    ''' <summary>
    ''' Fixed 33-character buffer. ByValTStr keeps room for the terminator, so names hold at most 32
    ''' characters.
    ''' </summary>
    <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=33)> Public device_name As String
    Public device_id As UInt32
    Public channel_condition As UInt32
End Structure

Public Enum TPCANMode As Byte

    PCAN_MODE_STANDARD = 0

    PCAN_MODE_EXTENDED = 2

End Enum


''' <summary>
''' Each value is a fixed code passed as-is to the native library; the names give the bit rate.
''' </summary>
Public Enum TPCANBaudrate As UInt16

    PCAN_BAUD_1M = &H14
    PCAN_BAUD_800K = &H16
    PCAN_BAUD_500K = &H1C
    PCAN_BAUD_250K = &H11C
    PCAN_BAUD_125K = &H31C
    PCAN_BAUD_100K = &H432F
    PCAN_BAUD_95K = &HC34E
    PCAN_BAUD_83K = &H852B
    PCAN_BAUD_50K = &H472F
    PCAN_BAUD_47K = &H1414
    PCAN_BAUD_33K = &H8B2F
    PCAN_BAUD_20K = &H532F
    PCAN_BAUD_10K = &H672F
    PCAN_BAUD_5K = &H7F7F
End Enum

Public Enum TPCANDevice As Byte

    PCAN_NONE = &H0

    PCAN_PCI = &H4

    PCAN_USB = &H5

    PCAN_LAN = &H8

End Enum

''' <summary>
''' Flags combine with Or, e.g. EXTENDED Or RTR = &amp;H3.
''' </summary>
<Flags()> Public Enum TPCANMessageType As Byte

    PCAN_MESSAGE_STANDARD = &H0
    PCAN_MESSAGE_RTR = &H1
    PCAN_MESSAGE_EXTENDED = &H2
    PCAN_MESSAGE_FD = &H4
    PCAN_MESSAGE_BRS = &H8
    PCAN_MESSAGE_ESI = &H10
    PCAN_MESSAGE_ECHO = &H20
    PCAN_MESSAGE_ERRFRAME = &H40
    PCAN_MESSAGE_STATUS = &H80

End Enum

''' <summary>
''' Specifies the standard PCAN-Basic message types, used to classify CAN messages. This classification is required, for instance, in order to use PCAN-Basic API function CAN_Write
''' </summary>
<Flags()> Public Enum TPCANMessageTypeXL As UInt16


    PCAN_MESSAGE_STANDARD = &H0

    PCAN_MESSAGE_RTR = &H1

    PCAN_MESSAGE_EXTENDED = &H2

    PCAN_MESSAGE_FD = &H4

    PCAN_MESSAGE_BRS = &H8

    PCAN_MESSAGE_ESI = &H10

    PCAN_MESSAGE_ECHO = &H20

    PCAN_MESSAGE_ERRFRAME = &H40

    PCAN_MESSAGE_STATUS = &H80

    PCAN_MESSAGE_XL = &H100

    PCAN_MESSAGE_PROTOCOL_EXCEPTION = &H200

    PCAN_MESSAGE_ERROR_NOTIFICATION = &H400
End Enum
