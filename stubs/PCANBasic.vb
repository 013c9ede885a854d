' Stand-in for PEAK's PCANBasic.dll (a Windows DLL) and its CAN-FD adapter (a device), neither of
' which can be had here: one virtual FD channel, PCAN_USBBUS1, that takes the frames written to it
' and reports an empty receive queue when it holds nothing.
Imports System.Text

Public Enum TPCANStatus As UInt32
    PCAN_ERROR_OK = &H0
    PCAN_ERROR_QRCVEMPTY = &H20
    PCAN_ERROR_ILLHW = &H1400
    PCAN_ERROR_ILLPARAMTYPE = &H4000
    PCAN_ERROR_INITIALIZE = &H4000000
End Enum

Public Enum TPCANParameter As Byte
    PCAN_ATTACHED_CHANNELS = &H2B
End Enum

Public Class PCANBasic
    Public Const PCAN_NONEBUS As UInt16 = &H0
    Public Const PCAN_USBBUS1 As UInt16 = &H51

    Private Shared f_init As Boolean = False
    Private Shared rx As New Queue(Of TPCANMsgFD)

    Public Shared Function InitializeFD(Channel As UInt16, BitrateFD As String) As TPCANStatus
        If Channel <> PCAN_USBBUS1 Then Return TPCANStatus.PCAN_ERROR_ILLHW
        SyncLock rx
            rx.Clear()
            f_init = True
        End SyncLock
        Return TPCANStatus.PCAN_ERROR_OK
    End Function

    Public Shared Function Uninitialize(Channel As UInt16) As TPCANStatus
        If Channel <> PCAN_USBBUS1 OrElse Not f_init Then Return TPCANStatus.PCAN_ERROR_INITIALIZE
        SyncLock rx
            f_init = False
            rx.Clear()
        End SyncLock
        Return TPCANStatus.PCAN_ERROR_OK
    End Function

    Public Shared Function WriteFD(Channel As UInt16, ByRef MessageBuffer As TPCANMsgFD) As TPCANStatus
        If Channel <> PCAN_USBBUS1 OrElse Not f_init Then Return TPCANStatus.PCAN_ERROR_INITIALIZE
        Return TPCANStatus.PCAN_ERROR_OK
    End Function

    Public Shared Function ReadFD(Channel As UInt16, ByRef MessageBuffer As TPCANMsgFD, ByRef TimestampBuffer As UInt64) As TPCANStatus
        If Channel <> PCAN_USBBUS1 OrElse Not f_init Then Return TPCANStatus.PCAN_ERROR_INITIALIZE
        SyncLock rx
            If rx.Count = 0 Then Return TPCANStatus.PCAN_ERROR_QRCVEMPTY
            MessageBuffer = rx.Dequeue()
        End SyncLock
        TimestampBuffer = CULng(Environment.TickCount And &H7FFFFFFF) * 1000UL
        Return TPCANStatus.PCAN_ERROR_OK
    End Function

    ''' <summary>
    ''' The attached channels: the one virtual channel.
    ''' </summary>
    Public Shared Function GetValue(Channel As UInt16, Parameter As TPCANParameter, ChannelsBuffer() As TPCANChannelInformation, BufferLength As UInt32) As TPCANStatus
        If Parameter <> TPCANParameter.PCAN_ATTACHED_CHANNELS Then Return TPCANStatus.PCAN_ERROR_ILLPARAMTYPE
        With ChannelsBuffer(0)
            .channel_handle = PCAN_USBBUS1
            .device_type = TPCANDevice.PCAN_USB
            .controller_number = 0
            .device_name = "PCAN-USB FD (virtual)"
            .device_id = 0
            .channel_condition = If(f_init, 3UI, 1UI)
        End With
        Return TPCANStatus.PCAN_ERROR_OK
    End Function

    Public Shared Function GetErrorText(anError As TPCANStatus, Language As UInt16, StringBuffer As StringBuilder) As TPCANStatus
        StringBuffer.Clear()
        StringBuffer.Append(anError.ToString())
        Return TPCANStatus.PCAN_ERROR_OK
    End Function
End Class
